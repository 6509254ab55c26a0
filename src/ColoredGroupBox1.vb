''' <summary>
''' Group box that paints its own frame: a solid BorderColor border whose top edge runs through the
''' vertical middle of the caption, then the caption drawn on a BackColor patch so the line is
''' hidden behind the text. The property setters do not repaint, so changes show on the next paint.
''' </summary>
Public Class ColoredGroupBox1
  Inherits GroupBox

  Private g_objBorderColor As Color
  Private g_intAddWidth As Integer = 0
  ''' <summary>
  ''' Stands in for the caption height when Text is empty; it is halved, so the default 10 puts the
  ''' border's top edge at y=5.
  ''' </summary>
  Private g_intAdjustHeight As Integer = 10

  Public Sub New()
    g_objBorderColor = Color.DarkGray
  End Sub

  Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
    'Retrieve size of text
    Dim objTextSize As Size = TextRenderer.MeasureText(Me.Text, Me.Font)

    Dim intHeight As Integer
    Dim intWidth As Integer
    ' A nonzero length converts to True, so an empty caption falls to the AdjustHeight branch.
    If Me.Text.Length Then
      intHeight = objTextSize.Height
      intWidth = objTextSize.Width
    Else
      intHeight = g_intAdjustHeight
      intWidth = 0
    End If

    ' CInt rounds half to even. For example, a text height of 15 gives 7.5, which rounds to 8.
    Dim intTextLocationY As Integer = CInt(intHeight / 2)
    ' With Height 100 and text height 15, this gives 92.5, which CInt rounds to 92. The border
    ' then spans y=8 to 100.
    Dim intBorderHeight As Integer = CInt(Math.Max(0, Me.Height - (intHeight / 2)))
    ' Only the caption patch height is clamped; the border offset still uses the unclamped
    ' intHeight.
    If intHeight > (Me.Height - 1) Then objTextSize.Height = Me.Height - 1
    'Draw a customized rectangle
    Dim objDrawRect As New Rectangle(0, intTextLocationY, Me.Width, intBorderHeight)

    'Draw Text
    Dim objDrawText As Rectangle = New Rectangle(6, 0, (intWidth + g_intAddWidth), objTextSize.Height)
    ' The border is drawn first so the caption patch painted next covers the top line under the
    ' text, starting at x=6 and widened by AddWidth.
    ControlPaint.DrawBorder(e.Graphics, objDrawRect, g_objBorderColor, ButtonBorderStyle.Solid)
    Using objBackBrush As New SolidBrush(Me.BackColor), objForeBrush As New SolidBrush(Me.ForeColor)
      e.Graphics.FillRectangle(objBackBrush, objDrawText)
      e.Graphics.DrawString(Me.Text, Me.Font, objForeBrush, objDrawText)
    End Using
  End Sub

  Public Property BorderColor() As Color
    Get
      Return g_objBorderColor
    End Get
    Set(ByVal value As Color)
      g_objBorderColor = value
    End Set
  End Property

  Public Property AddWidth() As Integer
    Get
      Return g_intAddWidth
    End Get
    Set(ByVal value As Integer)
      g_intAddWidth = value
    End Set
  End Property

  Public Property AdjustHeight() As Integer
    Get
      Return g_intAdjustHeight
    End Get
    Set(ByVal value As Integer)
      g_intAdjustHeight = value
    End Set
  End Property
End Class

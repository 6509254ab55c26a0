<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMessageBox2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PNL_IMAGE = New System.Windows.Forms.Panel()
        Me.IMG_ERROR = New System.Windows.Forms.PictureBox()
        Me.IMG_EXCLAMATION = New System.Windows.Forms.PictureBox()
        Me.IMG_INFORMATION = New System.Windows.Forms.PictureBox()
        Me.IMG_QUESTION = New System.Windows.Forms.PictureBox()
        Me.TXT_MESSAGE = New System.Windows.Forms.TextBox()
        Me.PNL_BUTTONS = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PNL_IMAGE.SuspendLayout()
        Me.SuspendLayout()
        '
        'PNL_IMAGE
        '
        Me.PNL_IMAGE.Controls.Add(Me.IMG_ERROR)
        Me.PNL_IMAGE.Controls.Add(Me.IMG_EXCLAMATION)
        Me.PNL_IMAGE.Controls.Add(Me.IMG_INFORMATION)
        Me.PNL_IMAGE.Controls.Add(Me.IMG_QUESTION)
        Me.PNL_IMAGE.Dock = System.Windows.Forms.DockStyle.Left
        Me.PNL_IMAGE.Name = "PNL_IMAGE"
        Me.PNL_IMAGE.Size = New System.Drawing.Size(48, 98)
        Me.PNL_IMAGE.TabIndex = 0
        '
        'IMG_ERROR
        '
        Me.IMG_ERROR.Location = New System.Drawing.Point(4, 4)
        Me.IMG_ERROR.Name = "IMG_ERROR"
        Me.IMG_ERROR.Size = New System.Drawing.Size(32, 32)
        Me.IMG_ERROR.TabStop = False
        '
        'IMG_EXCLAMATION
        '
        Me.IMG_EXCLAMATION.Location = New System.Drawing.Point(4, 4)
        Me.IMG_EXCLAMATION.Name = "IMG_EXCLAMATION"
        Me.IMG_EXCLAMATION.Size = New System.Drawing.Size(32, 32)
        Me.IMG_EXCLAMATION.TabStop = False
        '
        'IMG_INFORMATION
        '
        Me.IMG_INFORMATION.Location = New System.Drawing.Point(4, 4)
        Me.IMG_INFORMATION.Name = "IMG_INFORMATION"
        Me.IMG_INFORMATION.Size = New System.Drawing.Size(32, 32)
        Me.IMG_INFORMATION.TabStop = False
        '
        'IMG_QUESTION
        '
        Me.IMG_QUESTION.Location = New System.Drawing.Point(4, 4)
        Me.IMG_QUESTION.Name = "IMG_QUESTION"
        Me.IMG_QUESTION.Size = New System.Drawing.Size(32, 32)
        Me.IMG_QUESTION.TabStop = False
        '
        'TXT_MESSAGE
        '
        Me.TXT_MESSAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.TXT_MESSAGE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TXT_MESSAGE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TXT_MESSAGE.Multiline = True
        Me.TXT_MESSAGE.Name = "TXT_MESSAGE"
        Me.TXT_MESSAGE.ReadOnly = True
        Me.TXT_MESSAGE.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_MESSAGE.TabStop = False
        '
        'PNL_BUTTONS
        '
        Me.PNL_BUTTONS.Controls.Add(Me.Button1)
        Me.PNL_BUTTONS.Controls.Add(Me.Button2)
        Me.PNL_BUTTONS.Controls.Add(Me.Button3)
        Me.PNL_BUTTONS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_BUTTONS.Name = "PNL_BUTTONS"
        Me.PNL_BUTTONS.Size = New System.Drawing.Size(404, 36)
        Me.PNL_BUTTONS.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 26)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 26)
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 26)
        Me.Button3.UseVisualStyleBackColor = True
        '
        'dlgMessageBox2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(420, 150)
        Me.Controls.Add(Me.TXT_MESSAGE)
        Me.Controls.Add(Me.PNL_IMAGE)
        Me.Controls.Add(Me.PNL_BUTTONS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMessageBox2"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.PNL_IMAGE.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PNL_IMAGE As System.Windows.Forms.Panel
    Public WithEvents IMG_ERROR As System.Windows.Forms.PictureBox
    Public WithEvents IMG_EXCLAMATION As System.Windows.Forms.PictureBox
    Public WithEvents IMG_INFORMATION As System.Windows.Forms.PictureBox
    Public WithEvents IMG_QUESTION As System.Windows.Forms.PictureBox
    Public WithEvents TXT_MESSAGE As System.Windows.Forms.TextBox
    Public WithEvents PNL_BUTTONS As System.Windows.Forms.Panel
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents Button3 As System.Windows.Forms.Button
End Class

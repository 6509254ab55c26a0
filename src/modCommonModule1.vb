''' <summary>
''' Shared colours, constants and small text and progress helpers.
''' </summary>
Friend Module modCommonModule1
  '-------------------------------------------------------------------------------------------------
  'Constant definitions
  '-------------------------------------------------------------------------------------------------
  Friend Const g_cnsDefaultDate As System.DateTime = #12/31/1899#             'Default DateTime(Date) value
  Friend Const g_cnsMinimumDate As System.DateTime = #1/1/1900#               'Minimum DateTime(Date) value
  Friend Const g_cnsMaximumDate As System.DateTime = #12/31/2049#             'Maximum DateTime(Date) value
  Friend Const g_cnsNullDate As System.DateTime = #12:00:00 AM#               'Default DateTime(Time) value
  Friend ReadOnly g_ColorControl As Color = Color.FromArgb(240, 240, 240)     'Base system back color
  Friend ReadOnly g_ColorControlLight As Color = Color.FromArgb(245, 245, 245)
  Friend ReadOnly g_ColorMenuBase As Color = Color.FromArgb(183, 208, 248)    'Base Title MenuStrip color
  Friend ReadOnly g_ColorStatusBase As Color = Color.FromArgb(225, 225, 225)  'Base StatusStrip back color
  Friend ReadOnly g_ColorStartButton As Color = Color.FromArgb(230, 230, 250)  'Default color of start button, second-choice

  '-------------------------------------------------------------------------------------------------
  'Global variables and constants
  '-------------------------------------------------------------------------------------------------
  Friend g_strFatalErrMSG As String = ""
  Friend g_objOwnerForm As Object = Nothing

  '*-----------------------------------------------------------------------------------------------*
  'Name      : GP_SetProgressBarValue
  '         :  ProgressBar value setup
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_SetProgressBarValue(ByRef objProgressBar As System.Windows.Forms.ProgressBar, _
      ByVal intValue As Integer)
    With objProgressBar
      If intValue > .Value Then
        ' Strict <, because Value outside Minimum..Maximum throws and intValue + 1 must still fit.
        If intValue < .Maximum Then
          ' Overshooting by one and stepping back makes the last change a decrease.
          .Value = intValue + 1
          .Value = intValue
        Else
          'The maximum value was changed to the lowest
          If .Value < .Maximum Then
            'Adjust the maximum value to the designated value
            .Maximum += 1
            ' At or past Maximum, Maximum is raised by one so the same overshoot trick ends with
            ' the bar full.
            .Value = .Maximum : .Value -= 1
            .Maximum -= 1
          End If
        End If
      Else
        ' Decreases are set directly; a value below Minimum throws.
        .Value = intValue
      End If
    End With
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  'Overview    : Adjust MenuStrip form automation settings
  'Description : -Overflow is set as needed
  '*-----------------------------------------------------------------------------------------------*
  'Book:VB2005 Developper's guide with VS Express 2nd Ed p.396
  Friend Sub GP_AdjustMenuBar(ByRef objMenuStrip As System.Windows.Forms.MenuStrip)
    With objMenuStrip
      'Set menubar
      .Dock = DockStyle.None
      .AutoSize = False
      .Top = 0 : .Left = 0
      .Height = 0 : .Width = 0
      ' With CanOverflow set, items marked AsNeeded that do not fit move to the overflow menu.
      .CanOverflow = True

      'Set lower from TitleBar
      .SendToBack()

      'Setup indidual ToolStrip objects
      For Each objToolStrip As Object In .Items
        ' Only these three item types are changed; other items keep their Overflow setting.
        If TypeOf (objToolStrip) Is System.Windows.Forms.ToolStripMenuItem Then
          CType(objToolStrip, System.Windows.Forms.ToolStripMenuItem).Overflow = ToolStripItemOverflow.AsNeeded
        ElseIf TypeOf (objToolStrip) Is System.Windows.Forms.ToolStripComboBox Then
          CType(objToolStrip, System.Windows.Forms.ToolStripComboBox).Overflow = ToolStripItemOverflow.AsNeeded
        ElseIf TypeOf (objToolStrip) Is System.Windows.Forms.ToolStripTextBox Then
          CType(objToolStrip, System.Windows.Forms.ToolStripTextBox).Overflow = ToolStripItemOverflow.AsNeeded
        End If
      Next
    End With
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  'Name        : GP_AppendMessage
  'Description : Messages are connected by CR and LF
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_AppendMessage(ByRef strMSG As String, ByRef strADDMSG As String)
    ' A nonzero Length converts to True, so there is no CRLF before the first message, e.g. "A"
    ' then "B" gives "A" CRLF "B".
    If strMSG.Length Then strMSG += (Chr(13) & Chr(10))

    strMSG += strADDMSG
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  'Name        : FP_GetTextFromField
  'Description : Get TRIMed string object from object
  '*-----------------------------------------------------------------------------------------------*
  Friend Function FP_GetTextFromField(ByRef objFld As Object) As String
    ' Concatenating with "" turns Nothing into an empty string and other values into text before
    ' trimming.
    Return ("" & objFld).ToString().Trim()
  End Function

End Module

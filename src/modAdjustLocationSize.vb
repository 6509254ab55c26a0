''' <summary>
''' Restores saved window positions only when they fit on a screen; otherwise it centres the window
''' on the primary screen or the owner.
''' </summary>
Friend Module modAdjustLocationSize
  '-------------------------------------------------------------------------------------------------
  'Constant definitions
  '-------------------------------------------------------------------------------------------------
  Const g_cnsAllowPoint As Integer = 15
  ''' <summary>
  ''' Set only by GP_FormAdjustLocationSize1. FP_GetPositionDummy falls back to it when a saved size
  ''' has a zero side.
  ''' </summary>
  Dim g_objDesignedSize As System.Drawing.Size = New System.Drawing.Size(800, 600)

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Adjust Form-Location and -Size #1
  ' Created   : 2008.05.07.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormAdjustLocationSize1(ByRef objForm As System.Windows.Forms.Form, _
      ByVal objSettingLocation As System.Drawing.Point, _
      ByVal objSettingSize As System.Drawing.Size, _
      ByVal objDesignedSize As System.Drawing.Size)
    'Store designed size
    g_objDesignedSize = objDesignedSize
    'Check working in adjust
    If Not FP_CheckEnableAdjust(objForm, objSettingLocation) Then
      'It may be nothing to work or other routine working
      Exit Sub
    End If
    'Initial
    Dim objPosition As System.Drawing.Point
    Dim objSize As System.Drawing.Size = objSettingSize
    ' Only 0 x 0 means no saved size; a single zero side is applied as is.
    If objSize.Width = 0 AndAlso objSize.Height = 0 Then
      'Selected designed size
      objSize = objDesignedSize
    End If
    objPosition = objSettingLocation
    'Check overlapping current screens
    Dim objMainScreen As System.Windows.Forms.Screen = Nothing
    ' A saved location of (0,0) with StartPosition already Manual passes FP_CheckEnableAdjust but
    ' fails here, so it gets centred.
    If Not FP_CheckFormInScreens(objPosition, objSize, objMainScreen) Then
      ' objMainScreen is set only if a primary screen was listed. Without one, the saved values
      ' are applied unchanged.
      If Not objMainScreen Is Nothing Then
        'Form to Screen center position
        Dim objWorkingArea As System.Drawing.Rectangle = objMainScreen.WorkingArea
        ' Centres on the form's current size, not objSize, e.g. working area 1920x1040 and form
        ' 800x600 give (560,220).
        objPosition = New System.Drawing.Point( _
          objWorkingArea.Left + (objWorkingArea.Width - objForm.Width) \ 2, _
          objWorkingArea.Top + (objWorkingArea.Height - objForm.Height) \ 2)
        ' Keeps the size that the centring was based on.
        objSize = objForm.Size
      End If
    End If
    'Set to form
    objForm.Location = objPosition
    objForm.Size = objSize
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Adjust Form-Location and -Size #2
  ' Created   : 2008.05.07.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormAdjustLocationSize2(ByRef objForm As System.Windows.Forms.Form, _
      ByRef objOwnerForm As System.Windows.Forms.Form, _
      ByVal objSettingLocation As System.Drawing.Point, _
      ByVal objSettingSize As System.Drawing.Size, _
      ByVal objDesignedSize As System.Drawing.Size)
    'Check working in adjust
    If Not FP_CheckEnableAdjust(objForm, objSettingLocation) Then
      'It may be nothing to work or other routine working
      Exit Sub
    End If
    'Initial
    Dim objPosition As System.Drawing.Point
    Dim objSize As System.Drawing.Size = objSettingSize
    If objSize.Width = 0 AndAlso objSize.Height = 0 Then
      'Selected designed size
      objSize = objDesignedSize
    End If
    objPosition = objSettingLocation
    'Check overlapping current screens
    Dim objMainScreen As System.Windows.Forms.Screen = Nothing
    ' Unlike #1, no primary screen is needed; this centres on objOwnerForm's bounds, so an owner
    ' must be given.
    If Not FP_CheckFormInScreens(objPosition, objSize, objMainScreen) Then
      'Form to Owner center position
      With objOwnerForm
        objPosition = New System.Drawing.Point( _
          .Left + (.Width - objForm.Width) \ 2, _
          .Top + (.Height - objForm.Height) \ 2)
      End With
      objSize = objForm.Size
    End If
    'Set to form
    objForm.Location = objPosition
    objForm.Size = objSize
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Adjust Form-Location #1
  ' Created   : 2007.12.04.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormAdjustLocation1(ByRef objForm As System.Windows.Forms.Form, _
      ByVal objSettingLocation As System.Drawing.Point, _
      ByVal blnLoginForm As Boolean, _
      ByVal objOwnerFormSize As System.Drawing.Size)
    'Check working in adjust
    If Not FP_CheckEnableAdjust(objForm, objSettingLocation) Then
      'It may be nothing to work or other routine working
      Exit Sub
    End If
    'Initial
    Dim objSize As System.Drawing.Size = objForm.Size
    Dim objPosition As System.Drawing.Point = objSettingLocation
    Dim objRbPoint As System.Drawing.Point = New System.Drawing.Point(objPosition.X + objSize.Width, objPosition.Y + objSize.Height)
    'Check overlapping current screens
    Dim objMainScreen As System.Windows.Forms.Screen = Nothing
    ' The login offset runs only when the saved location fits on a screen, or when no primary
    ' screen was found.
    If Not FP_CheckFormInScreens(objPosition, objSize, objMainScreen) AndAlso Not objMainScreen Is Nothing Then
      'Form to Screen center position
      With objMainScreen.WorkingArea
        objPosition = New System.Drawing.Point( _
          .Left + (.Width - objForm.Width) \ 2, _
          .Top + (.Height - objForm.Height) \ 2)
      End With
    ElseIf blnLoginForm Then
      'Login form position
      'Set position object at owner center
      objPosition.X += (objOwnerFormSize.Width - objForm.Width) \ 2
      ' Treats the saved location as the owner's top-left and centres on the owner, e.g. owner
      ' 800x600 and form 400x300 add (200,150).
      objPosition.Y += (objOwnerFormSize.Height - objForm.Height) \ 2
    End If
    'Set to form
    objForm.Location = objPosition
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Adjust Form-Location #2
  ' Created   : 2007.12.04.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormAdjustLocation2(ByRef objForm As System.Windows.Forms.Form, _
      ByRef objOwnerForm As System.Windows.Forms.Form, _
      ByVal objSettingLocation As System.Drawing.Point)
    'Check working in adjust
    If Not FP_CheckEnableAdjust(objForm, objSettingLocation) Then
      'It may be nothing to work or other routine working
      Exit Sub
    End If
    'Initial
    Dim objSize As System.Drawing.Size = objForm.Size
    Dim objPosition As System.Drawing.Point = objSettingLocation
    Dim objRbPoint As System.Drawing.Point = New System.Drawing.Point(objPosition.X + objSize.Width, objPosition.Y + objSize.Height)
    'Check overlapping current screens
    Dim objMainScreen As System.Windows.Forms.Screen = Nothing
    If Not FP_CheckFormInScreens(objPosition, objSize, objMainScreen) Then
      'Form to Owner center position
      With objOwnerForm
        objPosition = New System.Drawing.Point( _
          .Left + (.Width - objForm.Width) \ 2, _
          .Top + (.Height - objForm.Height) \ 2)
      End With
    End If
    'Set to form
    objForm.Location = objPosition
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Adjust Form-Location #3 for ContextMemu
  ' Created   : 2008.03.11.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormAdjustLocation3(ByRef objForm As System.Windows.Forms.Form, _
      ByRef objSettingLocation As System.Drawing.Point, _
      ByVal objSettingSize As System.Drawing.Size)
    'Check working in adjust
    If Not FP_CheckEnableAdjust(objForm, objSettingLocation) Then
      'It may be nothing to work or other routine working
      Exit Sub
    End If
    'Initial
    Dim objCenterPoint As System.Drawing.Point
    Dim objPosition As System.Drawing.Point
    With objForm
      ' Centres a window of objSettingSize on objForm's centre. Form at (100,100) sized 400x300
      ' gives centre (300,250); a 200x100 setting gives (200,200).
      objCenterPoint = New System.Drawing.Point( _
        .Left + (.Width \ 2), _
        .Top + (.Height \ 2))
    End With
    objPosition = New System.Drawing.Point( _
      objCenterPoint.X - (objSettingSize.Width \ 2), _
      objCenterPoint.Y - (objSettingSize.Height \ 2))
    'Check overlapping current screens
    Dim objMainScreen As System.Windows.Forms.Screen = Nothing
    ' objSettingLocation is written back only if that spot fits on a screen; objForm itself is
    ' never moved.
    If FP_CheckFormInScreens(objPosition, objSettingSize, objMainScreen) Then
      objSettingLocation = objPosition
    End If
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Adjust Form-Location into the working area of its screen
  ' Created   : 2026.12.16.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormAdjustLocationInScreen(ByRef objForm As System.Windows.Forms.Form)
    'Working area of the screen the form is on
    Dim objWorkingArea As System.Drawing.Rectangle = System.Windows.Forms.Screen.FromControl(objForm).WorkingArea
    Dim objPosition As System.Drawing.Point = objForm.Location
    ' Right and bottom edges are pulled in first, so a form larger than the area keeps its top-left
    ' corner on the screen.
    objPosition.X = Math.Max(objWorkingArea.Left, Math.Min(objPosition.X, objWorkingArea.Right - objForm.Width))
    objPosition.Y = Math.Max(objWorkingArea.Top, Math.Min(objPosition.Y, objWorkingArea.Bottom - objForm.Height))
    'Set to form
    objForm.Location = objPosition
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Save window size, lacation and state
  ' Created   : 2008.05.06.
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub GP_FormSaveSettings1(ByRef objForm As System.Windows.Forms.Form, _
      ByRef objSettingLocation As System.Drawing.Point, _
      ByRef objSettingSize As System.Drawing.Size, _
      ByRef intWindowState As Integer)
    With objForm
      ' Minimized saves nothing and keeps the last values. A maximized form's Location and Size
      ' are its maximized bounds, so the size is kept and the location is recomputed.
      Select Case .WindowState
        'Size, Location and State
        Case Windows.Forms.FormWindowState.Minimized
          'No save settings
        Case Windows.Forms.FormWindowState.Maximized
          objSettingLocation = FP_GetPositionDummy(objForm, objSettingLocation, objSettingSize)
          ' Stored as the Integer value of FormWindowState.
          intWindowState = objForm.WindowState
        Case Else
          'Normal State
          objSettingLocation = objForm.Location
          objSettingSize = objForm.Size
          intWindowState = objForm.WindowState
      End Select
    End With
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Check enable do adjust
  ' Created   : 2007.12.04.
  '*-----------------------------------------------------------------------------------------------*
  Private Function FP_CheckEnableAdjust(ByRef objForm As System.Windows.Forms.Form, _
      ByVal objSettingLocation As System.Drawing.Point) As Boolean
    'FALSE=No working in adjust.
    '      e.g, invalid setting value as start position at previous execution.
    'TRUE =OK
    With objForm
      ' (0,0) with a designer start position means nothing saved, and that start position stays in
      ' effect.
      If objSettingLocation.X = 0 AndAlso objSettingLocation.Y = 0 AndAlso _
          objForm.StartPosition <> Windows.Forms.FormStartPosition.Manual Then
        'Manual position was invalid
        Return False
      Else
        'Set manual position
        If objForm.StartPosition <> Windows.Forms.FormStartPosition.Manual Then
          ' Location set before showing is honoured only with Manual. This is set even when the
          ' position is later rejected.
          objForm.StartPosition = Windows.Forms.FormStartPosition.Manual
        End If
        Return True
      End If
    End With
  End Function

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Rectangles overlap
  ' Created   : 2008.05.01
  '*-----------------------------------------------------------------------------------------------*
  Private Function FP_CheckFormInScreens(ByVal objLocation As System.Drawing.Point, _
      ByVal objSize As System.Drawing.Size, _
      Optional ByRef objMainScreen As System.Windows.Forms.Screen = Nothing) As Boolean

    ' A saved position of exactly (0,0) counts as unset and is always rejected; the primary screen
    ' is still reported, for centring.
    If objLocation.X = 0 AndAlso objLocation.Y = 0 Then
      'No settings
      objMainScreen = Windows.Forms.Screen.PrimaryScreen
      Return False
    End If

    '-----------------------------------------------------------------------------------------------
    ' Form position based object
    '-----------------------------------------------------------------------------------------------
    Dim objRbPoint As System.Drawing.Point
    objRbPoint = New System.Drawing.Point(objLocation.X + objSize.Width, objLocation.Y + objSize.Height)

    '-----------------------------------------------------------------------------------------------
    ' Selected screen position
    '-----------------------------------------------------------------------------------------------
    Dim blnFind As Boolean = False
    ' True when one screen's working area holds the whole rectangle, with 15 px slack per side; a
    ' window spanning two screens fails. For area (0,0,1920,1040), left may be -15 and right up to
    ' 1935.
    For Each objScreen As Windows.Forms.Screen In Windows.Forms.Screen.AllScreens
      Dim blnPrimary As Boolean = objScreen.Primary
      ' Every screen is visited, so the primary is reported whatever the result.
      If blnPrimary Then objMainScreen = objScreen
      Dim objWorkingArea As System.Drawing.Rectangle = objScreen.WorkingArea

      '-----------------------------------------------------------------------------------------------
      ' Working area eclipse check
      ' Detect like 10x10 rectangle contained or overlapped into other. 
      '-----------------------------------------------------------------------------------------------
      If objLocation.X >= (objWorkingArea.Location.X - g_cnsAllowPoint) AndAlso _
          objRbPoint.X <= (objWorkingArea.Location.X + objWorkingArea.Width + g_cnsAllowPoint) AndAlso _
          objLocation.Y >= (objWorkingArea.Location.Y - g_cnsAllowPoint) AndAlso _
          objRbPoint.Y <= (objWorkingArea.Location.Y + objWorkingArea.Height + g_cnsAllowPoint) Then
        blnFind = True
      End If
    Next
    'Result return
    Return blnFind
  End Function

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Get position
  ' Created   : 2008.12.21.
  '*-----------------------------------------------------------------------------------------------*
  Private Function FP_GetPositionDummy(ByRef objForm As System.Windows.Forms.Form, _
      ByVal objSettingLocation As System.Drawing.Point, _
      ByVal objSettingSize As System.Drawing.Size) As System.Drawing.Point

    Dim objLocation As System.Drawing.Point = objForm.Location
    Dim objPosition As System.Drawing.Point = objSettingLocation
    Dim strLocationScreenName As String = String.Empty
    Dim strPositionScreenName As String = String.Empty
    Dim objWorkScreen As Windows.Forms.Screen = Nothing

    '-----------------------------------------------------------------------------------------------
    'A Form already on Screens?
    '-----------------------------------------------------------------------------------------------
    objLocation.X += 100
    ' A maximized form's Location can lie a few pixels outside its working area, so a point 100 px
    ' inside is tested.
    objLocation.Y += 100
    For Each objScreen As Windows.Forms.Screen In Windows.Forms.Screen.AllScreens
      With objScreen.WorkingArea
        '-----------------------------------------------------------------------------------------------
        ' Check location included on screen
        '-----------------------------------------------------------------------------------------------
        'LEFT-TOP
        If objLocation.X >= .Location.X Then
          If objLocation.X < (.Location.X + .Width) Then
            If objLocation.Y >= .Location.Y Then
              If objLocation.Y < (.Location.Y + .Height) Then
                ' The last matching screen wins; if none matches, objWorkScreen stays Nothing.
                objWorkScreen = objScreen
                strLocationScreenName = objScreen.DeviceName
              End If
            End If
          End If
        End If
        '-----------------------------------------------------------------------------------------------
        ' Check top position
        '-----------------------------------------------------------------------------------------------
        If objPosition.X >= .Location.X Then
          If objPosition.X < (.Location.X + .Width) Then
            If objPosition.Y >= .Location.Y Then
              If objPosition.Y < (.Location.Y + .Height) Then
                strPositionScreenName = objScreen.DeviceName
              End If
            End If
          End If
        End If

      End With
    Next

    ' Also equal when neither point is on any screen; the saved position is then kept.
    If strLocationScreenName = strPositionScreenName Then
      Return objPosition
    End If
    '-----------------------------------------------------------------------------------------------
    'Adjust minimal rectangle of the current screen
    '-----------------------------------------------------------------------------------------------
    If objSettingSize.Width = 0 OrElse objSettingSize.Height = 0 Then
      objSettingSize = g_objDesignedSize
    End If
    With objWorkScreen.WorkingArea
      ' Centres the saved size on the current screen, e.g. area (1920,0,1280,984) and 800x600 give
      ' (2160,192).
      objPosition = New System.Drawing.Point( _
        .Location.X + (.Width - objSettingSize.Width) \ 2, _
        .Location.Y + (.Height - objSettingSize.Height) \ 2)
    End With
    Return objPosition
  End Function


End Module

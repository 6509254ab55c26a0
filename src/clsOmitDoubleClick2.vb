''' <summary>
''' Guards an owner form against repeated or premature clicks. The constructor hooks the form's Load
''' and FormClosed events, optionally FormClosing, and Application.Idle. Handlers call
''' CheckDoubleClick. It rejects a click while one is in progress, while Shown has not been set by
''' the caller, or while the form is closing. Otherwise it arms a flag that stays set until the next
''' Idle event, which fires once queued messages are drained.
''' </summary>
Friend Class clsOmitDoubleClick2
  '*************************************************************************************************
  ' Overview  : Anti double-click Class
  ' Created   : 2008.06.03.
  '*************************************************************************************************
  Dim g_objOwnerForm As System.Windows.Forms.Form = Nothing
  Dim g_blnEnableAppIdle As Boolean = False

  Dim g_blnShown As Boolean = False
  Dim g_blnFirstShown As Boolean = True
  Dim g_blnOmitDoubleClick As Boolean = False
  Dim g_blnClosing As Boolean = False

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Constructor
  '*-----------------------------------------------------------------------------------------------*
  Friend Sub New(ByRef objOwner As System.Windows.Forms.Form, _
    Optional ByVal blnUseClosing As Boolean = True, _
    Optional ByRef blnEnabledClass As Boolean = False)
    'Handlers for owner form events
    g_objOwnerForm = objOwner
    AddHandler g_objOwnerForm.Load, AddressOf Form_Load
    AddHandler g_objOwnerForm.FormClosed, AddressOf Form_FormClosed
    ' Without this handler, Closing changes only through its property, so clicks during closing
    ' are still accepted.
    If blnUseClosing Then AddHandler g_objOwnerForm.FormClosing, AddressOf Form_FormClosing
    'Handlers for application events
    AddHandler System.Windows.Forms.Application.Idle, AddressOf Application_Idle
    ' Tracks whether the Idle handler is attached, so Load and FormClosed add and remove it only
    ' once.
    g_blnEnableAppIdle = True
    'Default settings
    g_blnFirstShown = True
    'OK
    blnEnabledClass = True
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Nullify OmitDoubleClick flag on Application idle event
  '*-----------------------------------------------------------------------------------------------*
  Private Sub Application_Idle(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Clicks queued during a long handler are dispatched before Idle fires, so they find the flag
    ' still set and are skipped.
    If g_blnOmitDoubleClick Then
      'Function was done, may be ready for recall
      g_blnOmitDoubleClick = False
    End If
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Free handler
  '*-----------------------------------------------------------------------------------------------*
  Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    ' Removing the handler on close stops the shared Application.Idle event from keeping this
    ' object and its form referenced.
    If g_blnEnableAppIdle Then
      RemoveHandler System.Windows.Forms.Application.Idle, AddressOf Application_Idle
      g_blnEnableAppIdle = False
    End If
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Set Closing property
  '*-----------------------------------------------------------------------------------------------*
  Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
    g_blnClosing = True
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : OmitDoubleClick initial processing
  '*-----------------------------------------------------------------------------------------------*
  Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    ' This restores the Idle hook when the same form loads again after FormClosed removed it.
    If Not g_blnEnableAppIdle Then
      AddHandler System.Windows.Forms.Application.Idle, AddressOf Application_Idle
      g_blnEnableAppIdle = True
    End If

    g_blnOmitDoubleClick = False
    ' Shown is cleared here and nothing in this class sets it again. The caller must set Shown to
    ' True once the form is ready, and until then every check returns True.
    g_blnShown = False
    g_blnClosing = False
  End Sub

  '*-----------------------------------------------------------------------------------------------*
  ' Overview  : Anti double-click Methods
  '*-----------------------------------------------------------------------------------------------*
  Friend Function CheckDoubleClick(Optional ByVal blnOmitSet As Boolean = False) As Boolean
    'Returns: TRUE=Skip processing
    '         FALSE=Processing
    CheckDoubleClick = False
    ' Tracing the checks: the first click with Shown True and no close in progress returns False
    ' and arms the flag. A second queued click returns True. After Idle clears the flag, the next
    ' click returns False again.
    If g_blnOmitDoubleClick OrElse Not g_blnShown OrElse g_blnClosing Then
      CheckDoubleClick = True
    Else
      ' Passing True only tests the state and leaves the guard unarmed.
      If Not blnOmitSet Then g_blnOmitDoubleClick = True
    End If
  End Function
  Friend Property Shown() As Boolean
    Get
      Return g_blnShown
    End Get
    Set(ByVal blnValue As Boolean)
      g_blnShown = blnValue
      ' If a FormClosing is cancelled, Closing stays True until Shown is set to True here or
      ' Closing is reset.
      If g_blnShown Then g_blnClosing = False
    End Set
  End Property
  ''' <summary>
  ''' The constructor sets this value; the class itself never reads it.
  ''' </summary>
  Friend Property FirstShown() As Boolean
    Get
      Return g_blnFirstShown
    End Get
    Set(ByVal blnValue As Boolean)
      g_blnFirstShown = blnValue
    End Set
  End Property
  ''' <summary>
  ''' Callers can clear the guard before Idle fires, or arm it without calling CheckDoubleClick.
  ''' </summary>
  Friend Property OmitDoubleClick() As Boolean
    Get
      Return g_blnOmitDoubleClick
    End Get
    Set(ByVal blnValue As Boolean)
      g_blnOmitDoubleClick = blnValue
    End Set
  End Property
  Friend Property Closing() As Boolean
    Get
      Return g_blnClosing
    End Get
    Set(ByVal blnValue As Boolean)
      g_blnClosing = blnValue
    End Set
  End Property

End Class

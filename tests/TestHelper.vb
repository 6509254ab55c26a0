' The tests share one display, CUPS and the program's settings: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: pump the WinForms message loop on the test's thread, answer the program's
''' modal dialogs while they are shown, and read or set CUPS's default printer.
''' </summary>
Friend Module TestHelper

    Private ReadOnly g_objErrors As New List(Of Exception)

    Sub New()
        ' An exception in an event handler would otherwise open Mono's error dialog and hang.
        AddHandler Application.ThreadException, Sub(s, e) g_objErrors.Add(e.Exception)
    End Sub

    ''' <summary>
    ''' Pumps messages until blnDone() is True or intTimeout ms have passed; rethrows a handler's
    ''' exception.
    ''' </summary>
    Friend Function PumpUntil(ByVal blnDone As Func(Of Boolean), Optional ByVal intTimeout As Integer = 5000) As Boolean
        Dim objWatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            ' Mono's DoEvents does not raise Idle, which a message loop raises once it has nothing to do.
            Application.RaiseIdle(EventArgs.Empty)
            If g_objErrors.Count > 0 Then
                Dim ex = g_objErrors(0)
                g_objErrors.Clear()
                Throw New Exception("Handler failed", ex)
            End If
            If blnDone() Then Return True
            Threading.Thread.Sleep(10)
        Loop While objWatch.ElapsedMilliseconds < intTimeout
        Return False
    End Function

    Friend Sub Pump(Optional ByVal intMilliseconds As Integer = 300)
        PumpUntil(Function() False, intMilliseconds)
    End Sub

    ''' <summary>
    ''' Runs objAction on the next dialog of type T once it is shown, from a timer that the
    ''' modal loop of ShowDialog keeps ticking.
    ''' </summary>
    Friend Sub OnDialog(Of T As Form)(ByVal objAction As Action(Of T))
        Dim objTimer As New Timer With {.Interval = 50}
        Dim intSeen As Integer = 0
        AddHandler objTimer.Tick,
            Sub()
                Dim objForm = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If objForm Is Nothing Then Return
                intSeen += 1
                ' One more tick, so that the dialog's own Shown work is done.
                If intSeen < 2 Then Return
                objTimer.Dispose()
                Try
                    objAction(objForm)
                Catch ex As Exception
                    ' Closed, so that ShowDialog returns and the test fails instead of hanging.
                    g_objErrors.Add(ex)
                    objForm.Close()
                End Try
            End Sub
        objTimer.Start()
    End Sub

    ''' <summary>
    ''' Hands the text of the next MessageBox2 dialog to objText, and answers it with its first button.
    ''' </summary>
    Friend Sub OnMessage(ByVal objText As Action(Of String))
        OnDialog(Of Global.ChangeDefaultPrinter1.dlgMessageBox2)(
            Sub(d)
                objText(d.TXT_MESSAGE.Text)
                d.Button1.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' A key as a form handles it in ProcessDialogKey: Enter clicks AcceptButton, Esc CancelButton.
    ''' </summary>
    Friend Sub PressKey(ByVal objForm As Form, ByVal intKey As Keys)
        GetType(Form).GetMethod("ProcessDialogKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(objForm, New Object() {intKey})
    End Sub

    Friend Function Run(ByVal strFile As String, ByVal strArgs As String) As String
        Dim objInfo As New ProcessStartInfo(strFile, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using objProcess = Process.Start(objInfo)
            Dim strOut = objProcess.StandardOutput.ReadToEnd()
            objProcess.WaitForExit()
            Return strOut
        End Using
    End Function

    ''' <summary>
    ''' CUPS's default printer, as `lpstat -d` says it.
    ''' </summary>
    Friend Function CupsDefault() As String
        Return Run("lpstat", "-d").Split(":"c).Last().Trim()
    End Function

    ''' <summary>
    ''' Sets CUPS's default from outside the program, as `lpoptions -d` in a shell does.
    ''' </summary>
    Friend Sub SetCupsDefault(ByVal strName As String)
        Run("lpoptions", "-d " & strName)
    End Sub

    Friend Function CupsPrinters() As String()
        Return Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String)().OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

End Module

''' <summary>
''' A test of the program: it starts from default settings with the first CUPS queue as the
''' default, and closes every window that is left open.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly g_tblPrinters As String() = CupsPrinters()

    Protected Sub New()
        ' Every setting back to its default, saved (Mono's Reset leaves the saved values in place).
        For Each objProperty As Configuration.SettingsProperty In Settings.Properties
            Settings(objProperty.Name) = If(objProperty.DefaultValue Is Nothing, Nothing,
                ComponentModel.TypeDescriptor.GetConverter(objProperty.PropertyType).ConvertFromInvariantString(CStr(objProperty.DefaultValue)))
        Next
        Settings.Save()
        SetCupsDefault(g_tblPrinters(0))
    End Sub

    Friend Shared ReadOnly Property Settings As Global.ChangeDefaultPrinter1.My.MySettings
        Get
            Return Global.ChangeDefaultPrinter1.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Shows the main window as MyApplication does (its default instance), once its Shown work is done.
    ''' </summary>
    Friend Shared Function StartProgram() As Global.ChangeDefaultPrinter1.frmChangeDefaultPrinter1
        ' A new process reads CUPS's default afresh; Mono's copy of it is renewed as that start would.
        Dim intCount = Drawing.Printing.PrinterSettings.InstalledPrinters.Count
        Dim objForm = Global.ChangeDefaultPrinter1.My.MyProject.Forms.frmChangeDefaultPrinter1
        objForm.Show()
        Assert.True(PumpUntil(Function() objForm.Timer1.Enabled), "The main window did not come up")
        Pump()
        Return objForm
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim tblForms = Application.OpenForms.Cast(Of Form)().ToList()
        ' Mono's OpenForms loses a window whose handle was recreated (into the tray).
        tblForms.Add(Global.ChangeDefaultPrinter1.My.MyProject.Forms.m_frmChangeDefaultPrinter1)
        For Each objForm In tblForms.Where(Function(f) f IsNot Nothing AndAlso Not f.IsDisposed).Distinct().ToList()
            objForm.Close()
            objForm.Dispose()
        Next
        Pump(100)
    End Sub

End Class

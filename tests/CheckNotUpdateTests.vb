Imports ChangeDefaultPrinter1

Public Class CheckNotUpdateTests

    ''' <summary>
    ''' Shows a dlgFixDefaultPrinter that is closed during Load, before its Shown work, and says
    ''' whether that close was cancelled.
    ''' </summary>
    Private Function CloseDuringLoad(ByVal blnFatalError As Boolean) As Boolean
        Using dlg As New dlgFixDefaultPrinter()
            dlg.prpPrinters = {"A"}
            Dim objGuard = CType(GetType(dlgFixDefaultPrinter).GetField("g_clsNotUpdate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg), clsCheckNotUpdate3)
            Dim blnCancelled As Boolean? = Nothing
            AddHandler dlg.Load,
                Sub()
                    objGuard.FatalError = blnFatalError
                    dlg.Close()
                End Sub
            AddHandler dlg.FormClosing, Sub(s, e) If blnCancelled Is Nothing Then blnCancelled = e.Cancel
            ' Once ready, it closes.
            If Not blnFatalError Then OnDialog(Of dlgFixDefaultPrinter)(Sub(d) d.Close())
            dlg.ShowDialog()
            Return blnCancelled.Value
        End Using
    End Function

    <Fact>
    Public Sub GuardedDialog_DoesNotCloseBeforeItIsReady_ButClosesOnFatalError()
        Assert.True(CloseDuringLoad(False))
        Assert.False(CloseDuringLoad(True))
    End Sub

End Class

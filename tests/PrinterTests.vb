Imports ChangeDefaultPrinter1

''' <summary>
''' These tests run the main window and FP_SetDefaultPrinter against the real CUPS queues that
''' CupsPrinters lists, in ordinal order.
''' </summary>
Public Class PrinterTests
    Inherits ProgramTest

    <Fact>
    Public Sub MainWindow_ListsTheCupsQueues_WithTheDefaultSelected()
        ' The default is set before StartProgram, so the window's first read of CUPS sees queue 1.
        ' The list must match g_tblPrinters in both content and order.
        SetCupsDefault(g_tblPrinters(1))
        Dim frm = StartProgram()
        Assert.Equal(g_tblPrinters, frm.CBO_PRINTERS.Items.Cast(Of String)().ToArray())
        Assert.Equal(g_tblPrinters(1), frm.CBO_PRINTERS.Text)
    End Sub

    <Fact>
    Public Sub PickingAPrinterInTheList_MakesItCupsDefault()
        Dim frm = StartProgram()
        frm.CBO_PRINTERS.SelectedIndex = 2
        Pump()
        Assert.Equal(g_tblPrinters(2), CupsDefault())
    End Sub

    <Fact>
    Public Sub Window_FollowsADefaultChangedOutsideIt_AfterAPick()
        Dim frm = StartProgram()
        frm.CBO_PRINTERS.SelectedIndex = 1
        Pump()
        SetCupsDefault(g_tblPrinters(2))
        ' The window notices a change made outside it only on a later check of its own, so
        ' PumpUntil allows up to 6 seconds.
        Assert.True(PumpUntil(Function() frm.CBO_PRINTERS.Text = g_tblPrinters(2), 6000))
    End Sub

    <Fact>
    Public Sub SetDefaultPrinter_EmptyNameChangesNothing_UnknownNameOrNoPrinterFails()
        Dim strMessage As String = String.Empty
        ' An empty name returns True and leaves CUPS's default unchanged. An unknown name returns
        ' False, and the default is still unchanged.
        Assert.True(FP_SetDefaultPrinter(String.Empty, strMessage))
        Assert.Equal(g_tblPrinters(0), CupsDefault())
        Assert.False(FP_SetDefaultPrinter("No_Such_Printer", strMessage))
        Assert.Equal(g_tblPrinters(0), CupsDefault())

        ' A new thread reads CUPS afresh, here from no scheduler, so it finds no printer at all.
        Dim blnResult As Boolean = True
        Dim objError As Exception = Nothing
        ' CUPS_SERVER points at a socket that doesn't exist. It is cleared after Join so that
        ' later tests reach the real scheduler.
        Environment.SetEnvironmentVariable("CUPS_SERVER", "/nonexistent/cups.sock")
        Dim objThread As New Threading.Thread(
            Sub()
                Try
                    blnResult = FP_SetDefaultPrinter(g_tblPrinters(1), strMessage)
                Catch ex As Exception
                    objError = ex
                End Try
            End Sub)
        objThread.Start()
        objThread.Join()
        Environment.SetEnvironmentVariable("CUPS_SERVER", Nothing)
        ' A missing scheduler must come back as False, not as an exception escaping the thread.
        Assert.Null(objError)
        Assert.False(blnResult)
    End Sub

End Class

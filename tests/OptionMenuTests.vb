Imports System.IO
Imports ChangeDefaultPrinter1

''' <summary>
''' Every test starts from ProgramTest's state: settings reset to their defaults, and the first CUPS
''' queue as the default printer.
''' </summary>
Public Class OptionMenuTests
    Inherits ProgramTest

    <Fact>
    Public Sub OptionButton_OpensTheOptionMenu()
        Dim frm = StartProgram()
        frm.BTN_OPTION.PerformClick()
        Pump()
        Assert.True(frm.ContextMenuStrip2.Visible)
    End Sub

    <Fact>
    Public Sub TopMost_TogglesWithItsCheck_AndIsKeptForTheNextStart()
        Dim frm = StartProgram()
        ' Each click flips both TopMost and the item's check mark. The second StartProgram then
        ' shows that the new state was saved and is read back.
        frm.CMS_TOPMOST.PerformClick()
        Pump()
        Assert.True(frm.TopMost)
        Assert.True(frm.CMS_TOPMOST.Checked)
        frm.Close()

        frm = StartProgram()
        Assert.True(frm.TopMost)
        Assert.True(frm.CMS_TOPMOST.Checked)
        frm.CMS_TOPMOST.PerformClick()
        Pump()
        Assert.False(frm.TopMost)
        Assert.False(frm.CMS_TOPMOST.Checked)
    End Sub

    <Fact>
    Public Sub FixDefaultPrinter_IsSavedAtOnce_AskedForWhenNoneIsChosen_AndClearedWhenUnticked()
        Dim frm = StartProgram()
        Dim strWarning As String = Nothing
        Dim blnStayedOpen As Boolean = False
        OnMessage(Sub(s) strWarning = s)
        ' OK is first pressed with the box ticked but no printer chosen. A warning must come up,
        ' which OnMessage answers, and the dialog must stay open. Only then is queue 1 picked and
        ' OK pressed again.
        OnDialog(Of dlgFixDefaultPrinter)(
            Sub(d)
                d.CHK_FIX_DEFAULT.Checked = True
                Pump()
                d.BTN_OK.PerformClick()
                ' This is read straight after the click: the warning box opened by OK has already
                ' been answered by OnMessage's timer, inside the warning's own modal loop.
                blnStayedOpen = d.Visible
                Pump()
                d.CBO_PRINTERS.SelectedIndex = 1
                d.BTN_OK.PerformClick()
            End Sub)
        frm.CMS_DEFAULT.PerformClick()
        Pump()
        Assert.Equal("「既定の通常使うプリンタ」が選択されていません。", strWarning)
        Assert.True(blnStayedOpen)
        ' Reload reads the stored values back, so this proves the printer was saved when OK was
        ' pressed and not only held in memory.
        Settings.Reload()
        Assert.Equal(g_tblPrinters(1), Settings.FixDefaultPrinter)

        OnDialog(Of dlgFixDefaultPrinter)(
            Sub(d)
                d.CHK_FIX_DEFAULT.Checked = False
                Pump()
                d.BTN_OK.PerformClick()
            End Sub)
        frm.CMS_DEFAULT.PerformClick()
        Pump()
        Settings.Reload()
        ' Unticking the box must store an empty string, not the old printer name.
        Assert.Equal(String.Empty, Settings.FixDefaultPrinter)
    End Sub

    <Fact>
    Public Sub PinnedPrinter_BecomesTheDefaultAtExit_OrAtStart_AndAFailedSwitchClearsIt()
        ' Queue 2 is pinned while CUPS's default stays queue 0. With FixDefaultPrinter2 off,
        ' starting leaves the default alone and closing switches it to the pinned queue.
        Settings.FixDefaultPrinter = g_tblPrinters(2)
        Settings.Save()
        Dim frm = StartProgram()
        Assert.Equal(g_tblPrinters(0), CupsDefault())
        frm.Close()
        Assert.Equal(g_tblPrinters(2), CupsDefault())

        SetCupsDefault(g_tblPrinters(0))
        ' With FixDefaultPrinter2 on, the switch already happens at start, and the main list shows
        ' the pinned queue as selected.
        Settings.FixDefaultPrinter2 = True
        Settings.Save()
        frm = StartProgram()
        Assert.Equal(g_tblPrinters(2), CupsDefault())
        Assert.Equal(g_tblPrinters(2), frm.CBO_PRINTERS.Text)
        frm.Close()

        ' CUPS does not know this name, so the switch fails at start or exit, and the program is
        ' expected to clear the stored pin.
        Settings.FixDefaultPrinter = "No_Such_Printer"
        Settings.Save()
        StartProgram().Close()
        Settings.Reload()
        Assert.Equal(String.Empty, Settings.FixDefaultPrinter)
    End Sub

    <Fact>
    Public Sub OmitPrinters_LeaveTheList_ButNotTheDefault_AndAreKeptForTheNextStart()
        Dim frm = StartProgram()
        Dim blnDefaultLocked As Boolean = False
        Dim objDefaultTick As Object = Nothing
        OnDialog(Of dlgOmitPrinters)(
            Sub(d)
                ' Row 0 holds the current default, queue 0 here. Its omit cell must be read-only
                ' and unticked.
                blnDefaultLocked = d.DGV_ICHIRAN.Rows(0).Cells(0).ReadOnly
                objDefaultTick = d.DGV_ICHIRAN.Rows(0).Cells(0).Value
                ' Ticked as a click does: edit the cell, then commit it as leaving the cell does.
                With d.DGV_ICHIRAN
                    .CurrentCell = .Rows(1).Cells(0)
                    .BeginEdit(False)
                    CType(.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = True
                    .NotifyCurrentCellDirty(True)
                    .EndEdit()
                    Assert.True(CBool(.Rows(1).Cells(0).Value))
                End With
                d.BTN_OK.PerformClick()
            End Sub)
        frm.CMS_OMIT_PRINTERS.PerformClick()
        Pump()
        Assert.True(blnDefaultLocked)
        Assert.Equal(False, objDefaultTick)
        ' Omitting queue 1 leaves queues 0 and 2 in the main list, in their original order.
        Dim tblShown = {g_tblPrinters(0), g_tblPrinters(2)}
        Assert.Equal(tblShown, frm.CBO_PRINTERS.Items.Cast(Of String)())

        ' Registering the same list again: a message, and the dialog stays open.
        Dim strMessage As String = Nothing
        Dim blnStayedOpen As Boolean = False
        OnMessage(Sub(s) strMessage = s)
        OnDialog(Of dlgOmitPrinters)(
            Sub(d)
                ' OK with nothing changed shows a message and keeps the dialog open, so the script
                ' closes the dialog itself to let ShowDialog return.
                d.BTN_OK.PerformClick()
                blnStayedOpen = d.Visible
                d.Close()
            End Sub)
        frm.CMS_OMIT_PRINTERS.PerformClick()
        Pump()
        Assert.Equal("変更箇所がありません。", strMessage)
        Assert.True(blnStayedOpen)
        frm.Close()

        ' The omitted queue is still missing after the next start, which shows the omit list was
        ' saved.
        frm = StartProgram()
        Assert.Equal(tblShown, frm.CBO_PRINTERS.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Overview_ShipsNextToTheProgram_AndItsAbsenceIsShown()
        ' Under Mono 6.8 here, shell-executing a document fails ("Access denied") even with
        ' xdg-open on PATH, so only the file and the error path are checked.
        Dim strFile = Path.Combine(Path.GetDirectoryName(GetType(frmChangeDefaultPrinter1).Assembly.Location), "通常使うプリンタの変更.txt")
        ' The file is looked up in the folder of the loaded program assembly, and it must contain
        ' the given heading text.
        Assert.Contains("概要説明", File.ReadAllText(strFile))

        Dim frm = StartProgram()
        ' Renaming the file makes help fail. The Finally moves the file back so that later tests
        ' still find it.
        File.Move(strFile, strFile & ".bak")
        Try
            Dim strError As String = Nothing
            OnMessage(Sub(s) strError = s)
            frm.CMS_HELP.PerformClick()
            ' Only checks that some error message was shown, not its wording.
            Assert.False(String.IsNullOrEmpty(strError))
        Finally
            File.Move(strFile & ".bak", strFile)
        End Try
    End Sub

    <Fact>
    Public Sub Version_ShowsTheProgramsVersion_WholeOnTheScreen()
        ' At the first start the window sits at the top of the screen, so a dialog centred on it
        ' would reach above the screen.
        Dim frm = StartProgram()
        Dim strVersion As String = Nothing
        Dim blnOnScreen As Boolean = False
        OnDialog(Of dlgShowVersion)(
            Sub(d)
                strVersion = d.LBL_VERSION.Text
                ' The dialog's whole bounds must lie inside the working area of the screen it is
                ' on, not merely overlap it.
                blnOnScreen = Screen.FromControl(d).WorkingArea.Contains(d.Bounds)
                d.BTN_OK.PerformClick()
            End Sub)
        frm.CMS_VERSION.PerformClick()
        ' The label is compared with a fixed version string, so this line must change whenever the
        ' program's version does.
        Assert.Equal("Ver1.2.1.0", strVersion)
        Assert.True(blnOnScreen)
    End Sub

End Class

Imports ChangeDefaultPrinter1

''' <summary>
''' Each test reaches tray mode through CMS_TRAY_ICON on a freshly started main window.
''' </summary>
Public Class TrayTests
    Inherits ProgramTest

    Private Shared Function TrayItems(ByVal frm As frmChangeDefaultPrinter1) As IEnumerable(Of ToolStripMenuItem)
        ' OfType skips entries that aren't ToolStripMenuItem, such as separators, so only real
        ' menu items take part in the comparisons.
        Return frm.ContextMenuStrip1.Items.OfType(Of ToolStripMenuItem)()
    End Function

    Private Shared Function Checked(ByVal frm As frmChangeDefaultPrinter1) As IEnumerable(Of String)
        ' In the tray menu, only the current default printer is expected to be checked.
        Return TrayItems(frm).Where(Function(i) i.Checked).Select(Function(i) i.Text)
    End Function

    Private Shared Function IntoTray() As frmChangeDefaultPrinter1
        Dim frm = StartProgram()
        frm.CMS_TRAY_ICON.PerformClick()
        Pump()
        Return frm
    End Function

    <Fact>
    Public Sub IntoTheTray_HidesTheWindow_AndTheTrayMenuListsThePrinters()
        Dim frm = IntoTray()
        Assert.Equal(0.0, frm.Opacity)
        Assert.False(frm.ShowInTaskbar)
        Assert.True(frm.NotifyIcon1.Visible)
        ' The expected menu is one fixed first item, then one item per CUPS queue in g_tblPrinters
        ' order, then four fixed items.
        Dim tblExpected = {"タスクトレイから出す"}.Concat(g_tblPrinters).Concat({"既定の通常使うプリンタ", "概要説明", "バージョン情報", "終了"})
        Assert.Equal(tblExpected, TrayItems(frm).Select(Function(i) i.Text))
        Assert.Equal({g_tblPrinters(0)}, Checked(frm))
    End Sub

    <Fact>
    Public Sub TrayMenu_ChangesTheDefault_FollowsOutsideChanges_BringsTheWindowBack_AndQuits()
        Dim frm = IntoTray()
        TrayItems(frm).First(Function(i) i.Text = g_tblPrinters(1)).PerformClick()
        Pump()
        Assert.Equal(g_tblPrinters(1), CupsDefault())
        Assert.Equal({g_tblPrinters(1)}, Checked(frm))
        ' The menu goes on following a default changed outside the program.
        SetCupsDefault(g_tblPrinters(2))
        ' The check mark follows a change made outside the program only after the program's own
        ' later check, so up to 6 seconds are allowed.
        Assert.True(PumpUntil(Function() Checked(frm).SequenceEqual({g_tblPrinters(2)}), 6000))

        TrayItems(frm).First(Function(i) i.Text = "タスクトレイから出す").PerformClick()
        Pump()
        Assert.Equal(1.0, frm.Opacity)
        Assert.False(frm.NotifyIcon1.Visible)

        ' Quitting is done from tray mode, so the stored FormWindowState of 1 means the next start
        ' opens in the tray.
        frm.CMS_TRAY_ICON.PerformClick()
        Pump()
        TrayItems(frm).First(Function(i) i.Text = "終了").PerformClick()
        Pump()
        Assert.True(frm.IsDisposed)
        Settings.Reload()
        Assert.Equal(1, Settings.FormWindowState)
    End Sub

    <Fact>
    Public Sub LeftClickOnTheTrayIcon_ShowsTheBalloonWithTheDefault()
        Dim frm = IntoTray()
        ' What the tray icon's window raises for a left click.
        GetType(NotifyIcon).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(frm.NotifyIcon1, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Pump()
        ' The balloon is found as any other visible form whose title holds the default queue's
        ' name in corner brackets.
        Assert.Contains(Application.OpenForms.Cast(Of Form)(),
                        Function(f) f IsNot frm AndAlso f.Visible AndAlso f.Text.Contains("「" & g_tblPrinters(0) & "」"))
    End Sub

End Class

Imports ChangeDefaultPrinter1

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub Start_PutsTheWindowAtTheSavedPlace_OrInTheTray()
        Settings.FormLocation = New Point(100, 120)
        Settings.Save()
        Dim frm = StartProgram()
        Assert.Equal(New Point(100, 120), frm.Location)
        Assert.Equal(1.0, frm.Opacity)
        Assert.False(frm.NotifyIcon1.Visible)
        ' The place at exit comes back at the next start.
        frm.Location = New Point(150, 160)
        frm.Close()
        frm = StartProgram()
        Assert.Equal(New Point(150, 160), frm.Location)
        frm.Close()

        Settings.FormWindowState = 1
        Settings.Save()
        frm = StartProgram()
        Assert.True(frm.NotifyIcon1.Visible)
        Assert.Equal(0.0, frm.Opacity)
        Assert.False(frm.ShowInTaskbar)
    End Sub

    <Fact>
    Public Sub Upgrade_RunsAtTheFirstStartOnly()
        ' A new version's settings start with UpgradeRequired True; Mono keeps one settings file
        ' for every version, so an earlier version's values are already in it.
        StartProgram().Close()
        Settings.Reload()
        Assert.False(Settings.UpgradeRequired)
    End Sub

End Class

Imports ChangeDefaultPrinter1

Public Class RuleTests
    Inherits ProgramTest

    <Fact>
    Public Sub GetListPrinters_AppendsAnOmittedDefaultLast_AndNothingOmitsNone()
        SetCupsDefault(g_tblPrinters(1))
        Dim strDefault As String = Nothing
        Dim intDefault As Integer
        ' Queue 1 is both the default and omitted. It leaves its own place but is appended last,
        ' so the result is 0, 2, 1 and the default's index is 2.
        Assert.Equal({g_tblPrinters(0), g_tblPrinters(2), g_tblPrinters(1)}, FP_GetListPrinters(strDefault, intDefault, {g_tblPrinters(1)}))
        Assert.Equal(g_tblPrinters(1), strDefault)
        Assert.Equal(2, intDefault)
        ' Passing Nothing as the omit list omits nothing, so the default keeps its place at index
        ' 1.
        Assert.Equal(g_tblPrinters, FP_GetListPrinters(strDefault, intDefault, Nothing))
        Assert.Equal(1, intDefault)
    End Sub

    <Fact>
    Public Sub OmitDoubleClick_SkipsBeforeShown_DuringACall_AndWhileClosing()
        Using frm As New Form()
            Dim blnEnabled As Boolean = False
            ' blnEnabled starts False and is expected to be True once the constructor has run.
            Dim objODC As New clsOmitDoubleClick2(frm, True, blnEnabled)
            Assert.True(blnEnabled)
            frm.Show()
            Pump()
            ' Before Shown is set, CheckDoubleClick returns True, which these asserts treat as the
            ' call being skipped.
            Assert.True(objODC.CheckDoubleClick(False))
            objODC.Shown = True
            ' The first call after Shown passes. A second call with no Pump between is skipped,
            ' and after a Pump a call passes again.
            Assert.False(objODC.CheckDoubleClick(False))
            Assert.True(objODC.CheckDoubleClick(False))
            Pump()
            Assert.False(objODC.CheckDoubleClick(False))
            Pump()
            AddHandler frm.FormClosing, Sub(s, e) e.Cancel = True
            ' Closing is cancelled, so the form stays open, yet a call after Close is still
            ' skipped.
            frm.Close()
            Assert.True(objODC.CheckDoubleClick(False))
        End Using
    End Sub

    <Fact>
    Public Sub FormAdjustLocation_CentresAPlaceOffEveryScreenOnThePrimaryScreen()
        Using frm As New Form() With {.StartPosition = FormStartPosition.Manual, .Size = New Size(400, 300)}
            GP_FormAdjustLocation1(frm, New Point(5000, 5000), False, New Size())
            Dim objArea = Screen.PrimaryScreen.WorkingArea
            ' The point 5000,5000 lies on no screen, so the 400×300 form is centred on the primary
            ' working area. For a 1920×1040 area at 0,0, that gives (760, 370).
            Assert.Equal(New Point(objArea.Left + (objArea.Width - 400) \ 2, objArea.Top + (objArea.Height - 300) \ 2), frm.Location)
        End Using
    End Sub

End Class

Imports ChangeDefaultPrinter1

''' <summary>
''' Each test arms an OnDialog handler before calling MessageBox2.DialogShow. DialogShow blocks
''' until the dialog closes, so the handler's timer has to exist already when the dialog's modal
''' loop starts.
''' </summary>
Public Class MessageBox2Tests

    <Fact>
    Public Sub DialogShow_ReturnsTheResultOfTheButtonPressed()
        ' In a YesNo set the second button is expected to give No.
        OnDialog(Of dlgMessageBox2)(Sub(d) d.Button2.PerformClick())
        Assert.Equal(DialogResult.No, MessageBox2.DialogShow(Nothing, "Q", "T", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1))

        ' PressKey sends Enter through ProcessDialogKey, so it clicks whatever AcceptButton the
        ' dialog chose; with a lone OK button that gives OK.
        OnDialog(Of dlgMessageBox2)(Sub(d) PressKey(d, Keys.Enter))
        Assert.Equal(DialogResult.OK, MessageBox2.DialogShow(Nothing, "M", "T", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1))
    End Sub

    ''' <summary>
    ''' Each row gives the button set, its default button, the visible captions joined by "|" from
    ''' left to right, the result of Enter, and the result Esc gives, where None means the dialog
    ''' has no CancelButton.
    ''' </summary>
    <Theory>
    <InlineData(MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, "OK", DialogResult.OK, DialogResult.OK)>
    <InlineData(MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button2, "OK|キャンセル", DialogResult.Cancel, DialogResult.Cancel)>
    <InlineData(MessageBoxButtons.RetryCancel, MessageBoxDefaultButton.Button1, "再試行(&R)|キャンセル", DialogResult.Retry, DialogResult.Cancel)>
    <InlineData(MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, "はい(&Y)|いいえ(&N)", DialogResult.No, DialogResult.None)>
    <InlineData(MessageBoxButtons.YesNoCancel, MessageBoxDefaultButton.Button3, "はい(&Y)|いいえ(&N)|キャンセル", DialogResult.Cancel, DialogResult.Cancel)>
    <InlineData(MessageBoxButtons.AbortRetryIgnore, MessageBoxDefaultButton.Button2, "中止(&A)|再試行(&R)|無視(&I)", DialogResult.Retry, DialogResult.None)>
    Public Sub ButtonSets_ShowTheirButtonsInOrderOnTheirPanel_EnterTakesTheDefault_EscAndCloseBoxOnlyWhereACancelExists(
            ByVal intButtons As MessageBoxButtons, ByVal intDefault As MessageBoxDefaultButton,
            ByVal strCaptions As String, ByVal intEnter As DialogResult, ByVal intEsc As DialogResult)
        Dim strShown As String = Nothing
        Dim intEscShown As DialogResult = DialogResult.None
        Dim blnControlBox As Boolean
        Dim blnOnThePanel As Boolean
        OnDialog(Of dlgMessageBox2)(
            Sub(d)
                ' The visible buttons are sorted by Left, so the order on screen is checked rather
                ' than the order of Button1 to Button3.
                strShown = String.Join("|", {d.Button1, d.Button2, d.Button3}.Where(Function(b) b.Visible).OrderBy(Function(b) b.Left).Select(Function(b) b.Text))
                ' Reading the result from the CancelButton's Tag only works if the dialog keeps
                ' each button's DialogResult in its Tag.
                If d.CancelButton IsNot Nothing Then intEscShown = CType(CType(d.CancelButton, Button).Tag, DialogResult)
                blnControlBox = d.ControlBox
                ' Both the panel and each button are mapped to screen coordinates, so the
                ' containment test holds whatever parent each button's position is relative to.
                Dim objPanel = d.PNL_BUTTONS.RectangleToScreen(d.PNL_BUTTONS.ClientRectangle)
                blnOnThePanel = {d.Button1, d.Button2, d.Button3}.Where(Function(b) b.Visible).All(Function(b) objPanel.Contains(b.RectangleToScreen(b.ClientRectangle)))
                PressKey(d, Keys.Enter)
            End Sub)
        Assert.Equal(intEnter, MessageBox2.DialogShow(Nothing, "M", "T", intButtons, MessageBoxIcon.None, intDefault))
        Assert.Equal(strCaptions, strShown)
        Assert.Equal(intEsc, intEscShown)
        ' The close box is expected only where Esc has a result. YesNo and AbortRetryIgnore have
        ' none, so their ControlBox must be False.
        Assert.Equal(intEsc <> DialogResult.None, blnControlBox)
        Assert.True(blnOnThePanel)
    End Sub

End Class

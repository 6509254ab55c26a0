Imports ChangeDefaultPrinter1

Public Class MessageBox2Tests

    <Fact>
    Public Sub DialogShow_ReturnsTheResultOfTheButtonPressed()
        OnDialog(Of dlgMessageBox2)(Sub(d) d.Button2.PerformClick())
        Assert.Equal(DialogResult.No, MessageBox2.DialogShow(Nothing, "Q", "T", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1))

        OnDialog(Of dlgMessageBox2)(Sub(d) PressKey(d, Keys.Enter))
        Assert.Equal(DialogResult.OK, MessageBox2.DialogShow(Nothing, "M", "T", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1))
    End Sub

End Class

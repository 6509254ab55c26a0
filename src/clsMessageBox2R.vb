''' <summary>
''' modMessageBox2 を使って dlgMessageBox2 を組み立て、モーダルで表示するメッセージボックス
''' </summary>
Friend Class clsMessageBox2R

    ''' <summary>
    ''' メッセージダイアログを表示する
    ''' </summary>
    ''' <param name="objOwner">所有者フォーム</param>
    ''' <param name="strText">メッセージ</param>
    ''' <param name="strCaption">タイトル</param>
    ''' <param name="objButtons">定義済みボタン数列挙体</param>
    ''' <param name="intIcon">定義済みアイコン数列挙体</param>
    ''' <param name="objDefaultButton">デフォルトボタン列挙体</param>
    ''' <returns>押されたボタンの DialogResult</returns>
    Friend Function DialogShow(ByVal objOwner As Object, ByVal strText As String, ByVal strCaption As String, _
                               ByVal objButtons As MessageBoxButtons, ByVal intIcon As MessageBoxIcon, _
                               ByVal objDefaultButton As MessageBoxDefaultButton) As DialogResult

        ' Leaving the Using block disposes the dialog on either return path, after ShowDialog has
        ' already produced its result.
        Using dlg As New dlgMessageBox2()

            Dim objForm As Object = dlg

            dlg.Text = strCaption
            dlg.TXT_MESSAGE.Text = strText
            GP_SelectButtons(objForm, objButtons)
            ' The buttons are adjusted only after GP_SelectButtons has run, and the default button
            ' is chosen after both.
            GP_AdjustButtons(dlg.PNL_BUTTONS, dlg.Button1, dlg.Button2, dlg.Button3, objButtons)
            GP_SelectDefault(objForm, objDefaultButton)
            GP_SelectIcon(objForm, intIcon)

            '所有者フォームの上に表示できる場合
            If FP_CanUseOwnerForm(objOwner) Then
                ' The dialog is centered on the owner form, and the dialog's Shown handler then
                ' moves it back inside the screen if needed.
                dlg.StartPosition = FormStartPosition.CenterParent
                ' The value returned is the DialogResult held in the Tag of the button that was
                ' clicked.
                Return dlg.ShowDialog(DirectCast(objOwner, Form))
            Else
                ' Without a usable owner, the dialog is shown unowned and centered on the screen.
                dlg.StartPosition = FormStartPosition.CenterScreen
                Return dlg.ShowDialog()
            End If

        End Using

    End Function

End Class

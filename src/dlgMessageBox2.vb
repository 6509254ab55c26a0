''' <summary>
''' clsMessageBox2R が表示するメッセージダイアログ。
''' modMessageBox2 が遅延バインディングで Button1～3、IMG_*、PNL_IMAGE を参照するので Public にしている
''' </summary>
Friend Class dlgMessageBox2

    Friend Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        IMG_ERROR.Image = SystemIcons.Error.ToBitmap()
        IMG_EXCLAMATION.Image = SystemIcons.Exclamation.ToBitmap()
        IMG_INFORMATION.Image = SystemIcons.Information.ToBitmap()
        IMG_QUESTION.Image = SystemIcons.Question.ToBitmap()
        TXT_MESSAGE.Font = New Font(g_cnsFontFamily, 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Windows keeps a CenterParent dialog inside the screen; Mono does not, so it is done here.
        Call GP_FormAdjustLocationInScreen(Me)
    End Sub

    ''' <summary>
    ''' 押されたボタン（[Enter]、[Esc]を含む）の Tag の DialogResult で閉じる
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As EventArgs) _
        Handles Button1.Click, Button2.Click, Button3.Click

        Me.DialogResult = CType(CType(sender, Button).Tag, DialogResult)

    End Sub

End Class

''' <summary>
''' バージョン情報ダイアログ（モーダル）
''' </summary>
Friend Class dlgShowVersion

    Friend Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        With My.Application.Info
            LBL_TITLE.Text = .Title
            LBL_VERSION.Text = "Ver" & .Version.ToString
            LBL_COPYRIGHT.Text = .Copyright
        End With

        Call GP_AdjustFormSizeByDpi(Me)
    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Windows keeps a CenterParent dialog inside the screen; Mono does not, so it is done here.
        Call GP_FormAdjustLocationInScreen(Me)
    End Sub

End Class

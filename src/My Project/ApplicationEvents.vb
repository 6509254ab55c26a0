Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' メインフォーム（frmChangeDefaultPrinter1 のコンストラクタで設定）
        ''' </summary>
        Friend Property TargetForm As Form

    End Class

End Namespace

''' <summary>
''' フォームを開いている間 発生しうる不正操作（準備が整う前に閉じる）に対応するクラス。
''' NotUpdate が True の間、FatalError が False ならば FormClosing をキャンセルする。
''' </summary>
Friend Class clsCheckNotUpdate3

    Private g_objOmitDoubleClick As clsOmitDoubleClick2

    ''' <summary>
    ''' True:準備中（閉じられない）、False:準備完了。生成時は True で、ダイアログが Shown の処理後にクリアする
    ''' </summary>
    Friend Property NotUpdate As Boolean = True

    ''' <summary>
    ''' True:致命的エラー（NotUpdate に関わらず閉じる）
    ''' </summary>
    Friend Property FatalError As Boolean = False

    '*-----------------------------------------------------------------------------------------------*
    ' Overview  : Constructor
    '*-----------------------------------------------------------------------------------------------*
    Friend Sub New(ByRef objOwner As System.Windows.Forms.Form, _
                   ByRef objOmitDoubleClick As clsOmitDoubleClick2, _
                   ByVal objOption As Object)
        g_objOmitDoubleClick = objOmitDoubleClick
        AddHandler objOwner.FormClosing, AddressOf Form_FormClosing
    End Sub

    '*-----------------------------------------------------------------------------------------------*
    ' Overview  : 準備が整う前は閉じさせない
    '*-----------------------------------------------------------------------------------------------*
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If NotUpdate AndAlso Not FatalError Then
            e.Cancel = True
            ' 閉じなかったので、多重クリック対策の Closing を戻してクリックを受け付ける
            g_objOmitDoubleClick.Closing = False
        End If
    End Sub

End Class

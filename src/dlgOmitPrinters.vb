' Shows a dialog that lists the machine's printers in a grid with a check column, so the user can
' mark which printers to omit; the default printer can never be marked. The caller sets
' prpOmitPrinter before showing the dialog. On Shown, the grid is filled from
' FP_GetWindowsPrinters, with rows pre-checked from that list. On OK, the checked names are
' gathered in grid order and compared with the stored list. Only a difference replaces the list
' and sets prpReturnValue to True before closing. The two guard objects built in the constructor
' carry the FatalError, NotUpdate and Shown flags that Form_Shown and the OK path set.
Option Explicit On

''' <summary>
''' 除外プリンタを設定するダイアログ
''' </summary>
Friend Class dlgOmitPrinters

    ''' <summary>
    ''' Index of the last grid column (0 is the check column, 1 is the printer name), used as the
    ''' loop bound when colouring every cell of the default printer's row.
    ''' </summary>
    Private Const g_conColMax As Integer = 1                    '列数

    Private ReadOnly g_colorDefault As Color = Color.FromArgb(255, 255, 204)
    '　セルの背景色(薄い黄色)

    Private g_clsNotUpdate As clsCheckNotUpdate3
    'チェック中／更新中を判定する用
    Private g_objOmitDoubleClick As clsOmitDoubleClick2
    'このフォームの二重クリック防止オブジェクト
    Private g_blnEnabledODC As Boolean = False

    '------------------------------------------------------------ 
    '画面初期化関連
    '------------------------------------------------------------ 
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しを追加した後で初期化を追加します。
        With Me
            If .DesignMode = False Then

                ' The double-click guard is built first because the not-update checker takes it as
                ' a constructor argument.
                .g_objOmitDoubleClick = _
                        New clsOmitDoubleClick2(Me, _
                                                True, _
                                                g_blnEnabledODC)
                .g_clsNotUpdate = _
                        New clsCheckNotUpdate3(Me, _
                                               .g_objOmitDoubleClick, _
                                               Nothing)

                'DGV_ICHIRANの初期化
                Dim utypDGVCol() As g_typDGVColInfo = Nothing
                ' Column 0 is the centred check column, 25 wide, and column 1 holds the printer
                ' name, 590 wide. Neither column can be sorted, so row indexes stay in the order
                ' FP_ShowForm adds them.
                Call GP_SetColumnInfo(utypDGVCol, "レ", 25, _
                        DataGridViewContentAlignment.MiddleCenter, _
                        DataGridViewColumnSortMode.NotSortable, _
                        "", False)
                Call GP_SetColumnInfo(utypDGVCol, "プリンタ名", 590, _
                        DataGridViewContentAlignment.MiddleLeft, _
                        DataGridViewColumnSortMode.NotSortable, _
                        "", True)
                Call GP_InitDataGridView1(.DGV_ICHIRAN, utypDGVCol, _
                        -1, 20, DataGridViewSelectionMode.FullRowSelect, _
                        False, False, False, True, False, _
                        Nothing, Nothing, False, True)

                Call GP_AdjustFormSizeByDpi(Me)
            End If
        End With
    End Sub

    '**************************************************************** 
    '機能      : フォームの表示イベント
    '戻り値    : なし
    '機能説明  : フォームの Shown イベントを処理する。
    '引数      : sender - イベントの発生源
    '            e - イベントのデータを格納している EventArgs
    '備考      : 簡易Input関連の初期設定と排他制御用の設定を行う
    '****************************************************************
    Private Sub Form_Shown( _
            ByVal sender As Object, ByVal e As EventArgs) _
            Handles Me.Shown

        Dim blnShowForm As Boolean

        ' Windows keeps a CenterParent dialog inside the screen; Mono does not, so it is done here.
        Call GP_FormAdjustLocationInScreen(Me)

        '初期処理(1)
        With g_clsNotUpdate
            ' Each showing starts with no fatal error and an unaccepted result; g_blnReturnValue
            ' becomes True only when GP_OK_Click accepts a change.
            .FatalError = False
        End With
        g_blnReturnValue = False

        '画面を初期化する
        blnShowForm = FP_ShowForm()

        ' On failure the fatal flag is set before Close, and Exit Sub skips re-enabling updates
        ' and marking the form as shown.
        If blnShowForm = False Then
            '画面の初期化に失敗した場合はエラーオプションを付けて閉じる
            With g_clsNotUpdate
                .FatalError = True
            End With
            Close()
            Exit Sub
        End If

        '初期処理(2)
        With g_clsNotUpdate
            ' Updates are allowed and the guard is told the form is shown only after the grid has
            ' been filled.
            .NotUpdate = False
        End With
        With g_objOmitDoubleClick
            .Shown = True
        End With
    End Sub

    ''' <summary>
    ''' ｢キャンセル｣をクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BTN_CANCEL_Click( _
            ByVal sender As Object, ByVal e As EventArgs) _
            Handles BTN_CANCEL.Click

        With g_objOmitDoubleClick
            ' The click is ignored unless g_blnEnabledODC is true and CheckDoubleClick reports no
            ' repeated click. Cancelling leaves prpReturnValue False.
            If g_blnEnabledODC Then
                If .CheckDoubleClick(True) = False Then
                    Close()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' ｢登録｣をクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BTN_OK_Click( _
            ByVal sender As Object, ByVal e As EventArgs) _
            Handles BTN_OK.Click

        With g_objOmitDoubleClick
            If g_blnEnabledODC Then
                ' Same gating as Cancel; only a click that passes both checks runs the
                ' registration in GP_OK_Click.
                If .CheckDoubleClick(False) = False Then
                    Call GP_OK_Click()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' 画面初期化
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FP_ShowForm() As Boolean

        Dim utblPrinters() As String
        ' Receives, by reference, the default printer's position in the returned array. If the
        ' call leaves it at -1, no row matches and no row is locked.
        Dim lngDefaultIdx As Integer = -1
        '戻り値（lngDefaultIdxはByRef)
        Dim lngLpIdx As Integer
        'ループ用
        Dim strPrinter As String
        '作業用
        Dim lngColIdx As Integer
        '作業用

        utblPrinters = FP_GetWindowsPrinters(lngDefaultIdx)

        lngLpIdx = 0
        With Me.DGV_ICHIRAN
            'リスト初期化
            If .Rows.Count > 0 Then
                .Rows.Clear()
            End If
            '行を追加
            While lngLpIdx <= utblPrinters.GetUpperBound(0)
                strPrinter = utblPrinters(lngLpIdx)
                .Rows.Add()
                With .Rows(lngLpIdx)
                    ' Row index equals array index because the grid was cleared and rows are
                    ' appended in order. The default printer's row is locked unchecked and
                    ' coloured in both columns, so it can never be collected as omitted.
                    If lngLpIdx = lngDefaultIdx Then
                        '通常使うプリンタを混ぜるのを避ける為
                        .Cells(0).ReadOnly = True
                        .Cells(0).Value = False
                        For lngColIdx = 0 To g_conColMax
                            .Cells(lngColIdx).Style.BackColor = g_colorDefault
                        Next
                    Else
                        .Cells(0).ReadOnly = False
                        ' Array.IndexOf does an exact match, so a stored name that differs in case
                        ' is not pre-checked. It throws ArgumentNullException if g_tblOmitPrinter
                        ' is Nothing, which is why prpOmitPrinter must be set before Shown.
                        .Cells(0).Value = Array.IndexOf(g_tblOmitPrinter, strPrinter) >= 0
                    End If
                    .Cells(1).Value = strPrinter
                End With
                lngLpIdx += 1
            End While
            If .Rows.Count > 0 Then
                '強制再描画
                .Rows(0).Visible = False
                Refresh()
                .Rows(0).Visible = True
                Refresh()
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' 登録処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GP_OK_Click()

        Dim utblOmit() As String
        Dim lngLpIdx As Integer
        '0から
        Dim lngJdx As Integer
        '配列の上限
        Dim drwTarget As DataGridViewRow
        '作業用
        Dim blnSame As Boolean
        '比較結果

        lngLpIdx = 0
        lngJdx = -1
        ' ReDim to upper bound -1 gives an empty, non-Nothing array. When nothing is checked,
        ' Length is 0 and the comparison below still works.
        ReDim utblOmit(lngJdx)

        'チェックの付いてる行番号を取得
        With Me.DGV_ICHIRAN
            While lngLpIdx < .Rows.Count
                drwTarget = .Rows(lngLpIdx)
                ' The check cell holds a Boolean, and in this late-bound comparison True differs
                ' from 0 while False equals it. Only checked rows are collected, in grid order.
                If drwTarget.Cells(0).Value <> 0 Then
                    lngJdx += 1
                    ReDim Preserve utblOmit(lngJdx)
                    utblOmit(lngJdx) = _
                            CStr(drwTarget.Cells(1).Value)
                End If
                lngLpIdx += 1
            End While
        End With

        'チェック
        blnSame = True
        'とりあえず一致と仮定する
        If utblOmit.Length = g_tblOmitPrinter.Length Then
            '長さが一致したら中身を比較する
            lngLpIdx = 0
            ' The comparison is positional. For example, stored {"B","A"} against collected
            ' {"A","B"} counts as a change. A stored name with no row also forces a change, since
            ' it can never be collected.
            While lngLpIdx <= g_tblOmitPrinter.GetUpperBound(0)
                If utblOmit(lngLpIdx) <> g_tblOmitPrinter(lngLpIdx) Then
                    blnSame = False
                    '違うものがあればループを抜ける
                    Exit While
                End If
                lngLpIdx += 1
            End While
        Else
            '長さが違えば不一致
            blnSame = False
        End If
        ' With nothing changed, the dialog stays open with updates re-enabled and prpReturnValue
        ' still False.
        If blnSame Then
            Call MessageBox2.DialogShow(Me, _
                    "変更箇所がありません。", "通常使うプリンタの変更", _
                     MessageBoxButtons.OK, MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
            With g_clsNotUpdate
                .NotUpdate = False
            End With
            Exit Sub
        End If
        'コピー
        g_tblOmitPrinter = DirectCast(utblOmit.Clone, String())
        'OK
        g_blnReturnValue = True

        '終了処理
        With g_clsNotUpdate
            .NotUpdate = False
        End With
        ' This is the only path that closes the dialog with prpReturnValue True.
        Close()
    End Sub

    '------------------------------------------------------------ 
    'フォームプロパティ
    '------------------------------------------------------------ 
    '除外するプリンタの設定
    Private g_tblOmitPrinter As String()

    ''' <summary>
    ''' 除外するプリンタの設定
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property prpOmitPrinter() As String()
        Get
            ' Both accessors clone the array, so the caller and the dialog never share one. Either
            ' accessor throws NullReferenceException if its array is Nothing, so set the property
            ' before reading it or showing the dialog.
            Return DirectCast(g_tblOmitPrinter.Clone, String())
        End Get
        Set(ByVal value() As String)
            g_tblOmitPrinter = DirectCast(value.Clone, String())
        End Set
    End Property

    '結果
    Private g_blnReturnValue As Boolean = False

    ''' <summary>
    ''' 結果
    ''' </summary>
    ''' <remarks></remarks>
    Friend ReadOnly Property prpReturnValue() As Boolean
        Get
            ' True only after GP_OK_Click stored a list that differs from the one the caller set;
            ' false after Cancel, a failed initialisation or an unchanged OK.
            Return g_blnReturnValue
        End Get
    End Property

End Class

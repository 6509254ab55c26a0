''' <summary>
''' Helpers that describe DataGridView columns, apply them to a grid, and save and restore column
''' widths and display order. A caller builds an array of g_typDGVColInfo by calling
''' GP_SetColumnInfo once per column, can keep its widths as defaults with FP_GetDefaultColumnWidth,
''' can overlay saved widths with GP_AdjustColumnWidth, and then applies the array to a grid with
''' GP_InitDataGridView1. FP_GetDGVColumnWidth and FP_GetDGVColumnDisplayIndex write tab-separated
''' strings, which GP_AdjustColumnWidth and GP_AdjustDGVColumnDisplayIndex read back.
''' GP_ResetDGVColumnChange restores the kept default widths and the natural column order. Saved
''' widths are divided by g_sngMagnifyingPowerX, and reset widths are multiplied by it.
''' </summary>
Module modDataGridViewTools
#Region "DataGridView用定数定義"
    ''DataGridViewの配置(位置)定数
    Friend Const g_cnsDG_ML As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft      '左中央
    Friend Const g_cnsDG_MC As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter    '中央
    Friend Const g_cnsDG_MR As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleRight     '右中央

    ''SortOrder定数
    Private Const g_cnsSO_Ascending As SortOrder = System.Windows.Forms.SortOrder.Ascending                 'Ascending 
    Private Const g_cnsSO_Descending As SortOrder = System.Windows.Forms.SortOrder.Descending               'Descending
    Private Const g_cnsSO_None As SortOrder = System.Windows.Forms.SortOrder.None                           'none

#End Region
    ''' <summary>
    ''' DataGridView項目設定情報用定義
    ''' </summary>
    ''' <remarks></remarks>
    Friend Structure g_typDGVColInfo
        ''列見出し文字(ヘッダー)
        Public dgvCaption As String
        ''列幅(表示時0は非表示)
        Public dgvWidth As Integer
        ''列内の文字配置
        Public dgvAlign As DataGridViewContentAlignment
        ''ソート
        Public dgvSortMode As DataGridViewColumnSortMode
        ''ヒント
        Public dgvToolTip As String
        ''データの編集可否
        Public dgvReadOnly As Boolean
        ''その他、ソート、フィルタ等の機能の追加が必要になった場合、ここに追加すればOK
    End Structure

    ''' <summary>
    ''' DataGridView項目設定情報を設定する
    ''' </summary>
    ''' <param name="DGVColInfo">DataGridView項目設定情報用配列</param>
    ''' <param name="Caption">列見出し文字(ヘッダー)</param>
    ''' <param name="Width">列幅(0は非表示)</param>
    ''' <param name="Align">列内の文字配置</param>
    ''' <param name="SortMode">ソート</param>
    ''' <param name="ToolTip">ヒント</param>
    ''' <param name="blnReadOnly">データの編集可否</param>
    ''' <remarks></remarks>
    Friend Sub GP_SetColumnInfo(ByRef DGVColInfo() As g_typDGVColInfo,
                                ByVal Caption As String,
                                ByVal Width As Integer,
                                Optional ByVal Align As DataGridViewContentAlignment = g_cnsDG_ML,
                                Optional ByVal SortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic,
                                Optional ByVal ToolTip As String = "",
                                Optional ByVal blnReadOnly As Boolean = True)
        Dim intColCount As Integer
        ' The array grows by one slot per call, so the column order follows the call order. A
        ' Nothing array starts at zero, so ReDim DGVColInfo(0) creates its first single element.
        If Not DGVColInfo Is Nothing Then
            intColCount = DGVColInfo.Length
            ' Example: an array of 3 entries has Length 3, so ReDim Preserve (3) makes 4 elements,
            ' and the new column is written at index 3 with the earlier entries kept.
            ReDim Preserve DGVColInfo(intColCount)
        Else
            ReDim DGVColInfo(intColCount)
        End If
        ' The ToolTip default is an empty string rather than Nothing, because GP_InitDataGridView1
        ' reads dgvToolTip.Length for every entry.
        With DGVColInfo(intColCount)
            .dgvCaption = Caption
            .dgvWidth = Width
            .dgvAlign = Align
            .dgvSortMode = SortMode
            .dgvToolTip = ToolTip
            .dgvReadOnly = blnReadOnly
        End With
    End Sub

    ''' <summary>
    ''' DataGridView項目設定情報の列幅初期値を取得する
    ''' </summary>
    ''' <param name="DGVColInfo">DataGridView項目設定情報用配列</param>
    ''' <remarks></remarks>
    Friend Function FP_GetDefaultColumnWidth(ByRef DGVColInfo() As g_typDGVColInfo) As Integer()
        Dim intColCount As Integer = 0
        ' GetUpperBound throws on a Nothing array, so at least one GP_SetColumnInfo call must come
        ' before this.
        Dim intLastCol As Integer = DGVColInfo.GetUpperBound(0)
        Dim tblWidth(intLastCol) As Integer

        While intColCount <= intLastCol
            tblWidth(intColCount) = DGVColInfo(intColCount).dgvWidth
            intColCount += 1
        End While
        ' Call this before GP_AdjustColumnWidth to keep the designed widths that
        ' GP_ResetDGVColumnChange later restores.
        FP_GetDefaultColumnWidth = CType(tblWidth.Clone, Integer())
    End Function


    ''' <summary>
    ''' DataGridView項目設定情報を設定する
    ''' </summary>
    ''' <param name="DGVColInfo">DataGridView項目設定情報用配列</param>
    ''' <param name="strSettingString">設定情報文字列</param>
    ''' <remarks></remarks>
    Friend Sub GP_AdjustColumnWidth(ByRef DGVColInfo() As g_typDGVColInfo, ByVal strSettingString As String)
        Dim strWidthArray() As String
        Dim intColCount As Integer
        Dim intLastCol As Integer

        ' An empty or missing saved string leaves the designed widths unchanged.
        If strSettingString Is Nothing OrElse strSettingString.Length = 0 Then Exit Sub
        strWidthArray = strSettingString.Split(CType(vbTab, Char))
        ' Unless both the column array and the saved string have at least three entries, nothing
        ' is overlaid.
        If DGVColInfo.Length <= 2 OrElse strWidthArray.Length <= 2 Then Exit Sub
        intColCount = 0
        intLastCol = DGVColInfo.GetUpperBound(0)
        ' Only the shorter of the two lists is applied. Example: 5 columns and a 3-value string
        ' set the widths of columns 0 to 2, and columns 3 and 4 keep their designed widths.
        If strWidthArray.GetUpperBound(0) < intLastCol Then
            intLastCol = strWidthArray.GetUpperBound(0)
        End If
        While intColCount <= intLastCol
            ' Integer.Parse throws on any entry that is not a number, so a damaged string raises
            ' an error instead of being skipped. The values are stored as read, with no
            ' magnification applied.
            DGVColInfo(intColCount).dgvWidth = Integer.Parse(strWidthArray(intColCount))
            intColCount += 1
        End While
        strWidthArray = Nothing
    End Sub

    ''' <summary>
    ''' DataGridView項目初期設定処理
    ''' </summary>
    ''' <param name="objDGV">対象となるDataGridView</param>
    ''' <param name="DGVColInfo">DataGridView項目設定情報用配列</param>
    ''' <param name="FrozenColIndex">フリーズする列インデックス</param>
    ''' <param name="ColumnHeadersHeight">列ヘッダーの高さ</param>
    ''' <param name="SelectionMode">選択モード</param>
    ''' <param name="blnReadOnly">表全体の編集不可</param>
    ''' <param name="AllowUserToResizeColumns">列幅の可否</param>
    ''' <param name="AllowUserToOrderColumns">列の移動可否</param>
    ''' <param name="MultiSelect">複数行選択可否</param>
    ''' <param name="ColumnHeaderBackColor">ヘッダー背景色</param>
    ''' <param name="ColumnHeaderForeColor">ヘッダー文字色</param>
    ''' <param name="RowHeadersVisible">行ヘッダー表示可否</param>
    ''' <param name="ColumnHeadersVisible">列ヘッダー表示可否</param>
    ''' <remarks></remarks>
    Friend Sub GP_InitDataGridView1(ByRef objDGV As DataGridView,
                              ByRef DGVColInfo() As g_typDGVColInfo,
                              Optional ByVal FrozenColIndex As Integer = -1,
                              Optional ByVal ColumnHeadersHeight As Integer = 20,
                              Optional ByVal SelectionMode As DataGridViewSelectionMode = DataGridViewSelectionMode.FullRowSelect,
                              Optional ByVal blnReadOnly As Boolean = True,
                              Optional ByVal AllowUserToResizeColumns As Boolean = True,
                              Optional ByVal AllowUserToOrderColumns As Boolean = True,
                              Optional ByVal UseCheckBox As Boolean = False,
                              Optional ByVal MultiSelect As Boolean = False,
                              Optional ByVal ColumnHeaderBackColor As Object = Nothing,
                              Optional ByVal ColumnHeaderForeColor As Object = Nothing,
                              Optional ByVal RowHeadersVisible As Boolean = False,
                              Optional ByVal ColumnHeadersVisible As Boolean = True)
        Dim intColCount As Integer = 0
        Dim intLastCol As Integer = DGVColInfo.GetUpperBound(0)
        ' The header colors default to g_ColorControl and green. They arrive as Object so that
        ' Nothing can mean that no color was given. Any other non-Nothing value must be a Color,
        ' or CType throws.
        Dim utlColor1 As Color = g_ColorControl
        Dim utlColor2 As Color = Color.Green

        If Not ColumnHeaderBackColor Is Nothing Then utlColor1 = CType(ColumnHeaderBackColor, Color)
        If Not ColumnHeaderForeColor Is Nothing Then utlColor2 = CType(ColumnHeaderForeColor, Color)

        With objDGV
            .AutoSize = False
            .AllowUserToResizeColumns = AllowUserToResizeColumns
            .AllowUserToOrderColumns = AllowUserToOrderColumns                              '列順入替の有無
            .AllowUserToResizeRows = False                                                  '行の高さ変更有無
            .EnableHeadersVisualStyles = False                                              ''カスタムスタイルを使用
            .RowHeadersVisible = RowHeadersVisible                                          '行ヘッダー表示の有無
            ' The row-header style is only set up when row headers are shown.
            If RowHeadersVisible Then
                With .RowHeadersDefaultCellStyle                                            '行ヘッダーデフォルトスタイル設定
                    .Alignment = g_cnsDG_MC                                                 '行ヘッダー配置中央
                    .BackColor = utlColor1                                                  '行ヘッダー背景色
                    .ForeColor = utlColor2                                                  '行ヘッダー文字色
                End With
            End If
            .ColumnHeadersVisible = ColumnHeadersVisible                                    '列ヘッダー表示の有無
            .ReadOnly = blnReadOnly                                                         '表全体がロックされて変更不可
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing 'ヘッダーサイズ変更無効
            With .ColumnHeadersDefaultCellStyle                                             '列ヘッダーデフォルトスタイル設定
                .Alignment = g_cnsDG_MC                                                     '列ヘッダー配置中央
                .BackColor = utlColor1                                                      '列ヘッダー背景色
                .ForeColor = utlColor2                                                      '列ヘッダー文字色
            End With
            .ColumnHeadersHeight = ColumnHeadersHeight                                      '列ヘッダーの高さ
            .SelectionMode = SelectionMode                                                  '選択モード
            .MultiSelect = MultiSelect                                                      '複数行選択
            ' The checkbox column is added before ColumnCount is set, so it counts toward the
            ' column total that ColumnCount then sets.
            If UseCheckBox = True Then
                Dim cc As New DataGridViewCheckBoxColumn()
                .Columns.Add(cc)
            End If
            ' The grid ends up with exactly one column per info entry, and the loop below
            ' configures columns by the same index.
            .ColumnCount = intLastCol + 1                                                   '列数
            ' Index i in DGVColInfo configures grid column i. A width of 0 from GP_SetColumnInfo
            ' is passed straight to the column's Width.
            Do While intColCount <= intLastCol
                With .Columns(intColCount)
                    .Width = DGVColInfo(intColCount).dgvWidth                               '列幅設定
                    .HeaderText = DGVColInfo(intColCount).dgvCaption                        '列見出し設定
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None                     '自動サイズ変更禁止
                    .DefaultCellStyle.Alignment = DGVColInfo(intColCount).dgvAlign          '配置
                    .SortMode = DGVColInfo(intColCount).dgvSortMode                         'ソート特性

                    ''ヒント設定
                    If DGVColInfo(intColCount).dgvToolTip.Length <> 0 Then
                        ' An empty tooltip leaves the column's ToolTipText untouched.
                        .ToolTipText = DGVColInfo(intColCount).dgvToolTip
                    End If
                    ''読込み専用属性
                    If Not blnReadOnly Then
                        ' Per-column read-only settings apply only when the whole grid is
                        ' editable. With blnReadOnly True the grid-wide lock already covers every
                        ' column.
                        .ReadOnly = DGVColInfo(intColCount).dgvReadOnly
                    End If
                End With
                intColCount += 1
            Loop
            ' -1 means no frozen column. DataGridView freezes the given column together with every
            ' column to its left.
            If FrozenColIndex >= 0 Then .Columns(FrozenColIndex).Frozen() = True
        End With
    End Sub

    ''' <summary>
    ''' DataGridView列幅を設定情報文字列として取得する
    ''' </summary>
    ''' <param name="objDGV">DataGridView</param>
    ''' <remarks></remarks>
    Friend Function FP_GetDGVColumnWidth(ByRef objDGV As DataGridView) As String
        Dim strSettingString As String = String.Empty
        Dim intColCount As Integer = 1

        With objDGV
            ' At a factor of 1 the widths are written unchanged. Otherwise each width is divided
            ' by the factor, so the saved string stays at the unscaled size.
            If modFormDpiMgr1.g_sngMagnifyingPowerX = 1 Then
                strSettingString = .Columns(0).Width.ToString
                While intColCount < .Columns.Count
                    strSettingString &= vbTab & .Columns(intColCount).Width.ToString
                    intColCount += 1
                End While
            Else
                ' Example: a factor of 1.5 and a width of 150 save "100". CType rounds the
                ' quotient to the nearest integer, and GP_ResetDGVColumnChange multiplies by the
                ' same factor to get 150 back.
                strSettingString = CType((.Columns(0).Width / modFormDpiMgr1.g_sngMagnifyingPowerX), Integer).ToString
                While intColCount < .Columns.Count
                    strSettingString &= vbTab & CType((.Columns(intColCount).Width / modFormDpiMgr1.g_sngMagnifyingPowerX), Integer).ToString
                    intColCount += 1
                End While
            End If
        End With
        FP_GetDGVColumnWidth = strSettingString
    End Function

    ''' <summary>
    ''' DataGridView列の表示順を設定する
    ''' </summary>
    ''' <param name="objDGV">対象となるDataGridView</param>
    ''' <param name="strSettingString">設定情報文字列</param>
    ''' <remarks></remarks>
    Friend Sub GP_AdjustDGVColumnDisplayIndex(ByRef objDGV As DataGridView, ByVal strSettingString As String)
        ' Each tab-separated entry is the DisplayIndex saved for the column at that position, in
        ' the form written by FP_GetDGVColumnDisplayIndex.
        If strSettingString Is Nothing OrElse strSettingString.Length = 0 Then Exit Sub
        Dim strArray() As String = strSettingString.Split(CType(vbTab, Char))
        Dim intLastCount As Integer = strArray.GetUpperBound(0)
        Dim tblDIndex(intLastCount) As Integer
        Dim tblCount(intLastCount) As Integer
        Dim intLoopCount As Integer = 0
        While intLoopCount <= intLastCount
            tblDIndex(intLoopCount) = Integer.Parse(strArray(intLoopCount))
            tblCount(intLoopCount) = intLoopCount
            intLoopCount = intLoopCount + 1
        End While
        ' This sorts the column numbers by their saved display index. Example: "2,0,1" gives
        ' tblDIndex 0,1,2 and tblCount 1,2,0, so column 1 goes first, then column 2, then column
        ' 0.
        Array.Sort(tblDIndex, tblCount)
        With objDGV
            ' A string with more entries than the grid has columns is cut down to the grid's
            ' column count.
            If intLastCount >= .Columns.Count Then intLastCount = .Columns.Count - 1
            intLoopCount = 0
            Do While intLoopCount <= intLastCount
                ' After the cut, any entry that names a column number past the last grid column is
                ' skipped, so a longer saved string cannot index a missing column.
                If tblCount(intLoopCount) <= intLastCount Then
                    ' DisplayIndex is assigned in rising order from 0, so the positions settle
                    ' from left to right as DataGridView shifts the other columns to fit each
                    ' change.
                    .Columns(tblCount(intLoopCount)).DisplayIndex = intLoopCount
                End If
                intLoopCount += 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' DataGridView列のDisplayIndexを読込む
    ''' </summary>
    ''' <param name="objDGV">対象となるDataGridView</param>
    ''' <remarks></remarks>
    Friend Function FP_GetDGVColumnDisplayIndex(ByRef objDGV As DataGridView) As String
        Dim strSettingString As String = String.Empty
        Dim intColCount As Integer = 1

        With objDGV
            ' Entries are listed in column-index order. The value at position i is column i's
            ' DisplayIndex, which is the form GP_AdjustDGVColumnDisplayIndex expects.
            strSettingString = .Columns(0).DisplayIndex.ToString
            While intColCount < .Columns.Count
                strSettingString &= vbTab & .Columns(intColCount).DisplayIndex.ToString
                intColCount += 1
            End While
        End With
        FP_GetDGVColumnDisplayIndex = strSettingString
    End Function

    ''' <summary>
    ''' DataGridView列幅表示順初期値に戻す
    ''' </summary>
    ''' <param name="objForm">フォームデータ</param>
    ''' <param name="objDGV">対象となるDataGridView</param>
    ''' <param name="tblWidth">列幅</param>
    ''' <param name="strTitle">メッセージ用タイトル</param>
    ''' <param name="swOmitCommit">確認メッセージ表示のOmit</param>
    ''' <remarks></remarks>
    Friend Sub GP_ResetDGVColumnChange(ByRef objForm As Object, ByRef objDGV As DataGridView,
                                 ByVal tblWidth() As Integer, ByVal strTitle As String,
                                 Optional ByVal swOmitCommit As Boolean = False)

        Dim intColCount As Integer
        Dim intDefaultLastCol As Integer
        Dim intCurrentLastCol As Integer

        ' If swOmitCommit is True the reset runs without asking. Otherwise it runs only when the
        ' user answers Yes.
        If Not swOmitCommit Then
            If MessageBox2.DialogShow(objForm, "グリッド表示の列幅・配置変更をリセットしますか？", strTitle,
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) _
                    <> DialogResult.Yes Then
                Exit Sub
            End If
        End If
        intColCount = 0
        intDefaultLastCol = tblWidth.GetUpperBound(0)
        intCurrentLastCol = objDGV.Columns.Count - 1
        ' Only columns present both in tblWidth and in the grid are reset. Extra grid columns keep
        ' their width and position.
        If intCurrentLastCol < intDefaultLastCol Then
            intDefaultLastCol = intCurrentLastCol
        End If
        With objDGV
            ' The grid is hidden while many widths and display indexes change, then shown again
            ' once all are set.
            .Visible = False
            While intColCount <= intDefaultLastCol
                With .Columns(intColCount)
                    ' The stored default widths are unscaled and are multiplied by the factor
                    ' here. Setting DisplayIndex equal to the column index restores the natural
                    ' left-to-right order.
                    .Width = CType(tblWidth(intColCount) * g_sngMagnifyingPowerX, Integer)
                    .DisplayIndex = intColCount
                End With
                intColCount += 1
            End While
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' DataGridView見出しクリック事による並べ替え処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">DataGridView見出しのジェネリックで記述された Click Event 用データ</param>
    ''' <remarks>ColumnオブジェクトのTagプロパティーに並べ替え対象となる
    ''' オブジェクトのインデックスを設定したものを使用。</remarks>
    Friend Sub DGV_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)

        Dim utlDGV As DataGridView = DirectCast(sender, DataGridView)
        Dim intCol As Integer = e.ColumnIndex
        Dim intIndex As Integer

        ' Only Programmatic columns are sorted here. The column's Tag holds the index of the
        ' column whose values drive the sort, which lets a header sort by another, possibly
        ' hidden, column.
        If utlDGV.Columns(intCol).SortMode = DataGridViewColumnSortMode.Programmatic Then
            '対象となる並べ替え対象オブジェクトコレクションのインデックスを取得
            intIndex = CType(utlDGV.Columns(intCol).Tag, Integer)
            ''汎用的なデータグリッドビュー用
            If utlDGV.Columns(intCol).HeaderCell.SortGlyphDirection = g_cnsSO_Ascending Then
                '昇順ソート中->降順ソート
                utlDGV.Sort(utlDGV.Columns(intIndex), System.ComponentModel.ListSortDirection.Descending)
                ' The sort direction comes from the glyph on the clicked header. Ascending
                ' switches to descending, and None or Descending switches to ascending, so
                ' repeated clicks alternate.
                utlDGV.Columns(intCol).HeaderCell.SortGlyphDirection = g_cnsSO_Descending
            Else
                'None(またはDescending)->昇順ソート
                utlDGV.Sort(utlDGV.Columns(intIndex), System.ComponentModel.ListSortDirection.Ascending)
                utlDGV.Columns(intCol).HeaderCell.SortGlyphDirection = g_cnsSO_Ascending
            End If
            ' Glyphs are cleared on every other Programmatic column, so at most one header shows a
            ' sort mark.
            For Each dgvc As DataGridViewColumn In utlDGV.Columns
                If dgvc.SortMode = DataGridViewColumnSortMode.Programmatic AndAlso dgvc.Index <> intCol Then
                    dgvc.HeaderCell.SortGlyphDirection = g_cnsSO_None
                End If
            Next
        Else
            ' Programmatic 以外の場合、いずれのマークも消去
            For Each dgvc As DataGridViewColumn In utlDGV.Columns
                ' A click on a header that is not Programmatic removes the marks from all
                ' Programmatic columns, since their glyph no longer matches the order of the rows.
                If dgvc.SortMode = DataGridViewColumnSortMode.Programmatic Then
                    dgvc.HeaderCell.SortGlyphDirection = g_cnsSO_None
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' DataGridView末尾に追加した行を表示する
    ''' </summary>
    ''' <param name="objDGV">DataGridView</param>
    ''' <param name="intNewRow">新規に追加された行</param>
    ''' <remarks></remarks>
    Friend Sub ScrollToAddedRow(ByRef objDGV As DataGridView, ByVal intNewRow As Integer)
        ' Nothing happens for a negative index or for a row that is already visible.
        If intNewRow < 0 OrElse objDGV.Rows(intNewRow).Displayed Then Exit Sub
        Dim intLastCount As Integer = objDGV.Rows.Count - 1
        ' Only the grid's last row is scrolled to. Rows added elsewhere are left alone.
        If intNewRow <> intLastCount Then Exit Sub
        With objDGV
            Dim intTotal As Integer = 0
            Dim intFirstTop As Integer
            Dim intLoopCount As Integer

            ' The loop counts the rows visible from the first scrolled row down to the first row
            ' that is not displayed.
            intFirstTop = .FirstDisplayedScrollingRowIndex
            intLoopCount = intFirstTop
            While intLoopCount <= intLastCount
                If Not .Rows(intLoopCount).Displayed Then Exit While
                intTotal += 1
                intLoopCount += 1
            End While
            ' If no row is visible, there is no page height to scroll by, so the method stops.
            If intTotal = 0 Then Exit Sub
            ' The grid scrolls so that the new row lands near the bottom of the visible rows.
            ' Example: 10 visible rows and new row 25 give a first row of 25 - 10 + 2 = 17. A
            ' negative result is raised to 0.
            intTotal = intNewRow - intTotal + 2
            If intTotal < 0 Then intTotal = 0
            .FirstDisplayedScrollingRowIndex = intTotal
            ' The new row is selected after the scroll, which marks it as the row just added.
            .Rows(intNewRow).Selected = True
        End With
    End Sub

End Module

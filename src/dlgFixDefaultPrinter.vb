''' <summary>
''' Dialog for choosing whether one printer is fixed as the default and which one it is. The caller
''' sets prpPrinters, prpFixDefaultPrinter and prpFixDefaultPrinter2 before showing it, and
''' Form_Shown copies those values into the controls. OK validates the choice, writes it back into
''' the same fields and sets prpReturnValue to True; Cancel closes without touching them. The caller
''' then reads the properties, where an empty printer name means no fixed printer. Each handler
''' proceeds only when g_blnEnabledODC is True and CheckDoubleClick returns False.
''' </summary>
Friend Class dlgFixDefaultPrinter
	''==================================================
	''  フォームを開いている間 発生しうる不正操作に対応する処理用 オブジェクト
	Private g_clsNotUpdate As clsCheckNotUpdate3
	Private g_objOmitDoubleClick As clsOmitDoubleClick2
	Private g_blnEnabledODC As Boolean = False
	''   プロパティプロシージャ用変数
	Private g_tblPrinter() As String
	Private g_strFixDefaultPrinter As String = ""
	Private g_blnFixDefaultPrinter2 As Boolean = False
	Private g_blnReturnValue As Boolean = False

	Friend Sub New()
		' Windows フォーム デザイナーで必要です。
		InitializeComponent()
		If Me.DesignMode = False Then
			''==================================================
			''  フォームを開いている間 発生しうる不正操作に対応する 処理用 オブジェクト
			' コントロールの二重ダブルクリックは禁止とする
			g_objOmitDoubleClick = New clsOmitDoubleClick2(Me, True, g_blnEnabledODC)
			g_clsNotUpdate = New clsCheckNotUpdate3(Me, g_objOmitDoubleClick, Nothing)

            '   フォントサイズを変更する場合には、ダイアログを表示する前に処理を行う
			''==================================================
			modFormDpiMgr1.GP_AdjustFormSizeByDpi(Me)
		End If
	End Sub

	Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		' Windows keeps a CenterParent dialog inside the screen; Mono does not, so it is done here.
		GP_FormAdjustLocationInScreen(Me)
		'プロパティプロシージャによって、g_strFixDefaultPrinter, g_blnFixDefaultPrinter2, g_tblPrinter に値がセットされる
		g_clsNotUpdate.FatalError = False
		' A non-empty printer name is what marks the setting as fixed; an empty string leaves the
		' box unchecked.
		CHK_FIX_DEFAULT.Checked = g_strFixDefaultPrinter.Length <> 0
		' The list is cleared before AddRange so showing the dialog again does not duplicate
		' entries; prpPrinters must be set first, because AddRange throws on Nothing.
		With CBO_PRINTERS.Items
			If .Count <> 0 Then
				.Clear()
			End If
			.AddRange(g_tblPrinter)
		End With
		If CHK_FIX_DEFAULT.Checked Then
			' If the saved name is not in the list, GP_SelectComboList leaves the selection at -1,
			' so OK will later demand a choice.
			GP_SelectComboList(CBO_PRINTERS, g_strFixDefaultPrinter)
		End If
		CHK_FIX_DEFAULT2.Checked = g_blnFixDefaultPrinter2
		' Enabled states are set directly here rather than left to the CheckedChanged handler,
		' which may exit early.
		GP_FixDefaultEnabled(CHK_FIX_DEFAULT.Checked)

		g_clsNotUpdate.NotUpdate = False
		g_objOmitDoubleClick.Shown = True
	End Sub
	Private Sub BTN_CANCEL_Click(sender As Object, e As EventArgs) Handles BTN_CANCEL.Click
		If g_blnEnabledODC = False OrElse g_objOmitDoubleClick.CheckDoubleClick(True) = True Then
			Exit Sub
		End If
		Me.Close()
	End Sub

	Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
		If g_blnEnabledODC = False OrElse g_objOmitDoubleClick.CheckDoubleClick(False) = True Then
			Exit Sub
		End If
		' With the box checked but nothing selected, a warning is shown and the dialog stays open
		' with prpReturnValue still False.
		If CHK_FIX_DEFAULT.Checked AndAlso CBO_PRINTERS.SelectedIndex < 0 Then
			MessageBox2.DialogShow(Me, _
					"「既定の通常使うプリンタ」が選択されていません。", _
					"通常使うプリンタの変更", MessageBoxButtons.OK, _
					MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
			Exit Sub
		Else
			If CHK_FIX_DEFAULT.Checked Then
				g_strFixDefaultPrinter = CBO_PRINTERS.Text
				' The second flag is stored only when fixing is on; otherwise it keeps the value
				' the caller passed in.
				g_blnFixDefaultPrinter2 = CHK_FIX_DEFAULT2.Checked
			Else
				g_strFixDefaultPrinter = String.Empty
			End If
			g_blnReturnValue = True
		End If
		g_clsNotUpdate.NotUpdate = False
		Me.Close()
	End Sub
	Private Sub CHK_FIX_DEFAULT_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_FIX_DEFAULT.CheckedChanged
		If g_blnEnabledODC = False OrElse g_objOmitDoubleClick.CheckDoubleClick(False) = True Then
			Exit Sub
		End If
		GP_FixDefaultEnabled(CHK_FIX_DEFAULT.Checked)
	End Sub
	''' <summary>
	''' Exact matches are tried first, then the substitute text. For example, with items A and B,
	''' the text C and the substitute B, index 1 is selected; without a substitute the index becomes
	''' -1.
	''' </summary>
	Friend Sub GP_SelectComboList(ByRef objCombo As ComboBox, strText As String, Optional strSubstituteText As String = "")
		''------------------------------------------------------
		''   説明：コンボボックスを検索して、指定の値に一致する項目があれば、その項目を選択して終了する
		''	   指定された値がない場合、ドロップダウンリスト形式の場合は、-1番目を選択する
		''   　  コンボボックスがコンボボックス形式の場合はそのまま TextBoxに表示する
		''   戻値：なし
		''------------------------------------------------------
		Dim intIndex As Integer	 '  Integer     : コンボボックスの項目を操作するテンポラリ変数
		If objCombo.DropDownStyle = ComboBoxStyle.DropDownList Then
			'------------------------------------------------------
			'   ドロップダウンリスト形式の場合
			'------------------------------------------------------
			Dim intCountCombo As Integer = objCombo.Items.Count - 1
			For intIndex = 0 To intCountCombo
				If objCombo.Items.Item(intIndex) = strText Then
					objCombo.SelectedIndex = intIndex
					Exit Sub
				End If
			Next
			' A non-zero Length converts to True, so an empty substitute skips the second search.
			If strSubstituteText.Length Then
				For intIndex = 0 To intCountCombo
					If objCombo.Items.Item(intIndex) = strSubstituteText Then
						objCombo.SelectedIndex = intIndex
						Exit Sub
					End If
				Next
			End If
			objCombo.SelectedIndex = -1
		Else
			'------------------------------------------------------
			'   コンボボックス形式の場合
			'------------------------------------------------------
			objCombo.Text = strText
		End If
	End Sub
	Private Sub GP_FixDefaultEnabled(blnEnabled As Boolean)
		If blnEnabled = True Then
			CBO_PRINTERS.Enabled = True
			CHK_FIX_DEFAULT2.Enabled = True
		Else
			With CBO_PRINTERS
				' Clearing the selection on disable means that re-checking the box starts with no
				' printer chosen, so OK forces a fresh pick.
				.SelectedIndex = -1
				.Enabled = False
			End With
			CHK_FIX_DEFAULT2.Enabled = False
		End If
	End Sub
	Friend WriteOnly Property prpPrinters() As String()
		Set(ByVal Value As String())
			g_tblPrinter = Value
		End Set
	End Property
	Friend Property prpFixDefaultPrinter() As String
		Get
			Return g_strFixDefaultPrinter
		End Get
		Set(ByVal Value As String)
			g_strFixDefaultPrinter = Value
		End Set
	End Property
	Friend Property prpFixDefaultPrinter2() As Boolean
		Get
			Return g_blnFixDefaultPrinter2
		End Get
		Set(ByVal Value As Boolean)
			g_blnFixDefaultPrinter2 = Value
		End Set
	End Property
	''' <summary>
	''' This is True only after OK passes validation; Cancel or closing the window leaves it False.
	''' </summary>
	Friend ReadOnly Property prpReturnValue() As Boolean
		Get
			Return g_blnReturnValue
		End Get
	End Property
End Class

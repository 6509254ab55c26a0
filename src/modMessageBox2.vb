Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' 共通モジュール
''' </summary>
Module modMessageBox2

    ''' <summary>
    ''' The full-width letters and space are part of the family name, so retyping them with
    ''' half-width characters gives a different name.
    ''' </summary>
    Friend Const g_cnsFontFamily As String = "ＭＳ ゴシック"    ' フォントファミリ

    ''' <summary>
    ''' 所有者フォームに親子関係を持たせることが可能かどうか調べる
    ''' </summary>
    ''' <param name="objOwner">所有者フォーム</param>
    ''' <returns>True/False</returns>
    Friend Function FP_CanUseOwnerForm(ByVal objOwner As Object) As Boolean

        ' 未設定ならば親子関係は作れない
        If (objOwner Is Nothing) Then Return False

        Dim objForm As Form = Nothing

        Try

            ' DirectCast throws for anything that is not a Form. The Catch below turns that into
            ' False, so any non-form owner is simply refused.
            objForm = DirectCast(objOwner, Form)

            ' Form1 の初期値 Left, Top, Width, Height は
            ' 0, 0, 384, 112 なので、極端に小さい時だけ excludedWindow と判断する
            If (objForm.Left <> 0) OrElse (objForm.Top <> 0) OrElse
               (objForm.Width > 10) OrElse (objForm.Height > 10) OrElse
               (objForm.WindowState = FormWindowState.Maximized) Then

                ' normalWindow 既存フォーム
                Return True

            Else

                ' excludedWindow 新規フォーム
                Return False

            End If

        Catch ex As System.Exception
            ' Every failure, including the cast, means "no owner" rather than an error for the
            ' caller.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 必要なボタン数に応じて ボタンのレイアウトを行う
    ''' </summary>
    ''' <param name="objPanel">ボタンが貼り付けられているパネル</param>
    ''' <param name="objButton1">ボタン１</param>
    ''' <param name="objButton2">ボタン２</param>
    ''' <param name="objButton3">ボタン３</param>
    ''' <param name="objButtons">定義済みボタン数列挙体</param>
    ''' <param name="intTopMargin">パネル上から上の隙間の距離</param>
    ''' <param name="intRightMargin">パネル右から右の隙間の距離</param>
    ''' <remarks>横方向のみ</remarks>
    Friend Sub GP_AdjustButtons(ByRef objPanel As System.Windows.Forms.Panel,
                                ByRef objButton1 As Button, ByRef objButton2 As Button, ByRef objButton3 As Button,
                                objButtons As MessageBoxButtons,
                                Optional ByVal intTopMargin As Integer = 5, Optional ByVal intRightMargin As Integer = 20)

        With objPanel

            ' 初期設定
            Dim intTop As Integer = intTopMargin
            ' The first gap, measured from the panel's right edge, is the right margin. Each later
            ' gap is 5, set after each placed button.
            Dim intLeft As Integer = intRightMargin
            ' Positions are in the panel's own coordinates, computed from its width. Button widths
            ' must already be final before this call.
            Dim intWid As Integer = .Width

            ' アルゴリズムは Button3, Button2, Button1 の順に右から横方向に貼る
            Dim blnAdd_Button1 As Boolean = True
            Dim blnAdd_Button2 As Boolean = True
            Dim blnAdd_Button3 As Boolean = True

            ' Button1 is always placed. Any value not listed below is laid out like OK, with one
            ' button.
            Select Case objButtons

                Case MessageBoxButtons.AbortRetryIgnore
                    ' [MessageBoxButtons.AbortRetryIgnore]
                    ' Button1 と Button2 と Button3 から構成される

                Case MessageBoxButtons.OKCancel
                    ' [MessageBoxButtons.OKCancel]
                    ' Button1 と Button2 から構成される
                    blnAdd_Button3 = False

                Case MessageBoxButtons.RetryCancel
                    ' [MessageBoxButtons.RetryCancel]
                    ' Button1 と Button2 から構成される
                    blnAdd_Button3 = False

                Case MessageBoxButtons.YesNo
                    ' [MessageBoxButtons.YesNo]
                    ' Button1 と Button2 と から構成される
                    blnAdd_Button3 = False

                Case MessageBoxButtons.YesNoCancel
                    ' [MessageBoxButtons.YesNoCancel]
                    ' Button1 と Button2 と Button3 から構成される

                Case Else
                    ' [MessageBoxButtons.OK]
                    ' Button1 から構成される
                    blnAdd_Button2 = False
                    blnAdd_Button3 = False

            End Select

            With objButton3

                ' A skipped button still gets Top and Left at the current edge but takes up no
                ' space. Hiding it is left to GP_SelectButtons.
                If blnAdd_Button3 Then

                    ' With a panel width of 400, a right margin of 20 and 75-wide buttons, three
                    ' buttons get Left values of 305, 225 and 145. With two buttons, Button2 gets
                    ' 305 and Button1 gets 225.
                    intWid -= (.Width + intLeft)
                    intLeft = 5

                End If

                .Top = intTop
                .Left = intWid

            End With

            With objButton2

                If blnAdd_Button2 Then

                    intWid -= (.Width + intLeft)
                    intLeft = 5

                End If

                .Top = intTop
                .Left = intWid

            End With

            With objButton1

                If blnAdd_Button1 Then

                    intWid -= (.Width + intLeft)

                End If

                .Top = intTop
                .Left = intWid

            End With

        End With

    End Sub

    ''' <summary>
    ''' 必要なボタン名を設定し定義済みボタンを返す
    ''' </summary>
    ''' <param name="objMessageBoxForm">MessageBoxForm</param>
    ''' <param name="objButtons">定義済みボタン数列挙体</param>
    ''' <remarks>Form名に依存している</remarks>
    Friend Sub GP_SelectButtons(ByRef objMessageBoxForm As Object, Optional ByVal objButtons As MessageBoxButtons = MessageBoxButtons.OK)

        ' Late-bound access: the form must expose writable Button1 to Button3, ControlBox,
        ' CancelButton and AcceptButton, or these calls fail at run time.
        With objMessageBoxForm

            ' A typed local is needed to pass a member of an Object-typed form to the ByRef Button
            ' parameter. Each write-back stores it again on the form.
            Dim objButton As Button

            ' スペースの調整
            ' ・１文字 -> 全角空白
            ' ・２文字 -> 全角空白 + 半角空白
            ' ・２文字以上 -> 半角空白
            ' 半角は前後にスペース空けない
            ' Buttonの長さはひらがな換算 25 以上、長い場合はTextBoxの設定で折り返し可なので注意

            Select Case objButtons

                ' Abort/Retry/Ignore and Yes/No leave no close box and no Esc route, so the dialog
                ' ends only through one of the shown buttons.
                Case MessageBoxButtons.AbortRetryIgnore
                    ' [MessageBoxButtons.AbortRetryIgnore]
                    ' Button1 と Button2 と Button3 から構成される

                    ' Button1 に 中止(&A)　を設定
                    ' ただし [X]ボタン非表示、[Esc]キー無効
                    objButton = .Button1
                    ' The result travels in Tag, not in the button's DialogResult property.
                    GP_SetButton(objButton, True, "中止(&A)", DialogResult.Abort)
                    .Button1 = objButton

                    ' Button2 に 再試行(&R)　を設定
                    objButton = .Button2
                    GP_SetButton(objButton, True, "再試行(&R)", DialogResult.Retry)
                    .Button2 = objButton

                    ' Button3 に 無視(&I)　を設定
                    objButton = .Button3
                    GP_SetButton(objButton, True, "無視(&I)", DialogResult.Ignore)
                    .Button3 = objButton

                    ' [X]ボタン非表示
                    .ControlBox = False

                    ' [Esc]キー無効
                    .CancelButton = Nothing


                Case MessageBoxButtons.OKCancel
                    ' [MessageBoxButtons.OKCancel]
                    ' Button1 と Button2 から構成される

                    ' Button1 に OK を設定
                    ' ただし [X]ボタン有効、[Esc]キー有効
                    objButton = .Button1
                    GP_SetButton(objButton, True, "OK", DialogResult.OK)
                    .Button1 = objButton

                    ' Button2 に キャンセル　を設定
                    objButton = .Button2
                    GP_SetButton(objButton, True, "キャンセル", DialogResult.Cancel)
                    .Button2 = objButton

                    ' Button3 は使用しないので非表示にする
                    objButton = .Button3
                    ' Hidden buttons still get a Tag of OK and an empty caption from the defaults.
                    GP_SetButton(objButton, False)
                    .Button3 = objButton

                    ' [X]ボタン有効
                    .ControlBox = True

                    ' [Esc]キー有効
                    .CancelButton = .Button2


                Case MessageBoxButtons.RetryCancel
                    ' [MessageBoxButtons.RetryCancel]
                    ' Button1 と Button2 から構成される

                    ' Button1 に 再試行(&R)　を設定
                    objButton = .Button1
                    GP_SetButton(objButton, True, "再試行(&R)", DialogResult.Retry)
                    .Button1 = objButton

                    ' Button2 に キャンセル　を設定
                    objButton = .Button2
                    GP_SetButton(objButton, True, "キャンセル", DialogResult.Cancel)
                    .Button2 = objButton

                    ' Button3 は使用しないので非表示にする
                    objButton = .Button3
                    GP_SetButton(objButton, False)
                    .Button3 = objButton

                    ' [X]ボタン有効
                    .ControlBox = True

                    ' [Esc]キー有効
                    .CancelButton = .Button2

                Case MessageBoxButtons.YesNo
                    ' [MessageBoxButtons.YesNo]
                    ' Button1 と Button2 と から構成される

                    ' Button1 に はい(&Y)　を設定
                    ' ただし [X]ボタン非表示、[Esc]キー無効
                    objButton = .Button1
                    GP_SetButton(objButton, True, "はい(&Y)", DialogResult.Yes)
                    .Button1 = objButton

                    ' Button2 に いいえ(&N)　を設定
                    objButton = .Button2
                    GP_SetButton(objButton, True, "いいえ(&N)", DialogResult.No)
                    .Button2 = objButton

                    ' Button3 は使用しないので非表示にする
                    objButton = .Button3
                    GP_SetButton(objButton, False)
                    .Button3 = objButton

                    ' [X]ボタン非表示
                    .ControlBox = False

                    ' [Esc]キー無効
                    .CancelButton = Nothing


                Case MessageBoxButtons.YesNoCancel
                    ' [MessageBoxButtons.YesNoCancel]
                    ' Button1 と Button2 と Button3 から構成される

                    ' Button1 に はい(&Y)　を設定
                    ' ただし [X]ボタン有効、[Esc]キー有効
                    objButton = .Button1
                    GP_SetButton(objButton, True, "はい(&Y)", DialogResult.Yes)
                    .Button1 = objButton

                    ' Button2 に いいえ(&N)　を設定
                    objButton = .Button2
                    GP_SetButton(objButton, True, "いいえ(&N)", DialogResult.No)
                    .Button2 = objButton

                    ' Button3 に キャンセル　を設定
                    objButton = .Button3
                    GP_SetButton(objButton, True, "キャンセル", DialogResult.Cancel)
                    .Button3 = objButton

                    ' [X]ボタン有効
                    .ControlBox = True

                    ' [Esc]キー有効
                    .CancelButton = .Button3


                ' This branch also catches any MessageBoxButtons value not listed above.
                Case Else
                    ' [MessageBoxButtons.OK]
                    ' Button1 から構成される
                    ' ただし[X]ボタン有効、[Esc]キー有効

                    ' Button1 に OK を設定
                    ' ただし [X]ボタン有効、[Esc]キー有効
                    objButton = .Button1
                    GP_SetButton(objButton, True, "OK", DialogResult.OK)
                    .Button1 = objButton

                    ' Button2 は使用しないので非表示にする
                    objButton = .Button2
                    GP_SetButton(objButton, False)
                    .Button2 = objButton

                    ' Button3 は使用しないので非表示にする
                    objButton = .Button3
                    GP_SetButton(objButton, False)
                    .Button3 = objButton

                    ' [X]ボタン有効
                    .ControlBox = True

                    ' [Esc]キー有効
                    .CancelButton = .Button1

            End Select

            ' [Enter]キー有効
            ' フォームがユーザーに表示されていない状態でも有効
            .AcceptButton = .Button1

        End With

    End Sub

    ''' <summary>
    ''' 必要なアイコンを設定
    ''' </summary>
    ''' <param name="objMessageBoxForm">MessageBoxForm</param>
    ''' <param name="intIcon">定義済みアイコン数列挙体</param>
    Friend Sub GP_SelectIcon(ByRef objMessageBoxForm As Object, Optional ByVal intIcon As MessageBoxIcon = MessageBoxIcon.None)

        ' The form must expose IMG_ERROR, IMG_EXCLAMATION, IMG_INFORMATION, IMG_QUESTION and
        ' PNL_IMAGE. Exactly one image is shown, or none.
        With objMessageBoxForm

            Select Case intIcon
                ' Hand and Error are the same enum value, as are Warning and Exclamation, and
                ' Information and Asterisk, so each pair shares one branch.
                Case MessageBoxIcon.Hand, MessageBoxIcon.Error

                    .IMG_ERROR.Visible = True           ' エラーアイコン表示
                    .IMG_EXCLAMATION.Visible = False    ' 警告アイコン非表示
                    .IMG_INFORMATION.Visible = False    ' 情報アイコン非表示
                    .IMG_QUESTION.Visible = False       ' 疑問アイコン非表示
                    .PNL_IMAGE.Visible = True           ' 警告アイコン横キャプション表示

                    ' The sound plays when this method runs, not when the form appears. Call it
                    ' just before showing the dialog.
                    System.Media.SystemSounds.Hand.Play()   ' 警告（Hand)

                Case MessageBoxIcon.Warning, MessageBoxIcon.Exclamation

                    .IMG_ERROR.Visible = False          ' エラーアイコン非表示
                    .IMG_EXCLAMATION.Visible = True     ' 警告アイコン表示
                    .IMG_INFORMATION.Visible = False    ' 情報アイコン非表示
                    .IMG_QUESTION.Visible = False       ' 疑問アイコン非表示
                    .PNL_IMAGE.Visible = True           ' 警告アイコン横キャプション表示

                    System.Media.SystemSounds.Exclamation.Play()    ' 警告（Exclamation)

                Case MessageBoxIcon.Information, MessageBoxIcon.Asterisk

                    .IMG_ERROR.Visible = False          ' エラーアイコン非表示
                    .IMG_EXCLAMATION.Visible = False    ' 警告アイコン非表示
                    .IMG_INFORMATION.Visible = True     ' 情報アイコン表示
                    .IMG_QUESTION.Visible = False       ' 疑問アイコン非表示
                    .PNL_IMAGE.Visible = True           ' 警告アイコン横キャプション表示

                    System.Media.SystemSounds.Asterisk.Play()       ' 情報（Asterisk)

                Case MessageBoxIcon.Question
                    .IMG_ERROR.Visible = False          ' エラーアイコン非表示
                    .IMG_EXCLAMATION.Visible = False    ' 警告アイコン非表示
                    .IMG_INFORMATION.Visible = False    ' 情報アイコン非表示
                    .IMG_QUESTION.Visible = True        ' 疑問アイコン表示
                    .PNL_IMAGE.Visible = True           ' 警告アイコン横キャプション表示

                    System.Media.SystemSounds.Question.Play()

                ' None, or any unknown value, hides the image panel and plays no sound.
                Case Else
                    .IMG_ERROR.Visible = False          ' エラーアイコン非表示
                    .IMG_EXCLAMATION.Visible = False    ' 警告アイコン非表示
                    .IMG_INFORMATION.Visible = False    ' 情報アイコン非表示
                    .IMG_QUESTION.Visible = False       ' 疑問アイコン非表示
                    .PNL_IMAGE.Visible = False          ' 警告アイコン横キャプション非表示
                    ' System.Media.SystemSounds 無し

            End Select

        End With

    End Sub

    ''' <summary>
    ''' デフォルトボタンの指定
    ''' </summary>
    ''' <param name="objMessageBoxForm">MessageBoxForm</param>
    ''' <param name="objButton">デフォルト設定するボタン列挙体</param>
    Friend Sub GP_SelectDefault(ByRef objMessageBoxForm As Object, Optional ByVal objButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1)

        ' GP_SelectButtons always sets AcceptButton to Button1, so this must run after it or the
        ' choice is overwritten.
        With objMessageBoxForm

            ' [Enter] キーが押された際にフォーカスがあってもなくても反応するするボタンを設定します。
            ' アプリケーションがユーザーの入力を受け付けている場合、[Enter]が押された時に
            ' フォーカスのあるコントロールが何であっても、ここで指定されたボタンがクリックされます。
            ' タブ順（TabIndex) については、デフォルトボタン（DefaultButton） の 0 が最優先 になります。


            Select Case objButton

                Case MessageBoxDefaultButton.Button2

                    ' Button2 を最優先
                    .AcceptButton = .Button2
                    ' The default button gets TabIndex 0 so it takes first focus. The rest follow
                    ' it in order, wrapping around: 2, 3, 1.
                    .Button1.TabIndex = 2
                    .Button2.TabIndex = 0
                    .Button3.TabIndex = 1

                Case MessageBoxDefaultButton.Button3

                    ' Button3 を最優先
                    .AcceptButton = .Button3
                    ' The order is 3, 1, 2. Hidden buttons keep their TabIndex but are skipped by
                    ' Tab because invisible controls cannot take focus.
                    .Button1.TabIndex = 1
                    .Button2.TabIndex = 2
                    .Button3.TabIndex = 0

                Case Else

                    ' Button1 を最優先
                    .AcceptButton = .Button1
                    .Button1.TabIndex = 0
                    .Button2.TabIndex = 1
                    .Button3.TabIndex = 2

            End Select

        End With

    End Sub

    ''' <summary>
    ''' ボタンをセットする
    ''' </summary>
    ''' <param name="objButton">対象ボタン</param>
    ''' <param name="blnVisible">表示・非表示</param>
    ''' <param name="strText">ボタン名</param>
    ''' <param name="intReturnValue">ダイアログの戻り値</param>
    Private Sub GP_SetButton(ByRef objButton As Button, ByVal blnVisible As Boolean, Optional ByVal strText As String = "", Optional ByVal intReturnValue As DialogResult = DialogResult.OK)

        With objButton

            .Text = strText
            .Visible = blnVisible
            ' The DialogResult is boxed into Tag. Whoever closes the form must unbox it as
            ' DialogResult.
            .Tag = intReturnValue

        End With

    End Sub

    ''' <summary>
    ''' 半角を1、それ以外を2として文字列のバイト数を数える関数
    ''' </summary>
    ''' <param name="strTEXT">対象文字列</param>
    ''' <returns>バイト数</returns>
    Private Function FP_GetByteLength(ByVal strTEXT As String) As Integer

        Dim intChar As Integer = 0
        Dim intByte As Integer = 0

        ' An empty string gives 0. Nothing throws on .Length.
        While intChar < strTEXT.Length

            ' Asc uses the current ANSI code page. On a Japanese code page, a double-byte
            ' character yields a value outside 0 to 255 and counts 2. For example, "OK" counts 2
            ' and "中止" counts 4, while half-width katakana count 1.
            Select Case Asc(strTEXT.Substring(intChar, 1))

                Case 0 To 255

                    intByte += 1

                Case Else

                    intByte += 2

            End Select

            intChar += 1

        End While

        Return intByte

    End Function

End Module

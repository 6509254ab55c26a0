' Keeps the Windows default printer in step with the user's choice from a drop-down list on the
' form, or from a tray-icon context menu when the window is minimized. Load reads the saved
' settings, Shown applies any fixed printer meant for start-up and builds the display through
' GP_ShowForm, and a timer then keeps rebuilding it whenever the system default changes from
' outside. GP_ShowForm is the single place that refreshes the printer list and switches between
' window mode and tray mode, based on g_intFormWindowStatus. Every user handler first passes
' through the shared clsOmitDoubleClick2 guard. Settings are written back on close and at session
' end.
Option Explicit On
Option Strict On
Imports Microsoft.Win32

Public Class frmChangeDefaultPrinter1

    '**************************************************
    Private Const g_cnsMnuOutTaskTray = "タスクトレイから出す"      'タスクトレイから出す
    Private Const g_cnsMnuDefaultPrinter = "既定の通常使うプリンタ" '既定の通常使うプリンタ
    Private Const g_cnsMnuShowHelp = "概要説明"                     '概要説明
    Private Const g_cnsMnuShowVersion = "バージョン情報"           'バージョン情報
    Private Const g_cnsMnuQuit = "終了"                             '終了
    '**************************************************
    Private Const g_cnsDocumentFile = "通常使うプリンタの変更.txt"  '概要ファイル名
    '**************************************************
    '多重クリック対策
    Dim g_objOmitDoubleClick As clsOmitDoubleClick2                 '自作クラス
    Private g_blnEnabledODC As Boolean = False                      'True:使用可能、False:使用不可

    ''' <summary>
    ''' Holds CInt(FormWindowState) values, so Normal is 0 and Minimized is 1. It selects the
    ''' GP_ShowForm branch and is saved as FormWindowState.
    ''' </summary>
    Private g_intFormWindowStatus As Integer = 0                    'Form Window Status 0:Normal, 1:Minimum
    ''' <summary>
    ''' Updated after each successful change made here. It is compared by Timer1_Tick, matched for
    ''' the tray check marks and shown in the balloon text.
    ''' </summary>
    Private g_strDefaultPrinter As String = ""                      '既定の通常使うプリンタ名
    ''' <summary>
    ''' An empty string means no fixed printer. g_blnFixDefaultPrinter2 True applies it in
    ''' Form_Shown, and False applies it in Form_FormClosing.
    ''' </summary>
    Private g_strFixDefaultPrinter As String = ""                   '通常使うプリンタとして固定するプリンタ
    Private g_blnFixDefaultPrinter2 As Boolean = False              '通常使うプリンタとして固定するプリンタ 第2項
    ''' <summary>
    ''' Filled by FP_GetListPrinters in GP_ShowForm. It feeds the combo box, the tray menu items and
    ''' the fixed-printer dialog.
    ''' </summary>
    Private g_tblListPrinters() As String = Nothing                 'プルダウンメニュー項目配列
    ''' <summary>
    ''' Form_Load replaces Nothing with an empty array, so Clone and GetUpperBound(0) later work
    ''' without a null check.
    ''' </summary>
    Private g_tblOmitPrinters() As String = Nothing                 '除外するプリンタ
    ''' <summary>
    ''' Lets GP_SaveMySettings rewrite OmitPrinters only after the dialog has changed it.
    ''' </summary>
    Private g_blnUpdateOmitPrinters As Boolean = False              '除外するプリンタを更新した時、True
    Private g_blnLoaded As Boolean = False                          'Load イベント発生済みの時、True
    '**************************************************

    '   コンストラクタ
    Public Sub New()

        MyBase.New

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' Skips runtime setup while the form is hosted in the designer.
        If Me.DesignMode = False Then
            My.Application.TargetForm = Me

            '多重クリック対策クラス初期化
            g_objOmitDoubleClick = New clsOmitDoubleClick2(Me, True, g_blnEnabledODC)

            'フォント関連処理
            Call GP_AdjustFormSizeByDpi(Me)

        End If

    End Sub

    'セッション終了時処理
    Private Sub SystemEvents_SessionEnding(sender As Object, e As Microsoft.Win32.SessionEndingEventArgs)

        '設定保存
        GP_SaveMySettings()

    End Sub

    'Form_FormClosed イベント処理
    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed

        '設定保存
        GP_SaveMySettings()

        'タスクトレイ非表示
        ' Taken away here, on the UI thread: under Mono a tray icon left to its finalizer can keep
        ' the process from ending.
        NotifyIcon1.Visible = False

        ' SessionEnding is a static event that keeps a reference to this form until the handler
        ' added in Form_Load is removed.
        RemoveHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding

    End Sub

    'Form_FormClosing イベント処理
    Private Sub Form_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        Dim strMessage As String = String.Empty
        Dim drwDefaultPrinter As Printing.PrintDocument

        ' Stops the timer first, so a tick cannot rebuild the menus while the form is closing.
        Timer1.Stop()

        '固定する通常使うプリンタ設定が有り、アプリ終了時処理 未処理の場合
        If (g_strFixDefaultPrinter.Length <> 0) And (g_blnFixDefaultPrinter2 = False) Then

            ' A new PrintDocument reports the current system default in
            ' PrinterSettings.PrinterName.
            drwDefaultPrinter = New Printing.PrintDocument

            '通常使うプリンタが異なる場合
            If (drwDefaultPrinter.PrinterSettings.PrinterName <> g_strFixDefaultPrinter) Then

                '通常使うプリンタを変更
                If (FP_SetDefaultPrinter(g_strFixDefaultPrinter, strMessage) = False) Then

                    ' FormClosing runs before FormClosed, so the cleared name is what
                    ' GP_SaveMySettings then stores, and the fixed printer is dropped for future
                    ' runs.
                    g_strFixDefaultPrinter = String.Empty

                End If

            End If

        End If

    End Sub

    'Load イベント発生処理
    Protected Overrides Sub OnLoad(e As EventArgs)

        ' Mono raises Load again when ShowInTaskbar recreates the window handle (GP_ShowForm);
        ' Windows raises it once. A second Load would re-read the settings and stop the clicks.
        If (g_blnLoaded = True) Then Exit Sub
        ' The flag is set before MyBase.OnLoad raises Load, so Form_Load runs at most once.
        g_blnLoaded = True
        MyBase.OnLoad(e)

    End Sub

    'Form_Load イベント処理
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Load

        ' An empty array has an upper bound of -1, and the loop below grows it from there.
        g_tblOmitPrinters = New String(-1) {}
        g_blnUpdateOmitPrinters = False

        '↓↓ 2018/10/14 Ver1.2.1.0 Start
        Dim intCount As Integer = -1
        '↑↑ 2018/10/14 Ver1.2.1.0 End

        Me.Opacity = 0.0

        With My.Settings

            ' The Upgrade call copies values saved by an earlier build; clearing and saving
            ' UpgradeRequired makes it run only once.
            If (.UpgradeRequired = True) Then

                'Upgrade設定の引き継ぎする場合

                '設定を引き継ぐ
                .Upgrade()
                .UpgradeRequired = False
                .Save()

            End If

            g_intFormWindowStatus = .FormWindowState                    'Form Window Status 0:Normal, 1:Minimum
            GP_SetTopMost(.FormTopMost)
            g_strFixDefaultPrinter = .FixDefaultPrinter                 '通常使うプリンタとして固定するプリンタ
            g_blnFixDefaultPrinter2 = .FixDefaultPrinter2               '通常使うプリンタとして固定するプリンタ 第2項

            '↓↓ 2018/10/14 Ver1.2.1.0 Start
            '除外するプリンタが存在する場合
            If (.OmitPrinters Is Nothing = False) Then

                '除外するプリンタを取得
                For Each strWork As String In .OmitPrinters

                    ' intCount starts at -1, so the first name lands at index 0; for example,
                    ' three saved names give indices 0 to 2.
                    intCount += 1
                    ReDim Preserve g_tblOmitPrinters(intCount)
                    g_tblOmitPrinters(intCount) = strWork

                Next strWork

            End If
            '↑↑ 2018/10/14 Ver1.2.1.0 End

        End With

        'フォーム位置調整処理
        Call GP_FormAdjustLocation1(Me, My.Settings.FormLocation, False, New Size())

        'セッション終了イベント
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding

    End Sub

    'Form_Shown イベント処理
    Private Sub Form_Shown(sender As Object, e As System.EventArgs) _
        Handles Me.Shown

        Dim strMessage As String = String.Empty
        Dim drwDefaultPrinter As Printing.PrintDocument

        '通常使うプリンタとして固定するプリンタが有り、アプリ起動時に設定している場合
        If (g_strFixDefaultPrinter.Length <> 0) And (g_blnFixDefaultPrinter2 = True) Then

            drwDefaultPrinter = New Printing.PrintDocument

            '通常使うプリンタが異なる場合
            If (drwDefaultPrinter.PrinterSettings.PrinterName <> g_strFixDefaultPrinter) Then

                '通常使うプリンタを変更
                If (FP_SetDefaultPrinter(g_strFixDefaultPrinter, strMessage) = False) Then

                    g_strFixDefaultPrinter = String.Empty

                End If

            End If

        End If

        ' The display is built only after any fixed printer has been applied, so the first list
        ' reflects the resulting default.
        Call GP_ShowForm()
        ' The poll starts only once the first list exists, and the click guard is told the form is
        ' visible last.
        Timer1.Start()

        '多重クリック対策クラス
        g_objOmitDoubleClick.Shown = True

    End Sub

    'BTN_OPTION_Click イベント処理
    Private Sub BTN_OPTION_Click(sender As Object, e As EventArgs) _
        Handles BTN_OPTION.Click

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                'オプションメニュー表示
                ContextMenuStrip2.Show(BTN_OPTION, New Point(15, 15))
                CBO_PRINTERS.Focus()

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    'プルダウンメニュー selectedIndexChanged イベント処理
    Private Sub CBO_PRINTERS_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles CBO_PRINTERS.SelectedIndexChanged


        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                Dim strMessage As String = String.Empty
                Dim strPrinterName As String

                ' Clearing Items in GP_ShowForm leaves no selection, and that case must not be
                ' treated as a printer choice.
                If CBO_PRINTERS.SelectedIndex < 0 Then Exit Sub

                ' The timer is paused while the default changes, so a tick cannot see a
                ' half-applied state and rebuild the list. It restarts even after an error
                ' message.
                Timer1.Stop()
                strPrinterName = CBO_PRINTERS.Text

                '通常使うプリンタを変更
                If (FP_SetDefaultPrinter(strPrinterName, strMessage) = True) Then

                    g_strDefaultPrinter = strPrinterName

                Else

                    ' strMessage carries the text that FP_SetDefaultPrinter filled in when it
                    ' returned False.
                    Call MessageBox2.DialogShow(Me, strMessage, "通常使うプリンタの変更", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                End If
                Timer1.Start()

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    '既定の通常使うプリンタ設定 Click イベント処理
    Private Sub CMS_DEFAULT_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMS_DEFAULT.Click


        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                Dim blnSwitchTopMost As Boolean = Me.TopMost

                'Dialog表示時以降に、現在のウィンドウに隠れてしまうことを阻止
                If (blnSwitchTopMost = True) Then

                    ' A topmost owner would cover the modal dialog. TopMost is lowered for the
                    ' dialog's lifetime and restored afterwards.
                    Me.TopMost = False

                End If


                Using dlg As New dlgFixDefaultPrinter()

                    With dlg

                        ' The dialog receives the current list and fixed name; prpReturnValue True
                        ' signals acceptance.
                        .prpPrinters = g_tblListPrinters
                        .prpFixDefaultPrinter = g_strFixDefaultPrinter

                        '既定の通常使うプリンタ設定 ダイアログ表示
                        Call .ShowDialog(Me)

                        If (.prpReturnValue = True) Then

                            g_strFixDefaultPrinter = .prpFixDefaultPrinter
                            g_blnFixDefaultPrinter2 = .prpFixDefaultPrinter2

                            With My.Settings

                                .FixDefaultPrinter = g_strFixDefaultPrinter
                                .FixDefaultPrinter2 = g_blnFixDefaultPrinter2
                                ' Accepted settings are saved at once rather than only at close.
                                .Save()

                            End With

                        End If

                    End With

                End Using

                If (blnSwitchTopMost = True) Then

                    Me.TopMost = True

                End If

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    '除外するプリンタ設定 Click イベント処理
    Private Sub CMS_OMIT_PRINTERS_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMS_OMIT_PRINTERS.Click


        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                Using dlg As New dlgOmitPrinters()

                    With dlg

                        ' The dialog works on a copy, so cancelling leaves g_tblOmitPrinters
                        ' untouched. The result is copied back on acceptance.
                        .prpOmitPrinter = CType(g_tblOmitPrinters.Clone(), String())

                        '除外するプリンタ設定 ダイアログ表示
                        Call .ShowDialog(Me)

                        If (.prpReturnValue = True) Then

                            g_tblOmitPrinters = CType(.prpOmitPrinter.Clone, String())
                            ' Marks the exclusions as changed for GP_SaveMySettings, then rebuilds
                            ' the list so the new exclusions take effect immediately.
                            g_blnUpdateOmitPrinters = True

                            '表示更新
                            GP_ShowForm()

                        End If

                    End With

                End Using

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    '概要説明 Click イベント処理
    Private Sub CMS_HELP_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMS_HELP.Click

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                Dim strPath As String = My.Application.Info.DirectoryPath

                Try

                    ' Opens the text file next to the executable with its associated program. A
                    ' missing file or missing association raises an exception, which is reported
                    ' below.
                    System.Diagnostics.Process.Start(System.IO.Path.Combine(strPath, g_cnsDocumentFile))

                Catch ex As Exception

                    Call MessageBox2.DialogShow(Me, ex.Message, "通常使うプリンタの変更", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                End Try

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    '常に手前に表示 Click イベント処理
    Private Sub CMS_TOPMOST_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMS_TOPMOST.Click

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                GP_SetTopMost(Not Me.TopMost)

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    'Form_TrayIcon メニュー Click イベント処理
    Private Sub CMS_TRAY_ICON_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMS_TRAY_ICON.Click

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                '最小化を設定
                g_intFormWindowStatus = CInt(FormWindowState.Minimized)

                GP_ShowForm()

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    'バージョン情報メニュー Click イベント処理
    Private Sub CMS_VERSION_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMS_VERSION.Click

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                'Version情報表示 dialog box（Modal dialog）
                Using dlg As New dlgShowVersion()

                    Call dlg.ShowDialog(Me)

                End Using

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    '右ボタンクリックメニュー Click イベント処理
    Private Sub ContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                Dim strMessage As String = String.Empty
                Dim strPrinterName As String

                '右クリックメニュー呼出の場合
                If (TypeOf sender Is ToolStripMenuItem = True) Then

                    ' Dispatch is by item caption. The two fixed captions are commands, and any
                    ' other caption is taken as a printer name.
                    Select Case CType(sender, ToolStripMenuItem).Text


                        Case g_cnsMnuOutTaskTray

                            'タスクトレイから出す

                            '最小化を解除
                            g_intFormWindowStatus = CInt(FormWindowState.Normal)
                            GP_ShowForm()


                        Case g_cnsMnuQuit

                            '終了

                            Me.Close()


                        ' Separators created from "-" have no handler, so only printer items reach
                        ' this case.
                        Case Else

                            'プリンター一覧時

                            Timer1.Stop()
                            strPrinterName = CType(sender, ToolStripMenuItem).Text

                            '通常使うプリンタを変更
                            If (FP_SetDefaultPrinter(strPrinterName, strMessage) = True) Then

                                g_strDefaultPrinter = strPrinterName

                                '選択項目を表示変更
                                GP_CheckContextMenuItem()

                            Else

                                Call MessageBox2.DialogShow(Me, strMessage, "通常使うプリンタの変更", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                            End If
                            Timer1.Start()


                    End Select

                End If

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    'NotifyIcon MouseDown イベント処理
    Private Sub NotifyIcon1_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) _
        Handles NotifyIcon1.MouseDown

        '多重クリックの場合
        If (g_blnEnabledODC = True) Then

            If g_objOmitDoubleClick.CheckDoubleClick(False) = True Then

                'Nop

            Else

                '以下、オリジナルの処理

                '左クリックの場合
                If (e.Button = Windows.Forms.MouseButtons.Left) Then

                    ' 1000 ms だけバルーンのヒントを表示します。
                    NotifyIcon1.ShowBalloonTip(1000)

                End If

                '以上、オリジナルの処理

            End If

        End If

    End Sub

    'タイマー
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) _
        Handles Timer1.Tick

        ' Runs every 3000 ms (Timer1.Interval). A new PrintDocument reports the current default,
        ' so a change made outside this app triggers a rebuild.
        ' Mono keeps the default it read last until the printers are listed again, so they are
        ' listed first.
        Dim objPrinters As Printing.PrinterSettings.StringCollection = Printing.PrinterSettings.InstalledPrinters
        Dim objPrintDoc As New Printing.PrintDocument

        ' The list is rebuilt only when the live default differs from the last known one, so an
        ' unchanged system costs one comparison per tick.
        If (objPrintDoc.PrinterSettings.PrinterName <> g_strDefaultPrinter) Then

            '表示更新
            GP_ShowForm()

        End If

    End Sub

    '-------------------------------------------------------------------
    'プリンタの更新とアプリ表示状態における表示処理
    '-------------------------------------------------------------------
    Private Sub GP_ShowForm()

        '↓↓ 2018/10/14 Ver1.2.1.0 Start
        Dim intSelectedIndex As Integer = -1
        '↑↑ 2018/10/14 Ver1.2.1.0 End

        'プリンタ一覧編集
        g_tblListPrinters = FP_GetListPrinters(g_strDefaultPrinter, intSelectedIndex, g_tblOmitPrinters)

        '最小化状態でない場合
        If (g_intFormWindowStatus = CInt(FormWindowState.Normal)) Then

            With CBO_PRINTERS

                With .Items

                    ' In normal mode the combo box is refilled completely. Both Clear and the
                    ' SelectedIndex assignment can raise CBO_PRINTERS_SelectedIndexChanged.
                    If (.Count <> 0) Then

                        Call .Clear()

                    End If
                    Call .AddRange(g_tblListPrinters)

                End With

                'プリンタ一覧設定
                If (intSelectedIndex >= 0) Then

                    .SelectedIndex = intSelectedIndex

                End If

            End With

            'タスクトレイ非表示
            NotifyIcon1.Visible = False

            'フォーム表示モードに切り替え
            Me.ShowInTaskbar = True
            Me.Opacity = 100.0
            ' Normal mode hides the tray icon and makes the window visible and listed in the
            ' taskbar again.
            Me.Activate()

        Else

            '最小化状態の場合

            'ContextMenuStrip追加処理
            With ContextMenuStrip1
                ' In tray mode the whole menu is rebuilt on each call. Clear removes the old
                ' items, and fresh handlers are attached to the new ones.
                Dim intCount As Integer = 0
                With .Items
                    'プルダウンメニュークリア
                    If (.Count <> 0) Then
                        Call .Clear()
                    End If

                    'タスクトレイから出すメニュー追加
                    With .Add(g_cnsMnuOutTaskTray)
                        .ToolTipText = "[タスクトレイから出す]" & vbCrLf & _
                                       "タスクトレイからウィンドウを出します。"
                        AddHandler .Click, AddressOf ContextMenu_Click

                    End With

                    '区切りメニュー追加
                    .Add("-")

                    'プリンタ一覧設定
                    Do While intCount <= g_tblListPrinters.GetUpperBound(0)
                        With .Add(g_tblListPrinters(intCount))
                            AddHandler .Click, AddressOf ContextMenu_Click
                        End With
                        intCount += 1
                    Loop

                    '区切りメニュー追加
                    .Add("-")

                    '既定の通常使うプリンタメニュー追加
                    With .Add(g_cnsMnuDefaultPrinter)
                        .ToolTipText = "[既定の通常使うプリンタ]" & vbCrLf & _
                                       "既定の通常使うプリンタを選択します。"
                        ' The dialog, help and version handlers also have Handles clauses for
                        ' their own menu items; here they are attached to the tray copies as well.
                        AddHandler .Click, AddressOf CMS_DEFAULT_Click
                    End With

                    '概要説明メニュー追加
                    With .Add(g_cnsMnuShowHelp)
                        .ToolTipText = "[概要説明]" & vbCrLf & _
                                       "概要説明テキストを表示します。"
                        AddHandler .Click, AddressOf CMS_HELP_Click
                    End With

                    'バージョン情報メニュー追加
                    With .Add(g_cnsMnuShowVersion)
                        .ToolTipText = "[バージョン情報]" & vbCrLf & _
                                       "バージョン情報を表示します。"
                        AddHandler .Click, AddressOf CMS_VERSION_Click
                    End With

                    '区切りメニュー追加
                    .Add("-")

                    '終了メニュー追加
                    With .Add(g_cnsMnuQuit)
                        .ToolTipText = "[終了]" & vbCrLf & _
                                       "本プログラムを終了します。"
                        AddHandler .Click, AddressOf ContextMenu_Click
                    End With

                End With
            End With

            '選択項目を表示変更
            GP_CheckContextMenuItem()

            'フォーム非表示モードに切り替え
            Me.ShowInTaskbar = False
            ' Tray mode hides the window with Opacity 0 and removes it from the taskbar instead of
            ' closing it, so the form and its timer stay alive.
            Me.Opacity = 0.0
            NotifyIcon1.Visible = True

        End If

    End Sub

    '-------------------------------------------------------------------
    '選択項目を表示変更
    '-------------------------------------------------------------------
    Private Sub GP_CheckContextMenuItem()

        With ContextMenuStrip1

            ' Only ToolStripMenuItem entries are examined, which skips separators. Exactly the
            ' items whose text equals g_strDefaultPrinter end up checked.
            For Each itmChild In .Items

                If (TypeOf itmChild Is System.Windows.Forms.ToolStripMenuItem) Then
                    With CType(itmChild, ToolStripMenuItem)
                        .Checked = (.Text = g_strDefaultPrinter)
                    End With
                End If

            Next

        End With
        ' Val reads the leading number and stops at the second dot, so a major.minor.build string
        ' compares as major.minor against 6.2. Below 6.2 the longer, line-broken text is used.
        Select Case Val(My.Computer.Info.OSVersion)
            Case Is >= 6.2
                NotifyIcon1.BalloonTipText = "右クリックで通常使うプリンタを変更することができます。現在の通常使うプリンタは、" & vbCrLf & _
                       "「" & g_strDefaultPrinter & "」です。"
            Case Else
                NotifyIcon1.BalloonTipText = "右クリックで登録されているプリンタリストが表示され、" & vbCrLf & _
                                                   "通常使うプリンタを変更することができます。" & vbCrLf & _
                                                   "現在の通常使うプリンタは、" & vbCrLf & _
                                                   "「" & g_strDefaultPrinter & "」" & vbCrLf & _
                                                   "です。"
        End Select

    End Sub

    '-------------------------------------------------------------------
    '常に手前に表示
    '-------------------------------------------------------------------
    Private Sub GP_SetTopMost(ByVal blnTopMost As Boolean)

        ' Keeps the window state and the menu check mark in agreement.
        Me.TopMost = blnTopMost
        Me.CMS_TOPMOST.Checked = blnTopMost

    End Sub

    '-------------------------------------------------------------------
    'MySettings保存処理
    '-------------------------------------------------------------------
    Private Sub GP_SaveMySettings()

        With My.Settings

            'フォーム最小化状態を保存(0:Normal, 1:Minimize)
            .FormWindowState = g_intFormWindowStatus

            ' The position is stored only while the app is in normal mode and the window itself is
            ' Normal. A minimized or maximized window reports a location that would not restore
            ' correctly.
            If (g_intFormWindowStatus = CInt(FormWindowState.Normal)) And _
               (Me.WindowState = FormWindowState.Normal) Then

                'Window表示位置
                .FormLocation = Me.Location

            End If

            'フォーム手前表示を保持(True:手前表示)
            .FormTopMost = Me.TopMost
            '通常使うプリンタとして固定するプリンタ
            .FixDefaultPrinter = g_strFixDefaultPrinter
            '通常使うプリンタとして固定するプリンタ 第2項
            .FixDefaultPrinter2 = g_blnFixDefaultPrinter2

            If (g_blnUpdateOmitPrinters = True) Then

                ' The saved collection is replaced rather than merged. An empty array has an upper
                ' bound of -1, which saves an empty collection and clears the earlier exclusions.
                .OmitPrinters = New Specialized.StringCollection
                If (g_tblOmitPrinters.GetUpperBound(0) >= 0) Then

                    Call .OmitPrinters.AddRange(CType(g_tblOmitPrinters.Clone, String()))

                End If

                ' Resetting the flag means a second save, such as at session end followed by
                ' close, does not rewrite an unchanged list.
                g_blnUpdateOmitPrinters = False

            End If

            '保存
            .Save()

        End With

    End Sub

End Class

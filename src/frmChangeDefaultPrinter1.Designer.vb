<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeDefaultPrinter1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeDefaultPrinter1))
        Me.CBO_PRINTERS = New System.Windows.Forms.ComboBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMS_TRAY_ICON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMS_TOPMOST = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_DEFAULT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMS_HELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_VERSION = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BTN_OPTION = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMS_OMIT_PRINTERS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CBO_PRINTERS
        '
        Me.CBO_PRINTERS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBO_PRINTERS.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CBO_PRINTERS.FormattingEnabled = True
        Me.CBO_PRINTERS.Location = New System.Drawing.Point(24, 1)
        Me.CBO_PRINTERS.MaxDropDownItems = 20
        Me.CBO_PRINTERS.Name = "CBO_PRINTERS"
        Me.CBO_PRINTERS.Size = New System.Drawing.Size(415, 23)
        Me.CBO_PRINTERS.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CBO_PRINTERS, "通常使うプリンタにしたいプリンタを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "プルダウンから選択して下さい。")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "右クリックで登録されているプリンタリストが表示され、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "通常使うプリンタを変更することが" & _
    "できます。"
        Me.NotifyIcon1.BalloonTipTitle = "通常使うプリンタの変更"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "通常使うプリンタの変更" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右クリックで操作して下さい。"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowCheckMargin = True
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ContextMenuStrip2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMS_TRAY_ICON, Me.ToolStripSeparator1, Me.CMS_TOPMOST, Me.CMS_DEFAULT, Me.CMS_OMIT_PRINTERS, Me.ToolStripSeparator2, Me.CMS_HELP, Me.CMS_VERSION})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.ShowCheckMargin = True
        Me.ContextMenuStrip2.ShowImageMargin = False
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(190, 170)
        '
        'CMS_TRAY_ICON
        '
        Me.CMS_TRAY_ICON.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMS_TRAY_ICON.Name = "CMS_TRAY_ICON"
        Me.CMS_TRAY_ICON.Size = New System.Drawing.Size(189, 22)
        Me.CMS_TRAY_ICON.Text = "タスクトレイに入れる"
        Me.CMS_TRAY_ICON.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CMS_TRAY_ICON.ToolTipText = "[タスクトレイに入れる]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "最小化してタスクトレイアイコンに切り替えます。"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'CMS_TOPMOST
        '
        Me.CMS_TOPMOST.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMS_TOPMOST.Name = "CMS_TOPMOST"
        Me.CMS_TOPMOST.Size = New System.Drawing.Size(189, 22)
        Me.CMS_TOPMOST.Text = "常に手前に表示"
        Me.CMS_TOPMOST.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CMS_TOPMOST.ToolTipText = "[常に手前に表示]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "他のウィンドウより常に手前に表示されるようにします。"
        '
        'CMS_DEFAULT
        '
        Me.CMS_DEFAULT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMS_DEFAULT.Name = "CMS_DEFAULT"
        Me.CMS_DEFAULT.Size = New System.Drawing.Size(189, 22)
        Me.CMS_DEFAULT.Text = "既定の通常使うプリンタ"
        Me.CMS_DEFAULT.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CMS_DEFAULT.ToolTipText = "[既定の通常使うプリンタ]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "既定の通常使うプリンタを変更できます。"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'CMS_HELP
        '
        Me.CMS_HELP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMS_HELP.Name = "CMS_HELP"
        Me.CMS_HELP.Size = New System.Drawing.Size(189, 22)
        Me.CMS_HELP.Text = "概要説明"
        Me.CMS_HELP.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CMS_HELP.ToolTipText = "[概要説明]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "概要説明テキストを表示します。"
        '
        'CMS_VERSION
        '
        Me.CMS_VERSION.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMS_VERSION.Name = "CMS_VERSION"
        Me.CMS_VERSION.Size = New System.Drawing.Size(189, 22)
        Me.CMS_VERSION.Text = "バージョン情報"
        Me.CMS_VERSION.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CMS_VERSION.ToolTipText = "[バージョン情報]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バージョン情報を表示します。"
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'BTN_OPTION
        '
        Me.BTN_OPTION.Image = CType(resources.GetObject("BTN_OPTION.Image"), System.Drawing.Image)
        Me.BTN_OPTION.Location = New System.Drawing.Point(0, 0)
        Me.BTN_OPTION.Name = "BTN_OPTION"
        Me.BTN_OPTION.Size = New System.Drawing.Size(24, 24)
        Me.BTN_OPTION.TabIndex = 2
        Me.BTN_OPTION.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BTN_OPTION, "オプションメニュー")
        Me.BTN_OPTION.UseVisualStyleBackColor = True
        '
        'CMS_OMIT_PRINTERS
        '
        Me.CMS_OMIT_PRINTERS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMS_OMIT_PRINTERS.Name = "CMS_OMIT_PRINTERS"
        Me.CMS_OMIT_PRINTERS.ShortcutKeyDisplayString = ""
        Me.CMS_OMIT_PRINTERS.Size = New System.Drawing.Size(189, 22)
        Me.CMS_OMIT_PRINTERS.Text = "表示除外するプリンタ"
        Me.CMS_OMIT_PRINTERS.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CMS_OMIT_PRINTERS.ToolTipText = "[表示除外するプリンタ]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "プルダウン表示から除外するプリンタを登録できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "なお、不要なプリンタが登録されている場合は、コントロールパネルの「デバイスとプリンター」か" & _
    "ら削除していただく方が正しい方法です。"
        '
        'frmChangeDefaultPrinter1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(440, 25)
        Me.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Controls.Add(Me.BTN_OPTION)
        Me.Controls.Add(Me.CBO_PRINTERS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmChangeDefaultPrinter1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "通常使うプリンタの変更"
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CBO_PRINTERS As System.Windows.Forms.ComboBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CMS_TRAY_ICON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMS_HELP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_VERSION As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_TOPMOST As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BTN_OPTION As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

   Friend WithEvents CMS_DEFAULT As ToolStripMenuItem
   Friend WithEvents CMS_OMIT_PRINTERS As ToolStripMenuItem
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgFixDefaultPrinter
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgFixDefaultPrinter))
		Me.CBO_PRINTERS = New System.Windows.Forms.ComboBox()
		Me.CHK_FIX_DEFAULT = New System.Windows.Forms.CheckBox()
		Me.PNL_GUIDE = New System.Windows.Forms.Panel()
		Me.LBL_GUIDE = New System.Windows.Forms.Label()
		Me.BTN_OK = New System.Windows.Forms.Button()
		Me.BTN_CANCEL = New System.Windows.Forms.Button()
		Me.GRB_FIX_DEFAULT = New ChangeDefaultPrinter1.ColoredGroupBox1()
		Me.CHK_FIX_DEFAULT2 = New System.Windows.Forms.CheckBox()
		Me.PNL_GUIDE.SuspendLayout
		Me.GRB_FIX_DEFAULT.SuspendLayout
		Me.SuspendLayout
		'
		'CBO_PRINTERS
		'
		Me.CBO_PRINTERS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBO_PRINTERS.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.CBO_PRINTERS.FormattingEnabled = true
		Me.CBO_PRINTERS.Location = New System.Drawing.Point(5, 19)
		Me.CBO_PRINTERS.MaxDropDownItems = 20
		Me.CBO_PRINTERS.Name = "CBO_PRINTERS"
		Me.CBO_PRINTERS.Size = New System.Drawing.Size(415, 23)
		Me.CBO_PRINTERS.TabIndex = 1
		'
		'CHK_FIX_DEFAULT
		'
		Me.CHK_FIX_DEFAULT.AutoSize = true
		Me.CHK_FIX_DEFAULT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.CHK_FIX_DEFAULT.ForeColor = System.Drawing.Color.Blue
		Me.CHK_FIX_DEFAULT.Location = New System.Drawing.Point(12, 0)
		Me.CHK_FIX_DEFAULT.Name = "CHK_FIX_DEFAULT"
		Me.CHK_FIX_DEFAULT.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.CHK_FIX_DEFAULT.Size = New System.Drawing.Size(217, 17)
		Me.CHK_FIX_DEFAULT.TabIndex = 0
		Me.CHK_FIX_DEFAULT.Text = "既定の通常使うプリンタを使用する"
		Me.CHK_FIX_DEFAULT.UseVisualStyleBackColor = true
		'
		'PNL_GUIDE
		'
		Me.PNL_GUIDE.BackColor = System.Drawing.Color.DodgerBlue
		Me.PNL_GUIDE.Controls.Add(Me.LBL_GUIDE)
		Me.PNL_GUIDE.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.PNL_GUIDE.Location = New System.Drawing.Point(6, 109)
		Me.PNL_GUIDE.Name = "PNL_GUIDE"
		Me.PNL_GUIDE.Padding = New System.Windows.Forms.Padding(1)
		Me.PNL_GUIDE.Size = New System.Drawing.Size(425, 46)
		Me.PNL_GUIDE.TabIndex = 1
		'
		'LBL_GUIDE
		'
		Me.LBL_GUIDE.BackColor = System.Drawing.Color.AntiqueWhite
		Me.LBL_GUIDE.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LBL_GUIDE.ForeColor = System.Drawing.Color.Purple
		Me.LBL_GUIDE.Location = New System.Drawing.Point(1, 1)
		Me.LBL_GUIDE.Name = "LBL_GUIDE"
		Me.LBL_GUIDE.Padding = New System.Windows.Forms.Padding(2)
		Me.LBL_GUIDE.Size = New System.Drawing.Size(423, 44)
		Me.LBL_GUIDE.TabIndex = 0
		Me.LBL_GUIDE.Text = "「既定の通常使うプリンタ」を設定すると、本プログラムの終了時に通常使うプリンタが" &
	"ここで設定したプリンタに戻ります。"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"日中の変更を無視して元に戻したい時にご利用下さい。"
		'
		'BTN_OK
		'
		Me.BTN_OK.BackColor = System.Drawing.Color.WhiteSmoke
		Me.BTN_OK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.BTN_OK.ForeColor = System.Drawing.Color.Red
		Me.BTN_OK.Location = New System.Drawing.Point(297, 77)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.Size = New System.Drawing.Size(134, 28)
		Me.BTN_OK.TabIndex = 1
		Me.BTN_OK.Text = "登録"
		Me.BTN_OK.UseVisualStyleBackColor = false
		'
		'BTN_CANCEL
		'
		Me.BTN_CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_CANCEL.Location = New System.Drawing.Point(0, 0)
		Me.BTN_CANCEL.Name = "BTN_CANCEL"
		Me.BTN_CANCEL.Size = New System.Drawing.Size(0, 0)
		Me.BTN_CANCEL.TabIndex = 2
		Me.BTN_CANCEL.TabStop = false
		Me.BTN_CANCEL.Text = "Cancel"
		Me.BTN_CANCEL.UseVisualStyleBackColor = true
		'
		'GRB_FIX_DEFAULT
		'
		Me.GRB_FIX_DEFAULT.AddWidth = 0
		Me.GRB_FIX_DEFAULT.AdjustHeight = 10
		Me.GRB_FIX_DEFAULT.BorderColor = System.Drawing.Color.DarkGray
		Me.GRB_FIX_DEFAULT.Controls.Add(Me.CHK_FIX_DEFAULT2)
		Me.GRB_FIX_DEFAULT.Controls.Add(Me.CHK_FIX_DEFAULT)
		Me.GRB_FIX_DEFAULT.Controls.Add(Me.CBO_PRINTERS)
		Me.GRB_FIX_DEFAULT.Location = New System.Drawing.Point(6, 6)
		Me.GRB_FIX_DEFAULT.Name = "GRB_FIX_DEFAULT"
		Me.GRB_FIX_DEFAULT.Size = New System.Drawing.Size(425, 68)
		Me.GRB_FIX_DEFAULT.TabIndex = 0
		Me.GRB_FIX_DEFAULT.TabStop = false
		'
		'CHK_FIX_DEFAULT2
		'
		Me.CHK_FIX_DEFAULT2.AutoSize = true
		Me.CHK_FIX_DEFAULT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.CHK_FIX_DEFAULT2.ForeColor = System.Drawing.Color.Blue
		Me.CHK_FIX_DEFAULT2.Location = New System.Drawing.Point(8, 46)
		Me.CHK_FIX_DEFAULT2.Name = "CHK_FIX_DEFAULT2"
		Me.CHK_FIX_DEFAULT2.Size = New System.Drawing.Size(336, 17)
		Me.CHK_FIX_DEFAULT2.TabIndex = 2
		Me.CHK_FIX_DEFAULT2.Text = "終了時ではなく起動時にこの設定のプリンタに切り替える"
		Me.CHK_FIX_DEFAULT2.UseVisualStyleBackColor = true
		'
		'dlgFixDefaultPrinter
		'
		Me.AcceptButton = Me.BTN_OK
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer))
		Me.CancelButton = Me.BTN_CANCEL
		Me.ClientSize = New System.Drawing.Size(439, 161)
		Me.Controls.Add(Me.GRB_FIX_DEFAULT)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.PNL_GUIDE)
		Me.Controls.Add(Me.BTN_CANCEL)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "dlgFixDefaultPrinter"
		Me.ShowInTaskbar = false
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "既定の通常使うプリンタの設定"
		Me.PNL_GUIDE.ResumeLayout(false)
		Me.GRB_FIX_DEFAULT.ResumeLayout(false)
		Me.GRB_FIX_DEFAULT.PerformLayout
		Me.ResumeLayout(false)

End Sub
	Friend WithEvents CHK_FIX_DEFAULT As System.Windows.Forms.CheckBox
	Friend WithEvents CBO_PRINTERS As System.Windows.Forms.ComboBox
	Friend WithEvents PNL_GUIDE As System.Windows.Forms.Panel
	Friend WithEvents LBL_GUIDE As System.Windows.Forms.Label
	Friend WithEvents BTN_OK As System.Windows.Forms.Button
	Friend WithEvents BTN_CANCEL As System.Windows.Forms.Button
	Friend WithEvents GRB_FIX_DEFAULT As ChangeDefaultPrinter1.ColoredGroupBox1
	Friend WithEvents CHK_FIX_DEFAULT2 As System.Windows.Forms.CheckBox
End Class

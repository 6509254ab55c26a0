<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOmitPrinters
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PNL_TOP = New System.Windows.Forms.Panel()
        Me.DGV_ICHIRAN = New System.Windows.Forms.DataGridView()
        Me.PNL_BOT = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_CANCEL = New System.Windows.Forms.Button()
        Me.PNL_TOP.SuspendLayout()
        CType(Me.DGV_ICHIRAN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_BOT.SuspendLayout()
        Me.SuspendLayout()
        '
        'PNL_TOP
        '
        Me.PNL_TOP.Controls.Add(Me.DGV_ICHIRAN)
        Me.PNL_TOP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_TOP.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PNL_TOP.Location = New System.Drawing.Point(0, 0)
        Me.PNL_TOP.Name = "PNL_TOP"
        Me.PNL_TOP.Size = New System.Drawing.Size(636, 230)
        Me.PNL_TOP.TabIndex = 0
        '
        'DGV_ICHIRAN
        '
        Me.DGV_ICHIRAN.AllowUserToAddRows = False
        Me.DGV_ICHIRAN.AllowUserToDeleteRows = False
        Me.DGV_ICHIRAN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ICHIRAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_ICHIRAN.Location = New System.Drawing.Point(0, 0)
        Me.DGV_ICHIRAN.Name = "DGV_ICHIRAN"
        Me.DGV_ICHIRAN.RowTemplate.Height = 21
        Me.DGV_ICHIRAN.Size = New System.Drawing.Size(636, 230)
        Me.DGV_ICHIRAN.TabIndex = 0
        '
        'PNL_BOT
        '
        Me.PNL_BOT.Controls.Add(Me.Label1)
        Me.PNL_BOT.Controls.Add(Me.BTN_OK)
        Me.PNL_BOT.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_BOT.Location = New System.Drawing.Point(0, 230)
        Me.PNL_BOT.Name = "PNL_BOT"
        Me.PNL_BOT.Size = New System.Drawing.Size(636, 30)
        Me.PNL_BOT.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(388, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "↑リストから除外するプリンタにチェックを付けて｢登録｣をクリックして下さい。"
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_OK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_OK.ForeColor = System.Drawing.Color.Red
        Me.BTN_OK.Location = New System.Drawing.Point(500, 1)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(134, 28)
        Me.BTN_OK.TabIndex = 2
        Me.BTN_OK.Text = "登録"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_CANCEL
        '
        Me.BTN_CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_CANCEL.Location = New System.Drawing.Point(0, 0)
        Me.BTN_CANCEL.Name = "BTN_CANCEL"
        Me.BTN_CANCEL.Size = New System.Drawing.Size(0, 0)
        Me.BTN_CANCEL.TabIndex = 2
        Me.BTN_CANCEL.TabStop = False
        Me.BTN_CANCEL.Text = "Cancel"
        Me.BTN_CANCEL.UseVisualStyleBackColor = True
        '
        'dlgOmitPrinters
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.BTN_CANCEL
        Me.ClientSize = New System.Drawing.Size(636, 260)
        Me.Controls.Add(Me.PNL_TOP)
        Me.Controls.Add(Me.PNL_BOT)
        Me.Controls.Add(Me.BTN_CANCEL)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOmitPrinters"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "リスト表示から除外するプリンタの設定"
        Me.PNL_TOP.ResumeLayout(False)
        CType(Me.DGV_ICHIRAN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_BOT.ResumeLayout(False)
        Me.PNL_BOT.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_TOP As Panel
    Friend WithEvents PNL_BOT As Panel
    Friend WithEvents BTN_OK As Button
    Friend WithEvents DGV_ICHIRAN As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents BTN_CANCEL As Button
End Class

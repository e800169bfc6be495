<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main1
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Chk_CDBar As System.Windows.Forms.CheckBox
	Public WithEvents Cmb_CDTape As System.Windows.Forms.ComboBox
	Public WithEvents Txt_NBNum As System.Windows.Forms.TextBox
	Public WithEvents Txt_CDBar As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Lbl_NMPrt As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Lbl_LbNum As System.Windows.Forms.Label
	Public WithEvents Lbl_LbBar As System.Windows.Forms.Label
	Public WithEvents Frm_Price As System.Windows.Forms.GroupBox
	Public WithEvents Cmd_End As System.Windows.Forms.Button
	Public WithEvents Cmd_Cancel As System.Windows.Forms.Button
	Public WithEvents Cmd_Exec As System.Windows.Forms.Button
	Public WithEvents Mnu_End As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Mnu_File As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main1))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frm_Price = New System.Windows.Forms.GroupBox
		Me.Chk_CDBar = New System.Windows.Forms.CheckBox
		Me.Cmb_CDTape = New System.Windows.Forms.ComboBox
		Me.Txt_NBNum = New System.Windows.Forms.TextBox
		Me.Txt_CDBar = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Lbl_NMPrt = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Lbl_LbNum = New System.Windows.Forms.Label
		Me.Lbl_LbBar = New System.Windows.Forms.Label
		Me.Cmd_End = New System.Windows.Forms.Button
		Me.Cmd_Cancel = New System.Windows.Forms.Button
		Me.Cmd_Exec = New System.Windows.Forms.Button
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.Mnu_File = New System.Windows.Forms.ToolStripMenuItem
		Me.Mnu_End = New System.Windows.Forms.ToolStripMenuItem
		Me.Frm_Price.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frm_Price
		'
		Me.Frm_Price.BackColor = System.Drawing.SystemColors.Control
		Me.Frm_Price.Controls.Add(Me.Chk_CDBar)
		Me.Frm_Price.Controls.Add(Me.Cmb_CDTape)
		Me.Frm_Price.Controls.Add(Me.Txt_NBNum)
		Me.Frm_Price.Controls.Add(Me.Txt_CDBar)
		Me.Frm_Price.Controls.Add(Me.Label3)
		Me.Frm_Price.Controls.Add(Me.Lbl_NMPrt)
		Me.Frm_Price.Controls.Add(Me.Label1)
		Me.Frm_Price.Controls.Add(Me.Lbl_LbNum)
		Me.Frm_Price.Controls.Add(Me.Lbl_LbBar)
		Me.Frm_Price.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frm_Price.Location = New System.Drawing.Point(10, 27)
		Me.Frm_Price.Name = "Frm_Price"
		Me.Frm_Price.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frm_Price.Size = New System.Drawing.Size(251, 157)
		Me.Frm_Price.TabIndex = 7
		Me.Frm_Price.TabStop = False
		Me.Frm_Price.Text = "印刷情報"
		'
		'Chk_CDBar
		'
		Me.Chk_CDBar.BackColor = System.Drawing.SystemColors.Control
		Me.Chk_CDBar.Cursor = System.Windows.Forms.Cursors.Default
		Me.Chk_CDBar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Chk_CDBar.Location = New System.Drawing.Point(86, 74)
		Me.Chk_CDBar.Name = "Chk_CDBar"
		Me.Chk_CDBar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Chk_CDBar.Size = New System.Drawing.Size(139, 18)
		Me.Chk_CDBar.TabIndex = 6
		Me.Chk_CDBar.Text = "バーコード対象外商品"
		Me.Chk_CDBar.UseVisualStyleBackColor = False
		'
		'Cmb_CDTape
		'
		Me.Cmb_CDTape.BackColor = System.Drawing.SystemColors.Window
		Me.Cmb_CDTape.Cursor = System.Windows.Forms.Cursors.Default
		Me.Cmb_CDTape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Cmb_CDTape.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Cmb_CDTape.Items.AddRange(New Object() {" 4mm", " 6mm", " 9mm", "12mm", "18mm", "24mm"})
		Me.Cmb_CDTape.Location = New System.Drawing.Point(86, 44)
		Me.Cmb_CDTape.Name = "Cmb_CDTape"
		Me.Cmb_CDTape.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cmb_CDTape.Size = New System.Drawing.Size(57, 20)
		Me.Cmb_CDTape.TabIndex = 5
		'
		'Txt_NBNum
		'
		Me.Txt_NBNum.AcceptsReturn = True
		Me.Txt_NBNum.BackColor = System.Drawing.SystemColors.Window
		Me.Txt_NBNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Txt_NBNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Txt_NBNum.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.Txt_NBNum.Location = New System.Drawing.Point(86, 126)
		Me.Txt_NBNum.MaxLength = 2
		Me.Txt_NBNum.Name = "Txt_NBNum"
		Me.Txt_NBNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Txt_NBNum.Size = New System.Drawing.Size(18, 19)
		Me.Txt_NBNum.TabIndex = 1
		Me.Txt_NBNum.Text = "12"
		Me.Txt_NBNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Txt_CDBar
		'
		Me.Txt_CDBar.AcceptsReturn = True
		Me.Txt_CDBar.BackColor = System.Drawing.SystemColors.Window
		Me.Txt_CDBar.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Txt_CDBar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Txt_CDBar.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.Txt_CDBar.Location = New System.Drawing.Point(86, 98)
		Me.Txt_CDBar.MaxLength = 20
		Me.Txt_CDBar.Name = "Txt_CDBar"
		Me.Txt_CDBar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Txt_CDBar.Size = New System.Drawing.Size(126, 19)
		Me.Txt_CDBar.TabIndex = 0
		Me.Txt_CDBar.Text = "12345678901234567890"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(20, 48)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(59, 14)
		Me.Label3.TabIndex = 12
		Me.Label3.Text = "使用テープ"
		'
		'Lbl_NMPrt
		'
		Me.Lbl_NMPrt.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_NMPrt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_NMPrt.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Lbl_NMPrt.Location = New System.Drawing.Point(88, 20)
		Me.Lbl_NMPrt.Name = "Lbl_NMPrt"
		Me.Lbl_NMPrt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_NMPrt.Size = New System.Drawing.Size(153, 14)
		Me.Lbl_NMPrt.TabIndex = 11
		Me.Lbl_NMPrt.Text = "NNNNNNNNNNNNNNNN"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(20, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(57, 14)
		Me.Label1.TabIndex = 10
		Me.Label1.Text = "出力先"
		'
		'Lbl_LbNum
		'
		Me.Lbl_LbNum.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_LbNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_LbNum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_LbNum.Location = New System.Drawing.Point(20, 128)
		Me.Lbl_LbNum.Name = "Lbl_LbNum"
		Me.Lbl_LbNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_LbNum.Size = New System.Drawing.Size(57, 14)
		Me.Lbl_LbNum.TabIndex = 9
		Me.Lbl_LbNum.Text = "枚　数"
		'
		'Lbl_LbBar
		'
		Me.Lbl_LbBar.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_LbBar.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_LbBar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_LbBar.Location = New System.Drawing.Point(20, 102)
		Me.Lbl_LbBar.Name = "Lbl_LbBar"
		Me.Lbl_LbBar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_LbBar.Size = New System.Drawing.Size(57, 14)
		Me.Lbl_LbBar.TabIndex = 8
		Me.Lbl_LbBar.Text = "バーコード"
		'
		'Cmd_End
		'
		Me.Cmd_End.BackColor = System.Drawing.SystemColors.Control
		Me.Cmd_End.Cursor = System.Windows.Forms.Cursors.Default
		Me.Cmd_End.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Cmd_End.Location = New System.Drawing.Point(170, 192)
		Me.Cmd_End.Name = "Cmd_End"
		Me.Cmd_End.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cmd_End.Size = New System.Drawing.Size(74, 28)
		Me.Cmd_End.TabIndex = 4
		Me.Cmd_End.Text = "終了(ESC)"
		Me.Cmd_End.UseVisualStyleBackColor = False
		'
		'Cmd_Cancel
		'
		Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.Cmd_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Cmd_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Cmd_Cancel.Location = New System.Drawing.Point(96, 192)
		Me.Cmd_Cancel.Name = "Cmd_Cancel"
		Me.Cmd_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cmd_Cancel.Size = New System.Drawing.Size(74, 28)
		Me.Cmd_Cancel.TabIndex = 3
		Me.Cmd_Cancel.Text = "クリア(F12)"
		Me.Cmd_Cancel.UseVisualStyleBackColor = False
		'
		'Cmd_Exec
		'
		Me.Cmd_Exec.BackColor = System.Drawing.SystemColors.Control
		Me.Cmd_Exec.Cursor = System.Windows.Forms.Cursors.Default
		Me.Cmd_Exec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Cmd_Exec.Location = New System.Drawing.Point(22, 192)
		Me.Cmd_Exec.Name = "Cmd_Exec"
		Me.Cmd_Exec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cmd_Exec.Size = New System.Drawing.Size(74, 28)
		Me.Cmd_Exec.TabIndex = 2
		Me.Cmd_Exec.Text = "実　行"
		Me.Cmd_Exec.UseVisualStyleBackColor = False
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_File})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(272, 24)
		Me.MainMenu1.TabIndex = 8
		'
		'Mnu_File
		'
		Me.Mnu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_End})
		Me.Mnu_File.Name = "Mnu_File"
		Me.Mnu_File.Size = New System.Drawing.Size(66, 20)
		Me.Mnu_File.Text = "ファイル(&F)"
		'
		'Mnu_End
		'
		Me.Mnu_End.Name = "Mnu_End"
		Me.Mnu_End.Size = New System.Drawing.Size(109, 22)
		Me.Mnu_End.Text = "終了(&E)"
		'
		'Form_Main1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(272, 229)
		Me.Controls.Add(Me.Frm_Price)
		Me.Controls.Add(Me.Cmd_End)
		Me.Controls.Add(Me.Cmd_Cancel)
		Me.Controls.Add(Me.Cmd_Exec)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 49)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form_Main1"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "値札印刷"
		Me.Frm_Price.ResumeLayout(False)
		Me.Frm_Price.PerformLayout()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class

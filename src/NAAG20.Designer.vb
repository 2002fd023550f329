<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG20
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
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
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents txtTreeViewKey As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbt As System.Windows.Forms.TextBox
	Public WithEvents txtKakuNo As System.Windows.Forms.TextBox
	Public WithEvents txtSrDate As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbtNm As System.Windows.Forms.TextBox
	Public WithEvents txtSeirNo As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblSeirNo As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG20))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdExitEnd = New System.Windows.Forms.Button
		Me.cmdGoRun = New System.Windows.Forms.Button
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.txtTreeViewKey = New System.Windows.Forms.TextBox
		Me.txtDenbnSbt = New System.Windows.Forms.TextBox
		Me.txtKakuNo = New System.Windows.Forms.TextBox
		Me.txtSrDate = New System.Windows.Forms.TextBox
		Me.txtDenbnSbtNm = New System.Windows.Forms.TextBox
		Me.txtSeirNo = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblSeirNo = New System.Windows.Forms.Label
		Me.Frame3.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExitEnd.Location = New System.Drawing.Point(360, 144)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
		Me.cmdExitEnd.TabIndex = 1
		Me.cmdExitEnd.Text = "閉じる(&C)"
		Me.cmdExitEnd.UseVisualStyleBackColor = False
		Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoRun.Location = New System.Drawing.Point(200, 144)
		Me.cmdGoRun.Name = "cmdGoRun"
		Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
		Me.cmdGoRun.TabIndex = 2
		Me.cmdGoRun.Text = "削除"
		Me.cmdGoRun.UseVisualStyleBackColor = False
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(txtTreeViewKey)
		Me.Frame3.Controls.Add(txtDenbnSbt)
		Me.Frame3.Controls.Add(txtKakuNo)
		Me.Frame3.Controls.Add(txtSrDate)
		Me.Frame3.Controls.Add(txtDenbnSbtNm)
		Me.Frame3.Controls.Add(txtSeirNo)
		Me.Frame3.Controls.Add(Label3)
		Me.Frame3.Controls.Add(Label2)
		Me.Frame3.Controls.Add(lblSeirNo)
		Me.Frame3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 8)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(497, 125)
		Me.Frame3.TabIndex = 0
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "削除対象メール"
		Me.txtTreeViewKey.AcceptsReturn = True
		Me.txtTreeViewKey.BackColor = System.Drawing.SystemColors.Window
		Me.txtTreeViewKey.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTreeViewKey.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtTreeViewKey.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTreeViewKey.Location = New System.Drawing.Point(392, 8)
		Me.txtTreeViewKey.MaxLength = 0
		Me.txtTreeViewKey.Name = "txtTreeViewKey"
		Me.txtTreeViewKey.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTreeViewKey.Size = New System.Drawing.Size(57, 19)
		Me.txtTreeViewKey.TabIndex = 11
		Me.txtTreeViewKey.Visible = False
		Me.txtDenbnSbt.AcceptsReturn = True
		Me.txtDenbnSbt.BackColor = System.Drawing.SystemColors.Window
		Me.txtDenbnSbt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDenbnSbt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtDenbnSbt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDenbnSbt.Location = New System.Drawing.Point(320, 8)
		Me.txtDenbnSbt.MaxLength = 0
		Me.txtDenbnSbt.Name = "txtDenbnSbt"
		Me.txtDenbnSbt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDenbnSbt.Size = New System.Drawing.Size(57, 19)
		Me.txtDenbnSbt.TabIndex = 10
		Me.txtDenbnSbt.Visible = False
		Me.txtKakuNo.AcceptsReturn = True
		Me.txtKakuNo.BackColor = System.Drawing.SystemColors.Window
		Me.txtKakuNo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKakuNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtKakuNo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKakuNo.Location = New System.Drawing.Point(128, 8)
		Me.txtKakuNo.MaxLength = 0
		Me.txtKakuNo.Name = "txtKakuNo"
		Me.txtKakuNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKakuNo.Size = New System.Drawing.Size(169, 19)
		Me.txtKakuNo.TabIndex = 9
		Me.txtKakuNo.Visible = False
		Me.txtSrDate.AcceptsReturn = True
		Me.txtSrDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSrDate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSrDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtSrDate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSrDate.Location = New System.Drawing.Point(124, 88)
		Me.txtSrDate.MaxLength = 0
		Me.txtSrDate.Name = "txtSrDate"
		Me.txtSrDate.ReadOnly = True
		Me.txtSrDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSrDate.Size = New System.Drawing.Size(361, 23)
		Me.txtSrDate.TabIndex = 7
		Me.txtSrDate.TabStop = False
		Me.txtDenbnSbtNm.AcceptsReturn = True
		Me.txtDenbnSbtNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtDenbnSbtNm.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDenbnSbtNm.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtDenbnSbtNm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDenbnSbtNm.Location = New System.Drawing.Point(124, 24)
		Me.txtDenbnSbtNm.MaxLength = 0
		Me.txtDenbnSbtNm.Name = "txtDenbnSbtNm"
		Me.txtDenbnSbtNm.ReadOnly = True
		Me.txtDenbnSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDenbnSbtNm.Size = New System.Drawing.Size(361, 23)
		Me.txtDenbnSbtNm.TabIndex = 6
		Me.txtDenbnSbtNm.TabStop = False
		Me.txtSeirNo.AcceptsReturn = True
		Me.txtSeirNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSeirNo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSeirNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtSeirNo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSeirNo.Location = New System.Drawing.Point(124, 56)
		Me.txtSeirNo.MaxLength = 0
		Me.txtSeirNo.Name = "txtSeirNo"
		Me.txtSeirNo.ReadOnly = True
		Me.txtSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSeirNo.Size = New System.Drawing.Size(361, 23)
		Me.txtSeirNo.TabIndex = 3
		Me.txtSeirNo.TabStop = False
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 92)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(105, 25)
		Me.Label3.TabIndex = 8
		Me.Label3.Text = "処理日時"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 28)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(97, 17)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "電文種別"
		Me.lblSeirNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblSeirNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSeirNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblSeirNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSeirNo.Location = New System.Drawing.Point(16, 60)
		Me.lblSeirNo.Name = "lblSeirNo"
		Me.lblSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSeirNo.Size = New System.Drawing.Size(105, 25)
		Me.lblSeirNo.TabIndex = 4
		Me.lblSeirNo.Text = "整理番号"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(519, 198)
		Me.Controls.Add(cmdExitEnd)
		Me.Controls.Add(cmdGoRun)
		Me.Controls.Add(Frame3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG20"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "メール削除"
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class

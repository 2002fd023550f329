<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG40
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
	Public WithEvents picDial As System.Windows.Forms.PictureBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents txtEntry As System.Windows.Forms.TextBox
	Public WithEvents txtUser As System.Windows.Forms.TextBox
	Public WithEvents txtPassword As System.Windows.Forms.TextBox
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents txtStatus As System.Windows.Forms.TextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdHangup As System.Windows.Forms.Button
	Public WithEvents cmdDialup As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには Windows フォーム デザイナを使用してください。
	'コード エディタを使った変更はしないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG40))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.picDial = New System.Windows.Forms.PictureBox
		Me.cmdClose = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.txtEntry = New System.Windows.Forms.TextBox
		Me.txtUser = New System.Windows.Forms.TextBox
		Me.txtPassword = New System.Windows.Forms.TextBox
		Me._Label1_0 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Label1_2 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtStatus = New System.Windows.Forms.TextBox
		Me.cmdHangup = New System.Windows.Forms.Button
		Me.cmdDialup = New System.Windows.Forms.Button
		CType(Me.picDial, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'picDial
		'
		Me.picDial.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.picDial.Cursor = System.Windows.Forms.Cursors.Default
		Me.picDial.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.picDial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picDial.Image = CType(resources.GetObject("picDial.Image"), System.Drawing.Image)
		Me.picDial.Location = New System.Drawing.Point(320, 360)
		Me.picDial.Name = "picDial"
		Me.picDial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picDial.Size = New System.Drawing.Size(33, 41)
		Me.picDial.TabIndex = 12
		Me.picDial.TabStop = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(616, 352)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(102, 39)
		Me.cmdClose.TabIndex = 3
		Me.cmdClose.Text = "閉じる(&C)"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.txtEntry)
		Me.Frame2.Controls.Add(Me.txtUser)
		Me.Frame2.Controls.Add(Me.txtPassword)
		Me.Frame2.Controls.Add(Me._Label1_0)
		Me.Frame2.Controls.Add(Me._Label1_1)
		Me.Frame2.Controls.Add(Me._Label1_2)
		Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(729, 113)
		Me.Frame2.TabIndex = 8
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "接続先指定"
		'
		'txtEntry
		'
		Me.txtEntry.AcceptsReturn = True
		Me.txtEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtEntry.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEntry.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtEntry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEntry.Location = New System.Drawing.Point(120, 16)
		Me.txtEntry.MaxLength = 0
		Me.txtEntry.Name = "txtEntry"
		Me.txtEntry.ReadOnly = True
		Me.txtEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEntry.Size = New System.Drawing.Size(329, 23)
		Me.txtEntry.TabIndex = 5
		Me.txtEntry.TabStop = False
		'
		'txtUser
		'
		Me.txtUser.AcceptsReturn = True
		Me.txtUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtUser.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUser.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtUser.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUser.Location = New System.Drawing.Point(120, 46)
		Me.txtUser.MaxLength = 0
		Me.txtUser.Name = "txtUser"
		Me.txtUser.ReadOnly = True
		Me.txtUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUser.Size = New System.Drawing.Size(329, 23)
		Me.txtUser.TabIndex = 6
		Me.txtUser.TabStop = False
		'
		'txtPassword
		'
		Me.txtPassword.AcceptsReturn = True
		Me.txtPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtPassword.Location = New System.Drawing.Point(120, 80)
		Me.txtPassword.MaxLength = 0
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.ReadOnly = True
		Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPassword.Size = New System.Drawing.Size(329, 23)
		Me.txtPassword.TabIndex = 7
		Me.txtPassword.TabStop = False
		'
		'_Label1_0
		'
		Me._Label1_0.BackColor = System.Drawing.Color.Transparent
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_0.Location = New System.Drawing.Point(9, 15)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(105, 32)
		Me._Label1_0.TabIndex = 11
		Me._Label1_0.Text = "   接続方式" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（エントリー名）"
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.Color.Transparent
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_1.Location = New System.Drawing.Point(16, 52)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(81, 17)
		Me._Label1_1.TabIndex = 10
		Me._Label1_1.Text = "ユーザー名"
		'
		'_Label1_2
		'
		Me._Label1_2.BackColor = System.Drawing.Color.Transparent
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_2.Location = New System.Drawing.Point(16, 84)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(81, 17)
		Me._Label1_2.TabIndex = 9
		Me._Label1_2.Text = "パスワード"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtStatus)
		Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 128)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(729, 217)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "状態 . . ."
		'
		'txtStatus
		'
		Me.txtStatus.AcceptsReturn = True
		Me.txtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStatus.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStatus.Location = New System.Drawing.Point(16, 16)
		Me.txtStatus.MaxLength = 0
		Me.txtStatus.Multiline = True
		Me.txtStatus.Name = "txtStatus"
		Me.txtStatus.ReadOnly = True
		Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtStatus.Size = New System.Drawing.Size(705, 193)
		Me.txtStatus.TabIndex = 4
		Me.txtStatus.TabStop = False
		Me.txtStatus.WordWrap = False
		'
		'cmdHangup
		'
		Me.cmdHangup.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHangup.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHangup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHangup.Location = New System.Drawing.Point(376, 352)
		Me.cmdHangup.Name = "cmdHangup"
		Me.cmdHangup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHangup.Size = New System.Drawing.Size(102, 41)
		Me.cmdHangup.TabIndex = 2
		Me.cmdHangup.Text = "切断(&H)"
		Me.cmdHangup.UseVisualStyleBackColor = False
		Me.cmdHangup.Visible = False
		'
		'cmdDialup
		'
		Me.cmdDialup.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDialup.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDialup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDialup.Location = New System.Drawing.Point(496, 352)
		Me.cmdDialup.Name = "cmdDialup"
		Me.cmdDialup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDialup.Size = New System.Drawing.Size(102, 41)
		Me.cmdDialup.TabIndex = 0
		Me.cmdDialup.Text = "接続/実行"
		Me.cmdDialup.UseVisualStyleBackColor = False
		'
		'NAAG40
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(744, 404)
		Me.Controls.Add(Me.picDial)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdHangup)
		Me.Controls.Add(Me.cmdDialup)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG40"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "メール送受信"
		CType(Me.picDial, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class

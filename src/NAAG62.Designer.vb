<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG62
#Region "Windowsフォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'このコール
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
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtAppInf As System.Windows.Forms.TextBox
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public optKinou() As System.Windows.Forms.RadioButton
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG62))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtAppInf = New System.Windows.Forms.TextBox
		Me.cmdExitEnd = New System.Windows.Forms.Button
		Me.cmdGoRun = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.txtAppInf.AcceptsReturn = True
		Me.txtAppInf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtAppInf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAppInf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAppInf.Location = New System.Drawing.Point(30, 68)
		Me.txtAppInf.MaxLength = 0
		Me.txtAppInf.Multiline = True
		Me.txtAppInf.Name = "txtAppInf"
		Me.txtAppInf.ReadOnly = True
		Me.txtAppInf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAppInf.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtAppInf.Size = New System.Drawing.Size(760, 249)
		Me.txtAppInf.TabIndex = 21
		Me.txtAppInf.TabStop = False
		Me.txtAppInf.WordWrap = False
		Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExitEnd.Location = New System.Drawing.Point(653, 371)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
		Me.cmdExitEnd.TabIndex = 2
		Me.cmdExitEnd.Text = "閉じる(&C)"
		Me.cmdExitEnd.UseVisualStyleBackColor = False
		Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoRun.Location = New System.Drawing.Point(480, 371)
		Me.cmdGoRun.Name = "cmdGoRun"
		Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
		Me.cmdGoRun.TabIndex = 1
		Me.cmdGoRun.Text = "実行"
		Me.cmdGoRun.UseVisualStyleBackColor = False
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(27, 29)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(281, 25)
		Me.Label7.TabIndex = 22
		Me.Label7.Text = "以下のダウンロード履歴を削除します。"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(819, 429)
		Me.Controls.Add(txtAppInf)
		Me.Controls.Add(cmdExitEnd)
		Me.Controls.Add(cmdGoRun)
		Me.Controls.Add(Label7)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG62"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ダウンロード履歴削除"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NAAG26
#Region "Windows フォーム デザイナーで生成されたコード "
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
	Public WithEvents txtAppInf As System.Windows.Forms.TextBox
	Public WithEvents txtOutFolder As System.Windows.Forms.TextBox
	Public WithEvents cmdOutFile As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG26))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtAppInf = New System.Windows.Forms.TextBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.txtOutFolder = New System.Windows.Forms.TextBox
		Me.cmdOutFile = New System.Windows.Forms.Button
		Me.cmdExitEnd = New System.Windows.Forms.Button
		Me.cmdGoRun = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.Frame2.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtAppInf
		'
		Me.txtAppInf.AcceptsReturn = True
		Me.txtAppInf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtAppInf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAppInf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAppInf.Location = New System.Drawing.Point(22, 27)
		Me.txtAppInf.MaxLength = 0
		Me.txtAppInf.Multiline = True
		Me.txtAppInf.Name = "txtAppInf"
		Me.txtAppInf.ReadOnly = True
		Me.txtAppInf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAppInf.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtAppInf.Size = New System.Drawing.Size(772, 244)
		Me.txtAppInf.TabIndex = 21
		Me.txtAppInf.TabStop = False
		Me.txtAppInf.WordWrap = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.txtOutFolder)
		Me.Frame2.Controls.Add(Me.cmdOutFile)
		Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(22, 277)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(772, 73)
		Me.Frame2.TabIndex = 16
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "ダウンロードしたアプリケーションの保存先"
		'
		'txtOutFolder
		'
		Me.txtOutFolder.AcceptsReturn = True
		Me.txtOutFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtOutFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOutFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtOutFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOutFolder.Location = New System.Drawing.Point(8, 45)
		Me.txtOutFolder.MaxLength = 0
		Me.txtOutFolder.Name = "txtOutFolder"
		Me.txtOutFolder.ReadOnly = True
		Me.txtOutFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOutFolder.Size = New System.Drawing.Size(752, 20)
		Me.txtOutFolder.TabIndex = 15
		Me.txtOutFolder.TabStop = False
		'
		'cmdOutFile
		'
		Me.cmdOutFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOutFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOutFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdOutFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOutFile.Location = New System.Drawing.Point(8, 16)
		Me.cmdOutFile.Name = "cmdOutFile"
		Me.cmdOutFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOutFile.Size = New System.Drawing.Size(81, 25)
		Me.cmdOutFile.TabIndex = 10
		Me.cmdOutFile.Text = "保存先指定"
		Me.cmdOutFile.UseVisualStyleBackColor = False
		'
		'cmdExitEnd
		'
		Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExitEnd.Location = New System.Drawing.Point(657, 371)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
		Me.cmdExitEnd.TabIndex = 21
		Me.cmdExitEnd.Text = "閉じる(&C)"
		Me.cmdExitEnd.UseVisualStyleBackColor = False
		'
		'cmdGoRun
		'
		Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoRun.Location = New System.Drawing.Point(476, 371)
		Me.cmdGoRun.Name = "cmdGoRun"
		Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
		Me.cmdGoRun.TabIndex = 20
		Me.cmdGoRun.Text = "実行"
		Me.cmdGoRun.UseVisualStyleBackColor = False
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(19, 9)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(281, 25)
		Me.Label7.TabIndex = 22
		Me.Label7.Text = "ダウンロードしたアプリケーション情報"
		'
		'NAAG26
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(819, 429)
		Me.Controls.Add(Me.txtAppInf)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cmdExitEnd)
		Me.Controls.Add(Me.cmdGoRun)
		Me.Controls.Add(Me.Label7)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG26"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "更新プログラム保存"
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public optKinou As System.Windows.Forms.RadioButton()
#End Region 
End Class

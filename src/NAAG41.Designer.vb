<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG41
#Region "Windows フォーム デザイナーで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナーで必要です。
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
	Public WithEvents lblLogDate As System.Windows.Forms.Label
	Public WithEvents lstLogDate As System.Windows.Forms.ListBox
	Public WithEvents txtLog As System.Windows.Forms.TextBox
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.lblLogDate = New System.Windows.Forms.Label()
		Me.lstLogDate = New System.Windows.Forms.ListBox()
		Me.txtLog = New System.Windows.Forms.TextBox()
		Me.cmdExitEnd = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblLogDate
		'
		Me.lblLogDate.Location = New System.Drawing.Point(8, 8)
		Me.lblLogDate.Name = "lblLogDate"
		Me.lblLogDate.Size = New System.Drawing.Size(130, 20)
		Me.lblLogDate.TabIndex = 3
		Me.lblLogDate.Text = "日付"
		'
		'lstLogDate
		'
		Me.lstLogDate.Location = New System.Drawing.Point(8, 32)
		Me.lstLogDate.Name = "lstLogDate"
		Me.lstLogDate.Size = New System.Drawing.Size(130, 364)
		Me.lstLogDate.TabIndex = 0
		'
		'txtLog
		'
		Me.txtLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtLog.Location = New System.Drawing.Point(148, 8)
		Me.txtLog.MaxLength = 0
		Me.txtLog.Multiline = True
		Me.txtLog.Name = "txtLog"
		Me.txtLog.ReadOnly = True
		Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtLog.Size = New System.Drawing.Size(645, 388)
		Me.txtLog.TabIndex = 1
		Me.txtLog.WordWrap = False
		'
		'cmdExitEnd
		'
		Me.cmdExitEnd.Location = New System.Drawing.Point(656, 406)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
		Me.cmdExitEnd.TabIndex = 2
		Me.cmdExitEnd.Text = "閉じる(&C)"
		Me.cmdExitEnd.UseVisualStyleBackColor = True
		'
		'NAAG41
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdExitEnd
		Me.ClientSize = New System.Drawing.Size(805, 458)
		Me.Controls.Add(Me.lblLogDate)
		Me.Controls.Add(Me.lstLogDate)
		Me.Controls.Add(Me.txtLog)
		Me.Controls.Add(Me.cmdExitEnd)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG41"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "送受信ログ表示"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG23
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdTextDisp As System.Windows.Forms.Button
    Public WithEvents webBrowser As System.Windows.Forms.WebBrowser
    Public WithEvents cmdExitEnd As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG23))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTextDisp = New System.Windows.Forms.Button()
        Me.webBrowser = New System.Windows.Forms.WebBrowser()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdTextDisp
        '
        Me.cmdTextDisp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTextDisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTextDisp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTextDisp.Location = New System.Drawing.Point(584, 466)
        Me.cmdTextDisp.Name = "cmdTextDisp"
        Me.cmdTextDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTextDisp.Size = New System.Drawing.Size(137, 41)
        Me.cmdTextDisp.TabIndex = 2
        Me.cmdTextDisp.Text = "ﾃｷｽﾄ表示(&D)"
        Me.cmdTextDisp.UseVisualStyleBackColor = False
        '
        'webBrowser
        '
        Me.webBrowser.Location = New System.Drawing.Point(8, 8)
        Me.webBrowser.Name = "webBrowser"
        Me.webBrowser.Size = New System.Drawing.Size(889, 449)
        Me.webBrowser.TabIndex = 1
        Me.webBrowser.TabStop = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(744, 466)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 0
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'NAAG23
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(903, 515)
        Me.Controls.Add(Me.cmdTextDisp)
        Me.Controls.Add(Me.webBrowser)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG23"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Web拡張情報表示"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

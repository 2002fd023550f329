<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG22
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
    Public WithEvents cmdExitEnd As System.Windows.Forms.Button
    Public WithEvents lstListView As System.Windows.Forms.ListView
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG22))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.lstListView = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(648, 400)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 0
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'lstListView
        '
        Me.lstListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstListView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstListView.FullRowSelect = True
        Me.lstListView.GridLines = True
        Me.lstListView.HideSelection = False
        Me.lstListView.Location = New System.Drawing.Point(8, 8)
        Me.lstListView.MultiSelect = False
        Me.lstListView.Name = "lstListView"
        Me.lstListView.Size = New System.Drawing.Size(785, 377)
        Me.lstListView.TabIndex = 1
        Me.lstListView.UseCompatibleStateImageBehavior = False
        Me.lstListView.View = System.Windows.Forms.View.Details
        '
        'NAAG22
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(805, 455)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.lstListView)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG22"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "様式エラー表示"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

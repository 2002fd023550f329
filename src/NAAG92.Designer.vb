<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG92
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents cmdReadData As System.Windows.Forms.Button
	Public WithEvents lstListAddView As System.Windows.Forms.ListView
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents lstListView As System.Windows.Forms.ListView
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG92))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdGoRun = New System.Windows.Forms.Button
		Me.cmdReadData = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.lstListAddView = New System.Windows.Forms.ListView
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.lstListView = New System.Windows.Forms.ListView
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(866, 408)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(137, 41)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "キャンセル(&C)"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoRun.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoRun.Location = New System.Drawing.Point(706, 408)
		Me.cmdGoRun.Name = "cmdGoRun"
		Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
		Me.cmdGoRun.TabIndex = 5
		Me.cmdGoRun.Text = "追加"
		Me.cmdGoRun.UseVisualStyleBackColor = False
		Me.cmdReadData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReadData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReadData.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdReadData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReadData.Location = New System.Drawing.Point(482, 408)
		Me.cmdReadData.Name = "cmdReadData"
		Me.cmdReadData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReadData.Size = New System.Drawing.Size(161, 41)
		Me.cmdReadData.TabIndex = 4
		Me.cmdReadData.Text = "設定ﾃﾞｰﾀ取り込み"
		Me.cmdReadData.UseVisualStyleBackColor = False
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.lstListAddView)
		Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 248)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(1001, 147)
		Me.Frame2.TabIndex = 2
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "上り連絡電文種別追加情報"
		Me.lstListAddView.BackColor = System.Drawing.SystemColors.Window
		Me.lstListAddView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lstListAddView.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstListAddView.FullRowSelect = True
		Me.lstListAddView.GridLines = True
		Me.lstListAddView.LabelEdit = True
		Me.lstListAddView.Location = New System.Drawing.Point(8, 16)
		Me.lstListAddView.MultiSelect = False
		Me.lstListAddView.Name = "lstListAddView"
		Me.lstListAddView.Size = New System.Drawing.Size(985, 123)
		Me.lstListAddView.TabIndex = 3
		Me.lstListAddView.UseCompatibleStateImageBehavior = False
		Me.lstListAddView.View = System.Windows.Forms.View.Details
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.lstListView)
		Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 10)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(1001, 227)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "上り連絡電文種別"
		Me.lstListView.BackColor = System.Drawing.SystemColors.Menu
		Me.lstListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lstListView.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstListView.FullRowSelect = True
		Me.lstListView.GridLines = True
		Me.lstListView.LabelEdit = True
		Me.lstListView.Location = New System.Drawing.Point(8, 16)
		Me.lstListView.MultiSelect = False
		Me.lstListView.Name = "lstListView"
		Me.lstListView.Size = New System.Drawing.Size(985, 203)
		Me.lstListView.TabIndex = 1
		Me.lstListView.UseCompatibleStateImageBehavior = False
		Me.lstListView.View = System.Windows.Forms.View.Details
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1018, 461)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdGoRun)
		Me.Controls.Add(Me.cmdReadData)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG92"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "上り連絡電文種別情報"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class

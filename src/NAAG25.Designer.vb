<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NAAG25
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
	Public WithEvents txtIFURL As System.Windows.Forms.TextBox
	Public WithEvents _optKinou_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optKinou_0 As System.Windows.Forms.RadioButton
	Public WithEvents flmFrame As System.Windows.Forms.GroupBox
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents txtOutFile As System.Windows.Forms.TextBox
	Public WithEvents cmdOutFile As System.Windows.Forms.Button
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbt As System.Windows.Forms.TextBox
	Public WithEvents txtSrDate As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbtNm As System.Windows.Forms.TextBox
	Public WithEvents txtKakuNo As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents lstListView As System.Windows.Forms.ListView
	Public WithEvents Label7 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには、Windows フォーム デザイナを使用してください。
	'コード エディタは使わないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG25))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.flmFrame = New System.Windows.Forms.GroupBox()
        Me.txtIFURL = New System.Windows.Forms.TextBox()
        Me._optKinou_1 = New System.Windows.Forms.RadioButton()
        Me._optKinou_0 = New System.Windows.Forms.RadioButton()
        Me.cmdGoRun = New System.Windows.Forms.Button()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtOutFile = New System.Windows.Forms.TextBox()
        Me.cmdOutFile = New System.Windows.Forms.Button()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.txtDenbnSbt = New System.Windows.Forms.TextBox()
        Me.txtSrDate = New System.Windows.Forms.TextBox()
        Me.txtDenbnSbtNm = New System.Windows.Forms.TextBox()
        Me.txtKakuNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstListView = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.flmFrame.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'flmFrame
        '
        Me.flmFrame.BackColor = System.Drawing.SystemColors.Control
        Me.flmFrame.Controls.Add(Me.txtIFURL)
        Me.flmFrame.Controls.Add(Me._optKinou_1)
        Me.flmFrame.Controls.Add(Me._optKinou_0)
        Me.flmFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flmFrame.Location = New System.Drawing.Point(8, 360)
        Me.flmFrame.Name = "flmFrame"
        Me.flmFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.flmFrame.Size = New System.Drawing.Size(803, 65)
        Me.flmFrame.TabIndex = 15
        Me.flmFrame.TabStop = False
        Me.flmFrame.Text = "連携ｼｽﾃﾑ"
        '
        'txtIFURL
        '
        Me.txtIFURL.AcceptsReturn = True
        Me.txtIFURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtIFURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIFURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIFURL.Location = New System.Drawing.Point(160, 36)
        Me.txtIFURL.MaxLength = 0
        Me.txtIFURL.Name = "txtIFURL"
        Me.txtIFURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIFURL.Size = New System.Drawing.Size(491, 19)
        Me.txtIFURL.TabIndex = 20
        Me.txtIFURL.Visible = False
        '
        '_optKinou_1
        '
        Me._optKinou_1.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_1.Location = New System.Drawing.Point(24, 40)
        Me._optKinou_1.Name = "_optKinou_1"
        Me._optKinou_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_1.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_1.TabIndex = 17
        Me._optKinou_1.TabStop = True
        Me._optKinou_1.Text = "情報公開Web表示"
        Me._optKinou_1.UseVisualStyleBackColor = False
        Me._optKinou_1.Visible = False
        '
        '_optKinou_0
        '
        Me._optKinou_0.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_0.Location = New System.Drawing.Point(24, 16)
        Me._optKinou_0.Name = "_optKinou_0"
        Me._optKinou_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_0.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_0.TabIndex = 2
        Me._optKinou_0.TabStop = True
        Me._optKinou_0.Text = "解凍保存機能"
        Me._optKinou_0.UseVisualStyleBackColor = False
        '
        'cmdGoRun
        '
        Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRun.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRun.Location = New System.Drawing.Point(504, 522)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
        Me.cmdGoRun.TabIndex = 0
        Me.cmdGoRun.Text = "実行"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(664, 522)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 1
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.txtOutFile)
        Me.Frame4.Controls.Add(Me.cmdOutFile)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 432)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(803, 81)
        Me.Frame4.TabIndex = 19
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "保存先ﾌｫﾙﾀﾞ"
        '
        'txtOutFile
        '
        Me.txtOutFile.AcceptsReturn = True
        Me.txtOutFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFile.Location = New System.Drawing.Point(8, 48)
        Me.txtOutFile.MaxLength = 0
        Me.txtOutFile.Name = "txtOutFile"
        Me.txtOutFile.ReadOnly = True
        Me.txtOutFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFile.Size = New System.Drawing.Size(777, 20)
        Me.txtOutFile.TabIndex = 16
        Me.txtOutFile.TabStop = False
        '
        'cmdOutFile
        '
        Me.cmdOutFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutFile.Location = New System.Drawing.Point(8, 16)
        Me.cmdOutFile.Name = "cmdOutFile"
        Me.cmdOutFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutFile.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutFile.TabIndex = 18
        Me.cmdOutFile.Text = "保存先指定"
        Me.cmdOutFile.UseVisualStyleBackColor = False
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(8, 124)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ReadOnly = True
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtText.Size = New System.Drawing.Size(801, 91)
        Me.txtText.TabIndex = 12
        Me.txtText.TabStop = False
        Me.txtText.WordWrap = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Text1)
        Me.Frame3.Controls.Add(Me.txtDenbnSbt)
        Me.Frame3.Controls.Add(Me.txtSrDate)
        Me.Frame3.Controls.Add(Me.txtDenbnSbtNm)
        Me.Frame3.Controls.Add(Me.txtKakuNo)
        Me.Frame3.Controls.Add(Me.Label3)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 8)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(801, 93)
        Me.Frame3.TabIndex = 3
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "処理対象メール"
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(344, 2)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(169, 19)
        Me.Text1.TabIndex = 8
        Me.Text1.Visible = False
        '
        'txtDenbnSbt
        '
        Me.txtDenbnSbt.AcceptsReturn = True
        Me.txtDenbnSbt.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenbnSbt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDenbnSbt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDenbnSbt.Location = New System.Drawing.Point(520, 2)
        Me.txtDenbnSbt.MaxLength = 0
        Me.txtDenbnSbt.Name = "txtDenbnSbt"
        Me.txtDenbnSbt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDenbnSbt.Size = New System.Drawing.Size(169, 19)
        Me.txtDenbnSbt.TabIndex = 7
        Me.txtDenbnSbt.Visible = False
        '
        'txtSrDate
        '
        Me.txtSrDate.AcceptsReturn = True
        Me.txtSrDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSrDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSrDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSrDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSrDate.Location = New System.Drawing.Point(92, 56)
        Me.txtSrDate.MaxLength = 0
        Me.txtSrDate.Name = "txtSrDate"
        Me.txtSrDate.ReadOnly = True
        Me.txtSrDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSrDate.Size = New System.Drawing.Size(273, 23)
        Me.txtSrDate.TabIndex = 6
        Me.txtSrDate.TabStop = False
        '
        'txtDenbnSbtNm
        '
        Me.txtDenbnSbtNm.AcceptsReturn = True
        Me.txtDenbnSbtNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDenbnSbtNm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDenbnSbtNm.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenbnSbtNm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDenbnSbtNm.Location = New System.Drawing.Point(92, 24)
        Me.txtDenbnSbtNm.MaxLength = 0
        Me.txtDenbnSbtNm.Name = "txtDenbnSbtNm"
        Me.txtDenbnSbtNm.ReadOnly = True
        Me.txtDenbnSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDenbnSbtNm.Size = New System.Drawing.Size(273, 23)
        Me.txtDenbnSbtNm.TabIndex = 5
        Me.txtDenbnSbtNm.TabStop = False
        '
        'txtKakuNo
        '
        Me.txtKakuNo.AcceptsReturn = True
        Me.txtKakuNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKakuNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKakuNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKakuNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKakuNo.Location = New System.Drawing.Point(506, 24)
        Me.txtKakuNo.MaxLength = 0
        Me.txtKakuNo.Name = "txtKakuNo"
        Me.txtKakuNo.ReadOnly = True
        Me.txtKakuNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKakuNo.Size = New System.Drawing.Size(273, 23)
        Me.txtKakuNo.TabIndex = 4
        Me.txtKakuNo.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 25)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "処理日時"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(121, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "電文種別"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(430, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(129, 25)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "管理番号"
        '
        'lstListView
        '
        Me.lstListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstListView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstListView.GridLines = True
        Me.lstListView.HideSelection = False
        Me.lstListView.Location = New System.Drawing.Point(8, 228)
        Me.lstListView.MultiSelect = False
        Me.lstListView.Name = "lstListView"
        Me.lstListView.Size = New System.Drawing.Size(803, 121)
        Me.lstListView.TabIndex = 14
        Me.lstListView.TabStop = False
        Me.lstListView.UseCompatibleStateImageBehavior = False
        Me.lstListView.View = System.Windows.Forms.View.Details
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(161, 25)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "メール情報"
        '
        'NAAG25
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(817, 568)
        Me.Controls.Add(Me.flmFrame)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.lstListView)
        Me.Controls.Add(Me.Label7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG25"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "添付確認"
        Me.flmFrame.ResumeLayout(False)
        Me.flmFrame.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG21
#Region "Windows フォーム デザイナによって生成されたコード "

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
	Public WithEvents txtText As System.Windows.Forms.TextBox
    Public WithEvents txtIFURL As System.Windows.Forms.TextBox
    Public WithEvents _optKinou_4 As System.Windows.Forms.RadioButton
    Public WithEvents _optKinou_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optKinou_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optKinou_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optKinou_1 As System.Windows.Forms.RadioButton
    Public WithEvents flmFrame As System.Windows.Forms.GroupBox
	Public WithEvents txtOutFile As System.Windows.Forms.TextBox
    Public WithEvents cmdOutFile As System.Windows.Forms.Button
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents txtFileNum As System.Windows.Forms.TextBox
    Public WithEvents txtDenbnSbt As System.Windows.Forms.TextBox
    Public WithEvents txtSrDate As System.Windows.Forms.TextBox
    Public WithEvents txtDenbnSbtNm As System.Windows.Forms.TextBox
    Public WithEvents txtKakuNo As System.Windows.Forms.TextBox
    Public WithEvents lblSinsaFileNum As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents lstListView As System.Windows.Forms.ListView
    Public WithEvents Label7 As System.Windows.Forms.Label
    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG21))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.flmFrame = New System.Windows.Forms.GroupBox()
        Me.txtIFURL = New System.Windows.Forms.TextBox()
        Me._optKinou_4 = New System.Windows.Forms.RadioButton()
        Me._optKinou_6 = New System.Windows.Forms.RadioButton()
        Me._optKinou_0 = New System.Windows.Forms.RadioButton()
        Me._optKinou_5 = New System.Windows.Forms.RadioButton()
        Me._optKinou_3 = New System.Windows.Forms.RadioButton()
        Me._optKinou_2 = New System.Windows.Forms.RadioButton()
        Me._optKinou_1 = New System.Windows.Forms.RadioButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.txtOutFile = New System.Windows.Forms.TextBox()
        Me.cmdOutFile = New System.Windows.Forms.Button()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.cmdGoRun = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.txtFileNum = New System.Windows.Forms.TextBox()
        Me.txtDenbnSbt = New System.Windows.Forms.TextBox()
        Me.txtSrDate = New System.Windows.Forms.TextBox()
        Me.txtDenbnSbtNm = New System.Windows.Forms.TextBox()
        Me.txtKakuNo = New System.Windows.Forms.TextBox()
        Me.lblSinsaFileNum = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstListView = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.optKinou = New System.Windows.Forms.RadioButton() {Me._optKinou_0, Me._optKinou_1, Me._optKinou_2, Me._optKinou_3, Me._optKinou_4, Me._optKinou_5, Me._optKinou_6}
        Me.flmFrame.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(8, 124)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ReadOnly = True
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtText.Size = New System.Drawing.Size(801, 91)
        Me.txtText.TabIndex = 21
        Me.txtText.TabStop = False
        Me.txtText.WordWrap = False
        '
        'flmFrame
        '
        Me.flmFrame.BackColor = System.Drawing.SystemColors.Control
        Me.flmFrame.Controls.Add(Me.txtIFURL)
        Me.flmFrame.Controls.Add(Me._optKinou_4)
        Me.flmFrame.Controls.Add(Me._optKinou_6)
        Me.flmFrame.Controls.Add(Me._optKinou_0)
        Me.flmFrame.Controls.Add(Me._optKinou_5)
        Me.flmFrame.Controls.Add(Me._optKinou_3)
        Me.flmFrame.Controls.Add(Me._optKinou_2)
        Me.flmFrame.Controls.Add(Me._optKinou_1)
        Me.flmFrame.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flmFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flmFrame.Location = New System.Drawing.Point(8, 357)
        Me.flmFrame.Name = "flmFrame"
        Me.flmFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.flmFrame.Size = New System.Drawing.Size(801, 108)
        Me.flmFrame.TabIndex = 14
        Me.flmFrame.TabStop = False
        Me.flmFrame.Text = "連携ｼｽﾃﾑ"
        '
        'txtIFURL
        '
        Me.txtIFURL.AcceptsReturn = True
        Me.txtIFURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtIFURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIFURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIFURL.Location = New System.Drawing.Point(146, 62)
        Me.txtIFURL.MaxLength = 0
        Me.txtIFURL.Name = "txtIFURL"
        Me.txtIFURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIFURL.Size = New System.Drawing.Size(491, 19)
        Me.txtIFURL.TabIndex = 25
        Me.txtIFURL.Visible = False
        '
        '_optKinou_4
        '
        Me._optKinou_4.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_4.Location = New System.Drawing.Point(24, 64)
        Me._optKinou_4.Name = "_optKinou_4"
        Me._optKinou_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_4.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_4.TabIndex = 8
        Me._optKinou_4.Text = "情報公開Web表示"
        Me._optKinou_4.UseVisualStyleBackColor = False
        Me._optKinou_4.Visible = False
        '
        '_optKinou_6
        '
        Me._optKinou_6.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_6.Location = New System.Drawing.Point(252, 16)
        Me._optKinou_6.Name = "_optKinou_6"
        Me._optKinou_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_6.Size = New System.Drawing.Size(200, 17)
        Me._optKinou_6.TabIndex = 4
        Me._optKinou_6.Text = "保存機能"
        Me._optKinou_6.UseVisualStyleBackColor = False
        '
        '_optKinou_0
        '
        Me._optKinou_0.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_0.Checked = True
        Me._optKinou_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_0.Location = New System.Drawing.Point(24, 16)
        Me._optKinou_0.Name = "_optKinou_0"
        Me._optKinou_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_0.Size = New System.Drawing.Size(200, 17)
        Me._optKinou_0.TabIndex = 3
        Me._optKinou_0.TabStop = True
        Me._optKinou_0.Text = "解凍保存機能"
        Me._optKinou_0.UseVisualStyleBackColor = False
        '
        '_optKinou_5
        '
        Me._optKinou_5.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_5.Location = New System.Drawing.Point(24, 87)
        Me._optKinou_5.Name = "_optKinou_5"
        Me._optKinou_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_5.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_5.TabIndex = 9
        Me._optKinou_5.Text = "高額合算（国保データ）解凍保存機能"
        Me._optKinou_5.UseVisualStyleBackColor = False
        '
        '_optKinou_3
        '
        Me._optKinou_3.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_3.Location = New System.Drawing.Point(24, 40)
        Me._optKinou_3.Name = "_optKinou_3"
        Me._optKinou_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_3.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_3.TabIndex = 6
        Me._optKinou_3.Text = "給付実績情報検索表示機能"
        Me._optKinou_3.UseVisualStyleBackColor = False
        '
        '_optKinou_2
        '
        Me._optKinou_2.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_2.Location = New System.Drawing.Point(484, 16)
        Me._optKinou_2.Name = "_optKinou_2"
        Me._optKinou_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_2.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_2.TabIndex = 5
        Me._optKinou_2.Text = "帳票印刷機能"
        Me._optKinou_2.UseVisualStyleBackColor = False
        '
        '_optKinou_1
        '
        Me._optKinou_1.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optKinou_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_1.Location = New System.Drawing.Point(484, 40)
        Me._optKinou_1.Name = "_optKinou_1"
        Me._optKinou_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_1.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_1.TabIndex = 7
        Me._optKinou_1.Text = "形式変換（固定長へ）機能"
        Me._optKinou_1.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txtOutFile)
        Me.Frame2.Controls.Add(Me.cmdOutFile)
        Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 471)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(801, 73)
        Me.Frame2.TabIndex = 16
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "保存先ﾌｫﾙﾀﾞ"
        '
        'txtOutFile
        '
        Me.txtOutFile.AcceptsReturn = True
        Me.txtOutFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFile.Location = New System.Drawing.Point(8, 45)
        Me.txtOutFile.MaxLength = 0
        Me.txtOutFile.Name = "txtOutFile"
        Me.txtOutFile.ReadOnly = True
        Me.txtOutFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFile.Size = New System.Drawing.Size(777, 20)
        Me.txtOutFile.TabIndex = 15
        Me.txtOutFile.TabStop = False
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
        Me.cmdOutFile.TabIndex = 24
        Me.cmdOutFile.Text = "保存先指定"
        Me.cmdOutFile.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(664, 550)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 2
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'cmdGoRun
        '
        Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRun.Location = New System.Drawing.Point(504, 550)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
        Me.cmdGoRun.TabIndex = 1
        Me.cmdGoRun.Text = "実行"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Text1)
        Me.Frame3.Controls.Add(Me.txtFileNum)
        Me.Frame3.Controls.Add(Me.txtDenbnSbt)
        Me.Frame3.Controls.Add(Me.txtSrDate)
        Me.Frame3.Controls.Add(Me.txtDenbnSbtNm)
        Me.Frame3.Controls.Add(Me.txtKakuNo)
        Me.Frame3.Controls.Add(Me.lblSinsaFileNum)
        Me.Frame3.Controls.Add(Me.Label3)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 8)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(801, 93)
        Me.Frame3.TabIndex = 0
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "処理対象メール"
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(270, 2)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(169, 19)
        Me.Text1.TabIndex = 23
        Me.Text1.Visible = False
        '
        'txtFileNum
        '
        Me.txtFileNum.AcceptsReturn = True
        Me.txtFileNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileNum.Location = New System.Drawing.Point(506, 56)
        Me.txtFileNum.MaxLength = 0
        Me.txtFileNum.Name = "txtFileNum"
        Me.txtFileNum.ReadOnly = True
        Me.txtFileNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileNum.Size = New System.Drawing.Size(65, 23)
        Me.txtFileNum.TabIndex = 19
        Me.txtFileNum.TabStop = False
        Me.txtFileNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDenbnSbt
        '
        Me.txtDenbnSbt.AcceptsReturn = True
        Me.txtDenbnSbt.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenbnSbt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDenbnSbt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenbnSbt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDenbnSbt.Location = New System.Drawing.Point(448, 2)
        Me.txtDenbnSbt.MaxLength = 0
        Me.txtDenbnSbt.Name = "txtDenbnSbt"
        Me.txtDenbnSbt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDenbnSbt.Size = New System.Drawing.Size(169, 19)
        Me.txtDenbnSbt.TabIndex = 18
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
        Me.txtSrDate.TabIndex = 12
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
        Me.txtDenbnSbtNm.TabIndex = 11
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
        Me.txtKakuNo.TabIndex = 10
        Me.txtKakuNo.TabStop = False
        '
        'lblSinsaFileNum
        '
        Me.lblSinsaFileNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblSinsaFileNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSinsaFileNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSinsaFileNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSinsaFileNum.Location = New System.Drawing.Point(398, 60)
        Me.lblSinsaFileNum.Name = "lblSinsaFileNum"
        Me.lblSinsaFileNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSinsaFileNum.Size = New System.Drawing.Size(129, 25)
        Me.lblSinsaFileNum.TabIndex = 20
        Me.lblSinsaFileNum.Text = "添付ﾌｧｲﾙの数"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 25)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "処理日時"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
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
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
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
        Me.lstListView.Size = New System.Drawing.Size(801, 121)
        Me.lstListView.TabIndex = 17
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
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "メール本文"
        '
        'NAAG21
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(819, 600)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.flmFrame)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.lstListView)
        Me.Controls.Add(Me.Label7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG21"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "添付確認"
        Me.flmFrame.ResumeLayout(False)
        Me.flmFrame.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public optKinou() As System.Windows.Forms.RadioButton
    Public WithEvents _optKinou_5 As System.Windows.Forms.RadioButton
    Public WithEvents _optKinou_6 As System.Windows.Forms.RadioButton
#End Region 
End Class

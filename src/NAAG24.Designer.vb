<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG24
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdTextDisp As System.Windows.Forms.Button
	Public WithEvents txtIFURL As System.Windows.Forms.TextBox
	Public WithEvents _optKinou_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optKinou_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optKinou_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optKinou_0 As System.Windows.Forms.RadioButton
	Public WithEvents flmFrame As System.Windows.Forms.GroupBox
	Public WithEvents cmdOutFile As System.Windows.Forms.Button
	Public WithEvents txtOutFile As System.Windows.Forms.TextBox
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents webBrowser As System.Windows.Forms.WebBrowser
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents _lstListViewAddFil_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lstListViewAddFil_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lstListViewAddFil_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lstListViewAddFil_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents lstListViewAddFil As System.Windows.Forms.ListView
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents txtKakuNo As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbtNm As System.Windows.Forms.TextBox
	Public WithEvents txtSrDate As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbt As System.Windows.Forms.TextBox
	Public WithEvents txtFileNum As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblSinsaFileNum As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents lstListViewPdfAddFil As System.Windows.Forms.ListView
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents Label7 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディターを使って変更しないでください。
    Public optKinou() As System.Windows.Forms.RadioButton
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG24))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTextDisp = New System.Windows.Forms.Button
        Me.flmFrame = New System.Windows.Forms.GroupBox
        Me.txtIFURL = New System.Windows.Forms.TextBox
        Me._optKinou_2 = New System.Windows.Forms.RadioButton
        Me._optKinou_1 = New System.Windows.Forms.RadioButton
        Me._optKinou_3 = New System.Windows.Forms.RadioButton
        Me._optKinou_0 = New System.Windows.Forms.RadioButton
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.cmdOutFile = New System.Windows.Forms.Button
        Me.txtOutFile = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.webBrowser = New System.Windows.Forms.WebBrowser
        Me.cmdExitEnd = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.lstListViewAddFil = New System.Windows.Forms.ListView
        Me._lstListViewAddFil_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lstListViewAddFil_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lstListViewAddFil_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._lstListViewAddFil_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.txtKakuNo = New System.Windows.Forms.TextBox
        Me.txtDenbnSbtNm = New System.Windows.Forms.TextBox
        Me.txtSrDate = New System.Windows.Forms.TextBox
        Me.txtDenbnSbt = New System.Windows.Forms.TextBox
        Me.txtFileNum = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSinsaFileNum = New System.Windows.Forms.Label
        Me.txtText = New System.Windows.Forms.TextBox
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.lstListViewPdfAddFil = New System.Windows.Forms.ListView
        Me.Label7 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.flmFrame.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdTextDisp
        '
        Me.cmdTextDisp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTextDisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTextDisp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTextDisp.Location = New System.Drawing.Point(16, 604)
        Me.cmdTextDisp.Name = "cmdTextDisp"
        Me.cmdTextDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTextDisp.Size = New System.Drawing.Size(137, 41)
        Me.cmdTextDisp.TabIndex = 26
        Me.cmdTextDisp.Text = "送付状ﾃｷｽﾄ表示(&D)"
        Me.cmdTextDisp.UseVisualStyleBackColor = False
        '
        'flmFrame
        '
        Me.flmFrame.BackColor = System.Drawing.SystemColors.Control
        Me.flmFrame.Controls.Add(Me.txtIFURL)
        Me.flmFrame.Controls.Add(Me._optKinou_2)
        Me.flmFrame.Controls.Add(Me._optKinou_1)
        Me.flmFrame.Controls.Add(Me._optKinou_3)
        Me.flmFrame.Controls.Add(Me._optKinou_0)
        Me.flmFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flmFrame.Location = New System.Drawing.Point(8, 442)
        Me.flmFrame.Name = "flmFrame"
        Me.flmFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.flmFrame.Size = New System.Drawing.Size(803, 65)
        Me.flmFrame.TabIndex = 20
        Me.flmFrame.TabStop = False
        Me.flmFrame.Text = "連携ｼｽﾃﾑ"
        '
        'txtIFURL
        '
        Me.txtIFURL.AcceptsReturn = True
        Me.txtIFURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtIFURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIFURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIFURL.Location = New System.Drawing.Point(408, 36)
        Me.txtIFURL.MaxLength = 0
        Me.txtIFURL.Name = "txtIFURL"
        Me.txtIFURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIFURL.Size = New System.Drawing.Size(491, 19)
        Me.txtIFURL.TabIndex = 27
        Me.txtIFURL.Visible = False
        '
        '_optKinou_2
        '
        Me._optKinou_2.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_2.Location = New System.Drawing.Point(408, 16)
        Me._optKinou_2.Name = "_optKinou_2"
        Me._optKinou_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_2.Size = New System.Drawing.Size(265, 17)
        Me._optKinou_2.TabIndex = 23
        Me._optKinou_2.TabStop = True
        Me._optKinou_2.Text = "情報公開Web表示"
        Me._optKinou_2.UseVisualStyleBackColor = False
        Me._optKinou_2.Visible = False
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
        Me._optKinou_1.TabIndex = 24
        Me._optKinou_1.TabStop = True
        Me._optKinou_1.Text = "印刷出力機能"
        Me._optKinou_1.UseVisualStyleBackColor = False
        '
        '_optKinou_3
        '
        Me._optKinou_3.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_3.Location = New System.Drawing.Point(222, 16)
        Me._optKinou_3.Name = "_optKinou_3"
        Me._optKinou_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_3.Size = New System.Drawing.Size(180, 17)
        Me._optKinou_3.TabIndex = 5
        Me._optKinou_3.TabStop = True
        Me._optKinou_3.Text = "保存機能"
        Me._optKinou_3.UseVisualStyleBackColor = False
        '
        '_optKinou_0
        '
        Me._optKinou_0.BackColor = System.Drawing.SystemColors.Control
        Me._optKinou_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optKinou_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optKinou_0.Location = New System.Drawing.Point(24, 16)
        Me._optKinou_0.Name = "_optKinou_0"
        Me._optKinou_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optKinou_0.Size = New System.Drawing.Size(180, 17)
        Me._optKinou_0.TabIndex = 4
        Me._optKinou_0.TabStop = True
        Me._optKinou_0.Text = "解凍保存機能"
        Me._optKinou_0.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.cmdOutFile)
        Me.Frame4.Controls.Add(Me.txtOutFile)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 516)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(803, 81)
        Me.Frame4.TabIndex = 22
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "印刷情報保存先ﾌｫﾙﾀﾞ"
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
        Me.cmdOutFile.TabIndex = 25
        Me.cmdOutFile.Text = "保存先指定"
        Me.cmdOutFile.UseVisualStyleBackColor = False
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
        Me.txtOutFile.TabIndex = 21
        Me.txtOutFile.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(512, 604)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(137, 41)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "実行"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.webBrowser)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 226)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(663, 207)
        Me.Frame1.TabIndex = 19
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "送付状"
        '
        'webBrowser
        '
        Me.webBrowser.Location = New System.Drawing.Point(10, 18)
        Me.webBrowser.Name = "webBrowser"
        Me.webBrowser.Size = New System.Drawing.Size(643, 179)
        Me.webBrowser.TabIndex = 1
        Me.webBrowser.TabStop = False
        Me.webBrowser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(668, 604)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 3
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.lstListViewAddFil)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(692, 226)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(119, 207)
        Me.Frame2.TabIndex = 18
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "印刷情報"
        '
        'lstListViewAddFil
        '
        Me.lstListViewAddFil.BackColor = System.Drawing.SystemColors.Window
        Me.lstListViewAddFil.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstListViewAddFil_ColumnHeader_1, Me._lstListViewAddFil_ColumnHeader_2, Me._lstListViewAddFil_ColumnHeader_3, Me._lstListViewAddFil_ColumnHeader_4})
        Me.lstListViewAddFil.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstListViewAddFil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstListViewAddFil.FullRowSelect = True
        Me.lstListViewAddFil.GridLines = True
        Me.lstListViewAddFil.HideSelection = False
        Me.lstListViewAddFil.Location = New System.Drawing.Point(6, 16)
        Me.lstListViewAddFil.Name = "lstListViewAddFil"
        Me.lstListViewAddFil.Size = New System.Drawing.Size(105, 183)
        Me.lstListViewAddFil.TabIndex = 0
        Me.lstListViewAddFil.UseCompatibleStateImageBehavior = False
        '
        '_lstListViewAddFil_ColumnHeader_1
        '
        Me._lstListViewAddFil_ColumnHeader_1.Width = 170
        '
        '_lstListViewAddFil_ColumnHeader_2
        '
        Me._lstListViewAddFil_ColumnHeader_2.Width = 170
        '
        '_lstListViewAddFil_ColumnHeader_3
        '
        Me._lstListViewAddFil_ColumnHeader_3.Width = 170
        '
        '_lstListViewAddFil_ColumnHeader_4
        '
        Me._lstListViewAddFil_ColumnHeader_4.Width = 170
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.txtKakuNo)
        Me.Frame3.Controls.Add(Me.txtDenbnSbtNm)
        Me.Frame3.Controls.Add(Me.txtSrDate)
        Me.Frame3.Controls.Add(Me.txtDenbnSbt)
        Me.Frame3.Controls.Add(Me.txtFileNum)
        Me.Frame3.Controls.Add(Me.Text1)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label3)
        Me.Frame3.Controls.Add(Me.lblSinsaFileNum)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 8)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(801, 93)
        Me.Frame3.TabIndex = 6
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "処理対象メール"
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
        Me.txtKakuNo.TabIndex = 12
        Me.txtKakuNo.TabStop = False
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
        Me.txtSrDate.TabIndex = 10
        Me.txtSrDate.TabStop = False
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
        Me.txtDenbnSbt.TabIndex = 9
        Me.txtDenbnSbt.Visible = False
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
        Me.txtFileNum.TabIndex = 8
        Me.txtFileNum.TabStop = False
        Me.txtFileNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.Text1.TabIndex = 7
        Me.Text1.Visible = False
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
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "管理番号"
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
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "電文種別"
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
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "処理日時"
        '
        'lblSinsaFileNum
        '
        Me.lblSinsaFileNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblSinsaFileNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSinsaFileNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSinsaFileNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSinsaFileNum.Location = New System.Drawing.Point(396, 60)
        Me.lblSinsaFileNum.Name = "lblSinsaFileNum"
        Me.lblSinsaFileNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSinsaFileNum.Size = New System.Drawing.Size(129, 25)
        Me.lblSinsaFileNum.TabIndex = 13
        Me.lblSinsaFileNum.Text = "添付ﾌｧｲﾙの数"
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
        Me.txtText.TabIndex = 5
        Me.txtText.TabStop = False
        Me.txtText.WordWrap = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.lstListViewPdfAddFil)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 226)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(803, 207)
        Me.Frame5.TabIndex = 28
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "印刷情報"
        '
        'lstListViewPdfAddFil
        '
        Me.lstListViewPdfAddFil.BackColor = System.Drawing.SystemColors.Window
        Me.lstListViewPdfAddFil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstListViewPdfAddFil.HideSelection = False
        Me.lstListViewPdfAddFil.LabelEdit = True
        Me.lstListViewPdfAddFil.Location = New System.Drawing.Point(8, 16)
        Me.lstListViewPdfAddFil.Name = "lstListViewPdfAddFil"
        Me.lstListViewPdfAddFil.Size = New System.Drawing.Size(785, 185)
        Me.lstListViewPdfAddFil.TabIndex = 29
        Me.lstListViewPdfAddFil.UseCompatibleStateImageBehavior = False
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
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "メール情報"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Printer.ICO")
        Me.ImageList1.Images.SetKeyName(1, "pdf.bmp")
        '
        'NAAG24
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(817, 650)
        Me.Controls.Add(Me.cmdTextDisp)
        Me.Controls.Add(Me.flmFrame)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Label7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG24"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "審査印刷情報"
        Me.flmFrame.ResumeLayout(False)
        Me.flmFrame.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class

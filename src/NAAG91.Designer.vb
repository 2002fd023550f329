<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NAAG91
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents cmdReadData As System.Windows.Forms.Button
	Public WithEvents txtUserPassword As System.Windows.Forms.TextBox
	Public WithEvents txtUserID As System.Windows.Forms.TextBox
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents txtEncPassword As System.Windows.Forms.TextBox
	Public WithEvents chkUseEncSW As System.Windows.Forms.CheckBox
	Public WithEvents _Label1_9 As System.Windows.Forms.Label
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmbSystem As System.Windows.Forms.ComboBox
	Public WithEvents cmbSyozoku As System.Windows.Forms.ComboBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtKDomain As System.Windows.Forms.TextBox
	Public WithEvents txtKUserName As System.Windows.Forms.TextBox
	Public WithEvents txtPop3Server As System.Windows.Forms.TextBox
	Public WithEvents txtSmtpServer As System.Windows.Forms.TextBox
	Public WithEvents txtNUserName As System.Windows.Forms.TextBox
	Public WithEvents txtNDomain As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _Label1_7 As System.Windows.Forms.Label
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG91))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdReadData = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.txtUserPassword = New System.Windows.Forms.TextBox
		Me.txtUserID = New System.Windows.Forms.TextBox
		Me._Label1_2 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.lblConnType = New System.Windows.Forms.Label
		Me.Panel2 = New System.Windows.Forms.Panel
		Me._Label1_4 = New System.Windows.Forms.Label
		Me.cboEntryName = New System.Windows.Forms.ComboBox
		Me.rdoConnType1 = New System.Windows.Forms.RadioButton
		Me.rdoConnType2 = New System.Windows.Forms.RadioButton
		Me.Label3 = New System.Windows.Forms.Label
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.txtConnIpAddr = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.txtAutoRcvTerm = New System.Windows.Forms.NumericUpDown
		Me.cboUseAutoRcv = New System.Windows.Forms.CheckBox
		Me.chkLoginRcv = New System.Windows.Forms.CheckBox
		Me.chkConnInfoChange = New System.Windows.Forms.CheckBox
		Me.Frame5 = New System.Windows.Forms.GroupBox
		Me.txtEncPassword = New System.Windows.Forms.TextBox
		Me.chkUseEncSW = New System.Windows.Forms.CheckBox
		Me._Label1_9 = New System.Windows.Forms.Label
		Me.cmdGoRun = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmbSystem = New System.Windows.Forms.ComboBox
		Me.cmbSyozoku = New System.Windows.Forms.ComboBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.txtPop3PortNo = New System.Windows.Forms.TextBox
		Me.txtSmtpPortNo = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtKDomain = New System.Windows.Forms.TextBox
		Me.txtKUserName = New System.Windows.Forms.TextBox
		Me.txtPop3Server = New System.Windows.Forms.TextBox
		Me.txtSmtpServer = New System.Windows.Forms.TextBox
		Me.txtNUserName = New System.Windows.Forms.TextBox
		Me.txtNDomain = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me._Label1_7 = New System.Windows.Forms.Label
		Me._Label1_5 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me._Label1_3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		CType(Me.txtAutoRcvTerm, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame5.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdReadData
		'
		Me.cmdReadData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReadData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReadData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReadData.Location = New System.Drawing.Point(27, 497)
		Me.cmdReadData.Name = "cmdReadData"
		Me.cmdReadData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReadData.Size = New System.Drawing.Size(161, 41)
		Me.cmdReadData.TabIndex = 13
		Me.cmdReadData.Text = "設定ﾃﾞｰﾀ取り込み"
		Me.cmdReadData.UseVisualStyleBackColor = False
		Me.cmdReadData.Visible = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.txtUserPassword)
		Me.Frame2.Controls.Add(Me.txtUserID)
		Me.Frame2.Controls.Add(Me._Label1_2)
		Me.Frame2.Controls.Add(Me._Label1_1)
		Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(537, 89)
		Me.Frame2.TabIndex = 16
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "ユーザ情報"
		'
		'txtUserPassword
		'
		Me.txtUserPassword.AcceptsReturn = True
		Me.txtUserPassword.BackColor = System.Drawing.SystemColors.Window
		Me.txtUserPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUserPassword.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtUserPassword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUserPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtUserPassword.Location = New System.Drawing.Point(178, 51)
		Me.txtUserPassword.MaxLength = 0
		Me.txtUserPassword.Name = "txtUserPassword"
		Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtUserPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUserPassword.Size = New System.Drawing.Size(225, 23)
		Me.txtUserPassword.TabIndex = 1
		'
		'txtUserID
		'
		Me.txtUserID.AcceptsReturn = True
		Me.txtUserID.BackColor = System.Drawing.SystemColors.Window
		Me.txtUserID.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUserID.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtUserID.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtUserID.Location = New System.Drawing.Point(178, 18)
		Me.txtUserID.MaxLength = 0
		Me.txtUserID.Name = "txtUserID"
		Me.txtUserID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUserID.Size = New System.Drawing.Size(225, 23)
		Me.txtUserID.TabIndex = 0
		'
		'_Label1_2
		'
		Me._Label1_2.BackColor = System.Drawing.Color.Transparent
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_2.Location = New System.Drawing.Point(16, 56)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(137, 17)
		Me._Label1_2.TabIndex = 22
		Me._Label1_2.Text = "パスワード"
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.Color.Transparent
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_1.Location = New System.Drawing.Point(16, 24)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(137, 17)
		Me._Label1_1.TabIndex = 21
		Me._Label1_1.Text = "ユーザID"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.lblConnType)
		Me.Frame3.Controls.Add(Me.rdoConnType1)
		Me.Frame3.Controls.Add(Me.rdoConnType2)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.Controls.Add(Me.Panel1)
		Me.Frame3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 103)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(537, 143)
		Me.Frame3.TabIndex = 18
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "接続情報"
		'
		'lblConnType
		'
		Me.lblConnType.AutoSize = True
		Me.lblConnType.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
		Me.lblConnType.Location = New System.Drawing.Point(176, 14)
		Me.lblConnType.Name = "lblConnType"
		Me.lblConnType.Size = New System.Drawing.Size(67, 15)
		Me.lblConnType.TabIndex = 31
		Me.lblConnType.Text = "高速回線"
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me._Label1_4)
		Me.Panel2.Controls.Add(Me.cboEntryName)
		Me.Panel2.Location = New System.Drawing.Point(292, 4)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(220, 55)
		Me.Panel2.TabIndex = 30
		Me.Panel2.Visible = False
		'
		'_Label1_4
		'
		Me._Label1_4.BackColor = System.Drawing.Color.Transparent
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_4.Location = New System.Drawing.Point(59, 23)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(86, 18)
		Me._Label1_4.TabIndex = 21
		Me._Label1_4.Text = "エントリー名"
		'
		'cboEntryName
		'
		Me.cboEntryName.BackColor = System.Drawing.SystemColors.Window
		Me.cboEntryName.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboEntryName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboEntryName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboEntryName.Location = New System.Drawing.Point(159, 17)
		Me.cboEntryName.Name = "cboEntryName"
		Me.cboEntryName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboEntryName.Size = New System.Drawing.Size(314, 24)
		Me.cboEntryName.TabIndex = 20
		'
		'rdoConnType1
		'
		Me.rdoConnType1.AutoSize = True
		Me.rdoConnType1.Enabled = False
		Me.rdoConnType1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.rdoConnType1.Location = New System.Drawing.Point(337, 12)
		Me.rdoConnType1.Name = "rdoConnType1"
		Me.rdoConnType1.Size = New System.Drawing.Size(63, 19)
		Me.rdoConnType1.TabIndex = 25
		Me.rdoConnType1.Text = "ＩＳＤＮ"
		Me.rdoConnType1.UseVisualStyleBackColor = True
		Me.rdoConnType1.Visible = False
		'
		'rdoConnType2
		'
		Me.rdoConnType2.AutoSize = True
		Me.rdoConnType2.Checked = True
		Me.rdoConnType2.Enabled = False
		Me.rdoConnType2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.rdoConnType2.Location = New System.Drawing.Point(434, 12)
		Me.rdoConnType2.Name = "rdoConnType2"
		Me.rdoConnType2.Size = New System.Drawing.Size(85, 19)
		Me.rdoConnType2.TabIndex = 26
		Me.rdoConnType2.TabStop = True
		Me.rdoConnType2.Text = "高速回線"
		Me.rdoConnType2.UseVisualStyleBackColor = True
		Me.rdoConnType2.Visible = False
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.Location = New System.Drawing.Point(16, 15)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(67, 15)
		Me.Label3.TabIndex = 22
		Me.Label3.Text = "接続方式"
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.txtConnIpAddr)
		Me.Panel1.Controls.Add(Me.Panel2)
		Me.Panel1.Controls.Add(Me.Label8)
		Me.Panel1.Controls.Add(Me.Label7)
		Me.Panel1.Controls.Add(Me.txtAutoRcvTerm)
		Me.Panel1.Controls.Add(Me.cboUseAutoRcv)
		Me.Panel1.Controls.Add(Me.chkLoginRcv)
		Me.Panel1.Controls.Add(Me.chkConnInfoChange)
		Me.Panel1.Location = New System.Drawing.Point(19, 35)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(512, 100)
		Me.Panel1.TabIndex = 27
		'
		'txtConnIpAddr
		'
		Me.txtConnIpAddr.AcceptsReturn = True
		Me.txtConnIpAddr.BackColor = System.Drawing.SystemColors.Window
		Me.txtConnIpAddr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConnIpAddr.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtConnIpAddr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConnIpAddr.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtConnIpAddr.Location = New System.Drawing.Point(196, 76)
		Me.txtConnIpAddr.MaxLength = 0
		Me.txtConnIpAddr.Name = "txtConnIpAddr"
		Me.txtConnIpAddr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConnIpAddr.Size = New System.Drawing.Size(292, 23)
		Me.txtConnIpAddr.TabIndex = 37
		Me.txtConnIpAddr.Visible = False
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label8.Location = New System.Drawing.Point(306, 55)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(22, 15)
		Me.Label8.TabIndex = 29
		Me.Label8.Text = "分"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.Location = New System.Drawing.Point(175, 54)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(67, 15)
		Me.Label7.TabIndex = 28
		Me.Label7.Text = "受信間隔"
		'
		'txtAutoRcvTerm
		'
		Me.txtAutoRcvTerm.AllowDrop = True
		Me.txtAutoRcvTerm.Enabled = False
		Me.txtAutoRcvTerm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtAutoRcvTerm.Location = New System.Drawing.Point(246, 50)
		Me.txtAutoRcvTerm.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
		Me.txtAutoRcvTerm.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.txtAutoRcvTerm.Name = "txtAutoRcvTerm"
		Me.txtAutoRcvTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAutoRcvTerm.Size = New System.Drawing.Size(56, 23)
		Me.txtAutoRcvTerm.TabIndex = 27
		Me.txtAutoRcvTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAutoRcvTerm.Value = New Decimal(New Integer() {15, 0, 0, 0})
		'
		'cboUseAutoRcv
		'
		Me.cboUseAutoRcv.AutoSize = True
		Me.cboUseAutoRcv.Checked = True
		Me.cboUseAutoRcv.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cboUseAutoRcv.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboUseAutoRcv.Location = New System.Drawing.Point(159, 28)
		Me.cboUseAutoRcv.Name = "cboUseAutoRcv"
		Me.cboUseAutoRcv.Size = New System.Drawing.Size(113, 19)
		Me.cboUseAutoRcv.TabIndex = 26
		Me.cboUseAutoRcv.Text = "自動受信する"
		Me.cboUseAutoRcv.UseVisualStyleBackColor = True
		'
		'chkLoginRcv
		'
		Me.chkLoginRcv.AutoSize = True
		Me.chkLoginRcv.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkLoginRcv.Location = New System.Drawing.Point(159, 4)
		Me.chkLoginRcv.Name = "chkLoginRcv"
		Me.chkLoginRcv.Size = New System.Drawing.Size(142, 19)
		Me.chkLoginRcv.TabIndex = 25
		Me.chkLoginRcv.Text = "起動時に受信する"
		Me.chkLoginRcv.UseVisualStyleBackColor = True
		'
		'chkConnInfoChange
		'
		Me.chkConnInfoChange.AutoSize = True
		Me.chkConnInfoChange.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkConnInfoChange.Location = New System.Drawing.Point(5, 78)
		Me.chkConnInfoChange.Name = "chkConnInfoChange"
		Me.chkConnInfoChange.Size = New System.Drawing.Size(185, 19)
		Me.chkConnInfoChange.TabIndex = 31
		Me.chkConnInfoChange.Text = "接続先の情報を変更する"
		Me.chkConnInfoChange.UseVisualStyleBackColor = True
		'
		'Frame5
		'
		Me.Frame5.BackColor = System.Drawing.SystemColors.Control
		Me.Frame5.Controls.Add(Me.txtEncPassword)
		Me.Frame5.Controls.Add(Me.chkUseEncSW)
		Me.Frame5.Controls.Add(Me._Label1_9)
		Me.Frame5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame5.Location = New System.Drawing.Point(8, 407)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(537, 84)
		Me.Frame5.TabIndex = 26
		Me.Frame5.TabStop = False
		Me.Frame5.Text = "暗号化の情報"
		Me.Frame5.Visible = False
		'
		'txtEncPassword
		'
		Me.txtEncPassword.AcceptsReturn = True
		Me.txtEncPassword.BackColor = System.Drawing.SystemColors.Window
		Me.txtEncPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEncPassword.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtEncPassword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEncPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtEncPassword.Location = New System.Drawing.Point(178, 49)
		Me.txtEncPassword.MaxLength = 0
		Me.txtEncPassword.Name = "txtEncPassword"
		Me.txtEncPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtEncPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEncPassword.Size = New System.Drawing.Size(271, 23)
		Me.txtEncPassword.TabIndex = 12
		'
		'chkUseEncSW
		'
		Me.chkUseEncSW.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseEncSW.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseEncSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkUseEncSW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseEncSW.Location = New System.Drawing.Point(19, 18)
		Me.chkUseEncSW.Name = "chkUseEncSW"
		Me.chkUseEncSW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseEncSW.Size = New System.Drawing.Size(241, 29)
		Me.chkUseEncSW.TabIndex = 11
		Me.chkUseEncSW.Text = "暗号／復号化機能を使用する"
		Me.chkUseEncSW.UseVisualStyleBackColor = False
		'
		'_Label1_9
		'
		Me._Label1_9.BackColor = System.Drawing.Color.Transparent
		Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_9.Location = New System.Drawing.Point(16, 53)
		Me._Label1_9.Name = "_Label1_9"
		Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_9.Size = New System.Drawing.Size(145, 17)
		Me._Label1_9.TabIndex = 17
		Me._Label1_9.Text = "暗号鍵パスワード"
		'
		'cmdGoRun
		'
		Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoRun.Location = New System.Drawing.Point(243, 497)
		Me.cmdGoRun.Name = "cmdGoRun"
		Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
		Me.cmdGoRun.TabIndex = 14
		Me.cmdGoRun.Text = "登録"
		Me.cmdGoRun.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(402, 497)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(137, 41)
		Me.cmdCancel.TabIndex = 15
		Me.cmdCancel.Text = "キャンセル(&C)"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmbSystem)
		Me.Frame1.Controls.Add(Me.cmbSyozoku)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me.Label5)
		Me.Frame1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 253)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(537, 146)
		Me.Frame1.TabIndex = 20
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "接続先の情報"
		'
		'cmbSystem
		'
		Me.cmbSystem.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSystem.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSystem.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmbSystem.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSystem.Location = New System.Drawing.Point(178, 64)
		Me.cmbSystem.Name = "cmbSystem"
		Me.cmbSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSystem.Size = New System.Drawing.Size(329, 24)
		Me.cmbSystem.TabIndex = 4
		'
		'cmbSyozoku
		'
		Me.cmbSyozoku.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSyozoku.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSyozoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmbSyozoku.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSyozoku.Location = New System.Drawing.Point(178, 32)
		Me.cmbSyozoku.Name = "cmbSyozoku"
		Me.cmbSyozoku.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSyozoku.Size = New System.Drawing.Size(161, 24)
		Me.cmbSyozoku.TabIndex = 3
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 64)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(118, 17)
		Me.Label6.TabIndex = 25
		Me.Label6.Text = "利用システム"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 32)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(105, 17)
		Me.Label5.TabIndex = 24
		Me.Label5.Text = "所属連合会"
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.txtPop3PortNo)
		Me.Frame4.Controls.Add(Me.txtSmtpPortNo)
		Me.Frame4.Controls.Add(Me.Label9)
		Me.Frame4.Controls.Add(Me.Label1)
		Me.Frame4.Controls.Add(Me.txtKDomain)
		Me.Frame4.Controls.Add(Me.txtKUserName)
		Me.Frame4.Controls.Add(Me.txtPop3Server)
		Me.Frame4.Controls.Add(Me.txtSmtpServer)
		Me.Frame4.Controls.Add(Me.txtNUserName)
		Me.Frame4.Controls.Add(Me.txtNDomain)
		Me.Frame4.Controls.Add(Me.Label2)
		Me.Frame4.Controls.Add(Me._Label1_7)
		Me.Frame4.Controls.Add(Me._Label1_5)
		Me.Frame4.Controls.Add(Me._Label1_0)
		Me.Frame4.Controls.Add(Me._Label1_3)
		Me.Frame4.Controls.Add(Me.Label4)
		Me.Frame4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(8, 253)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(537, 146)
		Me.Frame4.TabIndex = 23
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "接続先の情報"
		'
		'txtPop3PortNo
		'
		Me.txtPop3PortNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtPop3PortNo.Location = New System.Drawing.Point(487, 51)
		Me.txtPop3PortNo.MaxLength = 5
		Me.txtPop3PortNo.Name = "txtPop3PortNo"
		Me.txtPop3PortNo.Size = New System.Drawing.Size(44, 23)
		Me.txtPop3PortNo.TabIndex = 36
		'
		'txtSmtpPortNo
		'
		Me.txtSmtpPortNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtSmtpPortNo.Location = New System.Drawing.Point(487, 20)
		Me.txtSmtpPortNo.MaxLength = 5
		Me.txtSmtpPortNo.Name = "txtSmtpPortNo"
		Me.txtSmtpPortNo.Size = New System.Drawing.Size(44, 23)
		Me.txtSmtpPortNo.TabIndex = 35
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label9.Location = New System.Drawing.Point(409, 57)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(66, 15)
		Me.Label9.TabIndex = 34
		Me.Label9.Text = "ﾎﾟｰﾄ番号"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.Location = New System.Drawing.Point(409, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(66, 15)
		Me.Label1.TabIndex = 33
		Me.Label1.Text = "ﾎﾟｰﾄ番号"
		'
		'txtKDomain
		'
		Me.txtKDomain.AcceptsReturn = True
		Me.txtKDomain.BackColor = System.Drawing.SystemColors.Window
		Me.txtKDomain.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKDomain.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtKDomain.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKDomain.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtKDomain.Location = New System.Drawing.Point(314, 84)
		Me.txtKDomain.MaxLength = 0
		Me.txtKDomain.Name = "txtKDomain"
		Me.txtKDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKDomain.Size = New System.Drawing.Size(201, 23)
		Me.txtKDomain.TabIndex = 8
		'
		'txtKUserName
		'
		Me.txtKUserName.AcceptsReturn = True
		Me.txtKUserName.BackColor = System.Drawing.SystemColors.Window
		Me.txtKUserName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKUserName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtKUserName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtKUserName.Location = New System.Drawing.Point(178, 84)
		Me.txtKUserName.MaxLength = 0
		Me.txtKUserName.Name = "txtKUserName"
		Me.txtKUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKUserName.Size = New System.Drawing.Size(113, 23)
		Me.txtKUserName.TabIndex = 7
		'
		'txtPop3Server
		'
		Me.txtPop3Server.AcceptsReturn = True
		Me.txtPop3Server.BackColor = System.Drawing.SystemColors.Window
		Me.txtPop3Server.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPop3Server.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtPop3Server.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPop3Server.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtPop3Server.Location = New System.Drawing.Point(178, 52)
		Me.txtPop3Server.MaxLength = 0
		Me.txtPop3Server.Name = "txtPop3Server"
		Me.txtPop3Server.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPop3Server.Size = New System.Drawing.Size(225, 23)
		Me.txtPop3Server.TabIndex = 6
		'
		'txtSmtpServer
		'
		Me.txtSmtpServer.AcceptsReturn = True
		Me.txtSmtpServer.BackColor = System.Drawing.SystemColors.Window
		Me.txtSmtpServer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSmtpServer.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtSmtpServer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSmtpServer.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtSmtpServer.Location = New System.Drawing.Point(178, 20)
		Me.txtSmtpServer.MaxLength = 0
		Me.txtSmtpServer.Name = "txtSmtpServer"
		Me.txtSmtpServer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSmtpServer.Size = New System.Drawing.Size(225, 23)
		Me.txtSmtpServer.TabIndex = 5
		'
		'txtNUserName
		'
		Me.txtNUserName.AcceptsReturn = True
		Me.txtNUserName.BackColor = System.Drawing.SystemColors.Window
		Me.txtNUserName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNUserName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtNUserName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtNUserName.Location = New System.Drawing.Point(178, 116)
		Me.txtNUserName.MaxLength = 0
		Me.txtNUserName.Name = "txtNUserName"
		Me.txtNUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNUserName.Size = New System.Drawing.Size(113, 23)
		Me.txtNUserName.TabIndex = 9
		'
		'txtNDomain
		'
		Me.txtNDomain.AcceptsReturn = True
		Me.txtNDomain.BackColor = System.Drawing.SystemColors.Window
		Me.txtNDomain.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNDomain.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtNDomain.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNDomain.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtNDomain.Location = New System.Drawing.Point(314, 116)
		Me.txtNDomain.MaxLength = 0
		Me.txtNDomain.Name = "txtNDomain"
		Me.txtNDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNDomain.Size = New System.Drawing.Size(201, 23)
		Me.txtNDomain.TabIndex = 10
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(298, 86)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(17, 17)
		Me.Label2.TabIndex = 32
		Me.Label2.Text = "@"
		'
		'_Label1_7
		'
		Me._Label1_7.AutoSize = True
		Me._Label1_7.BackColor = System.Drawing.Color.Transparent
		Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_7.Location = New System.Drawing.Point(16, 88)
		Me._Label1_7.Name = "_Label1_7"
		Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_7.Size = New System.Drawing.Size(151, 15)
		Me._Label1_7.TabIndex = 31
		Me._Label1_7.Text = "ﾃﾞｰﾀ送信用ﾒｰﾙ ｱﾄﾞﾚｽ"
		'
		'_Label1_5
		'
		Me._Label1_5.AutoSize = True
		Me._Label1_5.BackColor = System.Drawing.Color.Transparent
		Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_5.Location = New System.Drawing.Point(16, 57)
		Me._Label1_5.Name = "_Label1_5"
		Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_5.Size = New System.Drawing.Size(144, 15)
		Me._Label1_5.TabIndex = 30
		Me._Label1_5.Text = "受信ﾒｰﾙｻｰﾊﾞ(POP3)"
		'
		'_Label1_0
		'
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.Color.Transparent
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_0.Location = New System.Drawing.Point(16, 22)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(145, 15)
		Me._Label1_0.TabIndex = 29
		Me._Label1_0.Text = "送信ﾒｰﾙｻｰﾊﾞ(SMTP)"
		'
		'_Label1_3
		'
		Me._Label1_3.AutoSize = True
		Me._Label1_3.BackColor = System.Drawing.Color.Transparent
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_3.Location = New System.Drawing.Point(16, 120)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(148, 15)
		Me._Label1_3.TabIndex = 28
		Me._Label1_3.Text = "上り電文用ﾒｰﾙ ｱﾄﾞﾚｽ"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(298, 120)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(17, 17)
		Me.Label4.TabIndex = 27
		Me.Label4.Text = "@"
		'
		'NAAG91
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(557, 545)
		Me.Controls.Add(Me.Frame4)
		Me.Controls.Add(Me.cmdReadData)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cmdGoRun)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame5)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG91"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Form1"
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		CType(Me.txtAutoRcvTerm, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame5.ResumeLayout(False)
		Me.Frame5.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame4.ResumeLayout(False)
		Me.Frame4.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents rdoConnType2 As System.Windows.Forms.RadioButton
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents rdoConnType1 As System.Windows.Forms.RadioButton
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtPop3PortNo As System.Windows.Forms.TextBox
	Friend WithEvents txtSmtpPortNo As System.Windows.Forms.TextBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents txtAutoRcvTerm As System.Windows.Forms.NumericUpDown
	Friend WithEvents cboUseAutoRcv As System.Windows.Forms.CheckBox
	Friend WithEvents chkLoginRcv As System.Windows.Forms.CheckBox
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents cboEntryName As System.Windows.Forms.ComboBox
	Friend WithEvents chkConnInfoChange As System.Windows.Forms.CheckBox
	Public WithEvents txtConnIpAddr As System.Windows.Forms.TextBox
	Friend WithEvents lblConnType As System.Windows.Forms.Label
#End Region 
End Class

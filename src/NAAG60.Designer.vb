<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG60
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents cmdRecieve As System.Windows.Forms.Button
	Public WithEvents _lblJyokyo_4 As System.Windows.Forms.Label
	Public WithEvents picTerm As System.Windows.Forms.Panel
	Public WithEvents _lblJyokyo_1 As System.Windows.Forms.Label
	Public WithEvents lblRate As System.Windows.Forms.Label
	Public WithEvents lblSize As System.Windows.Forms.Label
	Public WithEvents _lblJyokyo_0 As System.Windows.Forms.Label
	Public WithEvents lblPrgSize As System.Windows.Forms.Label
	Public WithEvents frmJyokyo As System.Windows.Forms.GroupBox
	Public WithEvents prgDownLoad As System.Windows.Forms.ProgressBar
	Public WithEvents _lblJyokyo_3 As System.Windows.Forms.Label
	Public WithEvents _lblJyokyo_2 As System.Windows.Forms.Label
	Public WithEvents picJyokyo As System.Windows.Forms.Panel
	Public WithEvents lblPrgInfo As System.Windows.Forms.Label
	Public WithEvents picSentaku As System.Windows.Forms.Panel
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents lblUserId As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents lblConnect As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには Windows フォーム デザイナを使用してください。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG60))
		Me.cmdExitEnd = New System.Windows.Forms.Button()
		Me.cmdRecieve = New System.Windows.Forms.Button()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.picTerm = New System.Windows.Forms.Panel()
		Me._lblJyokyo_4 = New System.Windows.Forms.Label()
		Me.picJyokyo = New System.Windows.Forms.Panel()
		Me.frmJyokyo = New System.Windows.Forms.GroupBox()
		Me._lblJyokyo_1 = New System.Windows.Forms.Label()
		Me.lblRate = New System.Windows.Forms.Label()
		Me.lblSize = New System.Windows.Forms.Label()
		Me._lblJyokyo_0 = New System.Windows.Forms.Label()
		Me.lblPrgSize = New System.Windows.Forms.Label()
		Me.prgDownLoad = New System.Windows.Forms.ProgressBar()
		Me._lblJyokyo_3 = New System.Windows.Forms.Label()
		Me._lblJyokyo_2 = New System.Windows.Forms.Label()
		Me.picSentaku = New System.Windows.Forms.Panel()
		Me.lblPrgInfo = New System.Windows.Forms.Label()
		Me._Label1_3 = New System.Windows.Forms.Label()
		Me._Label1_2 = New System.Windows.Forms.Label()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.lblUserId = New System.Windows.Forms.Label()
		Me._Label1_1 = New System.Windows.Forms.Label()
		Me.lblConnect = New System.Windows.Forms.Label()
		Me._Label1_0 = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.sbStatusBar = New System.Windows.Forms.StatusStrip()
		Me._sbStatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.FTP = New AxWILLFTPNEO.Axftpneo()
		Me.Frame2.SuspendLayout()
		Me.picTerm.SuspendLayout()
		Me.picJyokyo.SuspendLayout()
		Me.frmJyokyo.SuspendLayout()
		Me.picSentaku.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.sbStatusBar.SuspendLayout()
		CType(Me.FTP, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdExitEnd
		'
		Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExitEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExitEnd.Location = New System.Drawing.Point(472, 424)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExitEnd.Size = New System.Drawing.Size(97, 39)
		Me.cmdExitEnd.TabIndex = 1
		Me.cmdExitEnd.Text = "閉じる"
		Me.cmdExitEnd.UseVisualStyleBackColor = False
		'
		'cmdRecieve
		'
		Me.cmdRecieve.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRecieve.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRecieve.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdRecieve.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRecieve.Location = New System.Drawing.Point(352, 424)
		Me.cmdRecieve.Name = "cmdRecieve"
		Me.cmdRecieve.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRecieve.Size = New System.Drawing.Size(97, 39)
		Me.cmdRecieve.TabIndex = 0
		Me.cmdRecieve.Text = "受信"
		Me.cmdRecieve.UseVisualStyleBackColor = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.picTerm)
		Me.Frame2.Controls.Add(Me.picJyokyo)
		Me.Frame2.Controls.Add(Me.picSentaku)
		Me.Frame2.Controls.Add(Me._Label1_3)
		Me.Frame2.Controls.Add(Me._Label1_2)
		Me.Frame2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(6, 81)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(574, 334)
		Me.Frame2.TabIndex = 18
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "プログラムの更新方法"
		'
		'picTerm
		'
		Me.picTerm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.picTerm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picTerm.Controls.Add(Me._lblJyokyo_4)
		Me.picTerm.Cursor = System.Windows.Forms.Cursors.Default
		Me.picTerm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picTerm.Location = New System.Drawing.Point(39, 243)
		Me.picTerm.Name = "picTerm"
		Me.picTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picTerm.Size = New System.Drawing.Size(508, 73)
		Me.picTerm.TabIndex = 23
		'
		'_lblJyokyo_4
		'
		Me._lblJyokyo_4.AutoSize = True
		Me._lblJyokyo_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._lblJyokyo_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblJyokyo_4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblJyokyo_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblJyokyo_4.Location = New System.Drawing.Point(16, 32)
		Me._lblJyokyo_4.Name = "_lblJyokyo_4"
		Me._lblJyokyo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblJyokyo_4.Size = New System.Drawing.Size(483, 13)
		Me._lblJyokyo_4.TabIndex = 7
		Me._lblJyokyo_4.Text = "ダウンロードの終了後、メッセージに従いインストールを行ってください。"
		'
		'picJyokyo
		'
		Me.picJyokyo.BackColor = System.Drawing.SystemColors.Control
		Me.picJyokyo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picJyokyo.Controls.Add(Me.frmJyokyo)
		Me.picJyokyo.Controls.Add(Me.prgDownLoad)
		Me.picJyokyo.Controls.Add(Me._lblJyokyo_3)
		Me.picJyokyo.Controls.Add(Me._lblJyokyo_2)
		Me.picJyokyo.Cursor = System.Windows.Forms.Cursors.Default
		Me.picJyokyo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picJyokyo.Location = New System.Drawing.Point(39, 144)
		Me.picJyokyo.Name = "picJyokyo"
		Me.picJyokyo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picJyokyo.Size = New System.Drawing.Size(508, 73)
		Me.picJyokyo.TabIndex = 21
		'
		'frmJyokyo
		'
		Me.frmJyokyo.BackColor = System.Drawing.SystemColors.Control
		Me.frmJyokyo.Controls.Add(Me._lblJyokyo_1)
		Me.frmJyokyo.Controls.Add(Me.lblRate)
		Me.frmJyokyo.Controls.Add(Me.lblSize)
		Me.frmJyokyo.Controls.Add(Me._lblJyokyo_0)
		Me.frmJyokyo.Controls.Add(Me.lblPrgSize)
		Me.frmJyokyo.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.frmJyokyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmJyokyo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmJyokyo.Location = New System.Drawing.Point(40, 3)
		Me.frmJyokyo.Name = "frmJyokyo"
		Me.frmJyokyo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmJyokyo.Size = New System.Drawing.Size(412, 32)
		Me.frmJyokyo.TabIndex = 17
		Me.frmJyokyo.TabStop = False
		'
		'_lblJyokyo_1
		'
		Me._lblJyokyo_1.AutoSize = True
		Me._lblJyokyo_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblJyokyo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblJyokyo_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblJyokyo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblJyokyo_1.Location = New System.Drawing.Point(246, 12)
		Me._lblJyokyo_1.Name = "_lblJyokyo_1"
		Me._lblJyokyo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblJyokyo_1.Size = New System.Drawing.Size(41, 12)
		Me._lblJyokyo_1.TabIndex = 10
		Me._lblJyokyo_1.Text = "転送率"
		'
		'lblRate
		'
		Me.lblRate.AutoSize = True
		Me.lblRate.BackColor = System.Drawing.SystemColors.Control
		Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblRate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRate.Location = New System.Drawing.Point(293, 12)
		Me.lblRate.Name = "lblRate"
		Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRate.Size = New System.Drawing.Size(11, 12)
		Me.lblRate.TabIndex = 5
		Me.lblRate.Text = "0"
		'
		'lblSize
		'
		Me.lblSize.AutoSize = True
		Me.lblSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSize.Location = New System.Drawing.Point(158, 12)
		Me.lblSize.Name = "lblSize"
		Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSize.Size = New System.Drawing.Size(11, 12)
		Me.lblSize.TabIndex = 3
		Me.lblSize.Text = "0"
		'
		'_lblJyokyo_0
		'
		Me._lblJyokyo_0.AutoSize = True
		Me._lblJyokyo_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblJyokyo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblJyokyo_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblJyokyo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblJyokyo_0.Location = New System.Drawing.Point(141, 12)
		Me._lblJyokyo_0.Name = "_lblJyokyo_0"
		Me._lblJyokyo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblJyokyo_0.Size = New System.Drawing.Size(11, 12)
		Me._lblJyokyo_0.TabIndex = 11
		Me._lblJyokyo_0.Text = "/"
		'
		'lblPrgSize
		'
		Me.lblPrgSize.AutoSize = True
		Me.lblPrgSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblPrgSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrgSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblPrgSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrgSize.Location = New System.Drawing.Point(80, 12)
		Me.lblPrgSize.Name = "lblPrgSize"
		Me.lblPrgSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrgSize.Size = New System.Drawing.Size(11, 12)
		Me.lblPrgSize.TabIndex = 6
		Me.lblPrgSize.Text = "0"
		Me.lblPrgSize.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'prgDownLoad
		'
		Me.prgDownLoad.BackColor = System.Drawing.SystemColors.Control
		Me.prgDownLoad.Location = New System.Drawing.Point(42, 42)
		Me.prgDownLoad.Name = "prgDownLoad"
		Me.prgDownLoad.Size = New System.Drawing.Size(412, 22)
		Me.prgDownLoad.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.prgDownLoad.TabIndex = 22
		'
		'_lblJyokyo_3
		'
		Me._lblJyokyo_3.AutoSize = True
		Me._lblJyokyo_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblJyokyo_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblJyokyo_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblJyokyo_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblJyokyo_3.Location = New System.Drawing.Point(453, 48)
		Me._lblJyokyo_3.Name = "_lblJyokyo_3"
		Me._lblJyokyo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblJyokyo_3.Size = New System.Drawing.Size(53, 12)
		Me._lblJyokyo_3.TabIndex = 8
		Me._lblJyokyo_3.Text = "１００％"
		'
		'_lblJyokyo_2
		'
		Me._lblJyokyo_2.AutoSize = True
		Me._lblJyokyo_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblJyokyo_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblJyokyo_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblJyokyo_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblJyokyo_2.Location = New System.Drawing.Point(8, 48)
		Me._lblJyokyo_2.Name = "_lblJyokyo_2"
		Me._lblJyokyo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblJyokyo_2.Size = New System.Drawing.Size(29, 12)
		Me._lblJyokyo_2.TabIndex = 9
		Me._lblJyokyo_2.Text = "０％"
		'
		'picSentaku
		'
		Me.picSentaku.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.picSentaku.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picSentaku.Controls.Add(Me.lblPrgInfo)
		Me.picSentaku.Cursor = System.Windows.Forms.Cursors.Default
		Me.picSentaku.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picSentaku.Location = New System.Drawing.Point(39, 45)
		Me.picSentaku.Name = "picSentaku"
		Me.picSentaku.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picSentaku.Size = New System.Drawing.Size(508, 73)
		Me.picSentaku.TabIndex = 20
		'
		'lblPrgInfo
		'
		Me.lblPrgInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblPrgInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrgInfo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblPrgInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrgInfo.Location = New System.Drawing.Point(38, 26)
		Me.lblPrgInfo.Name = "lblPrgInfo"
		Me.lblPrgInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrgInfo.Size = New System.Drawing.Size(441, 41)
		Me.lblPrgInfo.TabIndex = 24
		'
		'_Label1_3
		'
		Me._Label1_3.AutoSize = True
		Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_3.Location = New System.Drawing.Point(39, 125)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(133, 13)
		Me._Label1_3.TabIndex = 13
		Me._Label1_3.Text = "ダウンロードの状況"
		'
		'_Label1_2
		'
		Me._Label1_2.AutoSize = True
		Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_2.Location = New System.Drawing.Point(42, 24)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(105, 13)
		Me._Label1_2.TabIndex = 14
		Me._Label1_2.Text = "更新プログラム"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.lblUserId)
		Me.Frame1.Controls.Add(Me._Label1_1)
		Me.Frame1.Controls.Add(Me.lblConnect)
		Me.Frame1.Controls.Add(Me._Label1_0)
		Me.Frame1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(6, 12)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(574, 55)
		Me.Frame1.TabIndex = 19
		Me.Frame1.TabStop = False
		'
		'lblUserId
		'
		Me.lblUserId.AutoSize = True
		Me.lblUserId.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserId.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblUserId.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserId.Location = New System.Drawing.Point(112, 27)
		Me.lblUserId.Name = "lblUserId"
		Me.lblUserId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserId.Size = New System.Drawing.Size(0, 13)
		Me.lblUserId.TabIndex = 4
		'
		'_Label1_1
		'
		Me._Label1_1.AutoSize = True
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_1.Location = New System.Drawing.Point(235, 27)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(63, 13)
		Me._Label1_1.TabIndex = 15
		Me._Label1_1.Text = "接続方式（エントリー名）："
		'
		'lblConnect
		'
		Me.lblConnect.AutoSize = True
		Me.lblConnect.BackColor = System.Drawing.SystemColors.Control
		Me.lblConnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConnect.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblConnect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblConnect.Location = New System.Drawing.Point(415, 27)
		Me.lblConnect.Name = "lblConnect"
		Me.lblConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConnect.Size = New System.Drawing.Size(0, 13)
		Me.lblConnect.TabIndex = 12
		'
		'_Label1_0
		'
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_0.Location = New System.Drawing.Point(24, 27)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(91, 13)
		Me._Label1_0.TabIndex = 16
		Me._Label1_0.Text = "ユーザＩＤ："
		'
		'Panel1
		'
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel1.Controls.Add(Me.sbStatusBar)
		Me.Panel1.Location = New System.Drawing.Point(0, 466)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(277, 25)
		Me.Panel1.TabIndex = 20
		'
		'sbStatusBar
		'
		Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbStatusBar_Panel1})
		Me.sbStatusBar.Location = New System.Drawing.Point(0, -1)
		Me.sbStatusBar.Name = "sbStatusBar"
		Me.sbStatusBar.Size = New System.Drawing.Size(273, 22)
		Me.sbStatusBar.SizingGrip = False
		Me.sbStatusBar.TabIndex = 0
		Me.sbStatusBar.Text = "StatusStrip1"
		'
		'_sbStatusBar_Panel1
		'
		Me._sbStatusBar_Panel1.Name = "_sbStatusBar_Panel1"
		Me._sbStatusBar_Panel1.Size = New System.Drawing.Size(258, 17)
		Me._sbStatusBar_Panel1.Spring = True
		Me._sbStatusBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'FTP
		'
		Me.FTP.Enabled = True
		Me.FTP.Location = New System.Drawing.Point(12, 421)
		Me.FTP.Name = "FTP"
		Me.FTP.OcxState = CType(resources.GetObject("FTP.OcxState"), System.Windows.Forms.AxHost.State)
		Me.FTP.Size = New System.Drawing.Size(32, 32)
		Me.FTP.TabIndex = 21
		'
		'NAAG60
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 11.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(586, 491)
		Me.ControlBox = False
		Me.Controls.Add(Me.FTP)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.cmdExitEnd)
		Me.Controls.Add(Me.cmdRecieve)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(323, 135)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG60"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "プログラムダウンロード"
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.picTerm.ResumeLayout(False)
		Me.picTerm.PerformLayout()
		Me.picJyokyo.ResumeLayout(False)
		Me.picJyokyo.PerformLayout()
		Me.frmJyokyo.ResumeLayout(False)
		Me.frmJyokyo.PerformLayout()
		Me.picSentaku.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.sbStatusBar.ResumeLayout(False)
		Me.sbStatusBar.PerformLayout()
		CType(Me.FTP, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents _sbStatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FTP As AxWILLFTPNEO.Axftpneo
#End Region
End Class

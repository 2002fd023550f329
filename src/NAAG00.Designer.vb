<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG00
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
	Protected Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents ImageList As System.Windows.Forms.ImageList
	Public WithEvents t As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents _tbToolbar_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button2 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button3 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button3_1 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _tbToolbar_Button8 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _tbToolbar_Button10 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbToolbar_Button11 As System.Windows.Forms.ToolStripButton
    Public WithEvents tbToolbar As System.Windows.Forms.ToolStrip
	Public WithEvents lstListView As System.Windows.Forms.ListView
    Public WithEvents mnuFileMailCreate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDeleteMailCreate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTestMailCreate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileMailDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMailBar2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMailSend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMailReceive As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMailBar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMailSendReceive As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMail As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewLogDisp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewBer1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewToolbar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewStatusBar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionsSetUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionsDetailConfirm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionsProgramUpDate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInternetExplorer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents _tbToolbar_Button4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtText As System.Windows.Forms.TextBox
    Public WithEvents txtTo As System.Windows.Forms.TextBox
    Public WithEvents txtFrom As System.Windows.Forms.TextBox
    Public WithEvents txtSubject As System.Windows.Forms.TextBox
    Public WithEvents fraMeisaiFrame As System.Windows.Forms.GroupBox
    Public WithEvents tvTreeView As System.Windows.Forms.TreeView
    Friend WithEvents treeViewPanel As System.Windows.Forms.Panel
    Friend WithEvents listViewPanel As System.Windows.Forms.Panel
    Public WithEvents mnuCsvRead As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDownloadDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDownloadSelect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMailBar As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMailSelectReceive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrAutoRcv As System.Windows.Forms.Timer
    Public WithEvents _tbToolbar_Button12 As System.Windows.Forms.ToolStripButton
    Public WithEvents mnuChangePassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG00))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ImageList1 = New System.Windows.Forms.ImageList(components)
		Me.ImageList = New System.Windows.Forms.ImageList(components)
		Me.sbStatusBar = New System.Windows.Forms.StatusStrip
		Me.t = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
		Me.tbToolbar = New System.Windows.Forms.ToolStrip
		Me._tbToolbar_Button1 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button2 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button3 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button3_1 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button4 = New System.Windows.Forms.ToolStripSeparator
		Me._tbToolbar_Button5 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button6 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button7 = New System.Windows.Forms.ToolStripSeparator
		Me._tbToolbar_Button8 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button9 = New System.Windows.Forms.ToolStripSeparator
		Me._tbToolbar_Button10 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button11 = New System.Windows.Forms.ToolStripButton
		Me._tbToolbar_Button12 = New System.Windows.Forms.ToolStripButton
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileMailCreate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileDeleteMailCreate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTestMailCreate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCsvRead = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileMailDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDownloadDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMailBar2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMail = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMailSend = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMailReceive = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMailBar1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuMailSendReceive = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMailBar = New System.Windows.Forms.ToolStripSeparator
		Me.mnuMailSelectReceive = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewLogDisp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewBer1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewToolbar = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOptionsSetUp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOptionsDetailConfirm = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOptionsProgramUpDate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuInternetExplorer = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDownloadSelect = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuChangePassword = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtText = New System.Windows.Forms.TextBox
		Me.txtTo = New System.Windows.Forms.TextBox
		Me.txtFrom = New System.Windows.Forms.TextBox
		Me.txtSubject = New System.Windows.Forms.TextBox
		Me.fraMeisaiFrame = New System.Windows.Forms.GroupBox
		Me.tvTreeView = New System.Windows.Forms.TreeView
		Me.treeViewPanel = New System.Windows.Forms.Panel
		Me.listViewPanel = New System.Windows.Forms.Panel
		Me.lstListView = New System.Windows.Forms.ListView
		Me.tmrAutoRcv = New System.Windows.Forms.Timer(Me.components)
		Me.txtSearch = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.btnSearch = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.sbStatusBar.SuspendLayout()
		Me.tbToolbar.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.fraMeisaiFrame.SuspendLayout()
		Me.treeViewPanel.SuspendLayout()
		Me.listViewPanel.SuspendLayout()
		Me.SuspendLayout()
		'ImageList1
		'
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageList1.Images.SetKeyName(0, "ProgUpDate")
		Me.ImageList1.Images.SetKeyName(1, "Connection")
		Me.ImageList1.Images.SetKeyName(2, "NewMail")
		Me.ImageList1.Images.SetKeyName(3, "SendRcv")
		Me.ImageList1.Images.SetKeyName(4, "Trash")
		Me.ImageList1.Images.SetKeyName(5, "DelMail")
		Me.ImageList1.Images.SetKeyName(6, "Web")
		Me.ImageList1.Images.SetKeyName(7, "Read")
		Me.ImageList1.Images.SetKeyName(8, "SelRcv")
		'ImageList
		'
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.ImageList.Images.SetKeyName(0, "ROOT")
		Me.ImageList.Images.SetKeyName(1, "BOX")
		Me.ImageList.Images.SetKeyName(2, "SEND")
		Me.ImageList.Images.SetKeyName(3, "REGIST")
		Me.ImageList.Images.SetKeyName(4, "Rcv")
		Me.ImageList.Images.SetKeyName(5, "DownLoad")
		Me.ImageList.Images.SetKeyName(6, "Result")
		Me.ImageList.Images.SetKeyName(7, "Contact")
		Me.ImageList.Images.SetKeyName(8, "Folder")
		Me.ImageList.Images.SetKeyName(9, "Printer")
		Me.ImageList.Images.SetKeyName(10, "System")
		'sbStatusBar
		'
        Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.t, Me._sbStatusBar_Panel2, Me._sbStatusBar_Panel3})
		Me.sbStatusBar.Location = New System.Drawing.Point(0, 651)
		Me.sbStatusBar.Name = "sbStatusBar"
		Me.sbStatusBar.Size = New System.Drawing.Size(999, 25)
		Me.sbStatusBar.SizingGrip = False
		Me.sbStatusBar.TabIndex = 12
		'
		't
		'
		Me.t.AutoSize = False
		Me.t.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.t.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.t.Margin = New System.Windows.Forms.Padding(0)
		Me.t.Name = "t"
		Me.t.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
		Me.t.Size = New System.Drawing.Size(792, 25)
		Me.t.Spring = True
		Me.t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'_sbStatusBar_Panel2
		'
		Me._sbStatusBar_Panel2.AutoSize = False
		Me._sbStatusBar_Panel2.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._sbStatusBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._sbStatusBar_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._sbStatusBar_Panel2.Name = "_sbStatusBar_Panel2"
		Me._sbStatusBar_Panel2.Size = New System.Drawing.Size(96, 25)
		'
		'_sbStatusBar_Panel3
		'
		Me._sbStatusBar_Panel3.AutoSize = False
		Me._sbStatusBar_Panel3.BorderSides = CType(((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.None), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._sbStatusBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._sbStatusBar_Panel3.Margin = New System.Windows.Forms.Padding(0)
		Me._sbStatusBar_Panel3.Name = "_sbStatusBar_Panel3"
		Me._sbStatusBar_Panel3.Size = New System.Drawing.Size(96, 25)
		Me._sbStatusBar_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'tbToolbar
		'
		Me.tbToolbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbToolbar.AutoSize = False
		Me.tbToolbar.Dock = System.Windows.Forms.DockStyle.None
		Me.tbToolbar.ImageList = Me.ImageList1
		Me.tbToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tbToolbar_Button1, Me._tbToolbar_Button2, Me._tbToolbar_Button3, Me._tbToolbar_Button3_1, Me._tbToolbar_Button4, Me._tbToolbar_Button5, Me._tbToolbar_Button6, Me._tbToolbar_Button7, Me._tbToolbar_Button8, Me._tbToolbar_Button9, Me._tbToolbar_Button10, Me._tbToolbar_Button11, Me._tbToolbar_Button12})
		Me.tbToolbar.Location = New System.Drawing.Point(0, 24)
		Me.tbToolbar.Name = "tbToolbar"
		Me.tbToolbar.Size = New System.Drawing.Size(999, 55)
		Me.tbToolbar.TabIndex = 11
		'
		'_tbToolbar_Button1
		'
		Me._tbToolbar_Button1.AutoSize = False
		Me._tbToolbar_Button1.ImageKey = "NewMail"
		Me._tbToolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button1.Name = "_tbToolbar_Button1"
		Me._tbToolbar_Button1.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button1.Text = "新規ﾒｰﾙ作成"
		Me._tbToolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button1.ToolTipText = "データ送信電文を新規に作成します"
		'
		'_tbToolbar_Button2
		'
		Me._tbToolbar_Button2.AutoSize = False
		Me._tbToolbar_Button2.Enabled = False
		Me._tbToolbar_Button2.ImageKey = "DelMail"
		Me._tbToolbar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button2.Name = "_tbToolbar_Button2"
		Me._tbToolbar_Button2.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button2.Text = "取消ﾒｰﾙ作成"
		Me._tbToolbar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button2.ToolTipText = "データ取消電文を新規に作成します"
		'
		'_tbToolbar_Button3
		'
		Me._tbToolbar_Button3.AutoSize = False
		Me._tbToolbar_Button3.ImageKey = "SendRcv"
		Me._tbToolbar_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button3.Name = "_tbToolbar_Button3"
		Me._tbToolbar_Button3.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button3.Text = "ﾒｰﾙ送受信"
		Me._tbToolbar_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button3.ToolTipText = "ﾒｰﾙの送受信を実行します"
		'
		'_tbToolbar_Button3_1
		'
		Me._tbToolbar_Button3_1.AutoSize = False
		Me._tbToolbar_Button3_1.ImageKey = "SelRcv"
		Me._tbToolbar_Button3_1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button3_1.Name = "_tbToolbar_Button3_1"
		Me._tbToolbar_Button3_1.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button3_1.Text = "ﾒｰﾙ選択受信"
		Me._tbToolbar_Button3_1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button3_1.ToolTipText = "一覧で選択したﾒｰﾙのみ受信します"
		'
		'_tbToolbar_Button4
		'
		Me._tbToolbar_Button4.AutoSize = False
		Me._tbToolbar_Button4.Name = "_tbToolbar_Button4"
		Me._tbToolbar_Button4.Size = New System.Drawing.Size(6, 52)
		'
		'_tbToolbar_Button5
		'
		Me._tbToolbar_Button5.AutoSize = False
		Me._tbToolbar_Button5.ImageKey = "Trash"
		Me._tbToolbar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button5.Name = "_tbToolbar_Button5"
		Me._tbToolbar_Button5.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button5.Text = "ﾒｰﾙ削除"
		Me._tbToolbar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button5.ToolTipText = "指定されたﾒｰﾙを削除します"
		'
		'_tbToolbar_Button6
		'
		Me._tbToolbar_Button6.AutoSize = False
		Me._tbToolbar_Button6.Enabled = False
		Me._tbToolbar_Button6.ImageKey = "Connection"
		Me._tbToolbar_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button6.Name = "_tbToolbar_Button6"
		Me._tbToolbar_Button6.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button6.Text = "内容確認"
		Me._tbToolbar_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button6.ToolTipText = "指定ﾒｰﾙの添付ﾌｧｲﾙを他ｼｽﾃﾑで使用できます"
		'
		'_tbToolbar_Button7
		'
		Me._tbToolbar_Button7.AutoSize = False
		Me._tbToolbar_Button7.Name = "_tbToolbar_Button7"
		Me._tbToolbar_Button7.Size = New System.Drawing.Size(6, 52)
		'
		'_tbToolbar_Button8
		'
		Me._tbToolbar_Button8.AutoSize = False
		Me._tbToolbar_Button8.ImageKey = "ProgUpDate"
		Me._tbToolbar_Button8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button8.Name = "_tbToolbar_Button8"
		Me._tbToolbar_Button8.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button8.Text = "プログラム更新"
		Me._tbToolbar_Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button8.ToolTipText = "更新プログラムのダウンロードを行います"
		'
		'_tbToolbar_Button9
		'
		Me._tbToolbar_Button9.AutoSize = False
		Me._tbToolbar_Button9.Name = "_tbToolbar_Button9"
		Me._tbToolbar_Button9.Size = New System.Drawing.Size(6, 52)
		'
		'_tbToolbar_Button10
		'
		Me._tbToolbar_Button10.AutoSize = False
		Me._tbToolbar_Button10.ImageKey = "Web"
		Me._tbToolbar_Button10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button10.Name = "_tbToolbar_Button10"
		Me._tbToolbar_Button10.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button10.Text = "適正化Web表示"
		Me._tbToolbar_Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button10.ToolTipText = "InternetExplorerを起動させる画面を表示します"
		'
		'_tbToolbar_Button11
		'
		Me._tbToolbar_Button11.AutoSize = False
		Me._tbToolbar_Button11.ImageKey = "Read"
		Me._tbToolbar_Button11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button11.Name = "_tbToolbar_Button11"
		Me._tbToolbar_Button11.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button11.Text = "取込"
		Me._tbToolbar_Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button11.ToolTipText = "エントリー機能で作成したデータを取り込みます"
		Me._tbToolbar_Button11.Visible = False
		'
		'_tbToolbar_Button12
		'
		Me._tbToolbar_Button12.AutoSize = False
		Me._tbToolbar_Button12.Image = CType(resources.GetObject("_tbToolbar_Button12.Image"), System.Drawing.Image)
		Me._tbToolbar_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button12.Name = "_tbToolbar_Button12"
		Me._tbToolbar_Button12.Size = New System.Drawing.Size(89, 52)
		Me._tbToolbar_Button12.Text = "パスワード変更"
		Me._tbToolbar_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button12.ToolTipText = "パスワード変更画面を表示します"
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuMail, Me.mnuView, Me.mnuOptions, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(999, 24)
		Me.MainMenu1.TabIndex = 14
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileMailCreate, Me.mnuFileDeleteMailCreate, Me.mnuTestMailCreate, Me.mnuCsvRead, Me.mnuFileMailDelete, Me.mnuDownloadDelete, Me.mnuMailBar2, Me.mnuFileClose})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(57, 20)
		Me.mnuFile.Text = "ﾌｧｲﾙ(&F)"
		'
		'mnuFileMailCreate
		'
		Me.mnuFileMailCreate.Name = "mnuFileMailCreate"
		Me.mnuFileMailCreate.Size = New System.Drawing.Size(185, 22)
		Me.mnuFileMailCreate.Text = "新規ﾒｰﾙ作成(&N)"
		'
		'mnuFileDeleteMailCreate
		'
		Me.mnuFileDeleteMailCreate.Name = "mnuFileDeleteMailCreate"
		Me.mnuFileDeleteMailCreate.Size = New System.Drawing.Size(185, 22)
		Me.mnuFileDeleteMailCreate.Text = "取消ﾒｰﾙ作成(&C)"
		'
		'mnuTestMailCreate
		'
		Me.mnuTestMailCreate.Name = "mnuTestMailCreate"
		Me.mnuTestMailCreate.Size = New System.Drawing.Size(185, 22)
		Me.mnuTestMailCreate.Text = "ﾃｽﾄﾒｰﾙ作成(&T)"
		'
		'mnuCsvRead
		'
		Me.mnuCsvRead.Name = "mnuCsvRead"
		Me.mnuCsvRead.Size = New System.Drawing.Size(185, 22)
		Me.mnuCsvRead.Text = "取込(&F)"
		Me.mnuCsvRead.Visible = False
		'
		'mnuFileMailDelete
		'
		Me.mnuFileMailDelete.Name = "mnuFileMailDelete"
		Me.mnuFileMailDelete.Size = New System.Drawing.Size(185, 22)
		Me.mnuFileMailDelete.Text = "ﾒｰﾙ削除(&D)"
		'
		'mnuDownloadDelete
		'
		Me.mnuDownloadDelete.Name = "mnuDownloadDelete"
		Me.mnuDownloadDelete.Size = New System.Drawing.Size(185, 22)
		Me.mnuDownloadDelete.Text = "ﾀﾞｳﾝﾛｰﾄﾞ履歴削除(&R)"
		'
		'mnuMailBar2
		'
		Me.mnuMailBar2.Name = "mnuMailBar2"
		Me.mnuMailBar2.Size = New System.Drawing.Size(182, 6)
		'
		'mnuFileClose
		'
		Me.mnuFileClose.Name = "mnuFileClose"
		Me.mnuFileClose.Size = New System.Drawing.Size(185, 22)
		Me.mnuFileClose.Text = "閉じる(&X)"
		'
		'mnuMail
		'
		Me.mnuMail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMailSend, Me.mnuMailReceive, Me.mnuMailBar1, Me.mnuMailSendReceive, Me.mnuMailBar, Me.mnuMailSelectReceive})
		Me.mnuMail.Name = "mnuMail"
		Me.mnuMail.Size = New System.Drawing.Size(56, 20)
		Me.mnuMail.Text = "ﾒｰﾙ(&M)"
		'
		'mnuMailSend
		'
		Me.mnuMailSend.Name = "mnuMailSend"
		Me.mnuMailSend.Size = New System.Drawing.Size(151, 22)
		Me.mnuMailSend.Text = "ﾒｰﾙ送信(&S)"
		'
		'mnuMailReceive
		'
		Me.mnuMailReceive.Name = "mnuMailReceive"
		Me.mnuMailReceive.Size = New System.Drawing.Size(151, 22)
		Me.mnuMailReceive.Text = "ﾒｰﾙ受信(&R)"
		'
		'mnuMailBar1
		'
		Me.mnuMailBar1.Name = "mnuMailBar1"
		Me.mnuMailBar1.Size = New System.Drawing.Size(148, 6)
		'
		'mnuMailSendReceive
		'
		Me.mnuMailSendReceive.Name = "mnuMailSendReceive"
		Me.mnuMailSendReceive.Size = New System.Drawing.Size(151, 22)
		Me.mnuMailSendReceive.Text = "ﾒｰﾙ送受信(&B)"
		'
		'mnuMailBar
		'
		Me.mnuMailBar.Name = "mnuMailBar"
		Me.mnuMailBar.Size = New System.Drawing.Size(148, 6)
		'
		'mnuMailSelectReceive
		'
		Me.mnuMailSelectReceive.Name = "mnuMailSelectReceive"
		Me.mnuMailSelectReceive.Size = New System.Drawing.Size(151, 22)
		Me.mnuMailSelectReceive.Text = "ﾒｰﾙ選択受信(&I)"
		'
		'mnuView
		'
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewLogDisp, Me.mnuViewBer1, Me.mnuViewToolbar, Me.mnuViewStatusBar})
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(58, 20)
		Me.mnuView.Text = "表示(&V)"
		'
		'mnuViewLogDisp
		'
		Me.mnuViewLogDisp.Name = "mnuViewLogDisp"
		Me.mnuViewLogDisp.Size = New System.Drawing.Size(166, 22)
		Me.mnuViewLogDisp.Text = "送受信ログ表示(&L)"
		'
		'mnuViewBer1
		'
		Me.mnuViewBer1.Name = "mnuViewBer1"
		Me.mnuViewBer1.Size = New System.Drawing.Size(163, 6)
		'
		'mnuViewToolbar
		'
		Me.mnuViewToolbar.Checked = True
		Me.mnuViewToolbar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuViewToolbar.Name = "mnuViewToolbar"
		Me.mnuViewToolbar.Size = New System.Drawing.Size(166, 22)
		Me.mnuViewToolbar.Text = "ﾂｰﾙ ﾊﾞｰ(&T)"
		'
		'mnuViewStatusBar
		'
		Me.mnuViewStatusBar.Checked = True
		Me.mnuViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
		Me.mnuViewStatusBar.Size = New System.Drawing.Size(166, 22)
		Me.mnuViewStatusBar.Text = "ｽﾃｰﾀｽ ﾊﾞｰ(&B)"
		'
		'mnuOptions
		'
		Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsSetUp, Me.mnuOptionsDetailConfirm, Me.mnuOptionsProgramUpDate, Me.mnuInternetExplorer, Me.mnuDownloadSelect, Me.mnuChangePassword})
		Me.mnuOptions.Name = "mnuOptions"
		Me.mnuOptions.Size = New System.Drawing.Size(72, 20)
		Me.mnuOptions.Text = "ｵﾌﾟｼｮﾝ(&O)"
		'
		'mnuOptionsSetUp
		'
		Me.mnuOptionsSetUp.Name = "mnuOptionsSetUp"
		Me.mnuOptionsSetUp.Size = New System.Drawing.Size(203, 22)
		Me.mnuOptionsSetUp.Text = "環境設定情報(&E)"
		'
		'mnuOptionsDetailConfirm
		'
		Me.mnuOptionsDetailConfirm.Enabled = False
		Me.mnuOptionsDetailConfirm.Name = "mnuOptionsDetailConfirm"
		Me.mnuOptionsDetailConfirm.Size = New System.Drawing.Size(203, 22)
		Me.mnuOptionsDetailConfirm.Text = "内容確認(&K)"
		'
		'mnuOptionsProgramUpDate
		'
		Me.mnuOptionsProgramUpDate.Name = "mnuOptionsProgramUpDate"
		Me.mnuOptionsProgramUpDate.Size = New System.Drawing.Size(203, 22)
		Me.mnuOptionsProgramUpDate.Text = "プログラム更新(&P)"
		'
		'mnuInternetExplorer
		'
		Me.mnuInternetExplorer.Name = "mnuInternetExplorer"
		Me.mnuInternetExplorer.Size = New System.Drawing.Size(203, 22)
		Me.mnuInternetExplorer.Text = "適正化Web表示(&W)"
		'
		'mnuDownloadSelect
		'
		Me.mnuDownloadSelect.Name = "mnuDownloadSelect"
		Me.mnuDownloadSelect.Size = New System.Drawing.Size(203, 22)
		Me.mnuDownloadSelect.Text = "プログラム更新選択情報(&S)"
		'
		'mnuChangePassword
		'
		Me.mnuChangePassword.Name = "mnuChangePassword"
		Me.mnuChangePassword.Size = New System.Drawing.Size(203, 22)
		Me.mnuChangePassword.Text = "パスワード変更(&G)"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(60, 20)
		Me.mnuHelp.Text = "ﾍﾙﾌﾟ(&H)"
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Size = New System.Drawing.Size(156, 22)
		Me.mnuHelpAbout.Text = "ﾊﾞｰｼﾞｮﾝ情報(&A)"
		'
		'Timer1
		'
		Me.Timer1.Enabled = True
		Me.Timer1.Interval = 1
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(32, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(57, 17)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "宛先"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(32, 48)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(57, 17)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "送信者"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(32, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(69, 17)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = "Subject"
		'
		'txtText
		'
		Me.txtText.AcceptsReturn = True
		Me.txtText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtText.Location = New System.Drawing.Point(0, 68)
		Me.txtText.MaxLength = 0
		Me.txtText.Multiline = True
		Me.txtText.Name = "txtText"
		Me.txtText.ReadOnly = True
		Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtText.Size = New System.Drawing.Size(737, 151)
		Me.txtText.TabIndex = 2
		Me.txtText.TabStop = False
		Me.txtText.WordWrap = False
		'
		'txtTo
		'
		Me.txtTo.AcceptsReturn = True
		Me.txtTo.BackColor = System.Drawing.SystemColors.Control
		Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtTo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTo.Location = New System.Drawing.Point(120, 32)
		Me.txtTo.MaxLength = 0
		Me.txtTo.Name = "txtTo"
		Me.txtTo.ReadOnly = True
		Me.txtTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTo.Size = New System.Drawing.Size(345, 15)
		Me.txtTo.TabIndex = 6
		Me.txtTo.TabStop = False
		'
		'txtFrom
		'
		Me.txtFrom.AcceptsReturn = True
		Me.txtFrom.BackColor = System.Drawing.SystemColors.Control
		Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFrom.Location = New System.Drawing.Point(120, 48)
		Me.txtFrom.MaxLength = 0
		Me.txtFrom.Name = "txtFrom"
		Me.txtFrom.ReadOnly = True
		Me.txtFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFrom.Size = New System.Drawing.Size(345, 15)
		Me.txtFrom.TabIndex = 7
		Me.txtFrom.TabStop = False
		'
		'txtSubject
		'
		Me.txtSubject.AcceptsReturn = True
		Me.txtSubject.BackColor = System.Drawing.SystemColors.Control
		Me.txtSubject.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtSubject.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSubject.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSubject.Location = New System.Drawing.Point(120, 16)
		Me.txtSubject.MaxLength = 0
		Me.txtSubject.Name = "txtSubject"
		Me.txtSubject.ReadOnly = True
		Me.txtSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSubject.Size = New System.Drawing.Size(345, 15)
		Me.txtSubject.TabIndex = 8
		Me.txtSubject.TabStop = False
		'
		'fraMeisaiFrame
		'
		Me.fraMeisaiFrame.BackColor = System.Drawing.SystemColors.Control
		Me.fraMeisaiFrame.Controls.Add(Me.txtSubject)
		Me.fraMeisaiFrame.Controls.Add(Me.txtFrom)
		Me.fraMeisaiFrame.Controls.Add(Me.txtTo)
		Me.fraMeisaiFrame.Controls.Add(Me.txtText)
		Me.fraMeisaiFrame.Controls.Add(Me.Label1)
		Me.fraMeisaiFrame.Controls.Add(Me.Label4)
		Me.fraMeisaiFrame.Controls.Add(Me.Label3)
		Me.fraMeisaiFrame.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.fraMeisaiFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMeisaiFrame.Location = New System.Drawing.Point(256, 415)
		Me.fraMeisaiFrame.Name = "fraMeisaiFrame"
		Me.fraMeisaiFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMeisaiFrame.Size = New System.Drawing.Size(737, 227)
		Me.fraMeisaiFrame.TabIndex = 0
		Me.fraMeisaiFrame.TabStop = False
		'
		'tvTreeView
		'
		Me.tvTreeView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tvTreeView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tvTreeView.HideSelection = False
		Me.tvTreeView.ImageIndex = 2
		Me.tvTreeView.ImageList = Me.ImageList
		Me.tvTreeView.Indent = 25
		Me.tvTreeView.Location = New System.Drawing.Point(0, 0)
		Me.tvTreeView.Name = "tvTreeView"
		Me.tvTreeView.SelectedImageIndex = 2
		Me.tvTreeView.Size = New System.Drawing.Size(241, 554)
		Me.tvTreeView.TabIndex = 1
		'
		'treeViewPanel
		'
		Me.treeViewPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.treeViewPanel.Controls.Add(Me.tvTreeView)
		Me.treeViewPanel.Location = New System.Drawing.Point(5, 84)
		Me.treeViewPanel.Name = "treeViewPanel"
		Me.treeViewPanel.Size = New System.Drawing.Size(245, 558)
		Me.treeViewPanel.TabIndex = 15
		'
		'listViewPanel
		'
		Me.listViewPanel.Controls.Add(Me.lstListView)
		Me.listViewPanel.Location = New System.Drawing.Point(256, 116)
		Me.listViewPanel.Name = "listViewPanel"
		Me.listViewPanel.Size = New System.Drawing.Size(737, 296)
		Me.listViewPanel.TabIndex = 16
		'
		'lstListView
		'
		Me.lstListView.BackColor = System.Drawing.SystemColors.Window
		Me.lstListView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lstListView.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstListView.FullRowSelect = True
		Me.lstListView.GridLines = True
		Me.lstListView.HideSelection = False
		Me.lstListView.Location = New System.Drawing.Point(0, 0)
		Me.lstListView.MultiSelect = False
		Me.lstListView.Name = "lstListView"
		Me.lstListView.Size = New System.Drawing.Size(737, 296)
		Me.lstListView.TabIndex = 13
		Me.lstListView.TabStop = False
		Me.lstListView.UseCompatibleStateImageBehavior = False
		Me.lstListView.View = System.Windows.Forms.View.Details
		'
		'tmrAutoRcv
		'
		Me.tmrAutoRcv.Interval = 1
		'
		'txtSearch
		'
		Me.txtSearch.Location = New System.Drawing.Point(345, 85)
		Me.txtSearch.MaxLength = 80
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(499, 22)
		Me.txtSearch.TabIndex = 17
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(258, 90)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(87, 15)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "検索文字列"
		'
		'btnSearch
		'
		Me.btnSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnSearch.Location = New System.Drawing.Point(852, 84)
		Me.btnSearch.Name = "btnSearch"
		Me.btnSearch.Size = New System.Drawing.Size(55, 24)
		Me.btnSearch.TabIndex = 19
		Me.btnSearch.Text = "検索"
		Me.btnSearch.UseVisualStyleBackColor = True
		'
		'btnCancel
		'
		Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.btnCancel.Location = New System.Drawing.Point(913, 85)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(80, 23)
		Me.btnCancel.TabIndex = 20
		Me.btnCancel.Text = "キャンセル"
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'NAAG00
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(999, 676)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnSearch)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtSearch)
		Me.Controls.Add(Me.listViewPanel)
		Me.Controls.Add(Me.treeViewPanel)
		Me.Controls.Add(Me.sbStatusBar)
		Me.Controls.Add(Me.tbToolbar)
		Me.Controls.Add(Me.fraMeisaiFrame)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 41)
		Me.Name = "NAAG00"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "伝送通信ソフト"
		Me.sbStatusBar.ResumeLayout(False)
		Me.sbStatusBar.PerformLayout()
		Me.tbToolbar.ResumeLayout(False)
		Me.tbToolbar.PerformLayout()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.fraMeisaiFrame.ResumeLayout(False)
		Me.fraMeisaiFrame.PerformLayout()
		Me.treeViewPanel.ResumeLayout(False)
		Me.listViewPanel.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class

Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NAAG03
#Region "Windows フォーム デザイナーで必要です。"
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Private components As System.ComponentModel.IContainer
#End Region
#Region "Windows フォーム デザイナーで必要です。"
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtParam As System.Windows.Forms.TextBox
	Public WithEvents txtIFURL As System.Windows.Forms.TextBox
	Public WithEvents txtKakuNo As System.Windows.Forms.TextBox
	Public WithEvents txtSeirNo As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbt As System.Windows.Forms.TextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents ImageList As System.Windows.Forms.ImageList
	Public WithEvents _lstListViewAddFil_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lstListViewAddFil_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lstListViewAddFil_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lstListViewAddFil_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents lstListViewAddFil As System.Windows.Forms.ListView
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents txtNGErrorCD As System.Windows.Forms.TextBox
	Public WithEvents txtNGErrorIF As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents lstListView As System.Windows.Forms.ListView
	Public WithEvents _tbToolbar_Button1 As System.Windows.Forms.ToolStripButton
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	'この呼び出しはWindows フォーム デザイナで必要です。
	<DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG03))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtParam = New System.Windows.Forms.TextBox()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txtIFURL = New System.Windows.Forms.TextBox()
		Me.txtKakuNo = New System.Windows.Forms.TextBox()
		Me.txtSeirNo = New System.Windows.Forms.TextBox()
		Me.txtDenbnSbt = New System.Windows.Forms.TextBox()
		Me.txtText = New System.Windows.Forms.TextBox()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.lstListViewAddFil = New System.Windows.Forms.ListView()
		Me._lstListViewAddFil_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me._lstListViewAddFil_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me._lstListViewAddFil_ColumnHeader_3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me._lstListViewAddFil_ColumnHeader_4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.cmdExitEnd = New System.Windows.Forms.Button()
		Me.Frame3 = New System.Windows.Forms.GroupBox()
		Me.txtNGErrorCD = New System.Windows.Forms.TextBox()
		Me.txtNGErrorIF = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lstListView = New System.Windows.Forms.ListView()
		Me.tbToolbar = New System.Windows.Forms.ToolStrip()
		Me._tbToolbar_Button1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.tbToolbar.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtParam
		'
		Me.txtParam.AcceptsReturn = True
		Me.txtParam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtParam.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtParam.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtParam.Location = New System.Drawing.Point(120, 225)
		Me.txtParam.MaxLength = 0
		Me.txtParam.Name = "txtParam"
		Me.txtParam.ReadOnly = True
		Me.txtParam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtParam.Size = New System.Drawing.Size(505, 22)
		Me.txtParam.TabIndex = 16
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtIFURL)
		Me.Frame1.Controls.Add(Me.txtKakuNo)
		Me.Frame1.Controls.Add(Me.txtSeirNo)
		Me.Frame1.Controls.Add(Me.txtDenbnSbt)
		Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 510)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(507, 47)
		Me.Frame1.TabIndex = 9
		Me.Frame1.TabStop = False
		Me.Frame1.Visible = False
		'
		'txtIFURL
		'
		Me.txtIFURL.AcceptsReturn = True
		Me.txtIFURL.BackColor = System.Drawing.SystemColors.Window
		Me.txtIFURL.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIFURL.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIFURL.Location = New System.Drawing.Point(8, 32)
		Me.txtIFURL.MaxLength = 0
		Me.txtIFURL.Name = "txtIFURL"
		Me.txtIFURL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIFURL.Size = New System.Drawing.Size(491, 19)
		Me.txtIFURL.TabIndex = 19
		Me.txtIFURL.Visible = False
		'
		'txtKakuNo
		'
		Me.txtKakuNo.AcceptsReturn = True
		Me.txtKakuNo.BackColor = System.Drawing.SystemColors.Window
		Me.txtKakuNo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKakuNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtKakuNo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKakuNo.Location = New System.Drawing.Point(8, 12)
		Me.txtKakuNo.MaxLength = 0
		Me.txtKakuNo.Name = "txtKakuNo"
		Me.txtKakuNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKakuNo.Size = New System.Drawing.Size(121, 19)
		Me.txtKakuNo.TabIndex = 12
		Me.txtKakuNo.Visible = False
		'
		'txtSeirNo
		'
		Me.txtSeirNo.AcceptsReturn = True
		Me.txtSeirNo.BackColor = System.Drawing.SystemColors.Window
		Me.txtSeirNo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSeirNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtSeirNo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSeirNo.Location = New System.Drawing.Point(144, 12)
		Me.txtSeirNo.MaxLength = 0
		Me.txtSeirNo.Name = "txtSeirNo"
		Me.txtSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSeirNo.Size = New System.Drawing.Size(121, 19)
		Me.txtSeirNo.TabIndex = 11
		Me.txtSeirNo.Visible = False
		'
		'txtDenbnSbt
		'
		Me.txtDenbnSbt.AcceptsReturn = True
		Me.txtDenbnSbt.BackColor = System.Drawing.SystemColors.Window
		Me.txtDenbnSbt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDenbnSbt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtDenbnSbt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDenbnSbt.Location = New System.Drawing.Point(272, 12)
		Me.txtDenbnSbt.MaxLength = 0
		Me.txtDenbnSbt.Name = "txtDenbnSbt"
		Me.txtDenbnSbt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDenbnSbt.Size = New System.Drawing.Size(121, 19)
		Me.txtDenbnSbt.TabIndex = 10
		Me.txtDenbnSbt.Visible = False
		'
		'txtText
		'
		Me.txtText.AcceptsReturn = True
		Me.txtText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtText.Location = New System.Drawing.Point(8, 265)
		Me.txtText.MaxLength = 0
		Me.txtText.Multiline = True
		Me.txtText.Name = "txtText"
		Me.txtText.ReadOnly = True
		Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtText.Size = New System.Drawing.Size(617, 131)
		Me.txtText.TabIndex = 8
		Me.txtText.TabStop = False
		Me.txtText.WordWrap = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.lstListViewAddFil)
		Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(634, 219)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(111, 178)
		Me.Frame2.TabIndex = 6
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "拡張情報"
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
		Me.lstListViewAddFil.LargeImageList = Me.ImageList
		Me.lstListViewAddFil.Location = New System.Drawing.Point(6, 16)
		Me.lstListViewAddFil.Name = "lstListViewAddFil"
		Me.lstListViewAddFil.Size = New System.Drawing.Size(97, 154)
		Me.lstListViewAddFil.SmallImageList = Me.ImageList
		Me.lstListViewAddFil.TabIndex = 7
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
		'ImageList
		'
		Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList.TransparentColor = System.Drawing.Color.Red
		Me.ImageList.Images.SetKeyName(0, "CSVERR")
		Me.ImageList.Images.SetKeyName(1, "TRNINF")
		Me.ImageList.Images.SetKeyName(2, "OTHER")
		Me.ImageList.Images.SetKeyName(3, "Contact")
		'
		'cmdExitEnd
		'
		Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExitEnd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExitEnd.Location = New System.Drawing.Point(584, 512)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
		Me.cmdExitEnd.TabIndex = 5
		Me.cmdExitEnd.Text = "閉じる(&C)"
		Me.cmdExitEnd.UseVisualStyleBackColor = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.txtNGErrorCD)
		Me.Frame3.Controls.Add(Me.txtNGErrorIF)
		Me.Frame3.Controls.Add(Me.Label5)
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 401)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(737, 105)
		Me.Frame3.TabIndex = 0
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "エラー情報"
		'
		'txtNGErrorCD
		'
		Me.txtNGErrorCD.AcceptsReturn = True
		Me.txtNGErrorCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNGErrorCD.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNGErrorCD.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtNGErrorCD.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNGErrorCD.Location = New System.Drawing.Point(104, 16)
		Me.txtNGErrorCD.MaxLength = 0
		Me.txtNGErrorCD.Name = "txtNGErrorCD"
		Me.txtNGErrorCD.ReadOnly = True
		Me.txtNGErrorCD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNGErrorCD.Size = New System.Drawing.Size(105, 22)
		Me.txtNGErrorCD.TabIndex = 2
		Me.txtNGErrorCD.TabStop = False
		'
		'txtNGErrorIF
		'
		Me.txtNGErrorIF.AcceptsReturn = True
		Me.txtNGErrorIF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNGErrorIF.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNGErrorIF.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtNGErrorIF.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNGErrorIF.Location = New System.Drawing.Point(104, 48)
		Me.txtNGErrorIF.MaxLength = 0
		Me.txtNGErrorIF.Multiline = True
		Me.txtNGErrorIF.Name = "txtNGErrorIF"
		Me.txtNGErrorIF.ReadOnly = True
		Me.txtNGErrorIF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNGErrorIF.Size = New System.Drawing.Size(609, 49)
		Me.txtNGErrorIF.TabIndex = 1
		Me.txtNGErrorIF.TabStop = False
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 24)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(73, 17)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "ｴﾗｰｺｰﾄﾞ"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(89, 25)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "ｴﾗｰ詳細"
		'
		'lstListView
		'
		Me.lstListView.BackColor = System.Drawing.SystemColors.Window
		Me.lstListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lstListView.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstListView.FullRowSelect = True
		Me.lstListView.GridLines = True
		Me.lstListView.HideSelection = False
		Me.lstListView.Location = New System.Drawing.Point(8, 64)
		Me.lstListView.MultiSelect = False
		Me.lstListView.Name = "lstListView"
		Me.lstListView.Size = New System.Drawing.Size(737, 153)
		Me.lstListView.TabIndex = 13
		Me.lstListView.TabStop = False
		Me.lstListView.UseCompatibleStateImageBehavior = False
		Me.lstListView.View = System.Windows.Forms.View.Details
		'
		'tbToolbar
		'
		Me.tbToolbar.BackColor = System.Drawing.SystemColors.Control
		Me.tbToolbar.ImageList = Me.ImageList
		Me.tbToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tbToolbar_Button1, Me.ToolStripSeparator1})
		Me.tbToolbar.Location = New System.Drawing.Point(0, 0)
		Me.tbToolbar.Name = "tbToolbar"
		Me.tbToolbar.Size = New System.Drawing.Size(757, 55)
		Me.tbToolbar.TabIndex = 18
		'
		'_tbToolbar_Button1
		'
		Me._tbToolbar_Button1.AutoSize = False
		Me._tbToolbar_Button1.ImageKey = "Contact"
		Me._tbToolbar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolbar_Button1.Name = "_tbToolbar_Button1"
		Me._tbToolbar_Button1.Size = New System.Drawing.Size(80, 52)
		Me._tbToolbar_Button1.Text = "   添付確認   "
		Me._tbToolbar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolbar_Button1.ToolTipText = "指定ﾒｰﾙの添付ﾌｧｲﾙを他ｼｽﾃﾑで使用できます"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 229)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(161, 19)
		Me.Label6.TabIndex = 17
		Me.Label6.Text = "パラメータ情報"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(8, 181)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(201, 25)
		Me.Label9.TabIndex = 15
		Me.Label9.Text = "メール本文"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(10, 249)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(161, 25)
		Me.Label7.TabIndex = 14
		Me.Label7.Text = "メール情報"
		'
		'NAAG03
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(757, 559)
		Me.Controls.Add(Me.txtParam)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.txtText)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cmdExitEnd)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.lstListView)
		Me.Controls.Add(Me.tbToolbar)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.Label7)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAG03"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "送信連絡情報　メール詳細"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.tbToolbar.ResumeLayout(False)
		Me.tbToolbar.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents tbToolbar As System.Windows.Forms.ToolStrip
#End Region
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HanyoRJ
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナーで必要です。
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
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents HanyoRJ_txtDate As System.Windows.Forms.TextBox
	Public WithEvents HanyoRJ_txtSubject As System.Windows.Forms.TextBox
	Public WithEvents HanyoRJ_txtFrom As System.Windows.Forms.TextBox
	Public WithEvents HanyoRJ_txtTo As System.Windows.Forms.TextBox
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents lblRcvTotalSize As System.Windows.Forms.Label
	Public WithEvents lblRcvSize As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents lblRcvTotal As System.Windows.Forms.Label
	Public WithEvents lblRcv As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblDate As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblSubject As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblFrom As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblTo As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblTitle As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HanyoRJ))
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.HanyoRJ_txtDate = New System.Windows.Forms.TextBox
        Me.HanyoRJ_txtSubject = New System.Windows.Forms.TextBox
        Me.HanyoRJ_txtFrom = New System.Windows.Forms.TextBox
        Me.HanyoRJ_txtTo = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblRcvTotalSize = New System.Windows.Forms.Label
        Me.lblRcvSize = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblRcvTotal = New System.Windows.Forms.Label
        Me.lblRcv = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.HanyoSG02_lblDate = New System.Windows.Forms.Label
        Me.HanyoSG02_lblSubject = New System.Windows.Forms.Label
        Me.HanyoSG02_lblFrom = New System.Windows.Forms.Label
        Me.HanyoSG02_lblTo = New System.Windows.Forms.Label
        Me.HanyoSG02_lblTitle = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label11)
        Me.Frame1.Controls.Add(Me.Label10)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 162)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(605, 73)
        Me.Frame1.TabIndex = 23
        Me.Frame1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(262, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(229, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "累計 = 受信中バイト数 + 受信済バイト数"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(22, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(399, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "メール受信中サイズ　：　受信中バイト数　 （ 累計 ）　／　受信総バイト数"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(22, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(381, 13)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "メール受信中件数　：　　受信中件数 + 受信済件数　／　受信総件数"
        '
        'HanyoRJ_txtDate
        '
        Me.HanyoRJ_txtDate.AcceptsReturn = True
        Me.HanyoRJ_txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.HanyoRJ_txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HanyoRJ_txtDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HanyoRJ_txtDate.Location = New System.Drawing.Point(184, 382)
        Me.HanyoRJ_txtDate.MaxLength = 0
        Me.HanyoRJ_txtDate.Name = "HanyoRJ_txtDate"
        Me.HanyoRJ_txtDate.ReadOnly = True
        Me.HanyoRJ_txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoRJ_txtDate.Size = New System.Drawing.Size(305, 19)
        Me.HanyoRJ_txtDate.TabIndex = 9
        '
        'HanyoRJ_txtSubject
        '
        Me.HanyoRJ_txtSubject.AcceptsReturn = True
        Me.HanyoRJ_txtSubject.BackColor = System.Drawing.SystemColors.Window
        Me.HanyoRJ_txtSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HanyoRJ_txtSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HanyoRJ_txtSubject.Location = New System.Drawing.Point(184, 358)
        Me.HanyoRJ_txtSubject.MaxLength = 0
        Me.HanyoRJ_txtSubject.Name = "HanyoRJ_txtSubject"
        Me.HanyoRJ_txtSubject.ReadOnly = True
        Me.HanyoRJ_txtSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoRJ_txtSubject.Size = New System.Drawing.Size(305, 19)
        Me.HanyoRJ_txtSubject.TabIndex = 8
        '
        'HanyoRJ_txtFrom
        '
        Me.HanyoRJ_txtFrom.AcceptsReturn = True
        Me.HanyoRJ_txtFrom.BackColor = System.Drawing.SystemColors.Window
        Me.HanyoRJ_txtFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HanyoRJ_txtFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HanyoRJ_txtFrom.Location = New System.Drawing.Point(184, 334)
        Me.HanyoRJ_txtFrom.MaxLength = 0
        Me.HanyoRJ_txtFrom.Name = "HanyoRJ_txtFrom"
        Me.HanyoRJ_txtFrom.ReadOnly = True
        Me.HanyoRJ_txtFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoRJ_txtFrom.Size = New System.Drawing.Size(305, 19)
        Me.HanyoRJ_txtFrom.TabIndex = 7
        '
        'HanyoRJ_txtTo
        '
        Me.HanyoRJ_txtTo.AcceptsReturn = True
        Me.HanyoRJ_txtTo.BackColor = System.Drawing.SystemColors.Window
        Me.HanyoRJ_txtTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HanyoRJ_txtTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HanyoRJ_txtTo.Location = New System.Drawing.Point(184, 310)
        Me.HanyoRJ_txtTo.MaxLength = 0
        Me.HanyoRJ_txtTo.Name = "HanyoRJ_txtTo"
        Me.HanyoRJ_txtTo.ReadOnly = True
        Me.HanyoRJ_txtTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoRJ_txtTo.Size = New System.Drawing.Size(305, 19)
        Me.HanyoRJ_txtTo.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(408, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(23, 15)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "／"
        '
        'lblRcvTotalSize
        '
        Me.lblRcvTotalSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRcvTotalSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRcvTotalSize.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRcvTotalSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRcvTotalSize.Location = New System.Drawing.Point(426, 120)
        Me.lblRcvTotalSize.Name = "lblRcvTotalSize"
        Me.lblRcvTotalSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRcvTotalSize.Size = New System.Drawing.Size(109, 16)
        Me.lblRcvTotalSize.TabIndex = 20
        Me.lblRcvTotalSize.Text = "1,000,000,000"
        Me.lblRcvTotalSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRcvSize
        '
        Me.lblRcvSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRcvSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRcvSize.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRcvSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRcvSize.Location = New System.Drawing.Point(180, 120)
        Me.lblRcvSize.Name = "lblRcvSize"
        Me.lblRcvSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRcvSize.Size = New System.Drawing.Size(223, 16)
        Me.lblRcvSize.TabIndex = 19
        Me.lblRcvSize.Text = "1,000,000,000 (1,000,000,000)"
        Me.lblRcvSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(544, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(59, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "（Byte）"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(26, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(151, 15)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "メール受信中サイズ："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(308, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(23, 15)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "／"
        '
        'lblRcvTotal
        '
        Me.lblRcvTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRcvTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRcvTotal.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRcvTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRcvTotal.Location = New System.Drawing.Point(324, 86)
        Me.lblRcvTotal.Name = "lblRcvTotal"
        Me.lblRcvTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRcvTotal.Size = New System.Drawing.Size(67, 16)
        Me.lblRcvTotal.TabIndex = 15
        Me.lblRcvTotal.Text = "1,000"
        Me.lblRcvTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRcv
        '
        Me.lblRcv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRcv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRcv.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRcv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRcv.Location = New System.Drawing.Point(238, 86)
        Me.lblRcv.Name = "lblRcv"
        Me.lblRcv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRcv.Size = New System.Drawing.Size(67, 16)
        Me.lblRcv.TabIndex = 14
        Me.lblRcv.Text = "1,000"
        Me.lblRcv.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(398, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(41, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "（件）"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(26, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(139, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "メール受信中件数："
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(605, 25)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "メール選択受信状況"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(88, 413)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "status"
        '
        'HanyoSG02_lblDate
        '
        Me.HanyoSG02_lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.HanyoSG02_lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.HanyoSG02_lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HanyoSG02_lblDate.Location = New System.Drawing.Point(88, 386)
        Me.HanyoSG02_lblDate.Name = "HanyoSG02_lblDate"
        Me.HanyoSG02_lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoSG02_lblDate.Size = New System.Drawing.Size(81, 17)
        Me.HanyoSG02_lblDate.TabIndex = 4
        Me.HanyoSG02_lblDate.Text = "Date:"
        '
        'HanyoSG02_lblSubject
        '
        Me.HanyoSG02_lblSubject.BackColor = System.Drawing.SystemColors.Control
        Me.HanyoSG02_lblSubject.Cursor = System.Windows.Forms.Cursors.Default
        Me.HanyoSG02_lblSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HanyoSG02_lblSubject.Location = New System.Drawing.Point(88, 362)
        Me.HanyoSG02_lblSubject.Name = "HanyoSG02_lblSubject"
        Me.HanyoSG02_lblSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoSG02_lblSubject.Size = New System.Drawing.Size(81, 17)
        Me.HanyoSG02_lblSubject.TabIndex = 3
        Me.HanyoSG02_lblSubject.Text = "Subject:"
        '
        'HanyoSG02_lblFrom
        '
        Me.HanyoSG02_lblFrom.BackColor = System.Drawing.SystemColors.Control
        Me.HanyoSG02_lblFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.HanyoSG02_lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HanyoSG02_lblFrom.Location = New System.Drawing.Point(88, 338)
        Me.HanyoSG02_lblFrom.Name = "HanyoSG02_lblFrom"
        Me.HanyoSG02_lblFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoSG02_lblFrom.Size = New System.Drawing.Size(81, 17)
        Me.HanyoSG02_lblFrom.TabIndex = 2
        Me.HanyoSG02_lblFrom.Text = "From:"
        '
        'HanyoSG02_lblTo
        '
        Me.HanyoSG02_lblTo.BackColor = System.Drawing.SystemColors.Control
        Me.HanyoSG02_lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.HanyoSG02_lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HanyoSG02_lblTo.Location = New System.Drawing.Point(88, 314)
        Me.HanyoSG02_lblTo.Name = "HanyoSG02_lblTo"
        Me.HanyoSG02_lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoSG02_lblTo.Size = New System.Drawing.Size(81, 17)
        Me.HanyoSG02_lblTo.TabIndex = 1
        Me.HanyoSG02_lblTo.Text = "To:"
        '
        'HanyoSG02_lblTitle
        '
        Me.HanyoSG02_lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.HanyoSG02_lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.HanyoSG02_lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HanyoSG02_lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HanyoSG02_lblTitle.Location = New System.Drawing.Point(66, 278)
        Me.HanyoSG02_lblTitle.Name = "HanyoSG02_lblTitle"
        Me.HanyoSG02_lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HanyoSG02_lblTitle.Size = New System.Drawing.Size(449, 25)
        Me.HanyoSG02_lblTitle.TabIndex = 0
        Me.HanyoSG02_lblTitle.Text = "汎用データ受信処理"
        Me.HanyoSG02_lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(4, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(605, 91)
        Me.Label5.TabIndex = 22
        '
        'HanyoRJ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(613, 436)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.HanyoRJ_txtDate)
        Me.Controls.Add(Me.HanyoRJ_txtSubject)
        Me.Controls.Add(Me.HanyoRJ_txtFrom)
        Me.Controls.Add(Me.HanyoRJ_txtTo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblRcvTotalSize)
        Me.Controls.Add(Me.lblRcvSize)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblRcvTotal)
        Me.Controls.Add(Me.lblRcv)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.HanyoSG02_lblDate)
        Me.Controls.Add(Me.HanyoSG02_lblSubject)
        Me.Controls.Add(Me.HanyoSG02_lblFrom)
        Me.Controls.Add(Me.HanyoSG02_lblTo)
        Me.Controls.Add(Me.HanyoSG02_lblTitle)
        Me.Controls.Add(Me.Label5)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "HanyoRJ"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "メール選択受信状況"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

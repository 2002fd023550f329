<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class HanyoSG02
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents HanyoSG02_txtDate As System.Windows.Forms.TextBox
	Public WithEvents HanyoSG02_txtSubject As System.Windows.Forms.TextBox
	Public WithEvents HanyoSG02_txtFrom As System.Windows.Forms.TextBox
	Public WithEvents HanyoSG02_txtTo As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents lblSnd As System.Windows.Forms.Label
	Public WithEvents lblSndTotal As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblDate As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblSubject As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblFrom As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblTo As System.Windows.Forms.Label
	Public WithEvents HanyoSG02_lblTitle As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HanyoSG02))
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.HanyoSG02_txtDate = New System.Windows.Forms.TextBox()
		Me.HanyoSG02_txtSubject = New System.Windows.Forms.TextBox()
		Me.HanyoSG02_txtFrom = New System.Windows.Forms.TextBox()
		Me.HanyoSG02_txtTo = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.lblSnd = New System.Windows.Forms.Label()
		Me.lblSndTotal = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.HanyoSG02_lblDate = New System.Windows.Forms.Label()
		Me.HanyoSG02_lblSubject = New System.Windows.Forms.Label()
		Me.HanyoSG02_lblFrom = New System.Windows.Forms.Label()
		Me.HanyoSG02_lblTo = New System.Windows.Forms.Label()
		Me.HanyoSG02_lblTitle = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Label10)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 162)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(451, 41)
		Me.Frame1.TabIndex = 18
		Me.Frame1.TabStop = False
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(44, 16)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(372, 13)
		Me.Label10.TabIndex = 19
		Me.Label10.Text = "メール送信中件数　：　送信中件数 + 送信済件数　／　送信総件数"
		'
		'HanyoSG02_txtDate
		'
		Me.HanyoSG02_txtDate.AcceptsReturn = True
		Me.HanyoSG02_txtDate.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoSG02_txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoSG02_txtDate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoSG02_txtDate.Location = New System.Drawing.Point(128, 382)
		Me.HanyoSG02_txtDate.MaxLength = 0
		Me.HanyoSG02_txtDate.Name = "HanyoSG02_txtDate"
		Me.HanyoSG02_txtDate.ReadOnly = True
		Me.HanyoSG02_txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_txtDate.Size = New System.Drawing.Size(305, 19)
		Me.HanyoSG02_txtDate.TabIndex = 10
		'
		'HanyoSG02_txtSubject
		'
		Me.HanyoSG02_txtSubject.AcceptsReturn = True
		Me.HanyoSG02_txtSubject.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoSG02_txtSubject.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoSG02_txtSubject.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoSG02_txtSubject.Location = New System.Drawing.Point(128, 358)
		Me.HanyoSG02_txtSubject.MaxLength = 0
		Me.HanyoSG02_txtSubject.Name = "HanyoSG02_txtSubject"
		Me.HanyoSG02_txtSubject.ReadOnly = True
		Me.HanyoSG02_txtSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_txtSubject.Size = New System.Drawing.Size(305, 19)
		Me.HanyoSG02_txtSubject.TabIndex = 9
		'
		'HanyoSG02_txtFrom
		'
		Me.HanyoSG02_txtFrom.AcceptsReturn = True
		Me.HanyoSG02_txtFrom.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoSG02_txtFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoSG02_txtFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoSG02_txtFrom.Location = New System.Drawing.Point(128, 334)
		Me.HanyoSG02_txtFrom.MaxLength = 0
		Me.HanyoSG02_txtFrom.Name = "HanyoSG02_txtFrom"
		Me.HanyoSG02_txtFrom.ReadOnly = True
		Me.HanyoSG02_txtFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_txtFrom.Size = New System.Drawing.Size(305, 19)
		Me.HanyoSG02_txtFrom.TabIndex = 8
		'
		'HanyoSG02_txtTo
		'
		Me.HanyoSG02_txtTo.AcceptsReturn = True
		Me.HanyoSG02_txtTo.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoSG02_txtTo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoSG02_txtTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoSG02_txtTo.Location = New System.Drawing.Point(128, 310)
		Me.HanyoSG02_txtTo.MaxLength = 0
		Me.HanyoSG02_txtTo.Name = "HanyoSG02_txtTo"
		Me.HanyoSG02_txtTo.ReadOnly = True
		Me.HanyoSG02_txtTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_txtTo.Size = New System.Drawing.Size(305, 19)
		Me.HanyoSG02_txtTo.TabIndex = 6
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(6, 22)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(449, 25)
		Me.Label2.TabIndex = 16
		Me.Label2.Text = "メール送信状況"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(46, 104)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(139, 15)
		Me.Label3.TabIndex = 15
		Me.Label3.Text = "メール送信中件数："
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(368, 104)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(41, 15)
		Me.Label4.TabIndex = 14
		Me.Label4.Text = "（件）"
		'
		'lblSnd
		'
		Me.lblSnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblSnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSnd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblSnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSnd.Location = New System.Drawing.Point(212, 104)
		Me.lblSnd.Name = "lblSnd"
		Me.lblSnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSnd.Size = New System.Drawing.Size(67, 16)
		Me.lblSnd.TabIndex = 13
		Me.lblSnd.Text = "1,000"
		Me.lblSnd.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblSndTotal
		'
		Me.lblSndTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblSndTotal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSndTotal.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblSndTotal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSndTotal.Location = New System.Drawing.Point(298, 104)
		Me.lblSndTotal.Name = "lblSndTotal"
		Me.lblSndTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSndTotal.Size = New System.Drawing.Size(67, 16)
		Me.lblSndTotal.TabIndex = 12
		Me.lblSndTotal.Text = "1,000"
		Me.lblSndTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(282, 104)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(23, 15)
		Me.Label7.TabIndex = 11
		Me.Label7.Text = "／"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(32, 408)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(81, 17)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "status"
		'
		'HanyoSG02_lblDate
		'
		Me.HanyoSG02_lblDate.BackColor = System.Drawing.SystemColors.Control
		Me.HanyoSG02_lblDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.HanyoSG02_lblDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HanyoSG02_lblDate.Location = New System.Drawing.Point(32, 386)
		Me.HanyoSG02_lblDate.Name = "HanyoSG02_lblDate"
		Me.HanyoSG02_lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_lblDate.Size = New System.Drawing.Size(81, 17)
		Me.HanyoSG02_lblDate.TabIndex = 5
		Me.HanyoSG02_lblDate.Text = "Date:"
		'
		'HanyoSG02_lblSubject
		'
		Me.HanyoSG02_lblSubject.BackColor = System.Drawing.SystemColors.Control
		Me.HanyoSG02_lblSubject.Cursor = System.Windows.Forms.Cursors.Default
		Me.HanyoSG02_lblSubject.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HanyoSG02_lblSubject.Location = New System.Drawing.Point(32, 362)
		Me.HanyoSG02_lblSubject.Name = "HanyoSG02_lblSubject"
		Me.HanyoSG02_lblSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_lblSubject.Size = New System.Drawing.Size(81, 17)
		Me.HanyoSG02_lblSubject.TabIndex = 4
		Me.HanyoSG02_lblSubject.Text = "Subject:"
		'
		'HanyoSG02_lblFrom
		'
		Me.HanyoSG02_lblFrom.BackColor = System.Drawing.SystemColors.Control
		Me.HanyoSG02_lblFrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.HanyoSG02_lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HanyoSG02_lblFrom.Location = New System.Drawing.Point(32, 338)
		Me.HanyoSG02_lblFrom.Name = "HanyoSG02_lblFrom"
		Me.HanyoSG02_lblFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_lblFrom.Size = New System.Drawing.Size(81, 17)
		Me.HanyoSG02_lblFrom.TabIndex = 3
		Me.HanyoSG02_lblFrom.Text = "From:"
		'
		'HanyoSG02_lblTo
		'
		Me.HanyoSG02_lblTo.BackColor = System.Drawing.SystemColors.Control
		Me.HanyoSG02_lblTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.HanyoSG02_lblTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HanyoSG02_lblTo.Location = New System.Drawing.Point(32, 314)
		Me.HanyoSG02_lblTo.Name = "HanyoSG02_lblTo"
		Me.HanyoSG02_lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_lblTo.Size = New System.Drawing.Size(81, 17)
		Me.HanyoSG02_lblTo.TabIndex = 2
		Me.HanyoSG02_lblTo.Text = "To:"
		'
		'HanyoSG02_lblTitle
		'
		Me.HanyoSG02_lblTitle.BackColor = System.Drawing.SystemColors.Control
		Me.HanyoSG02_lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.HanyoSG02_lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.HanyoSG02_lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HanyoSG02_lblTitle.Location = New System.Drawing.Point(9, 282)
		Me.HanyoSG02_lblTitle.Name = "HanyoSG02_lblTitle"
		Me.HanyoSG02_lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoSG02_lblTitle.Size = New System.Drawing.Size(449, 25)
		Me.HanyoSG02_lblTitle.TabIndex = 0
		Me.HanyoSG02_lblTitle.Text = "汎用データ送信処理"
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
		Me.Label5.Size = New System.Drawing.Size(451, 91)
		Me.Label5.TabIndex = 17
		'
		'HanyoSG02
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(459, 440)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.HanyoSG02_txtDate)
		Me.Controls.Add(Me.HanyoSG02_txtSubject)
		Me.Controls.Add(Me.HanyoSG02_txtFrom)
		Me.Controls.Add(Me.HanyoSG02_txtTo)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.lblSnd)
		Me.Controls.Add(Me.lblSndTotal)
		Me.Controls.Add(Me.Label7)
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
		Me.Name = "HanyoSG02"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "メール送信状況"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HanyoRK
#Region "Windows フォーム デザイナで生成されたコード "
	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使って変更できます。
	'コード エディタを使って変更しないでください。
	Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents HanyoRK_txtDate As TextBox
	Public WithEvents HanyoRK_txtSubject As TextBox
	Public WithEvents HanyoRK_txtFrom As TextBox
	Public WithEvents HanyoRK_txtTo As TextBox
	Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblRcvTotal As Label
    Public WithEvents lblRcv As Label
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label1 As Label
    Public WithEvents HanyoSG02_lblDate As Label
    Public WithEvents HanyoSG02_lblSubject As Label
    Public WithEvents HanyoSG02_lblFrom As Label
    Public WithEvents HanyoSG02_lblTo As Label
    Public WithEvents HanyoSG02_lblTitle As Label
    Public WithEvents Label5 As Label
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HanyoRK))
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.HanyoRK_txtDate = New System.Windows.Forms.TextBox()
		Me.HanyoRK_txtSubject = New System.Windows.Forms.TextBox()
		Me.HanyoRK_txtFrom = New System.Windows.Forms.TextBox()
		Me.HanyoRK_txtTo = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.lblRcvTotal = New System.Windows.Forms.Label()
		Me.lblRcv = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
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
		Me.Frame1.Size = New System.Drawing.Size(605, 73)
		Me.Frame1.TabIndex = 23
		Me.Frame1.TabStop = False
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
		Me.Label10.Text = "メール削除中件数　：　　削除中件数 + 削除済件数　／　削除総件数"
		'
		'HanyoRK_txtDate
		'
		Me.HanyoRK_txtDate.AcceptsReturn = True
		Me.HanyoRK_txtDate.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoRK_txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoRK_txtDate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoRK_txtDate.Location = New System.Drawing.Point(184, 382)
		Me.HanyoRK_txtDate.MaxLength = 0
		Me.HanyoRK_txtDate.Name = "HanyoRK_txtDate"
		Me.HanyoRK_txtDate.ReadOnly = True
		Me.HanyoRK_txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoRK_txtDate.Size = New System.Drawing.Size(305, 19)
		Me.HanyoRK_txtDate.TabIndex = 9
		'
		'HanyoRK_txtSubject
		'
		Me.HanyoRK_txtSubject.AcceptsReturn = True
		Me.HanyoRK_txtSubject.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoRK_txtSubject.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoRK_txtSubject.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoRK_txtSubject.Location = New System.Drawing.Point(184, 358)
		Me.HanyoRK_txtSubject.MaxLength = 0
		Me.HanyoRK_txtSubject.Name = "HanyoRK_txtSubject"
		Me.HanyoRK_txtSubject.ReadOnly = True
		Me.HanyoRK_txtSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoRK_txtSubject.Size = New System.Drawing.Size(305, 19)
		Me.HanyoRK_txtSubject.TabIndex = 8
		'
		'HanyoRK_txtFrom
		'
		Me.HanyoRK_txtFrom.AcceptsReturn = True
		Me.HanyoRK_txtFrom.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoRK_txtFrom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoRK_txtFrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoRK_txtFrom.Location = New System.Drawing.Point(184, 334)
		Me.HanyoRK_txtFrom.MaxLength = 0
		Me.HanyoRK_txtFrom.Name = "HanyoRK_txtFrom"
		Me.HanyoRK_txtFrom.ReadOnly = True
		Me.HanyoRK_txtFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoRK_txtFrom.Size = New System.Drawing.Size(305, 19)
		Me.HanyoRK_txtFrom.TabIndex = 7
		'
		'HanyoRK_txtTo
		'
		Me.HanyoRK_txtTo.AcceptsReturn = True
		Me.HanyoRK_txtTo.BackColor = System.Drawing.SystemColors.Window
		Me.HanyoRK_txtTo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HanyoRK_txtTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HanyoRK_txtTo.Location = New System.Drawing.Point(184, 310)
		Me.HanyoRK_txtTo.MaxLength = 0
		Me.HanyoRK_txtTo.Name = "HanyoRK_txtTo"
		Me.HanyoRK_txtTo.ReadOnly = True
		Me.HanyoRK_txtTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HanyoRK_txtTo.Size = New System.Drawing.Size(305, 19)
		Me.HanyoRK_txtTo.TabIndex = 5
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
		Me.Label3.Text = "メール削除中件数："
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
		Me.Label2.Text = "メール選択削除状況"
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
		'HanyoRK
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(613, 436)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.HanyoRK_txtDate)
		Me.Controls.Add(Me.HanyoRK_txtSubject)
		Me.Controls.Add(Me.HanyoRK_txtFrom)
		Me.Controls.Add(Me.HanyoRK_txtTo)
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
		Me.Name = "HanyoRK"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "メール選択削除状況"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class

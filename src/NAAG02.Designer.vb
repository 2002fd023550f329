<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG02
#Region "Windows フォーム デザイナで生成されたコード "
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
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents txtEncPassword As System.Windows.Forms.TextBox
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents txtAnserInf As System.Windows.Forms.TextBox
	Public WithEvents txtKakuNo As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbt As System.Windows.Forms.TextBox
	Public WithEvents txtSeirNo As System.Windows.Forms.TextBox
	Public WithEvents txtDenbnSbtNm As System.Windows.Forms.TextBox
	Public WithEvents txtSrDate As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG02))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtEncPassword = New System.Windows.Forms.TextBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.cmdGoRun = New System.Windows.Forms.Button()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtAnserInf = New System.Windows.Forms.TextBox()
        Me.txtKakuNo = New System.Windows.Forms.TextBox()
        Me.txtDenbnSbt = New System.Windows.Forms.TextBox()
        Me.txtSeirNo = New System.Windows.Forms.TextBox()
        Me.txtDenbnSbtNm = New System.Windows.Forms.TextBox()
        Me.txtSrDate = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEncPassword
        '
        Me.txtEncPassword.AcceptsReturn = True
        Me.txtEncPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtEncPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEncPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEncPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEncPassword.Location = New System.Drawing.Point(16, 264)
        Me.txtEncPassword.MaxLength = 12
        Me.txtEncPassword.Name = "txtEncPassword"
        Me.txtEncPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEncPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEncPassword.Size = New System.Drawing.Size(609, 22)
        Me.txtEncPassword.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtEncPassword, "復号化のパスワードを入力して下さい。")
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.BackColor = System.Drawing.SystemColors.Control
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(8, 168)
        Me.Text2.MaxLength = 0
        Me.Text2.Multiline = True
        Me.Text2.Name = "Text2"
        Me.Text2.ReadOnly = True
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(617, 73)
        Me.Text2.TabIndex = 14
        Me.Text2.TabStop = False
        Me.Text2.Text = "メール受信時の指定されたパスワードでは復号化できませんでした。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再度、復号化するた" &
    "めに正しいパスワードを入力し、［復号実行］ボタンをクリックして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "なお、メール受信時の正しいパスワードを［環境設定情報］にも設定して下さい。"
        '
        'cmdGoRun
        '
        Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRun.Location = New System.Drawing.Point(320, 300)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
        Me.cmdGoRun.TabIndex = 2
        Me.cmdGoRun.Text = "復号実行"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(480, 300)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 3
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtAnserInf)
        Me.Frame1.Controls.Add(Me.txtKakuNo)
        Me.Frame1.Controls.Add(Me.txtDenbnSbt)
        Me.Frame1.Controls.Add(Me.txtSeirNo)
        Me.Frame1.Controls.Add(Me.txtDenbnSbtNm)
        Me.Frame1.Controls.Add(Me.txtSrDate)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(617, 153)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'txtAnserInf
        '
        Me.txtAnserInf.AcceptsReturn = True
        Me.txtAnserInf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAnserInf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnserInf.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAnserInf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnserInf.Location = New System.Drawing.Point(128, 114)
        Me.txtAnserInf.MaxLength = 0
        Me.txtAnserInf.Name = "txtAnserInf"
        Me.txtAnserInf.ReadOnly = True
        Me.txtAnserInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnserInf.Size = New System.Drawing.Size(225, 22)
        Me.txtAnserInf.TabIndex = 12
        Me.txtAnserInf.TabStop = False
        '
        'txtKakuNo
        '
        Me.txtKakuNo.AcceptsReturn = True
        Me.txtKakuNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtKakuNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKakuNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKakuNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKakuNo.Location = New System.Drawing.Point(400, -2)
        Me.txtKakuNo.MaxLength = 0
        Me.txtKakuNo.Name = "txtKakuNo"
        Me.txtKakuNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKakuNo.Size = New System.Drawing.Size(169, 19)
        Me.txtKakuNo.TabIndex = 11
        Me.txtKakuNo.Visible = False
        '
        'txtDenbnSbt
        '
        Me.txtDenbnSbt.AcceptsReturn = True
        Me.txtDenbnSbt.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenbnSbt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDenbnSbt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenbnSbt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDenbnSbt.Location = New System.Drawing.Point(224, -2)
        Me.txtDenbnSbt.MaxLength = 0
        Me.txtDenbnSbt.Name = "txtDenbnSbt"
        Me.txtDenbnSbt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDenbnSbt.Size = New System.Drawing.Size(169, 19)
        Me.txtDenbnSbt.TabIndex = 10
        Me.txtDenbnSbt.Visible = False
        '
        'txtSeirNo
        '
        Me.txtSeirNo.AcceptsReturn = True
        Me.txtSeirNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSeirNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSeirNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeirNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeirNo.Location = New System.Drawing.Point(128, 50)
        Me.txtSeirNo.MaxLength = 0
        Me.txtSeirNo.Name = "txtSeirNo"
        Me.txtSeirNo.ReadOnly = True
        Me.txtSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSeirNo.Size = New System.Drawing.Size(225, 22)
        Me.txtSeirNo.TabIndex = 6
        Me.txtSeirNo.TabStop = False
        '
        'txtDenbnSbtNm
        '
        Me.txtDenbnSbtNm.AcceptsReturn = True
        Me.txtDenbnSbtNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDenbnSbtNm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDenbnSbtNm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenbnSbtNm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDenbnSbtNm.Location = New System.Drawing.Point(128, 18)
        Me.txtDenbnSbtNm.MaxLength = 0
        Me.txtDenbnSbtNm.Name = "txtDenbnSbtNm"
        Me.txtDenbnSbtNm.ReadOnly = True
        Me.txtDenbnSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDenbnSbtNm.Size = New System.Drawing.Size(225, 22)
        Me.txtDenbnSbtNm.TabIndex = 5
        Me.txtDenbnSbtNm.TabStop = False
        '
        'txtSrDate
        '
        Me.txtSrDate.AcceptsReturn = True
        Me.txtSrDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSrDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSrDate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSrDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSrDate.Location = New System.Drawing.Point(128, 82)
        Me.txtSrDate.MaxLength = 0
        Me.txtSrDate.Name = "txtSrDate"
        Me.txtSrDate.ReadOnly = True
        Me.txtSrDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSrDate.Size = New System.Drawing.Size(225, 22)
        Me.txtSrDate.TabIndex = 4
        Me.txtSrDate.TabStop = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 25)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "状況/結果"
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
        Me.Label1.Size = New System.Drawing.Size(105, 25)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "管理番号"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "電文種別"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 25)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "処理日時"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(113, 49)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "パスワード"
        '
        'NAAG02
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(636, 349)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Controls.Add(Me.txtEncPassword)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG02"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "復号処理"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

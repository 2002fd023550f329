<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAGIN
#Region "Windows フォーム デザイナーで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナーで必要です。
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
	Public WithEvents cmbUserID As System.Windows.Forms.ComboBox
	Public WithEvents txtUserPassword As System.Windows.Forms.TextBox
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents lblUserID As System.Windows.Forms.Label
	Public WithEvents lblUserPassword As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.cmbUserID = New System.Windows.Forms.ComboBox()
		Me.txtUserPassword = New System.Windows.Forms.TextBox()
		Me.cmdGoRun = New System.Windows.Forms.Button()
		Me.cmdExitEnd = New System.Windows.Forms.Button()
		Me.lblUserID = New System.Windows.Forms.Label()
		Me.lblUserPassword = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lblUserID
		'
		Me.lblUserID.Location = New System.Drawing.Point(24, 27)
		Me.lblUserID.Name = "lblUserID"
		Me.lblUserID.Size = New System.Drawing.Size(120, 20)
		Me.lblUserID.TabIndex = 4
		Me.lblUserID.Text = "ユーザＩＤ"
		'
		'cmbUserID
		'
		Me.cmbUserID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbUserID.Location = New System.Drawing.Point(150, 24)
		Me.cmbUserID.Name = "cmbUserID"
		Me.cmbUserID.Size = New System.Drawing.Size(220, 23)
		Me.cmbUserID.TabIndex = 0
		'
		'lblUserPassword
		'
		Me.lblUserPassword.Location = New System.Drawing.Point(24, 67)
		Me.lblUserPassword.Name = "lblUserPassword"
		Me.lblUserPassword.Size = New System.Drawing.Size(120, 20)
		Me.lblUserPassword.TabIndex = 5
		Me.lblUserPassword.Text = "パスワード"
		'
		'txtUserPassword
		'
		Me.txtUserPassword.Location = New System.Drawing.Point(150, 64)
		Me.txtUserPassword.MaxLength = 30
		Me.txtUserPassword.Name = "txtUserPassword"
		Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtUserPassword.Size = New System.Drawing.Size(220, 22)
		Me.txtUserPassword.TabIndex = 1
		'
		'cmdGoRun
		'
		Me.cmdGoRun.Location = New System.Drawing.Point(96, 110)
		Me.cmdGoRun.Name = "cmdGoRun"
		Me.cmdGoRun.Size = New System.Drawing.Size(130, 36)
		Me.cmdGoRun.TabIndex = 2
		Me.cmdGoRun.Text = "ログイン(&O)"
		Me.cmdGoRun.UseVisualStyleBackColor = True
		'
		'cmdExitEnd
		'
		Me.cmdExitEnd.Location = New System.Drawing.Point(240, 110)
		Me.cmdExitEnd.Name = "cmdExitEnd"
		Me.cmdExitEnd.Size = New System.Drawing.Size(130, 36)
		Me.cmdExitEnd.TabIndex = 3
		Me.cmdExitEnd.Text = "キャンセル(&C)"
		Me.cmdExitEnd.UseVisualStyleBackColor = True
		'
		'NAAGIN
		'
		Me.AcceptButton = Me.cmdGoRun
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(400, 165)
		Me.Controls.Add(Me.lblUserID)
		Me.Controls.Add(Me.cmbUserID)
		Me.Controls.Add(Me.lblUserPassword)
		Me.Controls.Add(Me.txtUserPassword)
		Me.Controls.Add(Me.cmdGoRun)
		Me.Controls.Add(Me.cmdExitEnd)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NAAGIN"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ログイン"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class

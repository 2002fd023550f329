<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG11
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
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
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents txtTextSubject As System.Windows.Forms.TextBox
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents fraFrame01 As System.Windows.Forms.GroupBox
	Public WithEvents txtDembnSbtNm As System.Windows.Forms.TextBox
	Public WithEvents txtDeleteNo As System.Windows.Forms.TextBox
	Public WithEvents txtSeirNo As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG11))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdGoRun = New System.Windows.Forms.Button()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.fraFrame01 = New System.Windows.Forms.GroupBox()
        Me.txtTextSubject = New System.Windows.Forms.TextBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtDembnSbtNm = New System.Windows.Forms.TextBox()
        Me.txtDeleteNo = New System.Windows.Forms.TextBox()
        Me.txtSeirNo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.fraFrame01.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdGoRun
        '
        Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRun.Location = New System.Drawing.Point(376, 328)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
        Me.cmdGoRun.TabIndex = 3
        Me.cmdGoRun.Text = "登録"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(528, 328)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 4
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'fraFrame01
        '
        Me.fraFrame01.BackColor = System.Drawing.SystemColors.Control
        Me.fraFrame01.Controls.Add(Me.txtTextSubject)
        Me.fraFrame01.Controls.Add(Me.txtText)
        Me.fraFrame01.Controls.Add(Me.Label4)
        Me.fraFrame01.Controls.Add(Me.Label3)
        Me.fraFrame01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraFrame01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFrame01.Location = New System.Drawing.Point(8, 134)
        Me.fraFrame01.Name = "fraFrame01"
        Me.fraFrame01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFrame01.Size = New System.Drawing.Size(665, 185)
        Me.fraFrame01.TabIndex = 5
        Me.fraFrame01.TabStop = False
        '
        'txtTextSubject
        '
        Me.txtTextSubject.AcceptsReturn = True
        Me.txtTextSubject.BackColor = System.Drawing.SystemColors.Window
        Me.txtTextSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTextSubject.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTextSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTextSubject.Location = New System.Drawing.Point(8, 32)
        Me.txtTextSubject.MaxLength = 40
        Me.txtTextSubject.Name = "txtTextSubject"
        Me.txtTextSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTextSubject.Size = New System.Drawing.Size(649, 23)
        Me.txtTextSubject.TabIndex = 1
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.SystemColors.Window
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(8, 80)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtText.Size = New System.Drawing.Size(649, 89)
        Me.txtText.TabIndex = 2
        Me.txtText.WordWrap = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 25)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "備考･2"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 25)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "備考･1"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtDembnSbtNm)
        Me.Frame1.Controls.Add(Me.txtDeleteNo)
        Me.Frame1.Controls.Add(Me.txtSeirNo)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(665, 121)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "メールヘッダ情報"
        '
        'txtDembnSbtNm
        '
        Me.txtDembnSbtNm.AcceptsReturn = True
        Me.txtDembnSbtNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDembnSbtNm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDembnSbtNm.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDembnSbtNm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDembnSbtNm.Location = New System.Drawing.Point(176, 20)
        Me.txtDembnSbtNm.MaxLength = 0
        Me.txtDembnSbtNm.Name = "txtDembnSbtNm"
        Me.txtDembnSbtNm.ReadOnly = True
        Me.txtDembnSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDembnSbtNm.Size = New System.Drawing.Size(329, 23)
        Me.txtDembnSbtNm.TabIndex = 13
        Me.txtDembnSbtNm.TabStop = False
        Me.txtDembnSbtNm.Text = "データ取消電文"
        '
        'txtDeleteNo
        '
        Me.txtDeleteNo.AcceptsReturn = True
        Me.txtDeleteNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDeleteNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeleteNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDeleteNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeleteNo.Location = New System.Drawing.Point(176, 84)
        Me.txtDeleteNo.MaxLength = 0
        Me.txtDeleteNo.Name = "txtDeleteNo"
        Me.txtDeleteNo.ReadOnly = True
        Me.txtDeleteNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeleteNo.Size = New System.Drawing.Size(329, 23)
        Me.txtDeleteNo.TabIndex = 11
        Me.txtDeleteNo.TabStop = False
        '
        'txtSeirNo
        '
        Me.txtSeirNo.AcceptsReturn = True
        Me.txtSeirNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSeirNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSeirNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeirNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeirNo.Location = New System.Drawing.Point(176, 52)
        Me.txtSeirNo.MaxLength = 0
        Me.txtSeirNo.Name = "txtSeirNo"
        Me.txtSeirNo.ReadOnly = True
        Me.txtSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSeirNo.Size = New System.Drawing.Size(329, 23)
        Me.txtSeirNo.TabIndex = 7
        Me.txtSeirNo.TabStop = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(129, 25)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "取消対象整理番号"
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
        Me.Label1.Size = New System.Drawing.Size(129, 25)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "整理番号"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(161, 17)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "送信する電文種別"
        '
        'NAAG11
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(680, 376)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.fraFrame01)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG11"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "取消メール作成"
        Me.fraFrame01.ResumeLayout(False)
        Me.fraFrame01.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

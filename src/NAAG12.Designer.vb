<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NAAG12
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdGoRun As System.Windows.Forms.Button
    Public WithEvents cmdExitEnd As System.Windows.Forms.Button
    Public WithEvents txtTextSubject As System.Windows.Forms.TextBox
    Public WithEvents txtText As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents fraFrame01 As System.Windows.Forms.GroupBox
    Public WithEvents txtDembnSbtNm As System.Windows.Forms.TextBox
    Public WithEvents txtSeirNo As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG12))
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
        Me.txtSeirNo = New System.Windows.Forms.TextBox()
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
        Me.cmdGoRun.Location = New System.Drawing.Point(376, 290)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
        Me.cmdGoRun.TabIndex = 4
        Me.cmdGoRun.Text = "登録"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(528, 290)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 5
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
        Me.fraFrame01.Location = New System.Drawing.Point(8, 102)
        Me.fraFrame01.Name = "fraFrame01"
        Me.fraFrame01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFrame01.Size = New System.Drawing.Size(665, 177)
        Me.fraFrame01.TabIndex = 3
        Me.fraFrame01.TabStop = False
        '
        'txtTextSubject
        '
        Me.txtTextSubject.AcceptsReturn = True
        Me.txtTextSubject.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTextSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTextSubject.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTextSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTextSubject.Location = New System.Drawing.Point(8, 32)
        Me.txtTextSubject.MaxLength = 40
        Me.txtTextSubject.Name = "txtTextSubject"
        Me.txtTextSubject.ReadOnly = True
        Me.txtTextSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTextSubject.Size = New System.Drawing.Size(649, 23)
        Me.txtTextSubject.TabIndex = 1
        Me.txtTextSubject.TabStop = False
        Me.txtTextSubject.Text = "＜接続テスト用電文＞"
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(8, 80)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ReadOnly = True
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.Size = New System.Drawing.Size(649, 89)
        Me.txtText.TabIndex = 2
        Me.txtText.TabStop = False
        Me.txtText.Text = "接続確認用の電文です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "連合会より到達確認電文がエラーで返信さ" &
    "れます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "返信電文があれば" &
    "連合会サーバとの接続は問題ありません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 25)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "本文"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 25)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "件名"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtDembnSbtNm)
        Me.Frame1.Controls.Add(Me.txtSeirNo)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(665, 89)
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
        Me.txtDembnSbtNm.Location = New System.Drawing.Point(192, 20)
        Me.txtDembnSbtNm.MaxLength = 0
        Me.txtDembnSbtNm.Name = "txtDembnSbtNm"
        Me.txtDembnSbtNm.ReadOnly = True
        Me.txtDembnSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDembnSbtNm.Size = New System.Drawing.Size(329, 23)
        Me.txtDembnSbtNm.TabIndex = 11
        Me.txtDembnSbtNm.TabStop = False
        Me.txtDembnSbtNm.Text = "データ送信電文（テスト用）"
        '
        'txtSeirNo
        '
        Me.txtSeirNo.AcceptsReturn = True
        Me.txtSeirNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSeirNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSeirNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeirNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeirNo.Location = New System.Drawing.Point(192, 52)
        Me.txtSeirNo.MaxLength = 0
        Me.txtSeirNo.Name = "txtSeirNo"
        Me.txtSeirNo.ReadOnly = True
        Me.txtSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSeirNo.Size = New System.Drawing.Size(329, 23)
        Me.txtSeirNo.TabIndex = 7
        Me.txtSeirNo.TabStop = False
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
        'NAAG12
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(685, 344)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.fraFrame01)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(36, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG12"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "テストメール作成"
        Me.fraFrame01.ResumeLayout(False)
        Me.fraFrame01.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

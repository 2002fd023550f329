<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG61
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub
	'フォームは、コンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents optNSA01_2 As System.Windows.Forms.RadioButton
	Friend WithEvents optNSA01_1 As System.Windows.Forms.RadioButton
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents optNKA01_2 As System.Windows.Forms.RadioButton
	Friend WithEvents optNKA01_1 As System.Windows.Forms.RadioButton
	Public WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents optNCA01_2 As System.Windows.Forms.RadioButton
	Friend WithEvents optNCA01_1 As System.Windows.Forms.RadioButton
	Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents optNBA01_2 As System.Windows.Forms.RadioButton
	Friend WithEvents optNBA01_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Friend WithEvents optKAA01_2 As System.Windows.Forms.RadioButton
	Friend WithEvents optKAA01_1 As System.Windows.Forms.RadioButton
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
    Public WithEvents GroupBox3 As GroupBox
    Friend WithEvents optNPA01_2 As RadioButton
    Friend WithEvents optNPA01_1 As RadioButton
    Public optKinou() As System.Windows.Forms.RadioButton
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないで下さい。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG61))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optNSA01_2 = New System.Windows.Forms.RadioButton()
        Me.optNSA01_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optNKA01_2 = New System.Windows.Forms.RadioButton()
        Me.optNKA01_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.optNCA01_2 = New System.Windows.Forms.RadioButton()
        Me.optNCA01_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optNBA01_2 = New System.Windows.Forms.RadioButton()
        Me.optNBA01_1 = New System.Windows.Forms.RadioButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.optKAA01_2 = New System.Windows.Forms.RadioButton()
        Me.optKAA01_1 = New System.Windows.Forms.RadioButton()
        Me.cmdGoRun = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optNPA01_2 = New System.Windows.Forms.RadioButton()
        Me.optNPA01_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(405, 485)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(139, 45)
        Me.cmdExitEnd.TabIndex = 81
        Me.cmdExitEnd.Text = "キャンセル(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.optNSA01_2)
        Me.GroupBox2.Controls.Add(Me.optNSA01_1)
        Me.GroupBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(12, 243)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(532, 71)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "障害者総合支援エントリー機能"
        '
        'optNSA01_2
        '
        Me.optNSA01_2.AutoSize = True
        Me.optNSA01_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNSA01_2.Location = New System.Drawing.Point(28, 46)
        Me.optNSA01_2.Name = "optNSA01_2"
        Me.optNSA01_2.Size = New System.Drawing.Size(403, 17)
        Me.optNSA01_2.TabIndex = 42
        Me.optNSA01_2.Text = "プログラム更新対象（ダウンロード対象）のソフトとしない"
        Me.optNSA01_2.UseVisualStyleBackColor = True
        '
        'optNSA01_1
        '
        Me.optNSA01_1.AutoSize = True
        Me.optNSA01_1.Checked = True
        Me.optNSA01_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNSA01_1.Location = New System.Drawing.Point(28, 18)
        Me.optNSA01_1.Name = "optNSA01_1"
        Me.optNSA01_1.Size = New System.Drawing.Size(389, 17)
        Me.optNSA01_1.TabIndex = 41
        Me.optNSA01_1.TabStop = True
        Me.optNSA01_1.Text = "プログラム更新対象（ダウンロード対象）のソフトとする"
        Me.optNSA01_1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optNKA01_2)
        Me.GroupBox1.Controls.Add(Me.optNKA01_1)
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(532, 71)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "高額合算エントリー機能"
        '
        'optNKA01_2
        '
        Me.optNKA01_2.AutoSize = True
        Me.optNKA01_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNKA01_2.Location = New System.Drawing.Point(28, 46)
        Me.optNKA01_2.Name = "optNKA01_2"
        Me.optNKA01_2.Size = New System.Drawing.Size(403, 17)
        Me.optNKA01_2.TabIndex = 22
        Me.optNKA01_2.Text = "プログラム更新対象（ダウンロード対象）のソフトとしない"
        Me.optNKA01_2.UseVisualStyleBackColor = True
        '
        'optNKA01_1
        '
        Me.optNKA01_1.AutoSize = True
        Me.optNKA01_1.Checked = True
        Me.optNKA01_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNKA01_1.Location = New System.Drawing.Point(28, 18)
        Me.optNKA01_1.Name = "optNKA01_1"
        Me.optNKA01_1.Size = New System.Drawing.Size(389, 17)
        Me.optNKA01_1.TabIndex = 21
        Me.optNKA01_1.TabStop = True
        Me.optNKA01_1.Text = "プログラム更新対象（ダウンロード対象）のソフトとする"
        Me.optNKA01_1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.optNCA01_2)
        Me.GroupBox6.Controls.Add(Me.optNCA01_1)
        Me.GroupBox6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(12, 166)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(532, 71)
        Me.GroupBox6.TabIndex = 30
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "苦情相談エントリー機能"
        '
        'optNCA01_2
        '
        Me.optNCA01_2.AutoSize = True
        Me.optNCA01_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNCA01_2.Location = New System.Drawing.Point(28, 46)
        Me.optNCA01_2.Name = "optNCA01_2"
        Me.optNCA01_2.Size = New System.Drawing.Size(403, 17)
        Me.optNCA01_2.TabIndex = 32
        Me.optNCA01_2.Text = "プログラム更新対象（ダウンロード対象）のソフトとしない"
        Me.optNCA01_2.UseVisualStyleBackColor = True
        '
        'optNCA01_1
        '
        Me.optNCA01_1.AutoSize = True
        Me.optNCA01_1.Checked = True
        Me.optNCA01_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNCA01_1.Location = New System.Drawing.Point(28, 18)
        Me.optNCA01_1.Name = "optNCA01_1"
        Me.optNCA01_1.Size = New System.Drawing.Size(389, 17)
        Me.optNCA01_1.TabIndex = 31
        Me.optNCA01_1.TabStop = True
        Me.optNCA01_1.Text = "プログラム更新対象（ダウンロード対象）のソフトとする"
        Me.optNCA01_1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.optNBA01_2)
        Me.GroupBox4.Controls.Add(Me.optNBA01_1)
        Me.GroupBox4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(12, 320)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(532, 71)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "媒体暗号化ソフト"
        '
        'optNBA01_2
        '
        Me.optNBA01_2.AutoSize = True
        Me.optNBA01_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNBA01_2.Location = New System.Drawing.Point(28, 46)
        Me.optNBA01_2.Name = "optNBA01_2"
        Me.optNBA01_2.Size = New System.Drawing.Size(403, 17)
        Me.optNBA01_2.TabIndex = 52
        Me.optNBA01_2.Text = "プログラム更新対象（ダウンロード対象）のソフトとしない"
        Me.optNBA01_2.UseVisualStyleBackColor = True
        '
        'optNBA01_1
        '
        Me.optNBA01_1.AutoSize = True
        Me.optNBA01_1.Checked = True
        Me.optNBA01_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNBA01_1.Location = New System.Drawing.Point(28, 18)
        Me.optNBA01_1.Name = "optNBA01_1"
        Me.optNBA01_1.Size = New System.Drawing.Size(389, 17)
        Me.optNBA01_1.TabIndex = 51
        Me.optNBA01_1.TabStop = True
        Me.optNBA01_1.Text = "プログラム更新対象（ダウンロード対象）のソフトとする"
        Me.optNBA01_1.UseVisualStyleBackColor = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.optKAA01_2)
        Me.Frame2.Controls.Add(Me.optKAA01_1)
        Me.Frame2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 12)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(532, 71)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "給付実績検索システム"
        '
        'optKAA01_2
        '
        Me.optKAA01_2.AutoSize = True
        Me.optKAA01_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optKAA01_2.Location = New System.Drawing.Point(28, 46)
        Me.optKAA01_2.Name = "optKAA01_2"
        Me.optKAA01_2.Size = New System.Drawing.Size(403, 17)
        Me.optKAA01_2.TabIndex = 12
        Me.optKAA01_2.Text = "プログラム更新対象（ダウンロード対象）のソフトとしない"
        Me.optKAA01_2.UseVisualStyleBackColor = True
        '
        'optKAA01_1
        '
        Me.optKAA01_1.AutoSize = True
        Me.optKAA01_1.Checked = True
        Me.optKAA01_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optKAA01_1.Location = New System.Drawing.Point(28, 18)
        Me.optKAA01_1.Name = "optKAA01_1"
        Me.optKAA01_1.Size = New System.Drawing.Size(389, 17)
        Me.optKAA01_1.TabIndex = 11
        Me.optKAA01_1.TabStop = True
        Me.optKAA01_1.Text = "プログラム更新対象（ダウンロード対象）のソフトとする"
        Me.optKAA01_1.UseVisualStyleBackColor = True
        '
        'cmdGoRun
        '
        Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRun.Location = New System.Drawing.Point(238, 485)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(142, 45)
        Me.cmdGoRun.TabIndex = 80
        Me.cmdGoRun.Text = "保存"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.optNPA01_2)
        Me.GroupBox3.Controls.Add(Me.optNPA01_1)
        Me.GroupBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(12, 397)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(532, 71)
        Me.GroupBox3.TabIndex = 60
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "個人番号エントリー機能"
        '
        'optNPA01_2
        '
        Me.optNPA01_2.AutoSize = True
        Me.optNPA01_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNPA01_2.Location = New System.Drawing.Point(28, 46)
        Me.optNPA01_2.Name = "optNPA01_2"
        Me.optNPA01_2.Size = New System.Drawing.Size(403, 17)
        Me.optNPA01_2.TabIndex = 62
        Me.optNPA01_2.Text = "プログラム更新対象（ダウンロード対象）のソフトとしない"
        Me.optNPA01_2.UseVisualStyleBackColor = True
        '
        'optNPA01_1
        '
        Me.optNPA01_1.AutoSize = True
        Me.optNPA01_1.Checked = True
        Me.optNPA01_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNPA01_1.Location = New System.Drawing.Point(28, 18)
        Me.optNPA01_1.Name = "optNPA01_1"
        Me.optNPA01_1.Size = New System.Drawing.Size(389, 17)
        Me.optNPA01_1.TabIndex = 61
        Me.optNPA01_1.TabStop = True
        Me.optNPA01_1.Text = "プログラム更新対象（ダウンロード対象）のソフトとする"
        Me.optNPA01_1.UseVisualStyleBackColor = True
        '
        'NAAG61
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(556, 541)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG61"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "プログラム更新選択情報"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class

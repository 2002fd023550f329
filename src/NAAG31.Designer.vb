<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG31
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG31))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frameSansyo = New System.Windows.Forms.GroupBox()
        Me.lstListView = New System.Windows.Forms.ListView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.cmdMakeMail = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.sbStatusBar = New System.Windows.Forms.StatusStrip()
        Me.t = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbStatusBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._sbStatusBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.frameSansyo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.sbStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 14)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(965, 58)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(954, 44)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "高額合算エントリー機能　作成済データ一覧"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frameSansyo
        '
        Me.frameSansyo.Controls.Add(Me.lstListView)
        Me.frameSansyo.Location = New System.Drawing.Point(12, 78)
        Me.frameSansyo.Margin = New System.Windows.Forms.Padding(4)
        Me.frameSansyo.Name = "frameSansyo"
        Me.frameSansyo.Padding = New System.Windows.Forms.Padding(4)
        Me.frameSansyo.Size = New System.Drawing.Size(965, 324)
        Me.frameSansyo.TabIndex = 1
        Me.frameSansyo.TabStop = False
        '
        'lstListView
        '
        Me.lstListView.FullRowSelect = True
        Me.lstListView.GridLines = True
        Me.lstListView.HideSelection = False
        Me.lstListView.Location = New System.Drawing.Point(12, 27)
        Me.lstListView.Margin = New System.Windows.Forms.Padding(4)
        Me.lstListView.Name = "lstListView"
        Me.lstListView.Size = New System.Drawing.Size(941, 284)
        Me.lstListView.TabIndex = 1
        Me.lstListView.UseCompatibleStateImageBehavior = False
        Me.lstListView.View = System.Windows.Forms.View.Details
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdExitEnd)
        Me.GroupBox3.Controls.Add(Me.cmdMakeMail)
        Me.GroupBox3.Controls.Add(Me.cmdDelete)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 408)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(965, 60)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.Location = New System.Drawing.Point(842, 17)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.Size = New System.Drawing.Size(101, 29)
        Me.cmdExitEnd.TabIndex = 4
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'cmdMakeMail
        '
        Me.cmdMakeMail.Location = New System.Drawing.Point(728, 17)
        Me.cmdMakeMail.Name = "cmdMakeMail"
        Me.cmdMakeMail.Size = New System.Drawing.Size(101, 29)
        Me.cmdMakeMail.TabIndex = 3
        Me.cmdMakeMail.Text = "メール作成"
        Me.cmdMakeMail.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(614, 17)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(101, 29)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "削除"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.t, Me._sbStatusBar_Panel2, Me._sbStatusBar_Panel3})
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 480)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.Size = New System.Drawing.Size(988, 25)
        Me.sbStatusBar.SizingGrip = False
        Me.sbStatusBar.TabIndex = 13
        '
        't
        '
        Me.t.AutoSize = False
        Me.t.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.t.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.t.Margin = New System.Windows.Forms.Padding(0)
        Me.t.Name = "t"
        Me.t.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.t.Size = New System.Drawing.Size(781, 25)
        Me.t.Spring = True
        Me.t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_sbStatusBar_Panel2
        '
        Me._sbStatusBar_Panel2.AutoSize = False
        Me._sbStatusBar_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sbStatusBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbStatusBar_Panel2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._sbStatusBar_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._sbStatusBar_Panel2.Name = "_sbStatusBar_Panel2"
        Me._sbStatusBar_Panel2.Size = New System.Drawing.Size(96, 25)
        '
        '_sbStatusBar_Panel3
        '
        Me._sbStatusBar_Panel3.AutoSize = False
        Me._sbStatusBar_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._sbStatusBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._sbStatusBar_Panel3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._sbStatusBar_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._sbStatusBar_Panel3.Name = "_sbStatusBar_Panel3"
        Me._sbStatusBar_Panel3.Size = New System.Drawing.Size(96, 25)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'NAAG31
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 505)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.frameSansyo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG31"
        Me.ShowInTaskbar = False
        Me.Text = "エントリー機能データ取込"
        Me.GroupBox1.ResumeLayout(False)
        Me.frameSansyo.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.sbStatusBar.ResumeLayout(False)
        Me.sbStatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents frameSansyo As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lstListView As ListView
    Friend WithEvents Label1 As Label
    Public WithEvents sbStatusBar As StatusStrip
    Public WithEvents t As ToolStripStatusLabel
    Public WithEvents _sbStatusBar_Panel2 As ToolStripStatusLabel
    Public WithEvents _sbStatusBar_Panel3 As ToolStripStatusLabel
    Friend WithEvents cmdExitEnd As Button
    Friend WithEvents cmdMakeMail As Button
    Friend WithEvents cmdDelete As Button
    Friend WithEvents Timer1 As Timer
End Class

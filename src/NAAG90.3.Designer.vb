Partial Class NAAG90
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG90))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdUserDelete = New System.Windows.Forms.Button
        Me.cmdUserEdit = New System.Windows.Forms.Button
        Me.cmdUserAdd = New System.Windows.Forms.Button
        Me.lstListView = New System.Windows.Forms.ListView
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtInCsvFolder = New System.Windows.Forms.TextBox
        Me.cmdInCsvFolder = New System.Windows.Forms.Button
        Me.cmdOutCsvFolder = New System.Windows.Forms.Button
        Me.txtOutCsvFolder = New System.Windows.Forms.TextBox
        Me.chkKougakuSW = New System.Windows.Forms.CheckBox
        Me.txtKougakuFolder = New System.Windows.Forms.TextBox
        Me.chkKyufuSW = New System.Windows.Forms.CheckBox
        Me.cmdKougakuFolder = New System.Windows.Forms.Button
        Me.txtKyufuFolder = New System.Windows.Forms.TextBox
        Me.cmdKyufuFolder = New System.Windows.Forms.Button
        Me.cmdOutFixFolder = New System.Windows.Forms.Button
        Me.cmdInFixFolder = New System.Windows.Forms.Button
        Me.txtInFixFolder = New System.Windows.Forms.TextBox
        Me.chkUseConvSW = New System.Windows.Forms.CheckBox
        Me.chkUsePrintSW = New System.Windows.Forms.CheckBox
        Me.txtOutFixFolder = New System.Windows.Forms.TextBox
        Me.chkUseCsvSW = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblKougakuFolder = New System.Windows.Forms.Label
        Me.lblOutFixFolder = New System.Windows.Forms.Label
        Me.lblKyufuFolder = New System.Windows.Forms.Label
        Me.lblInFixFolder = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.chkUsePrintSWS = New System.Windows.Forms.CheckBox
        Me.chkUseConvSWS = New System.Windows.Forms.CheckBox
        Me.txtInFixFolderS = New System.Windows.Forms.TextBox
        Me.cmdInFixFolderS = New System.Windows.Forms.Button
        Me.chkKougakuSWS = New System.Windows.Forms.CheckBox
        Me.txtKougakuFolderS = New System.Windows.Forms.TextBox
        Me.cmdOutFixFolderS = New System.Windows.Forms.Button
        Me.cmdKyufuFolderS = New System.Windows.Forms.Button
        Me.cmdKougakuFolderS = New System.Windows.Forms.Button
        Me.txtKyufuFolderS = New System.Windows.Forms.TextBox
        Me.chkKyufuSWS = New System.Windows.Forms.CheckBox
        Me.cmdOutFileFolderS = New System.Windows.Forms.Button
        Me.cmdInFileFolderS = New System.Windows.Forms.Button
        Me.txtInFileFolderS = New System.Windows.Forms.TextBox
        Me.txtOutFileFolderS = New System.Windows.Forms.TextBox
        Me.txtOutFixFolderS = New System.Windows.Forms.TextBox
        Me.chkUseFileSWS = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblInFixFolderS = New System.Windows.Forms.Label
        Me.lblKyufuFolderS = New System.Windows.Forms.Label
        Me.lblOutFixFolderS = New System.Windows.Forms.Label
        Me.lblKougakuFolderS = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.txtInFileFolderN = New System.Windows.Forms.TextBox
        Me.chkUseCrSWN = New System.Windows.Forms.CheckBox
        Me.txtOutFileFolderN = New System.Windows.Forms.TextBox
        Me.cmdInFileFolderN = New System.Windows.Forms.Button
        Me.cmdOutFileFolderN = New System.Windows.Forms.Button
        Me.chkKyufuSWN = New System.Windows.Forms.CheckBox
        Me.txtKyufuFolderN = New System.Windows.Forms.TextBox
        Me.cmdKyufuFolderN = New System.Windows.Forms.Button
        Me.cmdOutFixFolderN = New System.Windows.Forms.Button
        Me.cmdInFixFolderN = New System.Windows.Forms.Button
        Me.txtInFixFolderN = New System.Windows.Forms.TextBox
        Me.chkUseConvSWN = New System.Windows.Forms.CheckBox
        Me.chkUsePrintSWN = New System.Windows.Forms.CheckBox
        Me.txtOutFixFolderN = New System.Windows.Forms.TextBox
        Me.chkUseFileSWN = New System.Windows.Forms.CheckBox
        Me.lblOutFileFolderN = New System.Windows.Forms.Label
        Me.lblInFileFolderN = New System.Windows.Forms.Label
        Me.lblOutFixFolderN = New System.Windows.Forms.Label
        Me.lblKyufuFolderN = New System.Windows.Forms.Label
        Me.lblInFixFolderN = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblHanteiDays1 = New System.Windows.Forms.Label
        Me.txtHanteiDays = New System.Windows.Forms.TextBox
        Me.lblHanteiDays = New System.Windows.Forms.Label
        Me.lblErrListCnt1 = New System.Windows.Forms.Label
        Me.txtErrListCnt = New System.Windows.Forms.TextBox
        Me.lblErrListCnt = New System.Windows.Forms.Label
        Me.chkUkeiSW = New System.Windows.Forms.CheckBox
        Me.cmdExitEnd = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.txtInFileFolderPS = New System.Windows.Forms.TextBox
        Me.txtOutFileFolderPS = New System.Windows.Forms.TextBox
        Me.lblOutFileFolderPS = New System.Windows.Forms.Label
        Me.lblInFileFolderPS = New System.Windows.Forms.Label
        Me.txtInFileFolderPH = New System.Windows.Forms.TextBox
        Me.txtOutFileFolderPH = New System.Windows.Forms.TextBox
        Me.lblOutFileFolderPH = New System.Windows.Forms.Label
        Me.lblInFileFolderPH = New System.Windows.Forms.Label
        Me.Frame5.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cmdUserDelete)
        Me.Frame2.Controls.Add(Me.cmdUserEdit)
        Me.Frame2.Controls.Add(Me.cmdUserAdd)
        Me.Frame2.Controls.Add(Me.lstListView)
        Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 405)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(817, 161)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "ユーザ情報"
        '
        'cmdUserDelete
        '
        Me.cmdUserDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUserDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUserDelete.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUserDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUserDelete.Location = New System.Drawing.Point(648, 104)
        Me.cmdUserDelete.Name = "cmdUserDelete"
        Me.cmdUserDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUserDelete.Size = New System.Drawing.Size(145, 33)
        Me.cmdUserDelete.TabIndex = 14
        Me.cmdUserDelete.Text = "削除"
        Me.cmdUserDelete.UseVisualStyleBackColor = False
        '
        'cmdUserEdit
        '
        Me.cmdUserEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUserEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUserEdit.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUserEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUserEdit.Location = New System.Drawing.Point(648, 64)
        Me.cmdUserEdit.Name = "cmdUserEdit"
        Me.cmdUserEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUserEdit.Size = New System.Drawing.Size(145, 33)
        Me.cmdUserEdit.TabIndex = 13
        Me.cmdUserEdit.Text = "修正"
        Me.cmdUserEdit.UseVisualStyleBackColor = False
        '
        'cmdUserAdd
        '
        Me.cmdUserAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUserAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUserAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUserAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUserAdd.Location = New System.Drawing.Point(648, 24)
        Me.cmdUserAdd.Name = "cmdUserAdd"
        Me.cmdUserAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUserAdd.Size = New System.Drawing.Size(145, 33)
        Me.cmdUserAdd.TabIndex = 12
        Me.cmdUserAdd.Text = "追加"
        Me.cmdUserAdd.UseVisualStyleBackColor = False
        '
        'lstListView
        '
        Me.lstListView.BackColor = System.Drawing.SystemColors.Window
        Me.lstListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstListView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstListView.FullRowSelect = True
        Me.lstListView.GridLines = True
        Me.lstListView.HideSelection = False
        Me.lstListView.Location = New System.Drawing.Point(16, 16)
        Me.lstListView.MultiSelect = False
        Me.lstListView.Name = "lstListView"
        Me.lstListView.Size = New System.Drawing.Size(609, 137)
        Me.lstListView.TabIndex = 25
        Me.lstListView.TabStop = False
        Me.lstListView.UseCompatibleStateImageBehavior = False
        Me.lstListView.View = System.Windows.Forms.View.Details
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtInCsvFolder)
        Me.Frame1.Controls.Add(Me.cmdInCsvFolder)
        Me.Frame1.Controls.Add(Me.cmdOutCsvFolder)
        Me.Frame1.Controls.Add(Me.txtOutCsvFolder)
        Me.Frame1.Controls.Add(Me.chkKougakuSW)
        Me.Frame1.Controls.Add(Me.txtKougakuFolder)
        Me.Frame1.Controls.Add(Me.chkKyufuSW)
        Me.Frame1.Controls.Add(Me.cmdKougakuFolder)
        Me.Frame1.Controls.Add(Me.txtKyufuFolder)
        Me.Frame1.Controls.Add(Me.cmdKyufuFolder)
        Me.Frame1.Controls.Add(Me.cmdOutFixFolder)
        Me.Frame1.Controls.Add(Me.cmdInFixFolder)
        Me.Frame1.Controls.Add(Me.txtInFixFolder)
        Me.Frame1.Controls.Add(Me.chkUseConvSW)
        Me.Frame1.Controls.Add(Me.chkUsePrintSW)
        Me.Frame1.Controls.Add(Me.txtOutFixFolder)
        Me.Frame1.Controls.Add(Me.chkUseCsvSW)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.lblKougakuFolder)
        Me.Frame1.Controls.Add(Me.lblOutFixFolder)
        Me.Frame1.Controls.Add(Me.lblKyufuFolder)
        Me.Frame1.Controls.Add(Me.lblInFixFolder)
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(800, 353)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "使用する機能"
        '
        'txtInCsvFolder
        '
        Me.txtInCsvFolder.AcceptsReturn = True
        Me.txtInCsvFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInCsvFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInCsvFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInCsvFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInCsvFolder.Location = New System.Drawing.Point(208, 24)
        Me.txtInCsvFolder.MaxLength = 0
        Me.txtInCsvFolder.Name = "txtInCsvFolder"
        Me.txtInCsvFolder.ReadOnly = True
        Me.txtInCsvFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInCsvFolder.Size = New System.Drawing.Size(585, 22)
        Me.txtInCsvFolder.TabIndex = 22
        Me.txtInCsvFolder.TabStop = False
        Me.txtInCsvFolder.Text = "Text1"
        '
        'cmdInCsvFolder
        '
        Me.cmdInCsvFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInCsvFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInCsvFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInCsvFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInCsvFolder.Location = New System.Drawing.Point(120, 24)
        Me.cmdInCsvFolder.Name = "cmdInCsvFolder"
        Me.cmdInCsvFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInCsvFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdInCsvFolder.TabIndex = 2
        Me.cmdInCsvFolder.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdInCsvFolder.UseVisualStyleBackColor = False
        '
        'cmdOutCsvFolder
        '
        Me.cmdOutCsvFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutCsvFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutCsvFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutCsvFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutCsvFolder.Location = New System.Drawing.Point(120, 56)
        Me.cmdOutCsvFolder.Name = "cmdOutCsvFolder"
        Me.cmdOutCsvFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutCsvFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutCsvFolder.TabIndex = 3
        Me.cmdOutCsvFolder.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdOutCsvFolder.UseVisualStyleBackColor = False
        '
        'txtOutCsvFolder
        '
        Me.txtOutCsvFolder.AcceptsReturn = True
        Me.txtOutCsvFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutCsvFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutCsvFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutCsvFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutCsvFolder.Location = New System.Drawing.Point(208, 56)
        Me.txtOutCsvFolder.MaxLength = 0
        Me.txtOutCsvFolder.Name = "txtOutCsvFolder"
        Me.txtOutCsvFolder.ReadOnly = True
        Me.txtOutCsvFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutCsvFolder.Size = New System.Drawing.Size(585, 22)
        Me.txtOutCsvFolder.TabIndex = 21
        Me.txtOutCsvFolder.TabStop = False
        Me.txtOutCsvFolder.Text = "Text1"
        '
        'chkKougakuSW
        '
        Me.chkKougakuSW.BackColor = System.Drawing.SystemColors.Control
        Me.chkKougakuSW.Checked = True
        Me.chkKougakuSW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKougakuSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKougakuSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKougakuSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKougakuSW.Location = New System.Drawing.Point(16, 97)
        Me.chkKougakuSW.Name = "chkKougakuSW"
        Me.chkKougakuSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKougakuSW.Size = New System.Drawing.Size(336, 20)
        Me.chkKougakuSW.TabIndex = 4
        Me.chkKougakuSW.Text = "高額合算（国保データ）解凍保存機能を使用する"
        Me.chkKougakuSW.UseVisualStyleBackColor = False
        '
        'txtKougakuFolder
        '
        Me.txtKougakuFolder.AcceptsReturn = True
        Me.txtKougakuFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKougakuFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKougakuFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKougakuFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKougakuFolder.Location = New System.Drawing.Point(208, 123)
        Me.txtKougakuFolder.MaxLength = 0
        Me.txtKougakuFolder.Name = "txtKougakuFolder"
        Me.txtKougakuFolder.ReadOnly = True
        Me.txtKougakuFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKougakuFolder.Size = New System.Drawing.Size(585, 22)
        Me.txtKougakuFolder.TabIndex = 18
        Me.txtKougakuFolder.TabStop = False
        Me.txtKougakuFolder.Text = "Text1"
        '
        'chkKyufuSW
        '
        Me.chkKyufuSW.BackColor = System.Drawing.SystemColors.Control
        Me.chkKyufuSW.Checked = True
        Me.chkKyufuSW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKyufuSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKyufuSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKyufuSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKyufuSW.Location = New System.Drawing.Point(16, 286)
        Me.chkKyufuSW.Name = "chkKyufuSW"
        Me.chkKyufuSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKyufuSW.Size = New System.Drawing.Size(305, 20)
        Me.chkKyufuSW.TabIndex = 10
        Me.chkKyufuSW.Text = "給付実績情報表示機能を使用する"
        Me.chkKyufuSW.UseVisualStyleBackColor = False
        '
        'cmdKougakuFolder
        '
        Me.cmdKougakuFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKougakuFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKougakuFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKougakuFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKougakuFolder.Location = New System.Drawing.Point(120, 123)
        Me.cmdKougakuFolder.Name = "cmdKougakuFolder"
        Me.cmdKougakuFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKougakuFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdKougakuFolder.TabIndex = 5
        Me.cmdKougakuFolder.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdKougakuFolder.UseVisualStyleBackColor = False
        '
        'txtKyufuFolder
        '
        Me.txtKyufuFolder.AcceptsReturn = True
        Me.txtKyufuFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKyufuFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKyufuFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKyufuFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKyufuFolder.Location = New System.Drawing.Point(208, 312)
        Me.txtKyufuFolder.MaxLength = 0
        Me.txtKyufuFolder.Name = "txtKyufuFolder"
        Me.txtKyufuFolder.ReadOnly = True
        Me.txtKyufuFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKyufuFolder.Size = New System.Drawing.Size(585, 22)
        Me.txtKyufuFolder.TabIndex = 18
        Me.txtKyufuFolder.TabStop = False
        Me.txtKyufuFolder.Text = "Text1"
        '
        'cmdKyufuFolder
        '
        Me.cmdKyufuFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKyufuFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKyufuFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKyufuFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKyufuFolder.Location = New System.Drawing.Point(120, 312)
        Me.cmdKyufuFolder.Name = "cmdKyufuFolder"
        Me.cmdKyufuFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKyufuFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdKyufuFolder.TabIndex = 11
        Me.cmdKyufuFolder.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdKyufuFolder.UseVisualStyleBackColor = False
        '
        'cmdOutFixFolder
        '
        Me.cmdOutFixFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutFixFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutFixFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutFixFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutFixFolder.Location = New System.Drawing.Point(120, 250)
        Me.cmdOutFixFolder.Name = "cmdOutFixFolder"
        Me.cmdOutFixFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutFixFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutFixFolder.TabIndex = 9
        Me.cmdOutFixFolder.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdOutFixFolder.UseVisualStyleBackColor = False
        '
        'cmdInFixFolder
        '
        Me.cmdInFixFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInFixFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInFixFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInFixFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInFixFolder.Location = New System.Drawing.Point(120, 218)
        Me.cmdInFixFolder.Name = "cmdInFixFolder"
        Me.cmdInFixFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInFixFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdInFixFolder.TabIndex = 8
        Me.cmdInFixFolder.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdInFixFolder.UseVisualStyleBackColor = False
        '
        'txtInFixFolder
        '
        Me.txtInFixFolder.AcceptsReturn = True
        Me.txtInFixFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFixFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFixFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFixFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFixFolder.Location = New System.Drawing.Point(208, 218)
        Me.txtInFixFolder.MaxLength = 0
        Me.txtInFixFolder.Name = "txtInFixFolder"
        Me.txtInFixFolder.ReadOnly = True
        Me.txtInFixFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFixFolder.Size = New System.Drawing.Size(585, 22)
        Me.txtInFixFolder.TabIndex = 68
        Me.txtInFixFolder.TabStop = False
        Me.txtInFixFolder.Text = "Text1"
        '
        'chkUseConvSW
        '
        Me.chkUseConvSW.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseConvSW.Checked = True
        Me.chkUseConvSW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseConvSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseConvSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseConvSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseConvSW.Location = New System.Drawing.Point(16, 194)
        Me.chkUseConvSW.Name = "chkUseConvSW"
        Me.chkUseConvSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseConvSW.Size = New System.Drawing.Size(361, 25)
        Me.chkUseConvSW.TabIndex = 7
        Me.chkUseConvSW.Text = "ファイル形式変換機能を使用する"
        Me.chkUseConvSW.UseVisualStyleBackColor = False
        '
        'chkUsePrintSW
        '
        Me.chkUsePrintSW.BackColor = System.Drawing.SystemColors.Control
        Me.chkUsePrintSW.Checked = True
        Me.chkUsePrintSW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUsePrintSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUsePrintSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUsePrintSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUsePrintSW.Location = New System.Drawing.Point(16, 161)
        Me.chkUsePrintSW.Name = "chkUsePrintSW"
        Me.chkUsePrintSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUsePrintSW.Size = New System.Drawing.Size(349, 25)
        Me.chkUsePrintSW.TabIndex = 6
        Me.chkUsePrintSW.Text = "高額合算（介護データ）帳票印刷機能を使用する"
        Me.chkUsePrintSW.UseVisualStyleBackColor = False
        '
        'txtOutFixFolder
        '
        Me.txtOutFixFolder.AcceptsReturn = True
        Me.txtOutFixFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFixFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFixFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFixFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFixFolder.Location = New System.Drawing.Point(208, 250)
        Me.txtOutFixFolder.MaxLength = 0
        Me.txtOutFixFolder.Name = "txtOutFixFolder"
        Me.txtOutFixFolder.ReadOnly = True
        Me.txtOutFixFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFixFolder.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFixFolder.TabIndex = 17
        Me.txtOutFixFolder.TabStop = False
        Me.txtOutFixFolder.Text = "Text1"
        '
        'chkUseCsvSW
        '
        Me.chkUseCsvSW.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseCsvSW.Checked = True
        Me.chkUseCsvSW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseCsvSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseCsvSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseCsvSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseCsvSW.Location = New System.Drawing.Point(16, 64)
        Me.chkUseCsvSW.Name = "chkUseCsvSW"
        Me.chkUseCsvSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseCsvSW.Size = New System.Drawing.Size(225, 23)
        Me.chkUseCsvSW.TabIndex = 100
        Me.chkUseCsvSW.TabStop = False
        Me.chkUseCsvSW.Text = "解凍保存機能を使用する"
        Me.chkUseCsvSW.UseVisualStyleBackColor = False
        Me.chkUseCsvSW.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(32, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(137, 25)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "出力ﾌｫﾙﾀﾞ"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(19, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(137, 25)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "CSV入力ﾌｫﾙﾀﾞ"
        '
        'lblKougakuFolder
        '
        Me.lblKougakuFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblKougakuFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKougakuFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKougakuFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKougakuFolder.Location = New System.Drawing.Point(40, 131)
        Me.lblKougakuFolder.Name = "lblKougakuFolder"
        Me.lblKougakuFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKougakuFolder.Size = New System.Drawing.Size(153, 25)
        Me.lblKougakuFolder.TabIndex = 19
        Me.lblKougakuFolder.Text = "格納ﾌｫﾙﾀﾞ"
        '
        'lblOutFixFolder
        '
        Me.lblOutFixFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutFixFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutFixFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFixFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutFixFolder.Location = New System.Drawing.Point(32, 258)
        Me.lblOutFixFolder.Name = "lblOutFixFolder"
        Me.lblOutFixFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutFixFolder.Size = New System.Drawing.Size(137, 25)
        Me.lblOutFixFolder.TabIndex = 20
        Me.lblOutFixFolder.Text = "出力ﾌｫﾙﾀﾞ"
        '
        'lblKyufuFolder
        '
        Me.lblKyufuFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblKyufuFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKyufuFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyufuFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKyufuFolder.Location = New System.Drawing.Point(40, 320)
        Me.lblKyufuFolder.Name = "lblKyufuFolder"
        Me.lblKyufuFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKyufuFolder.Size = New System.Drawing.Size(153, 25)
        Me.lblKyufuFolder.TabIndex = 19
        Me.lblKyufuFolder.Text = "格納ﾌｫﾙﾀﾞ"
        '
        'lblInFixFolder
        '
        Me.lblInFixFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblInFixFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInFixFolder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInFixFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInFixFolder.Location = New System.Drawing.Point(32, 226)
        Me.lblInFixFolder.Name = "lblInFixFolder"
        Me.lblInFixFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInFixFolder.Size = New System.Drawing.Size(137, 25)
        Me.lblInFixFolder.TabIndex = 14
        Me.lblInFixFolder.Text = "入力ﾌｫﾙﾀﾞ"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.chkUsePrintSWS)
        Me.Frame3.Controls.Add(Me.chkUseConvSWS)
        Me.Frame3.Controls.Add(Me.txtInFixFolderS)
        Me.Frame3.Controls.Add(Me.cmdInFixFolderS)
        Me.Frame3.Controls.Add(Me.chkKougakuSWS)
        Me.Frame3.Controls.Add(Me.txtKougakuFolderS)
        Me.Frame3.Controls.Add(Me.cmdOutFixFolderS)
        Me.Frame3.Controls.Add(Me.cmdKyufuFolderS)
        Me.Frame3.Controls.Add(Me.cmdKougakuFolderS)
        Me.Frame3.Controls.Add(Me.txtKyufuFolderS)
        Me.Frame3.Controls.Add(Me.chkKyufuSWS)
        Me.Frame3.Controls.Add(Me.cmdOutFileFolderS)
        Me.Frame3.Controls.Add(Me.cmdInFileFolderS)
        Me.Frame3.Controls.Add(Me.txtInFileFolderS)
        Me.Frame3.Controls.Add(Me.txtOutFileFolderS)
        Me.Frame3.Controls.Add(Me.txtOutFixFolderS)
        Me.Frame3.Controls.Add(Me.chkUseFileSWS)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.lblInFixFolderS)
        Me.Frame3.Controls.Add(Me.lblKyufuFolderS)
        Me.Frame3.Controls.Add(Me.lblOutFixFolderS)
        Me.Frame3.Controls.Add(Me.lblKougakuFolderS)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(4, 0)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(800, 353)
        Me.Frame3.TabIndex = 27
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "使用する機能"
        '
        'chkUsePrintSWS
        '
        Me.chkUsePrintSWS.BackColor = System.Drawing.SystemColors.Control
        Me.chkUsePrintSWS.Checked = True
        Me.chkUsePrintSWS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUsePrintSWS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUsePrintSWS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUsePrintSWS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUsePrintSWS.Location = New System.Drawing.Point(16, 256)
        Me.chkUsePrintSWS.Name = "chkUsePrintSWS"
        Me.chkUsePrintSWS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUsePrintSWS.Size = New System.Drawing.Size(305, 25)
        Me.chkUsePrintSWS.TabIndex = 37
        Me.chkUsePrintSWS.Text = "帳票印刷機能を使用する"
        Me.chkUsePrintSWS.UseVisualStyleBackColor = False
        Me.chkUsePrintSWS.Visible = False
        '
        'chkUseConvSWS
        '
        Me.chkUseConvSWS.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseConvSWS.Checked = True
        Me.chkUseConvSWS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseConvSWS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseConvSWS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseConvSWS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseConvSWS.Location = New System.Drawing.Point(16, 160)
        Me.chkUseConvSWS.Name = "chkUseConvSWS"
        Me.chkUseConvSWS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseConvSWS.Size = New System.Drawing.Size(361, 25)
        Me.chkUseConvSWS.TabIndex = 34
        Me.chkUseConvSWS.Text = "ファイル形式変換機能を使用する"
        Me.chkUseConvSWS.UseVisualStyleBackColor = False
        Me.chkUseConvSWS.Visible = False
        '
        'txtInFixFolderS
        '
        Me.txtInFixFolderS.AcceptsReturn = True
        Me.txtInFixFolderS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFixFolderS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFixFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFixFolderS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFixFolderS.Location = New System.Drawing.Point(208, 184)
        Me.txtInFixFolderS.MaxLength = 0
        Me.txtInFixFolderS.Name = "txtInFixFolderS"
        Me.txtInFixFolderS.ReadOnly = True
        Me.txtInFixFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFixFolderS.Size = New System.Drawing.Size(585, 22)
        Me.txtInFixFolderS.TabIndex = 38
        Me.txtInFixFolderS.TabStop = False
        Me.txtInFixFolderS.Text = "Text1"
        Me.txtInFixFolderS.Visible = False
        '
        'cmdInFixFolderS
        '
        Me.cmdInFixFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInFixFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInFixFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInFixFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInFixFolderS.Location = New System.Drawing.Point(120, 184)
        Me.cmdInFixFolderS.Name = "cmdInFixFolderS"
        Me.cmdInFixFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInFixFolderS.Size = New System.Drawing.Size(81, 25)
        Me.cmdInFixFolderS.TabIndex = 35
        Me.cmdInFixFolderS.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdInFixFolderS.UseVisualStyleBackColor = False
        Me.cmdInFixFolderS.Visible = False
        '
        'chkKougakuSWS
        '
        Me.chkKougakuSWS.BackColor = System.Drawing.SystemColors.Control
        Me.chkKougakuSWS.Checked = True
        Me.chkKougakuSWS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKougakuSWS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKougakuSWS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKougakuSWS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKougakuSWS.Location = New System.Drawing.Point(16, 97)
        Me.chkKougakuSWS.Name = "chkKougakuSWS"
        Me.chkKougakuSWS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKougakuSWS.Size = New System.Drawing.Size(341, 20)
        Me.chkKougakuSWS.TabIndex = 32
        Me.chkKougakuSWS.Text = "高額合算（国保データ）解凍保存機能を使用する"
        Me.chkKougakuSWS.UseVisualStyleBackColor = False
        '
        'txtKougakuFolderS
        '
        Me.txtKougakuFolderS.AcceptsReturn = True
        Me.txtKougakuFolderS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKougakuFolderS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKougakuFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKougakuFolderS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKougakuFolderS.Location = New System.Drawing.Point(208, 123)
        Me.txtKougakuFolderS.MaxLength = 0
        Me.txtKougakuFolderS.Name = "txtKougakuFolderS"
        Me.txtKougakuFolderS.ReadOnly = True
        Me.txtKougakuFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKougakuFolderS.Size = New System.Drawing.Size(585, 22)
        Me.txtKougakuFolderS.TabIndex = 18
        Me.txtKougakuFolderS.TabStop = False
        Me.txtKougakuFolderS.Text = "Text1"
        '
        'cmdOutFixFolderS
        '
        Me.cmdOutFixFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutFixFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutFixFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutFixFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutFixFolderS.Location = New System.Drawing.Point(120, 216)
        Me.cmdOutFixFolderS.Name = "cmdOutFixFolderS"
        Me.cmdOutFixFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutFixFolderS.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutFixFolderS.TabIndex = 36
        Me.cmdOutFixFolderS.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdOutFixFolderS.UseVisualStyleBackColor = False
        Me.cmdOutFixFolderS.Visible = False
        '
        'cmdKyufuFolderS
        '
        Me.cmdKyufuFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKyufuFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKyufuFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKyufuFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKyufuFolderS.Location = New System.Drawing.Point(120, 312)
        Me.cmdKyufuFolderS.Name = "cmdKyufuFolderS"
        Me.cmdKyufuFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKyufuFolderS.Size = New System.Drawing.Size(81, 25)
        Me.cmdKyufuFolderS.TabIndex = 40
        Me.cmdKyufuFolderS.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdKyufuFolderS.UseVisualStyleBackColor = False
        Me.cmdKyufuFolderS.Visible = False
        '
        'cmdKougakuFolderS
        '
        Me.cmdKougakuFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKougakuFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKougakuFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKougakuFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKougakuFolderS.Location = New System.Drawing.Point(120, 123)
        Me.cmdKougakuFolderS.Name = "cmdKougakuFolderS"
        Me.cmdKougakuFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKougakuFolderS.Size = New System.Drawing.Size(81, 25)
        Me.cmdKougakuFolderS.TabIndex = 33
        Me.cmdKougakuFolderS.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdKougakuFolderS.UseVisualStyleBackColor = False
        '
        'txtKyufuFolderS
        '
        Me.txtKyufuFolderS.AcceptsReturn = True
        Me.txtKyufuFolderS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKyufuFolderS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKyufuFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKyufuFolderS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKyufuFolderS.Location = New System.Drawing.Point(208, 312)
        Me.txtKyufuFolderS.MaxLength = 0
        Me.txtKyufuFolderS.Name = "txtKyufuFolderS"
        Me.txtKyufuFolderS.ReadOnly = True
        Me.txtKyufuFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKyufuFolderS.Size = New System.Drawing.Size(585, 22)
        Me.txtKyufuFolderS.TabIndex = 34
        Me.txtKyufuFolderS.TabStop = False
        Me.txtKyufuFolderS.Text = "Text1"
        Me.txtKyufuFolderS.Visible = False
        '
        'chkKyufuSWS
        '
        Me.chkKyufuSWS.BackColor = System.Drawing.SystemColors.Control
        Me.chkKyufuSWS.Checked = True
        Me.chkKyufuSWS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKyufuSWS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKyufuSWS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKyufuSWS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKyufuSWS.Location = New System.Drawing.Point(16, 286)
        Me.chkKyufuSWS.Name = "chkKyufuSWS"
        Me.chkKyufuSWS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKyufuSWS.Size = New System.Drawing.Size(305, 20)
        Me.chkKyufuSWS.TabIndex = 39
        Me.chkKyufuSWS.Text = "給付実績情報表示機能を使用する"
        Me.chkKyufuSWS.UseVisualStyleBackColor = False
        Me.chkKyufuSWS.Visible = False
        '
        'cmdOutFileFolderS
        '
        Me.cmdOutFileFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutFileFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutFileFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutFileFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutFileFolderS.Location = New System.Drawing.Point(120, 56)
        Me.cmdOutFileFolderS.Name = "cmdOutFileFolderS"
        Me.cmdOutFileFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutFileFolderS.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutFileFolderS.TabIndex = 31
        Me.cmdOutFileFolderS.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdOutFileFolderS.UseVisualStyleBackColor = False
        '
        'cmdInFileFolderS
        '
        Me.cmdInFileFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInFileFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInFileFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInFileFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInFileFolderS.Location = New System.Drawing.Point(120, 24)
        Me.cmdInFileFolderS.Name = "cmdInFileFolderS"
        Me.cmdInFileFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInFileFolderS.Size = New System.Drawing.Size(81, 25)
        Me.cmdInFileFolderS.TabIndex = 30
        Me.cmdInFileFolderS.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdInFileFolderS.UseVisualStyleBackColor = False
        '
        'txtInFileFolderS
        '
        Me.txtInFileFolderS.AcceptsReturn = True
        Me.txtInFileFolderS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFileFolderS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFileFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFileFolderS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFileFolderS.Location = New System.Drawing.Point(208, 24)
        Me.txtInFileFolderS.MaxLength = 0
        Me.txtInFileFolderS.Name = "txtInFileFolderS"
        Me.txtInFileFolderS.ReadOnly = True
        Me.txtInFileFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFileFolderS.Size = New System.Drawing.Size(585, 22)
        Me.txtInFileFolderS.TabIndex = 29
        Me.txtInFileFolderS.TabStop = False
        Me.txtInFileFolderS.Text = "Text1"
        '
        'txtOutFileFolderS
        '
        Me.txtOutFileFolderS.AcceptsReturn = True
        Me.txtOutFileFolderS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFileFolderS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFileFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFileFolderS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFileFolderS.Location = New System.Drawing.Point(208, 56)
        Me.txtOutFileFolderS.MaxLength = 0
        Me.txtOutFileFolderS.Name = "txtOutFileFolderS"
        Me.txtOutFileFolderS.ReadOnly = True
        Me.txtOutFileFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFileFolderS.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFileFolderS.TabIndex = 32
        Me.txtOutFileFolderS.TabStop = False
        Me.txtOutFileFolderS.Text = "Text1"
        '
        'txtOutFixFolderS
        '
        Me.txtOutFixFolderS.AcceptsReturn = True
        Me.txtOutFixFolderS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFixFolderS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFixFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFixFolderS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFixFolderS.Location = New System.Drawing.Point(208, 216)
        Me.txtOutFixFolderS.MaxLength = 0
        Me.txtOutFixFolderS.Name = "txtOutFixFolderS"
        Me.txtOutFixFolderS.ReadOnly = True
        Me.txtOutFixFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFixFolderS.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFixFolderS.TabIndex = 41
        Me.txtOutFixFolderS.TabStop = False
        Me.txtOutFixFolderS.Text = "Text1"
        Me.txtOutFixFolderS.Visible = False
        '
        'chkUseFileSWS
        '
        Me.chkUseFileSWS.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseFileSWS.Checked = True
        Me.chkUseFileSWS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFileSWS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseFileSWS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseFileSWS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseFileSWS.Location = New System.Drawing.Point(16, 64)
        Me.chkUseFileSWS.Name = "chkUseFileSWS"
        Me.chkUseFileSWS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseFileSWS.Size = New System.Drawing.Size(225, 23)
        Me.chkUseFileSWS.TabIndex = 28
        Me.chkUseFileSWS.Text = "解凍保存機能を使用する"
        Me.chkUseFileSWS.UseVisualStyleBackColor = False
        Me.chkUseFileSWS.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(137, 25)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "出力ﾌｫﾙﾀﾞ"
        '
        'lblInFixFolderS
        '
        Me.lblInFixFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.lblInFixFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInFixFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInFixFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInFixFolderS.Location = New System.Drawing.Point(32, 192)
        Me.lblInFixFolderS.Name = "lblInFixFolderS"
        Me.lblInFixFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInFixFolderS.Size = New System.Drawing.Size(137, 25)
        Me.lblInFixFolderS.TabIndex = 46
        Me.lblInFixFolderS.Text = "入力ﾌｫﾙﾀﾞ"
        Me.lblInFixFolderS.Visible = False
        '
        'lblKyufuFolderS
        '
        Me.lblKyufuFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.lblKyufuFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKyufuFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyufuFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKyufuFolderS.Location = New System.Drawing.Point(40, 320)
        Me.lblKyufuFolderS.Name = "lblKyufuFolderS"
        Me.lblKyufuFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKyufuFolderS.Size = New System.Drawing.Size(153, 25)
        Me.lblKyufuFolderS.TabIndex = 45
        Me.lblKyufuFolderS.Text = "格納ﾌｫﾙﾀﾞ"
        Me.lblKyufuFolderS.Visible = False
        '
        'lblOutFixFolderS
        '
        Me.lblOutFixFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutFixFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutFixFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFixFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutFixFolderS.Location = New System.Drawing.Point(32, 224)
        Me.lblOutFixFolderS.Name = "lblOutFixFolderS"
        Me.lblOutFixFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutFixFolderS.Size = New System.Drawing.Size(137, 25)
        Me.lblOutFixFolderS.TabIndex = 44
        Me.lblOutFixFolderS.Text = "出力ﾌｫﾙﾀﾞ"
        Me.lblOutFixFolderS.Visible = False
        '
        'lblKougakuFolderS
        '
        Me.lblKougakuFolderS.BackColor = System.Drawing.SystemColors.Control
        Me.lblKougakuFolderS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKougakuFolderS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKougakuFolderS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKougakuFolderS.Location = New System.Drawing.Point(40, 131)
        Me.lblKougakuFolderS.Name = "lblKougakuFolderS"
        Me.lblKougakuFolderS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKougakuFolderS.Size = New System.Drawing.Size(153, 25)
        Me.lblKougakuFolderS.TabIndex = 19
        Me.lblKougakuFolderS.Text = "格納ﾌｫﾙﾀﾞ"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(32, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(137, 25)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "入力ﾌｫﾙﾀﾞ"
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.txtInFileFolderPH)
        Me.Frame5.Controls.Add(Me.lblInFileFolderPH)
        Me.Frame5.Controls.Add(Me.txtOutFileFolderPH)
        Me.Frame5.Controls.Add(Me.lblOutFileFolderPH)
        Me.Frame5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(4, 0)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(800, 353)
        Me.Frame5.TabIndex = 27
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "使用する機能"
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.txtInFileFolderPS)
        Me.Frame6.Controls.Add(Me.lblInFileFolderPS)
        Me.Frame6.Controls.Add(Me.txtOutFileFolderPS)
        Me.Frame6.Controls.Add(Me.lblOutFileFolderPS)
        Me.Frame6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(4, 0)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(800, 353)
        Me.Frame6.TabIndex = 27
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "使用する機能"
        '
        'txtInFileFolderPH
        '
        Me.txtInFileFolderPH.AcceptsReturn = True
        Me.txtInFileFolderPH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFileFolderPH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFileFolderPH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFileFolderPH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFileFolderPH.Location = New System.Drawing.Point(208, 24)
        Me.txtInFileFolderPH.MaxLength = 0
        Me.txtInFileFolderPH.Name = "txtInFileFolderPH"
        Me.txtInFileFolderPH.ReadOnly = True
        Me.txtInFileFolderPH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFileFolderPH.Size = New System.Drawing.Size(585, 22)
        Me.txtInFileFolderPH.TabIndex = 102
        Me.txtInFileFolderPH.TabStop = False
        Me.txtInFileFolderPH.Text = "Text1"
        '
        'lblInFileFolderPH
        '
        Me.lblInFileFolderPH.BackColor = System.Drawing.SystemColors.Control
        Me.lblInFileFolderPH.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInFileFolderPH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInFileFolderPH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInFileFolderPH.Location = New System.Drawing.Point(32, 32)
        Me.lblInFileFolderPH.Name = "lblInFileFolderPH"
        Me.lblInFileFolderPH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInFileFolderPH.Size = New System.Drawing.Size(137, 25)
        Me.lblInFileFolderPH.TabIndex = 50
        Me.lblInFileFolderPH.Text = "入力ﾌｫﾙﾀﾞ"
        '
        'txtOutFileFolderPH
        '
        Me.txtOutFileFolderPH.AcceptsReturn = True
        Me.txtOutFileFolderPH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFileFolderPH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFileFolderPH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFileFolderPH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFileFolderPH.Location = New System.Drawing.Point(208, 56)
        Me.txtOutFileFolderPH.MaxLength = 0
        Me.txtOutFileFolderPH.Name = "txtOutFileFolderPH"
        Me.txtOutFileFolderPH.ReadOnly = True
        Me.txtOutFileFolderPH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFileFolderPH.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFileFolderPH.TabIndex = 103
        Me.txtOutFileFolderPH.TabStop = False
        Me.txtOutFileFolderPH.Text = "Text1"
        '
        'lblOutFileFolderPH
        '
        Me.lblOutFileFolderPH.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutFileFolderPH.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutFileFolderPH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFileFolderPH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutFileFolderPH.Location = New System.Drawing.Point(32, 64)
        Me.lblOutFileFolderPH.Name = "lblOutFileFolderPH"
        Me.lblOutFileFolderPH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutFileFolderPH.Size = New System.Drawing.Size(137, 25)
        Me.lblOutFileFolderPH.TabIndex = 101
        Me.lblOutFileFolderPH.Text = "出力ﾌｫﾙﾀﾞ"
        '
        'txtInFileFolderPS
        '
        Me.txtInFileFolderPS.AcceptsReturn = True
        Me.txtInFileFolderPS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFileFolderPS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFileFolderPS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFileFolderPS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFileFolderPS.Location = New System.Drawing.Point(208, 24)
        Me.txtInFileFolderPS.MaxLength = 0
        Me.txtInFileFolderPS.Name = "txtInFileFolderPS"
        Me.txtInFileFolderPS.ReadOnly = True
        Me.txtInFileFolderPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFileFolderPS.Size = New System.Drawing.Size(585, 22)
        Me.txtInFileFolderPS.TabIndex = 72
        Me.txtInFileFolderPS.TabStop = False
        Me.txtInFileFolderPS.Text = "Text1"
        '
        'txtOutFileFolderPS
        '
        Me.txtOutFileFolderPS.AcceptsReturn = True
        Me.txtOutFileFolderPS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFileFolderPS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFileFolderPS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFileFolderPS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFileFolderPS.Location = New System.Drawing.Point(208, 56)
        Me.txtOutFileFolderPS.MaxLength = 0
        Me.txtOutFileFolderPS.Name = "txtOutFileFolderPS"
        Me.txtOutFileFolderPS.ReadOnly = True
        Me.txtOutFileFolderPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFileFolderPS.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFileFolderPS.TabIndex = 70
        Me.txtOutFileFolderPS.TabStop = False
        Me.txtOutFileFolderPS.Text = "Text1"
        '
        'lblOutFileFolderPS
        '
        Me.lblOutFileFolderPS.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutFileFolderPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutFileFolderPS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFileFolderPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutFileFolderPS.Location = New System.Drawing.Point(32, 64)
        Me.lblOutFileFolderPS.Name = "lblOutFileFolderPS"
        Me.lblOutFileFolderPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutFileFolderPS.Size = New System.Drawing.Size(137, 25)
        Me.lblOutFileFolderPS.TabIndex = 71
        Me.lblOutFileFolderPS.Text = "出力ﾌｫﾙﾀﾞ"
        '
        'lblInFileFolderPS
        '
        Me.lblInFileFolderPS.BackColor = System.Drawing.SystemColors.Control
        Me.lblInFileFolderPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInFileFolderPS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInFileFolderPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInFileFolderPS.Location = New System.Drawing.Point(32, 32)
        Me.lblInFileFolderPS.Name = "lblInFileFolderPS"
        Me.lblInFileFolderPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInFileFolderPS.Size = New System.Drawing.Size(137, 25)
        Me.lblInFileFolderPS.TabIndex = 69
        Me.lblInFileFolderPS.Text = "入力ﾌｫﾙﾀﾞ"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.txtInFileFolderN)
        Me.Frame4.Controls.Add(Me.chkUseCrSWN)
        Me.Frame4.Controls.Add(Me.txtOutFileFolderN)
        Me.Frame4.Controls.Add(Me.cmdInFileFolderN)
        Me.Frame4.Controls.Add(Me.cmdOutFileFolderN)
        Me.Frame4.Controls.Add(Me.chkKyufuSWN)
        Me.Frame4.Controls.Add(Me.txtKyufuFolderN)
        Me.Frame4.Controls.Add(Me.cmdKyufuFolderN)
        Me.Frame4.Controls.Add(Me.cmdOutFixFolderN)
        Me.Frame4.Controls.Add(Me.cmdInFixFolderN)
        Me.Frame4.Controls.Add(Me.txtInFixFolderN)
        Me.Frame4.Controls.Add(Me.chkUseConvSWN)
        Me.Frame4.Controls.Add(Me.chkUsePrintSWN)
        Me.Frame4.Controls.Add(Me.txtOutFixFolderN)
        Me.Frame4.Controls.Add(Me.chkUseFileSWN)
        Me.Frame4.Controls.Add(Me.lblOutFileFolderN)
        Me.Frame4.Controls.Add(Me.lblInFileFolderN)
        Me.Frame4.Controls.Add(Me.lblOutFixFolderN)
        Me.Frame4.Controls.Add(Me.lblKyufuFolderN)
        Me.Frame4.Controls.Add(Me.lblInFixFolderN)
        Me.Frame4.Controls.Add(Me.GroupBox1)
        Me.Frame4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(4, 0)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(800, 353)
        Me.Frame4.TabIndex = 47
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "使用する機能"
        '
        'txtInFileFolderN
        '
        Me.txtInFileFolderN.AcceptsReturn = True
        Me.txtInFileFolderN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFileFolderN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFileFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFileFolderN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFileFolderN.Location = New System.Drawing.Point(208, 24)
        Me.txtInFileFolderN.MaxLength = 0
        Me.txtInFileFolderN.Name = "txtInFileFolderN"
        Me.txtInFileFolderN.ReadOnly = True
        Me.txtInFileFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFileFolderN.Size = New System.Drawing.Size(585, 22)
        Me.txtInFileFolderN.TabIndex = 59
        Me.txtInFileFolderN.TabStop = False
        Me.txtInFileFolderN.Text = "Text1"
        '
        'chkUseCrSWN
        '
        Me.chkUseCrSWN.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseCrSWN.Checked = True
        Me.chkUseCrSWN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseCrSWN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseCrSWN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseCrSWN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseCrSWN.Location = New System.Drawing.Point(16, 88)
        Me.chkUseCrSWN.Name = "chkUseCrSWN"
        Me.chkUseCrSWN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseCrSWN.Size = New System.Drawing.Size(361, 25)
        Me.chkUseCrSWN.TabIndex = 52
        Me.chkUseCrSWN.Text = "出力時に改行コードを除く"
        Me.chkUseCrSWN.UseVisualStyleBackColor = False
        Me.chkUseCrSWN.Visible = False
        '
        'txtOutFileFolderN
        '
        Me.txtOutFileFolderN.AcceptsReturn = True
        Me.txtOutFileFolderN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFileFolderN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFileFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFileFolderN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFileFolderN.Location = New System.Drawing.Point(208, 56)
        Me.txtOutFileFolderN.MaxLength = 0
        Me.txtOutFileFolderN.Name = "txtOutFileFolderN"
        Me.txtOutFileFolderN.ReadOnly = True
        Me.txtOutFileFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFileFolderN.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFileFolderN.TabIndex = 61
        Me.txtOutFileFolderN.TabStop = False
        Me.txtOutFileFolderN.Text = "Text1"
        '
        'cmdInFileFolderN
        '
        Me.cmdInFileFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInFileFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInFileFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInFileFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInFileFolderN.Location = New System.Drawing.Point(120, 24)
        Me.cmdInFileFolderN.Name = "cmdInFileFolderN"
        Me.cmdInFileFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInFileFolderN.Size = New System.Drawing.Size(81, 25)
        Me.cmdInFileFolderN.TabIndex = 49
        Me.cmdInFileFolderN.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdInFileFolderN.UseVisualStyleBackColor = False
        '
        'cmdOutFileFolderN
        '
        Me.cmdOutFileFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutFileFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutFileFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutFileFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutFileFolderN.Location = New System.Drawing.Point(120, 56)
        Me.cmdOutFileFolderN.Name = "cmdOutFileFolderN"
        Me.cmdOutFileFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutFileFolderN.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutFileFolderN.TabIndex = 50
        Me.cmdOutFileFolderN.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdOutFileFolderN.UseVisualStyleBackColor = False
        '
        'chkKyufuSWN
        '
        Me.chkKyufuSWN.BackColor = System.Drawing.SystemColors.Control
        Me.chkKyufuSWN.Checked = True
        Me.chkKyufuSWN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKyufuSWN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKyufuSWN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKyufuSWN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKyufuSWN.Location = New System.Drawing.Point(16, 286)
        Me.chkKyufuSWN.Name = "chkKyufuSWN"
        Me.chkKyufuSWN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKyufuSWN.Size = New System.Drawing.Size(305, 20)
        Me.chkKyufuSWN.TabIndex = 58
        Me.chkKyufuSWN.Text = "給付実績情報表示機能を使用する"
        Me.chkKyufuSWN.UseVisualStyleBackColor = False
        Me.chkKyufuSWN.Visible = False
        '
        'txtKyufuFolderN
        '
        Me.txtKyufuFolderN.AcceptsReturn = True
        Me.txtKyufuFolderN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKyufuFolderN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKyufuFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKyufuFolderN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKyufuFolderN.Location = New System.Drawing.Point(208, 312)
        Me.txtKyufuFolderN.MaxLength = 0
        Me.txtKyufuFolderN.Name = "txtKyufuFolderN"
        Me.txtKyufuFolderN.ReadOnly = True
        Me.txtKyufuFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKyufuFolderN.Size = New System.Drawing.Size(585, 22)
        Me.txtKyufuFolderN.TabIndex = 55
        Me.txtKyufuFolderN.TabStop = False
        Me.txtKyufuFolderN.Text = "Text1"
        Me.txtKyufuFolderN.Visible = False
        '
        'cmdKyufuFolderN
        '
        Me.cmdKyufuFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKyufuFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKyufuFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKyufuFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKyufuFolderN.Location = New System.Drawing.Point(120, 312)
        Me.cmdKyufuFolderN.Name = "cmdKyufuFolderN"
        Me.cmdKyufuFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKyufuFolderN.Size = New System.Drawing.Size(81, 25)
        Me.cmdKyufuFolderN.TabIndex = 67
        Me.cmdKyufuFolderN.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdKyufuFolderN.UseVisualStyleBackColor = False
        Me.cmdKyufuFolderN.Visible = False
        '
        'cmdOutFixFolderN
        '
        Me.cmdOutFixFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOutFixFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOutFixFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOutFixFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOutFixFolderN.Location = New System.Drawing.Point(120, 216)
        Me.cmdOutFixFolderN.Name = "cmdOutFixFolderN"
        Me.cmdOutFixFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOutFixFolderN.Size = New System.Drawing.Size(81, 25)
        Me.cmdOutFixFolderN.TabIndex = 56
        Me.cmdOutFixFolderN.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdOutFixFolderN.UseVisualStyleBackColor = False
        Me.cmdOutFixFolderN.Visible = False
        '
        'cmdInFixFolderN
        '
        Me.cmdInFixFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInFixFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInFixFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInFixFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInFixFolderN.Location = New System.Drawing.Point(120, 184)
        Me.cmdInFixFolderN.Name = "cmdInFixFolderN"
        Me.cmdInFixFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInFixFolderN.Size = New System.Drawing.Size(81, 25)
        Me.cmdInFixFolderN.TabIndex = 54
        Me.cmdInFixFolderN.Text = "ﾌｫﾙﾀﾞ指定"
        Me.cmdInFixFolderN.UseVisualStyleBackColor = False
        Me.cmdInFixFolderN.Visible = False
        '
        'txtInFixFolderN
        '
        Me.txtInFixFolderN.AcceptsReturn = True
        Me.txtInFixFolderN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInFixFolderN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInFixFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInFixFolderN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInFixFolderN.Location = New System.Drawing.Point(208, 184)
        Me.txtInFixFolderN.MaxLength = 0
        Me.txtInFixFolderN.Name = "txtInFixFolderN"
        Me.txtInFixFolderN.ReadOnly = True
        Me.txtInFixFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInFixFolderN.Size = New System.Drawing.Size(585, 22)
        Me.txtInFixFolderN.TabIndex = 51
        Me.txtInFixFolderN.TabStop = False
        Me.txtInFixFolderN.Text = "Text1"
        Me.txtInFixFolderN.Visible = False
        '
        'chkUseConvSWN
        '
        Me.chkUseConvSWN.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseConvSWN.Checked = True
        Me.chkUseConvSWN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseConvSWN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseConvSWN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseConvSWN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseConvSWN.Location = New System.Drawing.Point(16, 160)
        Me.chkUseConvSWN.Name = "chkUseConvSWN"
        Me.chkUseConvSWN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseConvSWN.Size = New System.Drawing.Size(361, 25)
        Me.chkUseConvSWN.TabIndex = 53
        Me.chkUseConvSWN.Text = "ファイル形式変換機能を使用する"
        Me.chkUseConvSWN.UseVisualStyleBackColor = False
        Me.chkUseConvSWN.Visible = False
        '
        'chkUsePrintSWN
        '
        Me.chkUsePrintSWN.BackColor = System.Drawing.SystemColors.Control
        Me.chkUsePrintSWN.Checked = True
        Me.chkUsePrintSWN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUsePrintSWN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUsePrintSWN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUsePrintSWN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUsePrintSWN.Location = New System.Drawing.Point(16, 256)
        Me.chkUsePrintSWN.Name = "chkUsePrintSWN"
        Me.chkUsePrintSWN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUsePrintSWN.Size = New System.Drawing.Size(305, 25)
        Me.chkUsePrintSWN.TabIndex = 57
        Me.chkUsePrintSWN.Text = "帳票印刷機能を使用する"
        Me.chkUsePrintSWN.UseVisualStyleBackColor = False
        Me.chkUsePrintSWN.Visible = False
        '
        'txtOutFixFolderN
        '
        Me.txtOutFixFolderN.AcceptsReturn = True
        Me.txtOutFixFolderN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutFixFolderN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutFixFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutFixFolderN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutFixFolderN.Location = New System.Drawing.Point(208, 216)
        Me.txtOutFixFolderN.MaxLength = 0
        Me.txtOutFixFolderN.Name = "txtOutFixFolderN"
        Me.txtOutFixFolderN.ReadOnly = True
        Me.txtOutFixFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutFixFolderN.Size = New System.Drawing.Size(585, 22)
        Me.txtOutFixFolderN.TabIndex = 48
        Me.txtOutFixFolderN.TabStop = False
        Me.txtOutFixFolderN.Text = "Text1"
        Me.txtOutFixFolderN.Visible = False
        '
        'chkUseFileSWN
        '
        Me.chkUseFileSWN.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseFileSWN.Checked = True
        Me.chkUseFileSWN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFileSWN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseFileSWN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseFileSWN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseFileSWN.Location = New System.Drawing.Point(16, 64)
        Me.chkUseFileSWN.Name = "chkUseFileSWN"
        Me.chkUseFileSWN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseFileSWN.Size = New System.Drawing.Size(225, 23)
        Me.chkUseFileSWN.TabIndex = 60
        Me.chkUseFileSWN.Text = "解凍保存機能を使用する"
        Me.chkUseFileSWN.UseVisualStyleBackColor = False
        Me.chkUseFileSWN.Visible = False
        '
        'lblOutFileFolderN
        '
        Me.lblOutFileFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutFileFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutFileFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFileFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutFileFolderN.Location = New System.Drawing.Point(32, 64)
        Me.lblOutFileFolderN.Name = "lblOutFileFolderN"
        Me.lblOutFileFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutFileFolderN.Size = New System.Drawing.Size(137, 25)
        Me.lblOutFileFolderN.TabIndex = 65
        Me.lblOutFileFolderN.Text = "出力ﾌｫﾙﾀﾞ"
        '
        'lblInFileFolderN
        '
        Me.lblInFileFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.lblInFileFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInFileFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInFileFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInFileFolderN.Location = New System.Drawing.Point(32, 32)
        Me.lblInFileFolderN.Name = "lblInFileFolderN"
        Me.lblInFileFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInFileFolderN.Size = New System.Drawing.Size(137, 25)
        Me.lblInFileFolderN.TabIndex = 66
        Me.lblInFileFolderN.Text = "入力ﾌｫﾙﾀﾞ"
        '
        'lblOutFixFolderN
        '
        Me.lblOutFixFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutFixFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutFixFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFixFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutFixFolderN.Location = New System.Drawing.Point(32, 224)
        Me.lblOutFixFolderN.Name = "lblOutFixFolderN"
        Me.lblOutFixFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutFixFolderN.Size = New System.Drawing.Size(137, 25)
        Me.lblOutFixFolderN.TabIndex = 64
        Me.lblOutFixFolderN.Text = "出力ﾌｫﾙﾀﾞ"
        Me.lblOutFixFolderN.Visible = False
        '
        'lblKyufuFolderN
        '
        Me.lblKyufuFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.lblKyufuFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKyufuFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyufuFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKyufuFolderN.Location = New System.Drawing.Point(40, 320)
        Me.lblKyufuFolderN.Name = "lblKyufuFolderN"
        Me.lblKyufuFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKyufuFolderN.Size = New System.Drawing.Size(153, 25)
        Me.lblKyufuFolderN.TabIndex = 63
        Me.lblKyufuFolderN.Text = "格納ﾌｫﾙﾀﾞ"
        Me.lblKyufuFolderN.Visible = False
        '
        'lblInFixFolderN
        '
        Me.lblInFixFolderN.BackColor = System.Drawing.SystemColors.Control
        Me.lblInFixFolderN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInFixFolderN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInFixFolderN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInFixFolderN.Location = New System.Drawing.Point(32, 192)
        Me.lblInFixFolderN.Name = "lblInFixFolderN"
        Me.lblInFixFolderN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInFixFolderN.Size = New System.Drawing.Size(113, 17)
        Me.lblInFixFolderN.TabIndex = 62
        Me.lblInFixFolderN.Text = "入力ﾌｫﾙﾀﾞ"
        Me.lblInFixFolderN.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.lblHanteiDays1)
        Me.GroupBox1.Controls.Add(Me.txtHanteiDays)
        Me.GroupBox1.Controls.Add(Me.lblHanteiDays)
        Me.GroupBox1.Controls.Add(Me.lblErrListCnt1)
        Me.GroupBox1.Controls.Add(Me.txtErrListCnt)
        Me.GroupBox1.Controls.Add(Me.lblErrListCnt)
        Me.GroupBox1.Controls.Add(Me.chkUkeiSW)
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(788, 82)
        Me.GroupBox1.TabIndex = 68
        Me.GroupBox1.TabStop = False
        '
        'lblHanteiDays1
        '
        Me.lblHanteiDays1.BackColor = System.Drawing.SystemColors.Control
        Me.lblHanteiDays1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHanteiDays1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHanteiDays1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHanteiDays1.Location = New System.Drawing.Point(256, 53)
        Me.lblHanteiDays1.Name = "lblHanteiDays1"
        Me.lblHanteiDays1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHanteiDays1.Size = New System.Drawing.Size(288, 25)
        Me.lblHanteiDays1.TabIndex = 72
        Me.lblHanteiDays1.Text = "日（0～99）　※0の場合、チェックを行わない"
        '
        'txtHanteiDays
        '
        Me.txtHanteiDays.AcceptsReturn = True
        Me.txtHanteiDays.BackColor = System.Drawing.Color.White
        Me.txtHanteiDays.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHanteiDays.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHanteiDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHanteiDays.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHanteiDays.Location = New System.Drawing.Point(203, 50)
        Me.txtHanteiDays.MaxLength = 2
        Me.txtHanteiDays.Name = "txtHanteiDays"
        Me.txtHanteiDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHanteiDays.Size = New System.Drawing.Size(52, 22)
        Me.txtHanteiDays.TabIndex = 55
        Me.txtHanteiDays.Text = "20"
        Me.txtHanteiDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHanteiDays
        '
        Me.lblHanteiDays.BackColor = System.Drawing.SystemColors.Control
        Me.lblHanteiDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHanteiDays.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHanteiDays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHanteiDays.Location = New System.Drawing.Point(30, 53)
        Me.lblHanteiDays.Name = "lblHanteiDays"
        Me.lblHanteiDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHanteiDays.Size = New System.Drawing.Size(158, 25)
        Me.lblHanteiDays.TabIndex = 71
        Me.lblHanteiDays.Text = "作成年月日の判定日数"
        '
        'lblErrListCnt1
        '
        Me.lblErrListCnt1.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrListCnt1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrListCnt1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrListCnt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblErrListCnt1.Location = New System.Drawing.Point(256, 27)
        Me.lblErrListCnt1.Name = "lblErrListCnt1"
        Me.lblErrListCnt1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrListCnt1.Size = New System.Drawing.Size(143, 25)
        Me.lblErrListCnt1.TabIndex = 69
        Me.lblErrListCnt1.Text = "件（1～9999）"
        '
        'txtErrListCnt
        '
        Me.txtErrListCnt.AcceptsReturn = True
        Me.txtErrListCnt.BackColor = System.Drawing.Color.White
        Me.txtErrListCnt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErrListCnt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtErrListCnt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtErrListCnt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtErrListCnt.Location = New System.Drawing.Point(203, 24)
        Me.txtErrListCnt.MaxLength = 4
        Me.txtErrListCnt.Name = "txtErrListCnt"
        Me.txtErrListCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtErrListCnt.Size = New System.Drawing.Size(52, 22)
        Me.txtErrListCnt.TabIndex = 54
        Me.txtErrListCnt.Text = "1000"
        Me.txtErrListCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblErrListCnt
        '
        Me.lblErrListCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrListCnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrListCnt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrListCnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblErrListCnt.Location = New System.Drawing.Point(30, 27)
        Me.lblErrListCnt.Name = "lblErrListCnt"
        Me.lblErrListCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrListCnt.Size = New System.Drawing.Size(143, 25)
        Me.lblErrListCnt.TabIndex = 68
        Me.lblErrListCnt.Text = "エラーリスト出力件数"
        '
        'chkUkeiSW
        '
        Me.chkUkeiSW.BackColor = System.Drawing.SystemColors.Control
        Me.chkUkeiSW.Checked = True
        Me.chkUkeiSW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUkeiSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUkeiSW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUkeiSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUkeiSW.Location = New System.Drawing.Point(10, -4)
        Me.chkUkeiSW.Name = "chkUkeiSW"
        Me.chkUkeiSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUkeiSW.Size = New System.Drawing.Size(275, 25)
        Me.chkUkeiSW.TabIndex = 53
        Me.chkUkeiSW.Text = "新規メール作成時、受付チェックを実施"
        Me.chkUkeiSW.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(626, 575)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(177, 35)
        Me.cmdExitEnd.TabIndex = 15
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(671, 23)
        Me.TabControl1.TabIndex = 48
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(671, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "介護保険"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(671, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "障害者総合支援"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(671, 0)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "特別徴収"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(671, 0)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "介護保険（個人番号）"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(671, 0)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "障害者総合支援（個人番号）"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(8, 8)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(816, 385)
        Me.TabControl2.TabIndex = 49
        Me.TabControl2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Frame1)
        Me.TabPage4.Controls.Add(Me.Frame4)
        Me.TabPage4.Controls.Add(Me.Frame3)
        Me.TabPage4.Controls.Add(Me.Frame5)
        Me.TabPage4.Controls.Add(Me.Frame6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(808, 357)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'NAAG90
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(836, 617)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG90"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "環境設定情報"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

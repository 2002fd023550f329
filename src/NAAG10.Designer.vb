<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NAAG10
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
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
	Public WithEvents dlgCommonDialog As System.Windows.Forms.OpenFileDialog
	Public WithEvents cmdGoRun As System.Windows.Forms.Button
	Public WithEvents cmdExitEnd As System.Windows.Forms.Button
	Public WithEvents cmbDembnSbtNm As System.Windows.Forms.ComboBox
	Public WithEvents txtSeirNo As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtConvUseKbnT As System.Windows.Forms.TextBox
	Public WithEvents txtConvCsvFileT As System.Windows.Forms.TextBox
	Public WithEvents txtDataSbtNmT As System.Windows.Forms.TextBox
	Public WithEvents txtDataSbtT As System.Windows.Forms.TextBox
	Public WithEvents cmdCsvFileAddT As System.Windows.Forms.Button
	Public WithEvents txtDataFileT As System.Windows.Forms.TextBox
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents txtTextSubject As System.Windows.Forms.TextBox
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents fraFrame01 As System.Windows.Forms.GroupBox
	Public WithEvents txtConvCsvFile As System.Windows.Forms.TextBox
	Public WithEvents txtDataFile As System.Windows.Forms.TextBox
	Public WithEvents cmdCsvFileAdd As System.Windows.Forms.Button
	Public WithEvents cmdFixFileAdd As System.Windows.Forms.Button
	Public WithEvents txtDataSbt As System.Windows.Forms.TextBox
	Public WithEvents txtDataSbtNm As System.Windows.Forms.TextBox
	Public WithEvents txtConvUseKbn As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _fraDembnSbt_1 As System.Windows.Forms.Panel
	Public WithEvents txtNoboriSubject As System.Windows.Forms.TextBox
	Public WithEvents txtNoboriText As System.Windows.Forms.TextBox
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents txtTempFileSuu As System.Windows.Forms.TextBox
	Public WithEvents cmdTempFileDel As System.Windows.Forms.Button
	Public WithEvents lstTempFile As System.Windows.Forms.ListBox
	Public WithEvents txtParam As System.Windows.Forms.TextBox
	Public WithEvents cmdTempFileAdd As System.Windows.Forms.Button
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents lblParam As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _fraDembnSbt_2 As System.Windows.Forms.Panel
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents RadiosinfoDes_hb As System.Windows.Forms.RadioButton
    Public WithEvents RadiosinfoDes_test As System.Windows.Forms.RadioButton
    Public WithEvents cmdG14FileAdd As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NAAG10))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgCommonDialog = New System.Windows.Forms.OpenFileDialog()
        Me.cmdGoRun = New System.Windows.Forms.Button()
        Me.cmdExitEnd = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmbDembnSbtNm = New System.Windows.Forms.ComboBox()
        Me.txtSeirNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me._fraDembnSbt_1 = New System.Windows.Forms.Panel()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.cmdG14FileAdd = New System.Windows.Forms.Button()
        Me.txtConvCsvFile = New System.Windows.Forms.TextBox()
        Me.txtDataFile = New System.Windows.Forms.TextBox()
        Me.cmdCsvFileAdd = New System.Windows.Forms.Button()
        Me.cmdFixFileAdd = New System.Windows.Forms.Button()
        Me.txtDataSbt = New System.Windows.Forms.TextBox()
        Me.txtDataSbtNm = New System.Windows.Forms.TextBox()
        Me.txtConvUseKbn = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.fraFrame01 = New System.Windows.Forms.GroupBox()
        Me.txtTextSubject = New System.Windows.Forms.TextBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.RadiosinfoDes_test = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadiosinfoDes_hb = New System.Windows.Forms.RadioButton()
        Me.txtConvUseKbnT = New System.Windows.Forms.TextBox()
        Me.txtConvCsvFileT = New System.Windows.Forms.TextBox()
        Me.txtDataSbtNmT = New System.Windows.Forms.TextBox()
        Me.txtDataSbtT = New System.Windows.Forms.TextBox()
        Me.cmdCsvFileAddT = New System.Windows.Forms.Button()
        Me.txtDataFileT = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me._fraDembnSbt_2 = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtNoboriSubject = New System.Windows.Forms.TextBox()
        Me.txtNoboriText = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.txtTempFileSuu = New System.Windows.Forms.TextBox()
        Me.cmdTempFileDel = New System.Windows.Forms.Button()
        Me.lstTempFile = New System.Windows.Forms.ListBox()
        Me.txtParam = New System.Windows.Forms.TextBox()
        Me.cmdTempFileAdd = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblParam = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me._fraDembnSbt_1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.fraFrame01.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me._fraDembnSbt_2.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlgCommonDialog
        '
        Me.dlgCommonDialog.Title = "OpenFileDialog"
        '
        'cmdGoRun
        '
        Me.cmdGoRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRun.Location = New System.Drawing.Point(581, 536)
        Me.cmdGoRun.Name = "cmdGoRun"
        Me.cmdGoRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRun.Size = New System.Drawing.Size(137, 41)
        Me.cmdGoRun.TabIndex = 11
        Me.cmdGoRun.Text = "登録"
        Me.cmdGoRun.UseVisualStyleBackColor = False
        '
        'cmdExitEnd
        '
        Me.cmdExitEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExitEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExitEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExitEnd.Location = New System.Drawing.Point(733, 536)
        Me.cmdExitEnd.Name = "cmdExitEnd"
        Me.cmdExitEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExitEnd.Size = New System.Drawing.Size(137, 41)
        Me.cmdExitEnd.TabIndex = 12
        Me.cmdExitEnd.Text = "閉じる(&C)"
        Me.cmdExitEnd.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmbDembnSbtNm)
        Me.Frame1.Controls.Add(Me.txtSeirNo)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(878, 89)
        Me.Frame1.TabIndex = 13
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "メールヘッダ情報"
        '
        'cmbDembnSbtNm
        '
        Me.cmbDembnSbtNm.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDembnSbtNm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDembnSbtNm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDembnSbtNm.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDembnSbtNm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDembnSbtNm.Location = New System.Drawing.Point(200, 24)
        Me.cmbDembnSbtNm.Name = "cmbDembnSbtNm"
        Me.cmbDembnSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDembnSbtNm.Size = New System.Drawing.Size(662, 24)
        Me.cmbDembnSbtNm.TabIndex = 0
        '
        'txtSeirNo
        '
        Me.txtSeirNo.AcceptsReturn = True
        Me.txtSeirNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSeirNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSeirNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeirNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeirNo.Location = New System.Drawing.Point(200, 56)
        Me.txtSeirNo.MaxLength = 0
        Me.txtSeirNo.Name = "txtSeirNo"
        Me.txtSeirNo.ReadOnly = True
        Me.txtSeirNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSeirNo.Size = New System.Drawing.Size(662, 23)
        Me.txtSeirNo.TabIndex = 15
        Me.txtSeirNo.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(129, 25)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "整理番号"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(161, 17)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "送信する電文種別"
        '
        '_fraDembnSbt_1
        '
        Me._fraDembnSbt_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraDembnSbt_1.Controls.Add(Me.Frame3)
        Me._fraDembnSbt_1.Controls.Add(Me.fraFrame01)
        Me._fraDembnSbt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraDembnSbt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraDembnSbt_1.Location = New System.Drawing.Point(8, 104)
        Me._fraDembnSbt_1.Name = "_fraDembnSbt_1"
        Me._fraDembnSbt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraDembnSbt_1.Size = New System.Drawing.Size(878, 421)
        Me._fraDembnSbt_1.TabIndex = 18
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.cmdG14FileAdd)
        Me.Frame3.Controls.Add(Me.RadiosinfoDes_test)
        Me.Frame3.Controls.Add(Me.txtConvCsvFile)
        Me.Frame3.Controls.Add(Me.Label6)
        Me.Frame3.Controls.Add(Me.RadiosinfoDes_hb)
        Me.Frame3.Controls.Add(Me.txtDataFile)
        Me.Frame3.Controls.Add(Me.cmdCsvFileAdd)
        Me.Frame3.Controls.Add(Me.cmdFixFileAdd)
        Me.Frame3.Controls.Add(Me.txtDataSbt)
        Me.Frame3.Controls.Add(Me.txtDataSbtNm)
        Me.Frame3.Controls.Add(Me.txtConvUseKbn)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label5)
        Me.Frame3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(0, 0)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(878, 129)
        Me.Frame3.TabIndex = 19
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "添付ファイル情報"
        '
        'cmdG14FileAdd
        '
        Me.cmdG14FileAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdG14FileAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdG14FileAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdG14FileAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdG14FileAdd.Location = New System.Drawing.Point(288, 23)
        Me.cmdG14FileAdd.Name = "cmdG14FileAdd"
        Me.cmdG14FileAdd.Size = New System.Drawing.Size(129, 25)
        Me.cmdG14FileAdd.TabIndex = 2
        Me.cmdG14FileAdd.Text = "ｇ１４ﾌｧｲﾙの追加"
        Me.cmdG14FileAdd.UseVisualStyleBackColor = False
        '
        'txtConvCsvFile
        '
        Me.txtConvCsvFile.AcceptsReturn = True
        Me.txtConvCsvFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConvCsvFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConvCsvFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConvCsvFile.Location = New System.Drawing.Point(328, 24)
        Me.txtConvCsvFile.MaxLength = 0
        Me.txtConvCsvFile.Name = "txtConvCsvFile"
        Me.txtConvCsvFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConvCsvFile.Size = New System.Drawing.Size(49, 19)
        Me.txtConvCsvFile.TabIndex = 24
        Me.txtConvCsvFile.TabStop = False
        Me.txtConvCsvFile.Visible = False
        '
        'txtDataFile
        '
        Me.txtDataFile.AcceptsReturn = True
        Me.txtDataFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataFile.Location = New System.Drawing.Point(16, 56)
        Me.txtDataFile.MaxLength = 0
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataFile.Size = New System.Drawing.Size(846, 23)
        Me.txtDataFile.TabIndex = 23
        Me.txtDataFile.TabStop = False
        '
        'cmdCsvFileAdd
        '
        Me.cmdCsvFileAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCsvFileAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCsvFileAdd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCsvFileAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCsvFileAdd.Location = New System.Drawing.Point(16, 24)
        Me.cmdCsvFileAdd.Name = "cmdCsvFileAdd"
        Me.cmdCsvFileAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCsvFileAdd.Size = New System.Drawing.Size(129, 25)
        Me.cmdCsvFileAdd.TabIndex = 1
        Me.cmdCsvFileAdd.Text = "ＣＳＶﾌｧｲﾙの追加"
        Me.cmdCsvFileAdd.UseVisualStyleBackColor = False
        '
        'cmdFixFileAdd
        '
        Me.cmdFixFileAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFixFileAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFixFileAdd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFixFileAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFixFileAdd.Location = New System.Drawing.Point(152, 24)
        Me.cmdFixFileAdd.Name = "cmdFixFileAdd"
        Me.cmdFixFileAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFixFileAdd.Size = New System.Drawing.Size(129, 25)
        Me.cmdFixFileAdd.TabIndex = 2
        Me.cmdFixFileAdd.Text = "固定長ﾌｧｲﾙの追加"
        Me.cmdFixFileAdd.UseVisualStyleBackColor = False
        '
        'txtDataSbt
        '
        Me.txtDataSbt.AcceptsReturn = True
        Me.txtDataSbt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataSbt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataSbt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataSbt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataSbt.Location = New System.Drawing.Point(72, 96)
        Me.txtDataSbt.MaxLength = 0
        Me.txtDataSbt.Name = "txtDataSbt"
        Me.txtDataSbt.ReadOnly = True
        Me.txtDataSbt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataSbt.Size = New System.Drawing.Size(49, 23)
        Me.txtDataSbt.TabIndex = 22
        Me.txtDataSbt.TabStop = False
        '
        'txtDataSbtNm
        '
        Me.txtDataSbtNm.AcceptsReturn = True
        Me.txtDataSbtNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataSbtNm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataSbtNm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataSbtNm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataSbtNm.Location = New System.Drawing.Point(200, 96)
        Me.txtDataSbtNm.MaxLength = 0
        Me.txtDataSbtNm.Name = "txtDataSbtNm"
        Me.txtDataSbtNm.ReadOnly = True
        Me.txtDataSbtNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataSbtNm.Size = New System.Drawing.Size(662, 23)
        Me.txtDataSbtNm.TabIndex = 21
        Me.txtDataSbtNm.TabStop = False
        '
        'txtConvUseKbn
        '
        Me.txtConvUseKbn.AcceptsReturn = True
        Me.txtConvUseKbn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConvUseKbn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConvUseKbn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConvUseKbn.Location = New System.Drawing.Point(805, 23)
        Me.txtConvUseKbn.MaxLength = 0
        Me.txtConvUseKbn.Name = "txtConvUseKbn"
        Me.txtConvUseKbn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConvUseKbn.Size = New System.Drawing.Size(49, 19)
        Me.txtConvUseKbn.TabIndex = 20
        Me.txtConvUseKbn.TabStop = False
        Me.txtConvUseKbn.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "ﾃﾞｰﾀ種別"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(127, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(83, 17)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "ﾃﾞｰﾀ種別名"
        '
        'fraFrame01
        '
        Me.fraFrame01.BackColor = System.Drawing.SystemColors.Control
        Me.fraFrame01.Controls.Add(Me.txtTextSubject)
        Me.fraFrame01.Controls.Add(Me.txtText)
        Me.fraFrame01.Controls.Add(Me.Label3)
        Me.fraFrame01.Controls.Add(Me.Label4)
        Me.fraFrame01.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraFrame01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFrame01.Location = New System.Drawing.Point(0, 132)
        Me.fraFrame01.Name = "fraFrame01"
        Me.fraFrame01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFrame01.Size = New System.Drawing.Size(878, 287)
        Me.fraFrame01.TabIndex = 27
        Me.fraFrame01.TabStop = False
        '
        'txtTextSubject
        '
        Me.txtTextSubject.AcceptsReturn = True
        Me.txtTextSubject.BackColor = System.Drawing.SystemColors.Window
        Me.txtTextSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTextSubject.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTextSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTextSubject.Location = New System.Drawing.Point(8, 32)
        Me.txtTextSubject.MaxLength = 40
        Me.txtTextSubject.Name = "txtTextSubject"
        Me.txtTextSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTextSubject.Size = New System.Drawing.Size(862, 22)
        Me.txtTextSubject.TabIndex = 4
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.SystemColors.Window
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(8, 78)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtText.Size = New System.Drawing.Size(862, 201)
        Me.txtText.TabIndex = 39
        Me.txtText.WordWrap = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 25)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "備考･1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 25)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "備考･2"
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.txtConvUseKbnT)
        Me.Frame5.Controls.Add(Me.txtConvCsvFileT)
        Me.Frame5.Controls.Add(Me.txtDataSbtNmT)
        Me.Frame5.Controls.Add(Me.txtDataSbtT)
        Me.Frame5.Controls.Add(Me.cmdCsvFileAddT)
        Me.Frame5.Controls.Add(Me.txtDataFileT)
        Me.Frame5.Controls.Add(Me.Label12)
        Me.Frame5.Controls.Add(Me.Label11)
        Me.Frame5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 103)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(878, 129)
        Me.Frame5.TabIndex = 17
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "添付ファイル情報"
        '
        'RadiosinfoDes_test
        '
        Me.RadiosinfoDes_test.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadiosinfoDes_test.Location = New System.Drawing.Point(352, 28)
        Me.RadiosinfoDes_test.Name = "RadiosinfoDes_test"
        Me.RadiosinfoDes_test.Size = New System.Drawing.Size(77, 17)
        Me.RadiosinfoDes_test.TabIndex = 5
        Me.RadiosinfoDes_test.Text = "テスト"
        Me.RadiosinfoDes_test.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(170, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(111, 19)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "送信情報指定"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadiosinfoDes_hb
        '
        Me.RadiosinfoDes_hb.Checked = True
        Me.RadiosinfoDes_hb.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadiosinfoDes_hb.Location = New System.Drawing.Point(287, 29)
        Me.RadiosinfoDes_hb.Name = "RadiosinfoDes_hb"
        Me.RadiosinfoDes_hb.Size = New System.Drawing.Size(47, 16)
        Me.RadiosinfoDes_hb.TabIndex = 4
        Me.RadiosinfoDes_hb.Text = "本番"
        Me.RadiosinfoDes_hb.UseVisualStyleBackColor = False
        '
        'txtConvUseKbnT
        '
        Me.txtConvUseKbnT.AcceptsReturn = True
        Me.txtConvUseKbnT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConvUseKbnT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConvUseKbnT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConvUseKbnT.Location = New System.Drawing.Point(805, 24)
        Me.txtConvUseKbnT.MaxLength = 0
        Me.txtConvUseKbnT.Name = "txtConvUseKbnT"
        Me.txtConvUseKbnT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConvUseKbnT.Size = New System.Drawing.Size(49, 19)
        Me.txtConvUseKbnT.TabIndex = 45
        Me.txtConvUseKbnT.TabStop = False
        Me.txtConvUseKbnT.Visible = False
        '
        'txtConvCsvFileT
        '
        Me.txtConvCsvFileT.AcceptsReturn = True
        Me.txtConvCsvFileT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConvCsvFileT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConvCsvFileT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConvCsvFileT.Location = New System.Drawing.Point(328, 24)
        Me.txtConvCsvFileT.MaxLength = 0
        Me.txtConvCsvFileT.Name = "txtConvCsvFileT"
        Me.txtConvCsvFileT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConvCsvFileT.Size = New System.Drawing.Size(49, 19)
        Me.txtConvCsvFileT.TabIndex = 44
        Me.txtConvCsvFileT.TabStop = False
        Me.txtConvCsvFileT.Visible = False
        '
        'txtDataSbtNmT
        '
        Me.txtDataSbtNmT.AcceptsReturn = True
        Me.txtDataSbtNmT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataSbtNmT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataSbtNmT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataSbtNmT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataSbtNmT.Location = New System.Drawing.Point(200, 96)
        Me.txtDataSbtNmT.MaxLength = 0
        Me.txtDataSbtNmT.Name = "txtDataSbtNmT"
        Me.txtDataSbtNmT.ReadOnly = True
        Me.txtDataSbtNmT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataSbtNmT.Size = New System.Drawing.Size(662, 23)
        Me.txtDataSbtNmT.TabIndex = 41
        Me.txtDataSbtNmT.TabStop = False
        '
        'txtDataSbtT
        '
        Me.txtDataSbtT.AcceptsReturn = True
        Me.txtDataSbtT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataSbtT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataSbtT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataSbtT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataSbtT.Location = New System.Drawing.Point(72, 96)
        Me.txtDataSbtT.MaxLength = 0
        Me.txtDataSbtT.Name = "txtDataSbtT"
        Me.txtDataSbtT.ReadOnly = True
        Me.txtDataSbtT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataSbtT.Size = New System.Drawing.Size(49, 23)
        Me.txtDataSbtT.TabIndex = 40
        Me.txtDataSbtT.TabStop = False
        '
        'cmdCsvFileAddT
        '
        Me.cmdCsvFileAddT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCsvFileAddT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCsvFileAddT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCsvFileAddT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCsvFileAddT.Location = New System.Drawing.Point(16, 24)
        Me.cmdCsvFileAddT.Name = "cmdCsvFileAddT"
        Me.cmdCsvFileAddT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCsvFileAddT.Size = New System.Drawing.Size(129, 25)
        Me.cmdCsvFileAddT.TabIndex = 3
        Me.cmdCsvFileAddT.Text = "添付ﾌｧｲﾙの追加"
        Me.cmdCsvFileAddT.UseVisualStyleBackColor = False
        '
        'txtDataFileT
        '
        Me.txtDataFileT.AcceptsReturn = True
        Me.txtDataFileT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataFileT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataFileT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataFileT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataFileT.Location = New System.Drawing.Point(16, 56)
        Me.txtDataFileT.MaxLength = 0
        Me.txtDataFileT.Name = "txtDataFileT"
        Me.txtDataFileT.ReadOnly = True
        Me.txtDataFileT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataFileT.Size = New System.Drawing.Size(846, 23)
        Me.txtDataFileT.TabIndex = 38
        Me.txtDataFileT.TabStop = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Location = New System.Drawing.Point(127, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(83, 17)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "ﾃﾞｰﾀ種別名"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(14, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(57, 17)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "ﾃﾞｰﾀ種別"
        '
        '_fraDembnSbt_2
        '
        Me._fraDembnSbt_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraDembnSbt_2.Controls.Add(Me.Frame4)
        Me._fraDembnSbt_2.Controls.Add(Me.Frame2)
        Me._fraDembnSbt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraDembnSbt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraDembnSbt_2.Location = New System.Drawing.Point(8, 104)
        Me._fraDembnSbt_2.Name = "_fraDembnSbt_2"
        Me._fraDembnSbt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraDembnSbt_2.Size = New System.Drawing.Size(878, 421)
        Me._fraDembnSbt_2.TabIndex = 37
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.txtNoboriSubject)
        Me.Frame4.Controls.Add(Me.txtNoboriText)
        Me.Frame4.Controls.Add(Me.Label9)
        Me.Frame4.Controls.Add(Me.Label8)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(0, 154)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(665, 267)
        Me.Frame4.TabIndex = 31
        Me.Frame4.TabStop = False
        '
        'txtNoboriSubject
        '
        Me.txtNoboriSubject.AcceptsReturn = True
        Me.txtNoboriSubject.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoboriSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNoboriSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNoboriSubject.Location = New System.Drawing.Point(8, 34)
        Me.txtNoboriSubject.MaxLength = 40
        Me.txtNoboriSubject.Name = "txtNoboriSubject"
        Me.txtNoboriSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNoboriSubject.Size = New System.Drawing.Size(649, 22)
        Me.txtNoboriSubject.TabIndex = 9
        '
        'txtNoboriText
        '
        Me.txtNoboriText.AcceptsReturn = True
        Me.txtNoboriText.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoboriText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNoboriText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNoboriText.Location = New System.Drawing.Point(8, 82)
        Me.txtNoboriText.MaxLength = 0
        Me.txtNoboriText.Multiline = True
        Me.txtNoboriText.Name = "txtNoboriText"
        Me.txtNoboriText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNoboriText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNoboriText.Size = New System.Drawing.Size(649, 177)
        Me.txtNoboriText.TabIndex = 10
        Me.txtNoboriText.WordWrap = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(161, 25)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "件名"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(161, 25)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "本文"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txtTempFileSuu)
        Me.Frame2.Controls.Add(Me.cmdTempFileDel)
        Me.Frame2.Controls.Add(Me.lstTempFile)
        Me.Frame2.Controls.Add(Me.txtParam)
        Me.Frame2.Controls.Add(Me.cmdTempFileAdd)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.lblParam)
        Me.Frame2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(0, 0)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(665, 153)
        Me.Frame2.TabIndex = 30
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "添付ファイル情報"
        '
        'txtTempFileSuu
        '
        Me.txtTempFileSuu.AcceptsReturn = True
        Me.txtTempFileSuu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTempFileSuu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempFileSuu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTempFileSuu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTempFileSuu.Location = New System.Drawing.Point(496, 24)
        Me.txtTempFileSuu.MaxLength = 0
        Me.txtTempFileSuu.Name = "txtTempFileSuu"
        Me.txtTempFileSuu.ReadOnly = True
        Me.txtTempFileSuu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempFileSuu.Size = New System.Drawing.Size(43, 23)
        Me.txtTempFileSuu.TabIndex = 36
        Me.txtTempFileSuu.TabStop = False
        Me.txtTempFileSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdTempFileDel
        '
        Me.cmdTempFileDel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTempFileDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTempFileDel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTempFileDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTempFileDel.Location = New System.Drawing.Point(152, 24)
        Me.cmdTempFileDel.Name = "cmdTempFileDel"
        Me.cmdTempFileDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTempFileDel.Size = New System.Drawing.Size(129, 25)
        Me.cmdTempFileDel.TabIndex = 6
        Me.cmdTempFileDel.Text = "添付ﾌｧｲﾙの削除"
        Me.cmdTempFileDel.UseVisualStyleBackColor = False
        '
        'lstTempFile
        '
        Me.lstTempFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstTempFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstTempFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTempFile.ItemHeight = 12
        Me.lstTempFile.Location = New System.Drawing.Point(16, 56)
        Me.lstTempFile.Name = "lstTempFile"
        Me.lstTempFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstTempFile.Size = New System.Drawing.Size(633, 52)
        Me.lstTempFile.TabIndex = 7
        '
        'txtParam
        '
        Me.txtParam.AcceptsReturn = True
        Me.txtParam.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtParam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtParam.Location = New System.Drawing.Point(134, 116)
        Me.txtParam.MaxLength = 30
        Me.txtParam.Name = "txtParam"
        Me.txtParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam.Size = New System.Drawing.Size(515, 23)
        Me.txtParam.TabIndex = 8
        '
        'cmdTempFileAdd
        '
        Me.cmdTempFileAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTempFileAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTempFileAdd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTempFileAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTempFileAdd.Location = New System.Drawing.Point(16, 24)
        Me.cmdTempFileAdd.Name = "cmdTempFileAdd"
        Me.cmdTempFileAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTempFileAdd.Size = New System.Drawing.Size(129, 25)
        Me.cmdTempFileAdd.TabIndex = 5
        Me.cmdTempFileAdd.Text = "添付ﾌｧｲﾙの追加"
        Me.cmdTempFileAdd.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(338, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(183, 25)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "[ファイル添付可能数]"
        '
        'lblParam
        '
        Me.lblParam.BackColor = System.Drawing.SystemColors.Control
        Me.lblParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParam.Location = New System.Drawing.Point(14, 120)
        Me.lblParam.Name = "lblParam"
        Me.lblParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParam.Size = New System.Drawing.Size(161, 25)
        Me.lblParam.TabIndex = 32
        Me.lblParam.Text = "パラメータ情報"
        '
        'NAAG10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(892, 588)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me._fraDembnSbt_1)
        Me.Controls.Add(Me._fraDembnSbt_2)
        Me.Controls.Add(Me.cmdGoRun)
        Me.Controls.Add(Me.cmdExitEnd)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(217, 158)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NAAG10"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "新規メール作成"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me._fraDembnSbt_1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.fraFrame01.ResumeLayout(False)
        Me.fraFrame01.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me._fraDembnSbt_2.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

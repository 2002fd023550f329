' Lists the attachments of one received mail, shows the mail body, and runs the processing option
' the user picks from the _optKinou_0 to _optKinou_6 radio buttons: extraction, format conversion,
' launching a print or conversion program, decryption and renaming, or a plain copy into an output
' folder. Load reads the focused row of NAAG00's list view to get the management number in
' txtKakuNo, then fills this form's list from the attachment folder, expanding each zip into one
' row per entry. Load also sets which options are visible from the first letter of g_strUserID and
' global switch values. CheckedChanged presets txtOutFile for each option, and cmdOutFile lets the
' user change it. cmdGoRun then works from txtKakuNo, txtOutFile and list column 2, the extracted
' file names, which are shared state the handlers must keep consistent.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class NAAG21
    Inherits System.Windows.Forms.Form
    '-------------------------------------------------------------------------------
    '   機能  : 高額合算（国保データ）解凍・保存      2012/04/01 add start
    '-----------------------------------------------------------------------
    '
    Private Function NIC790_DataConv(ByVal P_Kbun As String, _
                                                   ByVal P_Moto As String, _
                                                   ByVal P_Saki As String, _
                                                   ByVal P_HokenjyaNo As String, _
                                                   ByVal P_DataSbt As String, _
                                                   ByVal P_SrvKbn As String, _
                                                   ByVal P_UseCrSW As String, _
                                                   ByVal P_BaitaiKbn As String, _
                                                   ByVal P_Hantei31Flg As System.Text.StringBuilder, _
                                                   ByVal P_ErrMsg As System.Text.StringBuilder) As Integer
        ' Passes all ten arguments unchanged to NIC790.NIC790_DataConv and returns its integer
        ' result; cmdGoRun treats any non-zero value as failure and shows the text left in
        ' P_ErrMsg.
        Return NIC790.NIC790_DataConv(P_Kbun, P_Moto, P_Saki, P_HokenjyaNo, P_DataSbt, P_SrvKbn, P_UseCrSW, P_BaitaiKbn, P_Hantei31Flg, P_ErrMsg)
    End Function
    ''' <summary>
    ''' Written into both data-kind columns of every zip entry row when the tree node is not R1C3M1,
    ''' in place of a looked-up kind code and name.
    ''' </summary>
    Const m_SYUBET_CONTACT As String = "*"
    'UPGRADE_WARNING: イベント NAAG21.Load はフォーム初期化後に発生します。 詳細については、ヘルプを参照してください。

    Private Sub NAAG21_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '-------------------------------------------------------------------------------
        '   機能  : 添付ファイルを確認するフォームロード時の処理
        '
        '   返り値:
        '-------------------------------------------------------------------------------
        Dim msg As String
        Dim strPath As String
        Dim strFile As String
        Dim lngFileCount As Integer
        Dim strDataSbt As String
        Dim strFilNmAc As String
        Dim strNmErrMsg As String
        Dim blnRet As Boolean
        Dim lngErrCod As Integer
        Dim lngArcCount As Integer
        Dim strArcFName(0) As String
        Dim strArcCSV(0) As String
        ' Any runtime error below, for example NAAG00 having no selected node or focused item,
        ' jumps to ErrorHandler; the rest of Load is then skipped, including option visibility
        ' setup and the reset of g_IngTreeFromFlag.
        On Error GoTo ErrorHandler

        Dim strErrMsg As String
        Dim strText As String
        strErrMsg = ""
        strText = ""
        Dim udtQ0010MAILTBL As NAAP01.Q0010MAILTBL '20070807追加
        strNmErrMsg = ""
        strFilNmAc = ""
        ' The structure is filled by NAAP01_N0010_Text_Get further down; only its
        ' strTblIFContactURL field is read here.
        udtQ0010MAILTBL = New NAAP01.Q0010MAILTBL
        '20070808
        '添付ファイルを確認する処理
        '
        ''中央表示
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        ' Centres the form on the primary screen; the division gives a Double that is implicitly
        ' converted back to Integer because Option Strict is off. Example: screen width 1920 and
        ' form width 800 give Left = 560.
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
		' Which columns of NAAG00's list hold which value depends on the tree node and the user
		' prefix: under R1C3M1, users whose ID starts with "A" read each value one column further
		' right (3, 10, 6, 9) than other users (2, 9, 5, 8). cmdGoRun's log call relies on the
		' same shift.
		If (PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C3M1") Then 'ﾒｰﾙ転送管理表示
			If Mid(g_strUserID, 1, 1) = "A" Then
				txtKakuNo.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtDenbnSbtNm.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(10).Text
				txtSrDate.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(6).Text
				txtDenbnSbt.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(9).Text
			Else
				txtKakuNo.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(2).Text
				txtDenbnSbtNm.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(9).Text
				txtSrDate.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(5).Text
				txtDenbnSbt.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(8).Text
			End If
		Else
			' Every other tree node uses a single layout, whatever the user prefix.
			txtKakuNo.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(3).Text
			txtDenbnSbtNm.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(2).Text
			txtSrDate.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(6).Text
			txtDenbnSbt.Text = PELTANO.NAAG00.lstListView.FocusedItem.SubItems(8).Text
		End If
        ''Listview初期化
        lstListView.Items.Clear()
        lstListView.Columns.Clear()
        ' The zero-width first column belongs to the item's own text, so SubItems(1) to
        ' SubItems(4) line up with the four visible headers; cmdGoRun reads the extracted file
        ' name back from SubItems(2).
        lstListView.Columns.Add("", "", 0)
		' Under R1C5M1 the first visible column is headed as a plain file name and made narrower;
		' the row contents are built the same way either way.
		If (PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C5M1") Then  ''被保険者番号入力/番号振分 添付ファイル表示
			lstListView.Columns.Add("", "ファイル名", 272)
		Else
			lstListView.Columns.Add("", "送付元特定番号(10桁)＋日時(YYYYMMDDHHMMSS)", 360)
		End If
		lstListView.Columns.Add("", "解凍後ﾌｧｲﾙ名", 160)
		lstListView.Columns.Add("", "ﾃﾞｰﾀ種別", 0)
		lstListView.Columns.Add("", "ﾃﾞｰﾀ種別名", 660)

		'end 20070808
        ''

        ''添付ファイル一覧リストに表示
        lngFileCount = 0
        ' Attachment folder for this mail, keyed by g_strOwnNo and the management number; cmdGoRun
        ' rebuilds the identical path, so both must change together.
        strPath = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        ' Dir with a pattern starts the enumeration and the argument-less Dir() at the loop end
        ' returns the next name, ending with an empty string.
        strFile = Dir(strPath & "\*.*")
        Do Until strFile = vbNullString
            ' Lower-casing the last four characters makes ".ZIP" and ".zip" both take the archive
            ' path.
            If VB.LCase(VB.Right(strFile, 4)) = ".zip" Then 'zipファイルの確認[2008.11.25]
                ' Fills lngArcCount and the two arrays with the archive's entries; on failure Load
                ' stops here, so the list stays partly filled and no option visibility is set.
                blnRet = PELTANO_SearchArcFile(strPath & "\" & strFile, lngArcCount, strArcFName, strArcCSV, strErrMsg)
                If Not blnRet Then
                    MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & strPath & "\" & strFile & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    Exit Sub
                End If
                ' One list row per archive entry; when lngArcCount is 0 the zip gets no row but is
                ' still counted in txtFileNum.
                For i As Integer = 0 To lngArcCount - 1
                    Dim lvlist As System.Windows.Forms.ListViewItem
                    lvlist = lstListView.Items.Add("")
                    ' A fresh item added with Add("") holds only its own text as subitem 0, so the
                    ' Insert branch is the one normally taken; the check keeps the index valid in
                    ' both cases.
                    If lvlist.SubItems.Count > 1 Then
                        lvlist.SubItems(1).Text = strFile
                    Else
                        lvlist.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFile))
                    End If
                    If lvlist.SubItems.Count > 2 Then
                        lvlist.SubItems(2).Text = strArcCSV(i)
                    Else
                        lvlist.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strArcCSV(i)))
                    End If
                    ' Takes a three-character data kind from the entry name, skipping one leading
                    ' "0". Example: "0123AB.csv" gives "123", while "456AB.csv" gives "456".
                    If Mid(strArcCSV(i), 1, 1) = "0" Then
                        strDataSbt = Mid(strArcCSV(i), 2, 3)
                    Else
                        strDataSbt = Mid(strArcCSV(i), 1, 3)
                    End If
					If (PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C3M1") Then
						' Looks up the display name for the kind into strFilNmAc; the returned
						' error text in strNmErrMsg is not examined here.
						Call NAAP01_DataSbtNm_Get(strDataSbt, strFilNmAc, strNmErrMsg)
						If lvlist.SubItems.Count > 3 Then
							lvlist.SubItems(3).Text = strDataSbt
						Else
							lvlist.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strDataSbt))
						End If
						If lvlist.SubItems.Count > 4 Then
							lvlist.SubItems(4).Text = strFilNmAc
						Else
							lvlist.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFilNmAc))
						End If
					Else
						If lvlist.SubItems.Count > 3 Then
							lvlist.SubItems(3).Text = m_SYUBET_CONTACT
						Else
							lvlist.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, m_SYUBET_CONTACT))
						End If
						If lvlist.SubItems.Count > 4 Then
							lvlist.SubItems(4).Text = m_SYUBET_CONTACT
						Else
							lvlist.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, m_SYUBET_CONTACT))
						End If
					End If
					lvlist = Nothing
                Next
            Else
                ' Non-zip files get one row whose extracted-name and kind columns are empty;
                ' cmdGoRun later skips rows whose column 2 is empty.
                Dim lvlist As System.Windows.Forms.ListViewItem
                lvlist = lstListView.Items.Add("")
                If lvlist.SubItems.Count > 1 Then
                    lvlist.SubItems(1).Text = strFile
                Else
                    lvlist.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFile))
                End If
                If lvlist.SubItems.Count > 2 Then
                    lvlist.SubItems(2).Text = ""
                Else
                    lvlist.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
                End If
                If lvlist.SubItems.Count > 3 Then
                    lvlist.SubItems(3).Text = ""
                Else
                    lvlist.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
                End If
                If lvlist.SubItems.Count > 4 Then
                    lvlist.SubItems(4).Text = ""
                Else
                    lvlist.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
                End If
                lvlist = Nothing
            End If
            ' Counts directory entries, not rows, so a zip with three entries adds three rows but
            ' only one to the count.
            lngFileCount = lngFileCount + 1
            strFile = Dir()
        Loop
        ''添付ファイル数の表示
        '20070808
        txtFileNum.Text = lngFileCount
		'end 20070808
        'メール本文を表示
        blnRet = NAAP01_N0010_Text_Get(g_strOwnNo, txtKakuNo.Text, udtQ0010MAILTBL, strText, lngErrCod, strErrMsg)
        '２０１１．０５追加
        If Not blnRet Then 'エラー発生時処理
            ' A failed body read shows the code and reason and clears the body text, but Load
            ' continues with option setup.
            msg = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & lngErrCod & vbCrLf & " Reason=" & strErrMsg
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            txtText.Text = Nothing
        Else
            txtText.Text = strText
            '20110523
            If udtQ0010MAILTBL.strTblIFContactURL <> "" Then
                ' The only place in this form that makes _optKinou_4 visible, and only when the
                ' mail record carries a contact URL; "A", "B" and "C" users hide it again further
                ' down.
                _optKinou_4.Visible = True
                txtIFURL.Text = udtQ0010MAILTBL.strTblIFContactURL
            End If
			''20110705     3.3.0.0
		End If
		' Users are grouped by the first letter of g_strUserID: K/H/F/J, T/S, N, and A/B/C. Each
		' group reads its own switch globals, and any other first letter leaves the options as the
		' designer set them.
		If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Then
            If g_lngConvSW <> 1 Then
                _optKinou_1.Visible = False
            Else
                _optKinou_1.Visible = True
            End If
            ' Fills strCsvOutPath and strNkaExePath; strNkaExePath is used later for the "H" print
            ' work folder and for launching NKC41.exe. A return of -1 is treated as failure and
            ' keeps the print option hidden.
            lngErrCod = OutCsvReadIniH(strCsvOutPath, strNkaExePath)
            ' The print option appears only for "H" users with g_lngPrintSW = 1, a successful read
            ' above, and g_IngTreeFromFlag = 1.
            If g_lngPrintSW = 1 And lngErrCod <> -1 And g_IngTreeFromFlag = 1 And VB.Left(g_strUserID, 1) = "H" Then
                _optKinou_2.Visible = True
                _optKinou_2.Text = "高額合算帳票印刷機能"
            Else
                _optKinou_2.Visible = False
            End If
            If g_lngKyufuSW <> 1 Then
                _optKinou_3.Visible = False
            Else
                _optKinou_3.Visible = True
            End If
            ' Option 5 instead needs g_IngTreeFromFlag = 2, so it and the "H" print option can
            ' never both be shown in the same load.
            If g_lngKougakuSW = 1 And g_IngTreeFromFlag = 2 And VB.Left(g_strUserID, 1) = "H" Then
                _optKinou_5.Visible = True
            Else
                _optKinou_5.Visible = False
            End If
            txtOutFile.Text = g_strOutCsvFolder
            'Start20080602 ------------------------
            If (PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C5M1") Then  ''被保険者番号入力/番号振分 添付ファイル表示
                _optKinou_6.Visible = True
            Else
                _optKinou_6.Visible = False
            End If
            'FIn-----------------------------
            '
        Else
            If VB.Left(g_strUserID, 1) = "T" Or VB.Left(g_strUserID, 1) = "S" Then
                If g_lngConvSWS <> 1 Then
                    _optKinou_1.Visible = False
                Else
                    _optKinou_1.Visible = True
                End If
                If g_lngPrintSWS <> 1 Then
                    _optKinou_2.Visible = False
                Else
                    _optKinou_2.Visible = True
                End If
                If g_lngKyufuSWS <> 1 Then
                    _optKinou_3.Visible = False
                Else
                    _optKinou_3.Visible = True
                End If
                ' Same rule as the K/H/F/J branch, but keyed to "S" and the S-suffixed switch.
                If g_lngKougakuSWS = 1 And g_IngTreeFromFlag = 2 And VB.Left(g_strUserID, 1) = "S" Then
                    _optKinou_5.Visible = True
                Else
                    _optKinou_5.Visible = False
                End If
                txtOutFile.Text = g_strOutFileFolderS
                'Start20080602 ------------------------
                If (PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C5M1") Then  ''被保険者番号入力/番号振分 添付ファイル表示
                    _optKinou_6.Visible = True
                Else
                    _optKinou_6.Visible = False
                End If
                'FIn-----------------------------
            Else
                If VB.Left(g_strUserID, 1) = "N" Then
                    If g_lngConvSWN <> 1 Then
                        _optKinou_1.Visible = False
                    Else
                        _optKinou_1.Visible = True
                    End If
                    If g_lngPrintSWN <> 1 Then
                        _optKinou_2.Visible = False
                    Else
                        _optKinou_2.Visible = True
                    End If
                    If g_lngKyufuSWN <> 1 Then
                        _optKinou_3.Visible = False
                    Else
                        _optKinou_3.Visible = True
                    End If
                    ' "N" users never get option 5; the CheckedChanged handler also has no folder
                    ' preset for it under "N".
                    _optKinou_5.Visible = False
                    txtOutFile.Text = g_strOutFileFolderN
                    'Start20080602 ------------------------
                    If (PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C5M1") Then  ''被保険者番号入力/番号振分 添付ファイル表示
                        _optKinou_6.Visible = True
                    Else
                        _optKinou_6.Visible = False
                    End If
                    'FIn-----------------------------
                    '
                Else
                    ' "A", "B" and "C" users get only option 0, with a fixed output folder taken
                    ' from globals; disabling cmdOutFile stops them from choosing another folder.
                    If VB.Left(g_strUserID, 1) = "A" OrElse VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then
                        _optKinou_0.Visible = True
                        _optKinou_2.Visible = False
                        _optKinou_3.Visible = False
                        _optKinou_1.Visible = False
                        _optKinou_5.Visible = False
                        _optKinou_4.Visible = False
                        txtIFURL.Visible = False
                        _optKinou_6.Visible = False
                        If VB.Left(g_strUserID, 1) = "A" Then
                            txtOutFile.Text = g_strOutFileFolderPH
                        Else
                            If VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then
                                txtOutFile.Text = g_strOutFileFolderPS
                            End If
                        End If
                        cmdOutFile.Enabled = False
                    End If
                End If
            End If
        End If
        '///  2005 03 23 ADD
        g_IngTreeFromFlag = 0
        '///
        Exit Sub

ErrorHandler:
        ' Reports the error number and description; the form still opens with whatever Load
        ' completed before the error.
        msg = "NAAG21(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    '
    Private Sub NAAG21_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        '-------------------------------------------------------------------------------
        '   機能  : 添付ファイルを確認するフォームをアクティブにするときの処理
        '-------------------------------------------------------------------------------
        On Error GoTo ErrorHandler
        ' Runs on every activation, not only the first. With no attachments listed, every option
        ' except the contact option 4 is hidden.
        If Me.lstListView.Items.Count = 0 Then

            _optKinou_0.Visible = False
            _optKinou_1.Visible = False
            _optKinou_2.Visible = False
            _optKinou_3.Visible = False
            _optKinou_5.Visible = False
            _optKinou_6.Visible = False
            ' Because the lines above have just hidden options 0 to 3, 5 and 6, this test reduces
            ' to option 4 being hidden, which leaves nothing to run.
            If _optKinou_0.Visible = False And _optKinou_1.Visible = False And _optKinou_2.Visible = False And _optKinou_3.Visible = False And _optKinou_4.Visible = False And _optKinou_5.Visible = False And _optKinou_6.Visible = False Then
                Me.cmdGoRun.Enabled = False
            End If

            ' Likewise reduces to option 4 being visible; checking it raises CheckedChanged, which
            ' clears txtOutFile and hides cmdOutFile, and re-enables the run button.
            If _optKinou_0.Visible = False And _optKinou_1.Visible = False And _optKinou_2.Visible = False And _optKinou_3.Visible = False And _optKinou_4.Visible Then
                _optKinou_4.Checked = True
                _optKinou_4.Focus()
                Me.cmdGoRun.Enabled = True
            End If
        End If
        Exit Sub
' Errors during activation are swallowed without a message.
ErrorHandler:
    End Sub

    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
        '-------------------------------------------------------------------------------
        '   機能  : 添付ファイルを確認するフォームを閉じるときの処理
        '-------------------------------------------------------------------------------
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens a folder browser starting at the current output folder and writes the chosen path back
    ''' to txtOutFile; the dialog heading names the checked option.
    ''' </summary>
    Private Sub cmdOutFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFile.Click
        '-------------------------------------------------------------------------------
        '   機能  : ファイル出力先フォルダを設定するボタンを押された時の処理
        '-------------------------------------------------------------------------------
        Dim strMsg As String
        '20070202タイトル修正
        Dim sDiologo As String
        Dim Dialogoro As Byte()
        '
        ' フォルダ参照ダイアログを表示する
        '20070202フォルダ参照ダイアログのタイトル変更
        '
        Dim dialog As New System.Windows.Forms.FolderBrowserDialog
        '
        On Error GoTo ErrorHandler

        sDiologo = ""
        '
        If txtOutFile.Text = vbNullString Then
            '20070302
            Dialogoro = System.Text.Encoding.Unicode.GetBytes(My.Application.Info.DirectoryPath + Chr(0))
            sDiologo = ""
            '
        Else
            '基礎セットの解凍・保存と受信電文の解凍・保存
            If _optKinou_0.Checked Then
                Dialogoro = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text + Chr(0))
                sDiologo = "解凍処理フォルダ"
            Else
                If _optKinou_1.Checked Then
                    '形式変換使用フォルダ
                    Dialogoro = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text + Chr(0))
                    sDiologo = "形式変換使用フォルダ"
                Else
                    If _optKinou_2.Checked Then
                        Dialogoro = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text + Chr(0))
                        sDiologo = "印刷機能使用フォルダ"
                    Else
                        If _optKinou_3.Checked Then
                            '給付実績機能使用フォルダ
                            Dialogoro = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text + Chr(0))
                            sDiologo = "給付実績機能使用フォルダ"
                        Else
                            '2012 04 01 add start
                            If _optKinou_5.Checked Then
                                '高額合算（国保データ）解凍保存機能使用フォルダ
                                Dialogoro = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text + Chr(0))
                                sDiologo = "高額合算（国保データ）解凍保存機能使用フォルダ"
                            Else
                                If _optKinou_6.Checked Then
                                    'modify start 20080602
                                    Dialogoro = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text + Chr(0))
                                    '２０１１．０５追加
                                    sDiologo = "保存機能使用フォルダ"
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' With an empty txtOutFile, or when no listed option is checked, the label is empty, so
        ' the description begins with a line break followed by the generic heading.
        sDiologo = sDiologo + vbCrLf + "フォルダ参照ダイアログ"
        dialog.Description = sDiologo
        ' Cancelling the dialog leaves txtOutFile unchanged.
        dialog.SelectedPath = txtOutFile.Text

        If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtOutFile.Text = dialog.SelectedPath
        End If

        Exit Sub
ErrorHandler:
        strMsg = "NAAG21(cmdOutFile_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    ''' <summary>
    ''' Carries out the checked option. It first prepares work folders, then extracts zips or copies
    ''' plain files, then post-processes by user group: CSV-to-dta conversion for "N" users under
    ''' R1C3M1, or decryption, renaming, logging, flag update and attachment deletion for A/B/C
    ''' users. It ends with a message or an external program launch. Every early exit re-enables the
    ''' form and run button, while success closes the form.
    ''' </summary>
    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click

        '-------------------------------------------------------------------------------
        '   機能  : 添付ファイルを確認するフォームから添付ファイル解凍、または保存処理
        '
        '   返り値:
        '-------------------------------------------------------------------------------
        Dim FileSystemObject As New Scripting.FileSystemObject
        Dim objZipFile As New NDL020.NDLC020
        Dim msg As String
        Dim lngRet As Integer
        Dim strPath As String
        Dim strFile As String
        Dim strConvFile As String
        Dim strConvPath As String
        Dim strCsvFile As String
        Dim strSeqNo As String
        Dim strOutDatSbt As String
        Dim strInDatSbt As String
        ' Receives error text from NIC790_DataConv, shown only when that call returns non-zero;
        ' StrErr31 is passed as the P_Hantei31Flg argument.
        Dim StrErr As New System.Text.StringBuilder(1024)
        Dim strCsvOut As String
        Dim lngStat As Long
        Dim strDrive As String
        Dim lngFree As Long
        Dim strFName As String
        Dim StrErr31 As New System.Text.StringBuilder(1)
        '20070201 追加
        Dim lngErrCod As Integer = 0
        Dim strErrMsg As String = ""
        Dim lngDelErr As Integer = 0
        Dim strDelMsg As String = ""
        Dim iZipError As Integer = 0
        'start 20081125 ----------------------------
        Dim blnZipEncryErr As Boolean = False
        'end 20081125------------------------------
        Dim strArcFName(0) As String
        ' Runtime errors go to ErrorHandler, which re-enables the form and reports the error; any
        ' files already extracted or deleted stay as they are.
        On Error GoTo ErrorHandler

        '2011.5.20  start 20110520
        'ｺﾝﾀｸｿﾌﾄ連携ボタンを選択した時の処理（新規作成）
        If _optKinou_4.Checked Then
            ' The contact option needs no output folder: it opens NAAG50 modally, with
            ' g_strFormObjectName set to this form's name beforehand, and returns.
            g_strFormObjectName = Me.Name
            NAAG50.ShowDialog()
            NAAG50.Dispose()
            Exit Sub
        End If
        'end 20110520 

        '出力フォルダ指定なしの場合
        If txtOutFile.Text = "" Then
            ' Every other option needs a destination folder.
            msg = "格納するフォルダが設定されていません 。" & vbCrLf & vbCrLf & "フォルダ指定を行って下さい。"
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        '２０１１．３．３　追加
        strCsvOut = txtOutFile.Text
        '２０１１．３．３　追加

        Me.Enabled = False
        ' The form stays disabled while work runs; every exit path below must restore both
        ' Me.Enabled and cmdGoRun.Enabled.
        cmdGoRun.Enabled = False

        ' Option 1 writes into the fixed Fix\Work folder, so its subfolders and then its files are
        ' deleted first; the Exists and non-empty checks keep the delete calls from running on a
        ' missing or empty folder.
        If _optKinou_1.Checked Then
            '20070201
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Fix\Work") AndAlso System.IO.Directory.GetDirectories(My.Application.Info.DirectoryPath + "\Fix\Work").Length > 0 Then FileSystemObject.DeleteFolder(My.Application.Info.DirectoryPath + "\Fix\Work\*.*", True)
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Fix\Work") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath + "\Fix\Work").Length > 0 Then FileSystemObject.DeleteFile(My.Application.Info.DirectoryPath + "\Fix\Work\*.*", True)
        Else
            ' The print option clears its fixed work folder: "H" users use the folder under
            ' strNkaExePath, "S" and "T" users the application's List\出力 folder, and other users
            ' clear nothing.
            If _optKinou_2.Checked Then
                If VB.Left(g_strUserID, 1) = "H" Then
                    If System.IO.Directory.Exists(strNkaExePath & "\List\NAAWK") AndAlso System.IO.Directory.GetFiles(strNkaExePath & "\List\NAAWK").Length > 0 Then FileSystemObject.DeleteFile(strNkaExePath & "\List\NAAWK\*.*", True)
                Else
                    If VB.Left(g_strUserID, 1) = "S" Or VB.Left(g_strUserID, 1) = "T" Then
                        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\List\出力") AndAlso System.IO.Directory.GetDirectories(My.Application.Info.DirectoryPath + "\List\出力").Length > 0 Then FileSystemObject.DeleteFolder(My.Application.Info.DirectoryPath + "\List\出力\*.*", True)
                        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\List\出力") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath + "\List\出力").Length > 0 Then FileSystemObject.DeleteFile(My.Application.Info.DirectoryPath + "\List\出力\*.*", True)
                    End If
                End If
            End If
        End If

		'20070202
		If VB.Left(g_strUserID, 1) = "N" And PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C3M1" Then
            ' For "N" users under R1C3M1 with option 0, extraction goes into System\Temp\Conv
            ' instead of the chosen folder, so the conversion step can read the CSVs there and
            ' write .dta files to txtOutFile.
            If _optKinou_0.Checked Then
                '20070201
                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\System\Temp\Conv") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath + "\System\Temp\Conv").Length > 0 Then FileSystemObject.DeleteFile(My.Application.Info.DirectoryPath + "\System\Temp\Conv\*.*", True)
                '２０１１．０３．０３ start
                strCsvOut = My.Application.Info.DirectoryPath & "\System\Temp\Conv\"
                ' Removes the trailing backslash so the later "\" & name joins give a single
                ' separator. Example: "...\Conv\" becomes "...\Conv".
                strCsvOut = strCsvOut.Substring(0, (strCsvOut.Length - 1))
                '２０１１．０３．０３ end
            End If
        End If
        ' Must match the attachment path built in Load.
        strPath = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        '2008.8.19
        If _optKinou_6.Checked Then
            ' Option 6 copies every attachment as-is, overwriting same-named files, with no
            ' extraction.
            FileSystemObject.CopyFile(strPath & "\\*.*", txtOutFile.Text & "\", True)
        Else
            strFile = Dir(strPath & "\*.*")

            Do Until strFile = vbNullString
                If VB.LCase(VB.Right(strFile, 4)) = ".zip" Then 'zipファイル解凍処理
                    ' Temp\Zip is emptied before each archive so leftovers from the previous zip
                    ' cannot mix in.
                    If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\System\Temp\Zip") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath + "\System\Temp\Zip").Length > 0 Then FileSystemObject.DeleteFile(My.Application.Info.DirectoryPath + "\System\Temp\Zip\*.*", True)
                    '20070202
                    iZipError = 0
                    ' Tries extraction up to four times. Trace on repeated failure: the counter
                    ' goes 0, 1, 2, 3 after attempts one to three, and after the fourth failure
                    ' the counter equals 3, so the loop exits with lngRet still non-zero.
                    Do
                        ' Options 3 and 5 use ExtractAllZip and all others ExtractFileZip; both
                        ' write into strCsvOut, which is the Temp\Conv folder in the redirected
                        ' "N" case and txtOutFile otherwise.
                        If _optKinou_3.Checked Or _optKinou_5.Checked Then
                            'start 20081125 ----------------------------
                            lngRet = objZipFile.ExtractAllZip(strPath & "\" & strFile, strCsvOut, My.Application.Info.DirectoryPath & "\System\Temp\Zip\", 1)
                            ''end 20081125----------------------------
                        Else
                            'start 20081125 -------------------------------
                            lngRet = objZipFile.ExtractFileZip(strPath & "\" & strFile, strCsvOut, My.Application.Info.DirectoryPath & "\System\Temp\Zip\", 1)
                            'end 20081125----------------------------------
                        End If
                        If lngRet = 0 Then
                            Exit Do
                        End If
                        If iZipError = 3 Then
                            Exit Do
                        Else
                            iZipError = iZipError + 1
                        End If
                    Loop Until iZipError > 3
                    If lngRet <> 0 Then
                        ' An empty OutPut gets a generic parameter message; otherwise the
                        ' component's own text is shown. Either way processing stops after the
                        ' first archive that fails.
                        If objZipFile.OutPut = "" Then
                            MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & "解凍ﾊﾟﾗﾒｰﾀに不備があります。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                        Else
                            MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & objZipFile.OutPut, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                        End If

                        Me.Enabled = True
                        cmdGoRun.Enabled = True

                        Exit Sub
                    End If
                Else
                    ' Plain files go to txtOutFile, not strCsvOut, so they reach the user folder
                    ' even when zip extraction is redirected.
                    FileSystemObject.CopyFile(strPath & "\" & strFile, txtOutFile.Text & "\" & strFile, True)
                End If
                strFile = Dir()
                '20070201 end
            Loop
        End If

        '形式変換（全療養費）の場合は、ﾌｧｲﾙ変換を行う (データ種別別にのみ実行)
		If VB.Left(g_strUserID, 1) = "N" And PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C3M1" Then
			' Conversion for "N" users under R1C3M1 works from list column 2, so it handles only
			' files named there from zip entries; plain attachments have an empty column 2.
			strInDatSbt = "1"
			strOutDatSbt = "1"
			Dim iCount As Short
			' Short counter from 1 to Count, indexing the zero-based Items with iCount - 1.
			For iCount = 1 To lstListView.Items.Count
				strFile = lstListView.Items(iCount - 1).SubItems(2).Text

				'20070202
				If UCase(VB.Right(strFile, 4)) = UCase(".csv") Then ''CSVファイルであれば実行
					' Swaps the ".csv" suffix for ".dta". Example: "ABC12.csv" gives "ABC12.dta",
					' and "ABC" is passed to NIC790_DataConv as the data kind.
					strConvFile = VB.Left(strFile, VB.Len(strFile) - 4) & ".dta"
					strCsvFile = strCsvOut & "\" & strFile '2011.03.03　txtOutFile.Text

					' Avoids a doubled separator when the chosen folder already ends in "\".
					If VB.Right(txtOutFile.Text, 1) = "\" Then
						strConvPath = txtOutFile.Text & strConvFile
					Else
						strConvPath = txtOutFile.Text & "\" & strConvFile
					End If
					'Start 20080602 ------------------------
					strSeqNo = Mid(g_strUserID, 6, 6)

					'------------------------
					If _optKinou_0.Checked Then
						'格納先ドライブの空き容量を取得
						lngStat = My.Computer.FileSystem.GetFileInfo(strCsvFile).Length
						' Takes the drive root, such as "D:\", from the destination path to read
						' its free space.
						strDrive = VB.Left(strConvPath, 3)
						lngFree = My.Computer.FileSystem.GetDriveInfo(strDrive).TotalFreeSpace
						' Refuses to convert when free space on the target drive is smaller than
						' the source CSV; the earlier files in the loop stay converted.
						If lngFree < lngStat Then
							MsgBox("保存先ドライブの空き容量が不足しています。" & vbCrLf _
								 & "指定ファイル（" & strConvFile & "）の保存ができません。" & vbCrLf _
								 & vbCrLf & "他のドライブを指定し、再度実行してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
							Me.Enabled = True
							cmdGoRun.Enabled = True

							Exit Sub
						End If
						'高額合算（国保データ）解凍保存機能処理追加 2012/04/01 start
						'----------------------------
						' 2-2-0.ファイル変換処理
						'----------------------------
						lngRet = NIC790_DataConv("2", strCsvFile, strConvPath, strSeqNo, VB.Left(strConvFile, 3), strInDatSbt, CStr(g_lngCrSW), strOutDatSbt, StrErr31, StrErr)
						' A failed conversion is reported, but the CSV is still deleted below and
						' the loop goes on to the next entry.
						If lngRet <> 0 Then
							MsgBox(StrErr.ToString() & vbCrLf & vbCrLf & "エラーのため保存先ﾌｫﾙﾀﾞに格納できません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
						End If
						'連携ファイル(csvファイル)の削除
						FileSystemObject.DeleteFile(strCsvFile, True)
					End If
				Else
					' Under option 0, non-CSV extracted entries are moved from the temporary
					' folder to txtOutFile; rows with an empty column 2 are skipped.
					If strFile <> "" And _optKinou_0.Checked Then
						'2011.03.03　txtOutFile.Text
						strCsvFile = strCsvOut & "\" & strFile

						'20070202
						'２０１１年１２月メール改造
						FileSystemObject.CopyFile(strCsvFile, txtOutFile.Text & "\" & strFile, True)
						'連携ファイル(csvファイル)の削除
						FileSystemObject.DeleteFile(strCsvFile, True)
					End If
				End If
			Next iCount
		Else
			' For "A", "B" and "C" users the listed extracted files are already in txtOutFile;
			' here they are decrypted when needed, renamed for kind "66", logged, and then the
			' mail's attachments are removed.
			If VB.Left(g_strUserID, 1) = "A" OrElse VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then
                '取得する添付ファイル種別が"66"（特定健診結果）の場合、ファイル名はＦＳＶ側との約束により"T_"を付与する
                '20070202
                '添付ファイルを暗号圧縮してる場合、解凍する 
                Dim intI As Integer
                ' Collects every row's extracted name, resizing the array each time; if a rename
                ' fails, this array lists the output files to delete.
                For intI = 0 To lstListView.Items.Count - 1 'lstListView
                    ReDim Preserve strArcFName(intI)
                    strArcFName(intI) = lstListView.Items(intI).SubItems(2).Text
                Next

                For intI = 0 To lstListView.Items.Count - 1

                    ''zipファイルの場合
                    strFile = lstListView.Items(intI).SubItems(2).Text
                    ' A listed entry that is itself a .zip is treated as encrypted and decrypted
                    ' into txtOutFile; its array entry is then replaced by the decrypted file's
                    ' name.
                    If strFile.ToLower.EndsWith(".zip") Then

                        Dim encryptFile As String = System.IO.Path.Combine(txtOutFile.Text, strFile)

                        Dim clsENCS01 As New ENCS01.ENCS01
                        Dim strResult As New ENCS01.ResultCipher
                        ' Marks that decryption was attempted; the final message for option 0 uses
                        ' it to say "decrypted" instead of "extracted".
                        blnZipEncryErr = True

                        ' 解凍処理
                        Dim dataKind As String = CStr(g_strUserID.Substring(0, g_strUserID.Length - 1)) + "0"
                        ' dataKind is the user ID with its last character replaced by "0".
                        ' Example: "A12345" gives "A12340".
                        strResult = clsENCS01.Decryption(encryptFile, Me.txtOutFile.Text, Me.txtOutFile.Text, dataKind)

                        ' The work directory is removed before the result code is checked, so it
                        ' is cleaned up even when decryption failed.
                        If strResult.WorkDirectory <> "" Then
                            '一時作業用ディレクトリの削除
                            If Not NAAP01_FolderDelete(strResult.WorkDirectory, lngErrCod, strErrMsg) Then
                                MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & strResult.WorkDirectory & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                Me.Enabled = True
                                cmdGoRun.Enabled = True
                                Exit Sub
                            End If
                        End If

                        ' 暗号解凍をして返る場合もある
                        If strResult.ResultCode <> ENCS01.ResultCodes.Success Then
                            ' 暗号鍵がインストールされていない場合
                            If strResult.ResultCode = ENCS01.ResultCodes.DecryptKeyFileError Then
                                ' A missing key gets a dedicated message; any other failure shows
                                ' the component's ErrMessage.
                                MsgBox("暗号鍵がインストールされていません。インストールを行ってください。", _
                                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
                                Me.Enabled = True
                                cmdGoRun.Enabled = True
                                Exit Sub
                            Else
                                MsgBox("復号化処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & encryptFile & vbCrLf & " Reason=" & strResult.ErrMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                Me.Enabled = True
                                cmdGoRun.Enabled = True
                                Exit Sub
                            End If
                        End If

                        '一時ファイルの削除
                        If Not NAAP01_FileDelete(encryptFile, lngErrCod, strErrMsg) Then
                            ' The encrypted archive is removed once decryption succeeds, leaving
                            ' only the decrypted file in txtOutFile.
                            MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & encryptFile & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                            Me.Enabled = True
                            cmdGoRun.Enabled = True
                            Exit Sub
                        End If
                        ''解凍後のファイル名の配列にセットする
                        strFile = System.IO.Path.GetFileName(strResult.ResultFile)
                        ' From here on, the rename and cleanup steps use the decrypted name.
                        strArcFName(intI) = strFile 'lstListView
                        ''****************************************
                    End If

                    ' strFName is the name as written to disk, and strFile keeps the pre-rename
                    ' name for the rename source and the non-"A" log line.
                    strFName = strFile
                    ' "A" users receiving kind "66" get a "T_" prefix. Example: "abc.csv" becomes
                    ' "T_abc.csv".
                    If Mid(g_strUserID, 1, 1) = "A" And txtDenbnSbt.Text = "66" And strFName <> vbNullString Then
                        strFName = "T_" & strFName
                        If Not NAAP01_FileRename(System.IO.Path.Combine(txtOutFile.Text, strFile), System.IO.Path.Combine(txtOutFile.Text, strFName), lngErrCod, strErrMsg) Then
                            '添付ファイルの削除     
                            For iZipError = 0 To strArcFName.Length - 1
                                ' On a failed rename, every output file named in strArcFName is
                                ' deleted, with iZipError reused as the index, before the failure
                                ' is reported.
                                Dim strDelFile As String = System.IO.Path.Combine(txtOutFile.Text, strArcFName(iZipError))
                                If Not NAAP01_FileDelete(strDelFile, lngDelErr, strDelMsg) Then
                                    MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & strDelFile & vbCrLf & " Reason=" & strDelMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                End If
                            Next
                            MsgBox("ファイル名の変更に失敗しました。" & vbCrLf & " Code=" & lngErrCod & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
                            Me.Enabled = True
                            cmdGoRun.Enabled = True
                            Exit Sub
                        End If
                        strArcFName(intI) = strFName 'lstListView
                    End If
                    ' The processing-month column in NAAG00 is one further right for "A" users
                    ' under R1C3M1, matching the column shift used in Load; that branch also logs
                    ' the renamed name.
                    If Mid(g_strUserID, 1, 1) = "A" And PELTANO.NAAG00.tvTreeView.SelectedNode.Name = "R1C3M1" Then
                        NAAP01_AddLogMsg(String.Format("ファイル出力：管理番号（{0}）、出力ファイル名（{1}）、処理年月（{2}）、受信日時（{3}）", txtKakuNo.Text, strFName, PELTANO.NAAG00.lstListView.FocusedItem.SubItems(4).Text, txtSrDate.Text))
                    Else
                        NAAP01_AddLogMsg(String.Format("ファイル出力：管理番号（{0}）、出力ファイル名（{1}）、処理年月（{2}）、受信日時（{3}）", txtKakuNo.Text, strFile, PELTANO.NAAG00.lstListView.FocusedItem.SubItems(3).Text, txtSrDate.Text))

                    End If

                Next intI

                '添付ファイルの取り込み済みをセット
                If Not NAAP01_Update_FileOutputFlg(txtKakuNo.Text, lngErrCod, strErrMsg) Then
                    ' The output flag is set only after every file has been handled; if the update
                    ' fails, the attachments are kept.
                    MsgBox("伝送メール情報テーブル（N0010）の更新に失敗しました。" & vbCrLf & " Code=" & lngErrCod & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
                    Me.Enabled = True
                    cmdGoRun.Enabled = True
                    Exit Sub
                End If

                '添付ファイルの処理が終ったら、添付ファイルを削除する
                If Not NAAP01_FileDeleteAll(strPath, lngErrCod, strErrMsg) Then
                    ' After the flag is set, the mail's attachment folder is emptied, so running
                    ' this form again for the same mail finds no files.
                    MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & strPath & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    Me.Enabled = True
                    cmdGoRun.Enabled = True
                    Exit Sub
                End If
                NAAP01_AddLogMsg(String.Format("ファイル削除：管理番号（{0}）", txtKakuNo.Text))

			End If
		End If

        ' Final step: options 0, 3, 5 and 6 only report completion, while options 1 and 2 start an
        ' external program on the output folder.
        If _optKinou_0.Checked Then
			'20070201
			If g_IsNumUser AndAlso blnZipEncryErr Then
				' The "decrypted" wording needs both g_IsNumUser and at least one decrypted
				' archive.
				MsgBox("指定されたフォルダに復号化し、出力しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
			Else
				MsgBox("指定されたフォルダに解凍し、出力しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
			End If
		Else
            If _optKinou_1.Checked Then
                ' Shell starts the program with the folder as its argument in a normal focused
                ' window and returns at once; this form closes without waiting for it.
                Call Shell(My.Application.Info.DirectoryPath + "\NAB01.exe " & txtOutFile.Text, 1)
            Else
                If _optKinou_2.Checked Then
                    ' The print program depends on the user group: NAC41.exe for "S" and "T",
                    ' NKC41.exe under strNkaExePath for "H", and NAC01.exe for everyone else.
                    If VB.Left(g_strUserID, 1) = "S" Or VB.Left(g_strUserID, 1) = "T" Then
                        Call Shell(My.Application.Info.DirectoryPath + "\NAC41.exe " & txtOutFile.Text, 1)
                    Else
                        If VB.Left(g_strUserID, 1) = "H" Then
                            Call Shell(strNkaExePath + "\NKC41.exe " & txtOutFile.Text, 1)
                        Else
                            Call Shell(My.Application.Info.DirectoryPath + "\NAC01.exe " & txtOutFile.Text, 1)
                        End If
                    End If
                Else
                    If _optKinou_3.Checked Then
                        MsgBox("指定されたフォルダに解凍し、出力しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    Else
                        If _optKinou_5.Checked Then
                            MsgBox("指定されたフォルダに解凍し、出力しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                        Else
                            If _optKinou_6.Checked Then
                                MsgBox("指定されたフォルダに出力しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Success closes the form, so the run button is not re-enabled here.
        Me.Enabled = True
        Me.Close()
        Exit Sub

ErrorHandler:
        ' Re-enables the controls before reporting so the user can retry.
        Me.Enabled = True
        cmdGoRun.Enabled = True

        msg = "NAAG21(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
        '
    End Sub

    Private Sub optKinou_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optKinou_4.CheckedChanged, _optKinou_0.CheckedChanged, _optKinou_3.CheckedChanged, _optKinou_2.CheckedChanged, _optKinou_1.CheckedChanged, _optKinou_5.CheckedChanged, _optKinou_6.CheckedChanged
        ' Option Strict Off allows the late-bound Checked read on an Object sender; events from
        ' the button being unchecked are ignored, so only the newly checked option updates the
        ' folder.
        If eventSender.Checked Then
            ' Position of the sender in the optKinou array; a sender not found there gives -1 and
            ' falls to the final Else branch.
            Dim Index As Short = CShort(Array.IndexOf(optKinou, eventSender))
            '20070624
            If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Then
                ' Options 0 and 6 share the CSV output folder and a browse button. Options 1 and 2
                ' use fixed work folders with the button hidden, because cmdGoRun clears those
                ' folders.
                If Index = 0 Or Index = 6 Then
                    txtOutFile.Text = g_strOutCsvFolder
                    cmdOutFile.Visible = True
                ElseIf Index = 1 Then
                    txtOutFile.Text = My.Application.Info.DirectoryPath + "\Fix\Work"
                    cmdOutFile.Visible = False
                ElseIf Index = 2 Then
                    txtOutFile.Text = strNkaExePath + "\List\NAAWK"
                    cmdOutFile.Visible = False
                ElseIf Index = 3 Then
                    txtOutFile.Text = g_strKyufuFolder
                    cmdOutFile.Visible = True
                ElseIf Index = 4 Then
                    ' The contact option needs no folder; cmdGoRun returns for it before checking
                    ' txtOutFile.
                    txtOutFile.Text = vbNullString
                    cmdOutFile.Visible = False
                ElseIf Index = 5 Then
                    txtOutFile.Text = g_strKougakuFolder
                    cmdOutFile.Visible = True
                    '///2011.3.1 ADD END
                Else
                    txtOutFile.Text = vbNullString
                    cmdOutFile.Visible = True
                End If
            Else
                If VB.Left(g_strUserID, 1) = "T" Or VB.Left(g_strUserID, 1) = "S" Then
                    If Index = 0 Or Index = 6 Then
                        txtOutFile.Text = g_strOutFileFolderS
                        cmdOutFile.Visible = True
                    ElseIf Index = 1 Then
                        txtOutFile.Text = My.Application.Info.DirectoryPath + "\Fix\Work"
                        cmdOutFile.Visible = False
                    ElseIf Index = 2 Then
                        txtOutFile.Text = My.Application.Info.DirectoryPath + "\List\出力"
                        cmdOutFile.Visible = False
                    ElseIf Index = 3 Then
                        txtOutFile.Text = g_strKyufuFolderS
                        cmdOutFile.Visible = True
                    ElseIf Index = 4 Then
                        txtOutFile.Text = vbNullString
                        cmdOutFile.Visible = False
                    ElseIf Index = 5 Then
                        '///2011.3.1 ADD START 高額合算用
                        txtOutFile.Text = g_strKougakuFolderS
                        cmdOutFile.Visible = True
                        '///2011.3.1 ADD END
                    Else
                        txtOutFile.Text = vbNullString
                        cmdOutFile.Visible = True
                    End If
                Else
                    ' "N" users have no branch for index 5, so it falls to Else and clears the
                    ' folder. Users with other prefixes get no change here, so txtOutFile keeps
                    ' the value Load set.
                    If VB.Left(g_strUserID, 1) = "N" Then
                        If Index = 0 Or Index = 6 Then
                            txtOutFile.Text = g_strOutFileFolderN
                            cmdOutFile.Visible = True
                        ElseIf Index = 1 Then
                            txtOutFile.Text = My.Application.Info.DirectoryPath + "\Fix\Work"
                            cmdOutFile.Visible = False
                        ElseIf Index = 2 Then
                            txtOutFile.Text = My.Application.Info.DirectoryPath + "\List\出力"
                            cmdOutFile.Visible = False
                        ElseIf Index = 3 Then
                            txtOutFile.Text = g_strKyufuFolderN
                            cmdOutFile.Visible = True
                        ElseIf Index = 4 Then
                            txtOutFile.Text = vbNullString
                            cmdOutFile.Visible = False
                        Else
                            txtOutFile.Text = vbNullString
                            cmdOutFile.Visible = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class

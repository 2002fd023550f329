' Builds a new outgoing mail from a chosen message type and attached files, and registers it for
' sending. On first activation the form fetches a management number and loads the user's allowed
' message types into m_StrDenbSbt and the combo. The combo's selection then decides which panel
' and file buttons are shown. The file buttons check a chosen file's name, size and content, fill
' the path, send-name and data-kind boxes, and set m_lngInputConvSW, g_KokuhoDataSW and
' strFilePathList. cmdGoRun_Click reads these to copy or convert, zip, optionally encrypt and
' write the mail folder and table rows.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.IO
Imports System.Text.RegularExpressions
Imports NDL20
Imports NDL050
Imports NDL040

Friend Class NAAG10
	Inherits System.Windows.Forms.Form
	'************************************************************************************************
	'　機能　　：　ファイル追加処理
	'
	'                        　　  (Ver.5.8.1)　16/06/13　
	'
	'************************************************************************************************

#Region "NAAG10　クラス　定数定義"

    ''' <summary>
    ''' Set to 1 by cmdFixFileAdd_Click once a fixed-length file passes all checks, and to 0 on load
    ''' and by the CSV, zip, g14 and T handlers. cmdGoRun_Click converts the data file with
    ''' NIC790_DataConv when this is 1 (or always for an N user's T file).
    ''' </summary>
    Private m_lngInputConvSW As Integer            'ファイル指定時の取込変換指定
#End Region

#Region "NAAG10　クラス　変数定義"

    ''' <summary>
    ''' Rows 1..N hold one message type each, in the query's order; row 0 is never filled, so combo
    ''' index i reads row i+1. Columns 1 to 9 take N1020_DENBNSBT, _DENBNNM, _SUBJECT, _SNDRCVKBN,
    ''' _PARAMETERKBN, _MAILMAKESBT, _RETURNKBN, _FILETEMPSUU and _TEMPFILESIZE. Column 6 decides
    ''' data mail ("1") or contact mail ("2"), 8 is the attachment count limit and 9 the compressed
    ''' size limit.
    ''' </summary>
    Private m_StrDenbSbt(0, 9) As Object            '電文種別配列
    ''' <summary>
    ''' 0 until the first Activated event sets it to 1. Activated fires every time the form regains
    ''' focus, so this keeps the number fetch and type loading to one run.
    ''' </summary>
    Private m_lngActivateSW As Integer              '処理制御用スイッチ

    ''' <summary>
    ''' Used by cmdCsvFileAdd_Click and cmdCsvFileAddT_Click to scan the chosen file for forbidden
    ''' characters with GetCharacterCode03 before it is accepted.
    ''' </summary>
    Private Qcb011 As New Qsec.QCB01
    ''' <summary>
    ''' Full paths picked in the g14 dialog, with slashes turned into backslashes. When it holds at
    ''' least one path, cmdGoRun_Click sends these files instead of the text-box file.
    ''' cmdCsvFileAdd_Click, every g14 error path and, for S users, switching to a contact type set
    ''' it to Nothing.
    ''' </summary>
    Private strFilePathList() As String             'ｇ１４ファイルパス一覧
#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Forwards the millisecond count to Win32Api.Sleep.
    ''' </summary>
    Private Sub Sleep(ByVal dwMilliseconds As Integer)
        Win32Api.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' Passes every argument through to NIC790.NIC790_DataConv and returns its code. cmdGoRun_Click
    ''' treats a nonzero result as failure and shows the text written into P_ErrMsg. The two
    ''' StringBuilders let the callee write results back into caller-owned buffers.
    ''' </summary>
    Private Function NIC790_DataConv(ByVal P_Kbun As String, ByVal P_Moto As String, ByVal P_Saki As String, ByVal P_HokenjyaNo As String, ByVal P_DataSbt As String, ByVal P_SrvKbn As String, ByVal P_UseCrSW As String, ByVal P_BaitaiKbn As String, ByVal P_Hantei31Flg As System.Text.StringBuilder, ByVal P_ErrMsg As System.Text.StringBuilder) As Integer
        Return NIC790.NIC790_DataConv(P_Kbun, P_Moto, P_Saki, P_HokenjyaNo, P_DataSbt, P_SrvKbn, P_UseCrSW, P_BaitaiKbn, P_Hantei31Flg, P_ErrMsg)
    End Function
    ''' <summary>
    ''' Native entry in the NIC790 library. Strings go in by value, and the error text comes back
    ''' through the StringBuilder, whose capacity must cover what the library writes.
    ''' </summary>
    Private Declare Function NIC790_DataConvK Lib "NIC790" (ByVal P_Moto As String, ByVal P_Saki As String, ByVal P_UserID As String, ByVal P_UserNo As String, ByVal P_DataSbt As String, ByVal P_BaitaiKbn As String, ByVal P_ErrMsg As System.Text.StringBuilder) As Integer

#End Region

#Region "NAAG10　クラス　プロシージャｰ"

	'************************************************************************************************
	'　機能　　：　電文種別セット処理
	'
	'　備考　　：
	'
	'************************************************************************************************
	Private Sub DenbnSBT_Set()
		
        ' Loads the message types allowed for this user into m_StrDenbSbt and the combo. Any error
        ' shows a message and ends the method.
        Dim strSQL As String
        Dim RecordSet As ADODB.Recordset
        Dim intCnt As Short
        Dim lngNoboriDispFlag As Integer
        Dim strHOSIDataSbt As String
        Dim strDenbnNnm As String


        'クラス宣言
        RecordSet = New ADODB.Recordset
        strSQL = ""

        On Error GoTo ErrorHandler

        ' Type code "25" is listed only for K, H, F and J users. Every query for other users adds
        ' "<> '25'", both with and without the display flag.
        strHOSIDataSbt = "25" '補助データ種別

        ' The first letter of g_strUserID picks the display flag. K, H, F and J share
        ' g_lngNoboriDispFlag, T and S share g_lngNoboriDispFlagS, and N uses
        ' g_lngNoboriDispFlagN. Any other letter leaves the flag at 0, which takes the normal
        ' branch below.
        If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then

            lngNoboriDispFlag = CShort(NAAP01.g_lngNoboriDispFlag)

        ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "T" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then

            lngNoboriDispFlag = CShort(NAAP01.g_lngNoboriDispFlagS)

        ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "N") Then

            lngNoboriDispFlag = CShort(NAAP01.g_lngNoboriDispFlagN)

        End If

        ' With the flag at 1, contact-kind rows (N1020_MAILMAKESBT '2') are added to the data-kind
        ' rows ('1'). Only type codes beginning with the four letters of the user's group are
        ' added: A/C/E/G, I/K/M/O or Q/S/U/W. The LIKE filters sit inside the '2' clause, so every
        ' '1' row stays regardless of its first letter.
        If lngNoboriDispFlag = 1 Then
            '昇任用送信機能を使用する

            If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then

                '国保・介護
                strSQL = strSQL & "SELECT * FROM N1020_DENBSBTTBL " & _
                         "WHERE (N1020_MAILMAKESBT = '1') " & _
                         "OR (N1020_MAILMAKESBT = '2' " & _
                           "AND (N1020_DENBNSBT like 'A%' " & _
                             "OR N1020_DENBNSBT like 'C%' " & _
                             "OR N1020_DENBNSBT like 'E%' " & _
                             "OR N1020_DENBNSBT like 'G%')) " & _
                         "ORDER BY N1020_DENBNSBT ASC;"

            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "T" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then
                '後期
                strSQL = strSQL & "SELECT * FROM N1020_DENBSBTTBL " & _
                         "WHERE ((N1020_MAILMAKESBT = '1') " & _
                          "OR (N1020_MAILMAKESBT = '2' " & _
                            "AND (N1020_DENBNSBT like 'I%' " & _
                              "OR N1020_DENBNSBT like 'K%' " & _
                              "OR N1020_DENBNSBT like 'M%' " & _
                              "OR N1020_DENBNSBT like 'O%'))) " & _
                              "AND N1020_DENBNSBT <> '" & strHOSIDataSbt & "' " & _
                         "ORDER BY N1020_DENBNSBT ASC;"

            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "N") Then
                '包括
                strSQL = strSQL & "SELECT * FROM N1020_DENBSBTTBL " & _
                         "WHERE ((N1020_MAILMAKESBT = '1') " & _
                         "OR (N1020_MAILMAKESBT = '2' " & _
                           "AND (N1020_DENBNSBT like 'Q%' " & _
                             "OR N1020_DENBNSBT like 'S%' " & _
                             "OR N1020_DENBNSBT like 'U%' " & _
                             "OR N1020_DENBNSBT like 'W%'))) " & _
                           "AND N1020_DENBNSBT <> '" & strHOSIDataSbt & "' " & _
                         "ORDER BY N1020_DENBNSBT ASC;"
            End If


        Else '通常

            ' Normal mode lists data-kind rows only, ordered by type code.
            If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then

                strSQL = strSQL & "SELECT * FROM N1020_DENBSBTTBL " & _
                         "WHERE (N1020_MAILMAKESBT = '1') " & _
                         "ORDER BY N1020_DENBNSBT ASC;"

            Else

                strSQL = strSQL & "SELECT * FROM N1020_DENBSBTTBL " & _
                         "WHERE (N1020_MAILMAKESBT = '1') " & _
                         "AND N1020_DENBNSBT <> '" & strHOSIDataSbt & "' " & _
                         "ORDER BY N1020_DENBNSBT ASC;"

            End If


        End If

        'レコードセットオープン
        RecordSet.Open(strSQL, NAAP01.g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdUnspecified)

        ' An empty result returns before the ReDim, so m_StrDenbSbt keeps its single row 0 and the
        ' combo stays empty. cmdFixFileAdd_Click and cmdGoRun_Click check Items.Count and return
        ' at once in that state.
        If RecordSet.EOF = True Then
            RecordSet.Close()
            Exit Sub
        End If

        'レコードセットに配列数を合わせる
        ReDim m_StrDenbSbt(RecordSet.RecordCount, 9)

        ' A keyset cursor gives an exact RecordCount, so the ReDim above makes rows
        ' 0..RecordCount. The loop fills rows 1..RecordCount. Example: 5 rows give a (5, 9) array,
        ' and combo items 0 to 4 map to rows 1 to 5.
        Do Until RecordSet.EOF

            ' intCnt starts at 0 and is raised before use, so the first record lands in row 1.
            intCnt = intCnt + 1

            '電文種別配列に設定
            m_StrDenbSbt(intCnt, 1) = IIf(IsDBNull(RecordSet.Fields("N1020_DENBNSBT").Value) = True, "", RecordSet.Fields("N1020_DENBNSBT").Value)
            ' DBNull becomes "", so later string comparisons and Val calls see an empty string.
            ' For column 9, Val("") is 0, which cmdGoRun_Click reads as no size limit; for column
            ' 8 it means a limit of zero files.
            m_StrDenbSbt(intCnt, 2) = IIf(IsDBNull(RecordSet.Fields("N1020_DENBNNM").Value) = True, "", RecordSet.Fields("N1020_DENBNNM").Value)
            m_StrDenbSbt(intCnt, 3) = IIf(IsDBNull(RecordSet.Fields("N1020_SUBJECT").Value) = True, "", RecordSet.Fields("N1020_SUBJECT").Value)
            m_StrDenbSbt(intCnt, 4) = IIf(IsDBNull(RecordSet.Fields("N1020_SNDRCVKBN").Value) = True, "", RecordSet.Fields("N1020_SNDRCVKBN").Value)
            m_StrDenbSbt(intCnt, 5) = IIf(IsDBNull(RecordSet.Fields("N1020_PARAMETERKBN").Value) = True, "", RecordSet.Fields("N1020_PARAMETERKBN").Value)
            m_StrDenbSbt(intCnt, 6) = IIf(IsDBNull(RecordSet.Fields("N1020_MAILMAKESBT").Value) = True, "", RecordSet.Fields("N1020_MAILMAKESBT").Value)
            m_StrDenbSbt(intCnt, 7) = IIf(IsDBNull(RecordSet.Fields("N1020_RETURNKBN").Value) = True, "", RecordSet.Fields("N1020_RETURNKBN").Value)
            m_StrDenbSbt(intCnt, 8) = IIf(IsDBNull(RecordSet.Fields("N1020_FILETEMPSUU").Value) = True, "", RecordSet.Fields("N1020_FILETEMPSUU").Value)
            m_StrDenbSbt(intCnt, 9) = IIf(IsDBNull(RecordSet.Fields("N1020_TEMPFILESIZE").Value) = True, "", RecordSet.Fields("N1020_TEMPFILESIZE").Value)


            strDenbnNnm = IIf(IsDBNull(RecordSet.Fields("N1020_DENBNNM").Value) = True, "", RecordSet.Fields("N1020_DENBNNM").Value)

            ' Rows arrive in order, so inserting at intCnt-1 appends, keeping combo item i paired
            ' with array row i+1. Both IIf branches yield the message name, so the text does not
            ' depend on the mail kind.
            Me.cmbDembnSbtNm.Items.Insert(intCnt - 1, IIf(m_StrDenbSbt(intCnt, 6) = "2", strDenbnNnm, strDenbnNnm))

            RecordSet.MoveNext()
        Loop

        'クローズ
        RecordSet.Close()

        ' Selecting index 0 raises SelectedIndexChanged, which lays out the panels for the first
        ' type before NAAG10_Activated continues.
        cmbDembnSbtNm.SelectedIndex = 0

        Exit Sub

        '例外処理
ErrorHandler:
        ' Err.Number and Err.Description are shown; the loaded rows and combo items stay as far as
        ' they got.
        MsgBox("NAAG10(DenbnSBT_Set)でエラーが発生しました。" + vbNewLine + vbNewLine + _
               " Code=" + CStr(Err.Number) + vbNewLine + _
               " Reason=" + Err.Description, MsgBoxStyle.Critical, Me.Text)
        ' The recordset is closed only if Open succeeded, since closing a closed recordset would
        ' raise again inside the handler.
        If RecordSet.State <> ObjectStateEnum.adStateClosed Then RecordSet.Close()

    End Sub

	'************************************************************************************************
	'　機能　　：　ｺﾝﾎﾞﾎﾞｯｸｽ選択処理
	'
	'　備考　　：
	'
	'************************************************************************************************
	Private Sub cmbDembnSbtNm_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDembnSbtNm.SelectedIndexChanged

        ' Each failing statement is skipped and the next one runs. A row lookup that fails
        ' therefore leaves the controls as set so far rather than raising.
        On Error Resume Next


        'クリア
        txtDataFile.Text = vbNullString '添付ファイルPATH
        ' Both panels' boxes and the attachment list are cleared, so a file picked under one type
        ' is never carried to another. The conversion flag box goes back to "0".
        txtConvCsvFile.Text = vbNullString '変換後PATH
        txtDataSbt.Text = vbNullString 'データ種別
        txtDataSbtNm.Text = vbNullString 'データ種別名
        txtConvUseKbn.Text = "0" '項目変換使用区分
        txtTextSubject.Text = vbNullString '件名
        txtText.Text = vbNullString '本文
        txtTempFileSuu.Text = vbNullString '添付ファイル数 
        lstTempFile.Items.Clear()
        txtParam.Text = vbNullString 'パラメータ
        txtNoboriSubject.Text = vbNullString '件名
        txtNoboriText.Text = vbNullString '本文

        txtDataFileT.Text = vbNullString '添付ファイルPATH
        txtDataSbtT.Text = vbNullString 'データ種別
        txtDataSbtNmT.Text = vbNullString 'データ種別名
        txtTextSubject.Text = vbNullString '件名
        txtText.Text = vbNullString '本文

        ' Both panels are hidden first, then exactly one is shown. Column 6 equal to 1 shows the
        ' data panel; any other value shows the contact panel in front.
        _fraDembnSbt_1.Visible = False
        _fraDembnSbt_2.Visible = False
        cmdCsvFileAddT.TabStop = True

        If Val(m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 6)) = 1 Then
            _fraDembnSbt_1.Visible = True
        Else
            _fraDembnSbt_2.Visible = True
            ' ２）の項目Panel を「選択された電文種別」が「2」の時に、重ねて表示する。
            _fraDembnSbt_2.BringToFront()
        End If

        ' N users get Frame5 in place of Frame3.
        If Strings.Left(NAAP01.g_strUserID, 1) = "N" Then
            Frame5.Visible = True
            Frame3.Visible = False
        Else
            Frame5.Visible = False
            Frame3.Visible = True
        End If
        ' Only S users on a data-kind type see the g14 button. Moving an S user to another type
        ' drops strFilePathList, so cmdGoRun_Click falls back to the text boxes or the list.
        If Strings.Left(NAAP01.g_strUserID, 1) = "S" Then
            If m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 6) = 1 Then
                cmdG14FileAdd.Visible = True
            Else
                strFilePathList = Nothing
                cmdG14FileAdd.Visible = False
            End If
        Else
            cmdG14FileAdd.Visible = False
        End If

        ' The title follows column 6. For a contact type, column 5 set to 0 hides the parameter
        ' box and 1 shows it editable; other values leave it unchanged. Column 8 goes into
        ' txtTempFileSuu as the limit cmdTempFileAdd_Click enforces.
        If m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 6) = "1" Then
            Me.Text = "新規メール作成　データ送信電文"
        ElseIf m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 6) = "2" Then
            Me.Text = "新規メール作成　送信連絡電文"
            If m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 5) = 0 Then
                Me.txtParam.Visible = False
                Me.lblParam.Visible = False
                cmdCsvFileAddT.TabStop = False
            ElseIf m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 5) = 1 Then
                Me.txtParam.ReadOnly = False
                Me.txtParam.Visible = True
                Me.lblParam.Visible = True
                cmdCsvFileAddT.TabStop = False
            End If
            txtTempFileSuu.Text = m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 8)

        End If

    End Sub

	'************************************************************************************************
	'　機能　　：　添付ファイル追加処理
	'
	'　備考　　：添付ﾌｧｲﾙの追加ボタンが押された時の処理
	'************************************************************************************************
	Private Sub cmdTempFileAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempFileAdd.Click
		
		Dim wFileName As String
		Dim wMesse1 As String
		Dim wFilePATH As String
		Dim wFileSize As Integer
		Dim Dym_lngcnt As Short

        On Error GoTo ErrorHandler

		With DLGCommonDialog

			.FileName = vbNullString
			.Title = "開く"
			
			' The dialog opens in the folder for the user's group. Other groups keep whatever
			' InitialDirectory the shared dialog last had.
			If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then
                .InitialDirectory = g_strInCsvFolder '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "T" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then
                .InitialDirectory = g_strInFileFolderS '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "N") Then
                .InitialDirectory = g_strInFileFolderN '宛先フォルダ
            End If

            .FilterIndex = 1
			.Filter = "すべてのﾌｧｲﾙ (*.*)|*.*"
			.ShowDialog()
			
			.Dispose()
			
			' Cancelling leaves FileName empty, so nothing is added.
			If Len(.FileName) = 0 Then Exit Sub
			
			' Turning slashes into backslashes lets the InStrRev on "\" find the last folder
			' separator. For example, "C:/in/a.csv" becomes "C:\in\a.csv" and yields "a.csv".
			wFilePATH = Trim(.FileName).Replace("/", "\")
		End With 
		
		If wFilePATH = vbNullString Then Exit Sub

        wFileName = Mid(wFilePATH, InStrRev(wFilePATH, "\") + 1)

        If Not NAAP01_TempFileNameCheck_Proc(wFileName) Then

            wMesse1 = "ファイル名に使用できない文字があります。" & vbNewLine & vbNewLine & _
                    "正しいファイル名を選択して下さい。"

            MsgBox(wMesse1, MsgBoxStyle.Critical, Me.Text)

            Exit Sub

        End If

        '多重添付を禁止とする為
        For Dym_lngcnt = 1 To lstTempFile.Items.Count

            ' Only bare names are compared, so "D:\y\a.csv" is refused when "C:\x\a.csv" is
            ' listed. cmdGoRun_Click copies each file into one temporary folder under its bare
            ' name, where such names would collide.
            If wFileName = Mid(lstTempFile.Items.Item(Dym_lngcnt - 1), InStrRev(lstTempFile.Items.Item(Dym_lngcnt - 1), "\") + 1) Then
                wMesse1 = "指定されたファイル名が重複しています。"
                MsgBox(wMesse1, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If

        Next Dym_lngcnt

        ' FileLen returns a Long, and CInt raises for sizes beyond Integer.MaxValue. Such a file
        ' ends in the error handler instead of being added.
        wFileSize = CInt(FileLen(wFilePATH))
        If wFileSize = 0 Then
            MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        '新規メールで添付ファイルの上限を設定。
        If Me.lstTempFile.Items.Count + 1 > Me.txtTempFileSuu.Text Then
            ' The limit text is converted to a number for the test above. With a limit of 3 and
            ' two files listed, 3 > 3 is false and the file is added; a fourth file gives 4 > 3
            ' and this message.
            wMesse1 = "メールに添付するファイル数が上限を超えています。" & vbNewLine & _
                              "ファイル添付可能数は、" & Me.txtTempFileSuu.Text & "ファイルです。"
            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
        Else
            lstTempFile.Items.Add((wFilePATH))
        End If

        txtConvCsvFile.Text = wFilePATH

        Exit Sub

        '例外処理
ErrorHandler:
        wMesse1 = "NAAG10(cmdFixFileAdd_Click)でエラーが発生しました。" + vbNewLine + vbNewLine + _
                    " Code=" + CStr(Err.Number) + vbNewLine + _
                    " Reason=" + Err.Description

        MsgBox(wMesse1, MsgBoxStyle.Critical, Me.Text)

        ' Re-enables the form in case a dialog path disabled it.
        Me.Enabled = True

    End Sub

	'************************************************************************************************
	'　機能　　：　添付ファイル削除処理
	'
	'　備考　　：
	'
	'************************************************************************************************
	Private Sub cmdTempFileDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempFileDel.Click
		
		On Error Resume Next
		
		' -1 means no selection. Removing shifts later items up, and cmdGoRun_Click sends whatever
		' remains, in list order.
		If lstTempFile.SelectedIndex = - 1 Then Exit Sub
		
		lstTempFile.Items.RemoveAt(lstTempFile.SelectedIndex)
	End Sub

	'************************************************************************************************
	'　機能　　：　初期処理
	'
	'************************************************************************************************
	Private Sub NAAG10_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' Centres on the primary screen. For example, a 1920-pixel-wide screen and an 800-pixel
		' form give Left = 560.
		Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)


        If NAAP01.g_lngConvSW = 0 Then
            cmdFixFileAdd.Visible = False
        End If

        ' Starts in CSV mode, so cmdGoRun_Click converts nothing until a fixed-length file is
        ' chosen.
        Me.m_lngInputConvSW = 0

        Dim mstrUserInfo As String

        mstrUserInfo = My.Application.Info.DirectoryPath + "\N_Denso.ini"

        ' This local hides the shared name inside the method. Users outside K, H, F, J, T and S
        ' leave it at 0, so the fixed-length button ends up hidden for them.
        Dim g_lngConvSW As Short

        If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then

            g_lngConvSW = CShort(NAAP01.g_lngConvSW)

        ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "T" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then

            g_lngConvSW = CShort(NAAP01.g_lngConvSWS)

        End If
        If g_lngConvSW = 1 Then
            cmdFixFileAdd.Visible = True
        Else
            cmdFixFileAdd.Visible = False
        End If

        ' At Load the types are not yet loaded, since that happens in Activated. SelectedIndex is
        ' -1 here, so the lookup reads the empty row 0 and the button stays hidden.
        ' SelectedIndexChanged later sets its real visibility.
        If Strings.Left(NAAP01.g_strUserID, 1) = "S" Then
            If m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 6) = 1 Then
                cmdG14FileAdd.Visible = True
            Else
                cmdG14FileAdd.Visible = False
            End If
        Else
            cmdG14FileAdd.Visible = False
        End If

        '４）の項目を追加し、ログインＩＤに応じた表示を行う。
        If Strings.Left(NAAP01.g_strUserID, 1) = "A" Then
            Label6.Visible = True
            RadiosinfoDes_hb.Visible = True
            RadiosinfoDes_test.Visible = True
        Else
            Label6.Visible = False
            RadiosinfoDes_hb.Visible = False
            RadiosinfoDes_test.Visible = False
        End If

        'フラグ初期化
        m_lngActivateSW = 0

    End Sub

	'************************************************************************************************
	'　機能　　：　画面ロード処理
	'
	'　備考　　：
	'
	'************************************************************************************************
	Private Sub NAAG10_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		Dim wKanriNo As String
		Dim wErrorCode As Integer
		Dim wErrorMessage As String
		Dim wRetValue As Boolean

		wKanriNo = ""
		wErrorCode = 0
		wErrorMessage = ""

		' The first activation passes and sets the switch. Later activations return at once,
		' keeping the fetched number and the loaded combo.
		If m_lngActivateSW = 0 Then
			m_lngActivateSW = 1
		Else
			Exit Sub
		End If

        '個別ヘッダ部 管理番号 (NDL数値指定） AND　秘匿処理ID管理番号を取得
        wRetValue = NAAP01_KakuNo_Get(wKanriNo, wErrorCode, wErrorMessage)

        ' The number shown in txtSeirNo becomes the folder suffix S_<number>, the table key and a
        ' contact mail's zip name in cmdGoRun_Click. Without a number the form closes.
        If wRetValue = False Then

            MsgBox("管理番号テーブルでエラーが発生しました。" & vbNewLine & vbNewLine _
                       & " Code=" & wErrorCode & vbNewLine _
                       & " Reason=" & wErrorMessage, MsgBoxStyle.Critical, Text)

            Me.Close()

            Exit Sub
        End If

        '編集テーブルへセット
        Me.txtSeirNo.Text = wKanriNo

		'電文種別設定処理
		Call DenbnSBT_Set()

		'２）の項目Panel を非表示にする。
		_fraDembnSbt_2.Visible = False
		
	End Sub

	'************************************************************************************************
	'　機能　　：　終了処理
	'
	'　備考　　：
	'
	'************************************************************************************************
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		
		
		' Closes without registering; the mail folder is only created inside cmdGoRun_Click.
		Me.Close()
		
	End Sub

	'************************************************************************************************
	'　機能　　：　ファイル指定［固定長形式のﾌｧｲﾙ取込］
	'
	'************************************************************************************************
	Private Sub cmdFixFileAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFixFileAdd.Click
		
		Dim wFilePATH As String
		Dim wFileName As String
		Dim wMesse1 As String
		Dim wBase() As String
        Dim wDataSbt As String
        Dim wDataSbtName As String
        Dim wConvUseKbn As String

        On Error GoTo ErrorHandler

        'クリア
        txtDataFile.Text = vbNullString '添付ファイルPATH
        txtConvCsvFile.Text = vbNullString '変換後PATH
        txtDataSbt.Text = vbNullString 'データ種別
        txtDataSbtNm.Text = vbNullString 'データ種別名
        txtConvUseKbn.Text = "0" '項目変換使用区分

        wDataSbt = ""
        wDataSbtName = ""
        wConvUseKbn = ""

        ' Nothing can be checked before any message types are loaded.
        If cmbDembnSbtNm.Items.Count = 0 Then Exit Sub

        ' Type "25" is refused before the dialog opens. The code is trimmed first, so a padded "25
        ' " also matches.
        If m_StrDenbSbt(CInt(cmbDembnSbtNm.SelectedIndex) + 1, 1).ToString.Trim = "25" Then
            MsgBox("固定長ファイルでのテスト機能は使用できません。" & vbCrLf & "電文種別を確認してください。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        With DLGCommonDialog

            .FileName = vbNullString
            .Title = "開く"

            ' Each group gets its own fixed-length input folder; groups not listed keep the
            ' dialog's previous folder.
            If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then
                .InitialDirectory = g_strInFixFolder '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "T" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then
                .InitialDirectory = g_strInFixFolderS '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "N") Then
                .InitialDirectory = g_strInFixFolderN '宛先フォルダ
            End If

            .FilterIndex = 1
            .Filter = "固定長形式のﾌｧｲﾙ (*.txt)|*.txt|すべてのﾌｧｲﾙ (*.*)|*.*"
            .ShowDialog()

            .Dispose()

            If Len(.FileName) = 0 Then
                Me.Enabled = True
                Exit Sub
            End If

            wFilePATH = Trim(.FileName).Replace("/", "\")

        End With

        If wFilePATH = vbNullString Then
            Me.Enabled = True
            Exit Sub
        Else
            Me.Enabled = True
        End If

        wFileName = Mid$(wFilePATH, InStrRev(wFilePATH, "\") + 1)

        ' Under a double-byte default code page, a full-width character counts as one in Len but
        ' two in GetByteCount. A three-character name with one such character gives 3 against 4
        ' and is refused.
        If Len(wFileName) <> System.Text.Encoding.Default.GetByteCount(wFileName) Then
            wMesse1 = "ﾌｧｲﾙ名に全角文字があります。" & vbNewLine & vbNewLine & _
                      "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        'cv_err.logファイル以外のファイル指定
        If LCase(wFileName) = "cv_err.log" Then
            wMesse1 = "指定されたﾌｧｲﾙ名'cv_err.log'は使用できません。" + vbNewLine + vbNewLine + _
                      "正しいﾌｧｲﾙ名を選択して下さい。"

            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        If Not NAAP01_TempFileNameCheck_Proc(wFileName) Then

            wMesse1 = "ﾌｧｲﾙ名に使用できない文字があります。" & vbNewLine & vbNewLine & _
                    "正しいﾌｧｲﾙ名を選択して下さい。"

            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)

            Exit Sub

        End If

        If FileLen(wFilePATH) = 0 Then
            MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If

        txtDataFile.Text = wFilePATH

        ' The send name is the text before the first dot, cut to 8 characters, plus ".csv". For
        ' example, "ABCDEFGHIJ.txt" becomes "ABCDEFGH.csv", "a.b.txt" becomes "a.csv", and ".txt"
        ' has an empty base and becomes "DATA.csv".
        wBase = Split(wFileName, ".")
        wFileName = wBase(0)

        If wFileName = vbNullString Then

            wMesse1 = "指定されたﾌｧｲﾙ名がNullです。" + vbNewLine + vbNewLine + _
                     "送信するﾌｧｲﾙ名を'DATA.csv'とします。"

            MsgBox(wMesse1, MsgBoxStyle.Information, Me.Text)

            txtConvCsvFile.Text = "DATA.csv"

        Else

            If Len(wFileName) > 8 Then
                wMesse1 = "指定されたﾌｧｲﾙ名が８桁を超えています。" + vbNewLine + vbNewLine + _
                         "送信するﾌｧｲﾙ名を'" + Mid$(wFileName, 1, 8) + ".csv'とします。"


                MsgBox(wMesse1, MsgBoxStyle.Information, Me.Text)

                txtConvCsvFile.Text = Mid$(wFileName, 1, 8) + ".csv"
            Else

                txtConvCsvFile.Text = wFileName + ".csv"

            End If

        End If

        ' Mode "1" is used for fixed-length input, while the CSV handlers pass "2". The call
        ' returns through its last three arguments the kind, name and conversion flag shown in the
        ' boxes.
        NAAP01_DataSbt_Get("1", txtDataFile.Text, wDataSbt, wDataSbtName, wConvUseKbn)

        txtDataSbt.Text = wDataSbt
        txtDataSbtNm.Text = wDataSbtName
        txtConvUseKbn.Text = wConvUseKbn

        'テスト機能の場合
        m_lngInputConvSW = 1

        ' The switch is set only after every check passed, so a rejected file leaves the previous
        ' value in place.
        Exit Sub

        '例外処理
ErrorHandler:

        wMesse1 = "NAAG10(cmdFixFileAdd_Click)でエラーが発生しました。" + vbNewLine + vbNewLine + _
                  " Code=" + CStr(Err.Number) + vbNewLine + _
                  " Reason=" + Err.Description

        MsgBox(wMesse1, MsgBoxStyle.Critical, Me.Text)

        Me.Enabled = True

    End Sub

	'************************************************************************************************
	'　機能　　：　ファイル指定［ＣＳＶ形式のﾌｧｲﾙ取込］
	'
	'************************************************************************************************
	Private Sub cmdCsvFileAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCsvFileAdd.Click
		
		Dim wFilePATH As String
		Dim wFileName As String
		Dim wMesse1 As String
		Dim wBase() As String
        Dim wDataFileName As String

        Dim res As Integer

        Dim wDataSbt As String
        Dim wDataSbtName As String
        Dim wDataSbtNm As String
        Dim wDataSbtDash As String
        Dim wConvUseKbn As String

        On Error GoTo ErrorHandler

        'クリア
        txtDataFile.Text = vbNullString '添付ファイルPATH
        txtConvCsvFile.Text = vbNullString '変換後PATH
        txtDataSbt.Text = vbNullString 'データ種別
        txtDataSbtNm.Text = vbNullString 'データ種別名
        txtConvUseKbn.Text = "0" '項目変換使用区分

        wDataSbt = ""
        wDataSbtName = ""
        wDataSbtNm = ""
        wDataSbtDash = ""
        wConvUseKbn = ""

        ' Resets the special-data switch and any earlier g14 list, so cmdGoRun_Click sends this
        ' single file.
        g_KokuhoDataSW = 0
        strFilePathList = Nothing

        With DLGCommonDialog

            .FileName = vbNullString
            .Title = "開く"

            ' A users open in the PH folder, while B and C users share the PS folder.
            If (Strings.Left(NAAP01.g_strUserID, 1) = "K" Or Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "F" Or Strings.Left(NAAP01.g_strUserID, 1) = "J") Then
                .InitialDirectory = g_strInCsvFolder '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "T" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then
                .InitialDirectory = g_strInFileFolderS '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "N") Then
                .InitialDirectory = g_strInFileFolderN '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "A") Then
                .InitialDirectory = g_strInFileFolderPH '宛先フォルダ
            ElseIf (Strings.Left(NAAP01.g_strUserID, 1) = "B" OrElse Strings.Left(NAAP01.g_strUserID, 1) = "C") Then
                .InitialDirectory = g_strInFileFolderPS '宛先フォルダ
            End If

            .FilterIndex = 1
            ' Only users flagged by g_IsNumUser may pick a ZIP file.
            If g_IsNumUser Then
                .Filter = "ＣＳＶ形式のﾌｧｲﾙ (*.csv)|*.csv|ＺＩＰ形式のﾌｧｲﾙ (*.zip)|*.zip"
            Else
                .Filter = "ＣＳＶ形式のﾌｧｲﾙ (*.csv)|*.csv"
            End If
            .ShowDialog()

            .Dispose()

            If Len(.FileName) = 0 Then
                Me.Enabled = True
                Exit Sub
            End If

            wFilePATH = Trim(.FileName).Replace("/", "\")

        End With

        If wFilePATH = vbNullString Then
            Me.Enabled = True
            Exit Sub
        Else
            Me.Enabled = True
        End If

        wFileName = Mid$(wFilePATH, InStrRev(wFilePATH, "\") + 1)

        If Len(wFileName) <> System.Text.Encoding.Default.GetByteCount(wFileName) Then
            wMesse1 = "ﾌｧｲﾙ名に全角文字があります。" & vbNewLine & vbNewLine & _
                      "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        'cv_err.logファイル以外のファイル指定
        If LCase(wFileName) = "cv_err.log" Then
            wMesse1 = "指定されたﾌｧｲﾙ名'cv_err.log'は使用できません。" + vbNewLine + vbNewLine + _
                      "正しいﾌｧｲﾙ名を選択して下さい。"

            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        If Not NAAP01_TempFileNameCheck_Proc(wFileName) Then

            wMesse1 = "ﾌｧｲﾙ名に使用できない文字があります。" & vbNewLine & vbNewLine & _
                    "正しいﾌｧｲﾙ名を選択して下さい。"

            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)

            Exit Sub

        End If

        If FileLen(wFilePATH) = 0 Then
            MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If

        ' A number user's zip must match the pattern for their letter. A needs "5J", 1 or 2, "0",
        ' then four digits whose first and third are 0 to 5; "5J205930" passes and "5J206930"
        ' fails. B needs "B" with 1 or 2 and "F0" plus the same digits; C also allows a leading
        ' "E". Other letters skip the pattern check.
        If g_IsNumUser AndAlso wFileName.ToLower.EndsWith(".zip") Then
            wBase = Split(Mid$(wFilePATH, InStrRev(wFilePATH, "\") + 1), ".")
            wFileName = wBase(0)
            If Strings.Left(NAAP01.g_strUserID, 1) = "A" Then
                If Not Regex.Match(wFileName, "^5J(1|2)0[0-5][0-9][0-5][0-9]$").Success Then
                    MsgBox("選択されたファイルは個人番号情報ではありません。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            ElseIf Strings.Left(NAAP01.g_strUserID, 1) = "B" Then
                If Not Regex.Match(wFileName, "^B(1|2)F0[0-5][0-9][0-5][0-9]$").Success Then
                    MsgBox("選択されたファイルは個人番号情報ではありません。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            ElseIf Strings.Left(NAAP01.g_strUserID, 1) = "C" Then
                If Not Regex.Match(wFileName, "^(E|B)(1|2)F0[0-5][0-9][0-5][0-9]$").Success Then
                    MsgBox("選択されたファイルは個人番号情報ではありません。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            ' The kind is the first three characters, such as "B1F" from "B1F01234". The zip keeps
            ' its base name with a lower-case extension, and this path returns before the
            ' character scan. cmdGoRun_Click later sends such a zip as it is.
            wDataSbt = wBase(0).Substring(0, 3)
            NAAP01_DataSbtNm_Get(wDataSbt, wDataSbtNm, wConvUseKbn)

            txtDataFile.Text = wFilePATH
            txtConvCsvFile.Text = wBase(0) & "." & wBase(1).ToLower
            txtDataSbt.Text = wDataSbt
            txtDataSbtNm.Text = wDataSbtNm
            txtConvUseKbn.Text = "1"
            txtTextSubject.Text = ""
            g_KokuhoDataSW = 0
            m_lngInputConvSW = 0
            Exit Sub
        End If

        wDataFileName = ""
        wDataFileName = Mid$(wFilePATH, InStrRev(wFilePATH, "\") + 1)

        '使用禁止文字チェック
        Dim strMSG As String = ""
        Dim strMode As Integer = 0
        ' A nonzero result is an error whose reason comes back in strMSG. Otherwise strMode
        ' reports what was found: 1, 2 and 3 are named in the prompt. With mode 0, res stays 0 and
        ' the file is accepted without a question.
        res = Qcb011.GetCharacterCode03(wFilePATH, 2, strMode, strMSG)
        If res <> 0 Then
            txtDataFileT.Text = ""
            MsgBox("指定ファイル(" & wDataFileName & ")でエラーが発生しました。" & vbNewLine & " Code=" & CStr(res) & vbNewLine & " Reason=" & strMSG, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        Else
            txtDataFileT.Text = ""
            If strMode <> 0 Then
                Dim strWord As String = ""
                If strMode = 1 Then
                    strWord = "ＢＯＭ"
                ElseIf strMode = 2 Then
                    strWord = "ＥＳＣ"
                ElseIf strMode = 3 Then
                    strWord = "クエスチョンマーク"
                End If
                res = MsgBox("指定ファイル(" & wDataFileName & ")に使用禁止文字(" & strWord & ")を検出しました。" & vbNewLine & _
                        "作成されたファイルの内容をご確認ください。" & vbNewLine & vbNewLine & _
                        "処理を中断してもよろしいですか？", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Me.Text)
            End If
            ' Yes stops here; No keeps the file despite the forbidden characters.
            If res = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        txtDataFile.Text = wFilePATH

        ' Same send-name rule as the fixed-length handler: text before the first dot, at most 8
        ' characters, plus ".csv".
        wBase = Split(wFileName, ".")
        wFileName = wBase(0)

        If wFileName = vbNullString Then

            wMesse1 = "指定されたﾌｧｲﾙ名がNullです。" + vbNewLine + vbNewLine + _
                     "送信するﾌｧｲﾙ名を'DATA.csv'とします。"

            MsgBox(wMesse1, MsgBoxStyle.Information, Me.Text)

            txtConvCsvFile.Text = "DATA.csv"

        Else

            If Len(wFileName) > 8 Then
                wMesse1 = "指定されたﾌｧｲﾙ名が８桁を超えています。" + vbNewLine + vbNewLine + _
                         "送信するﾌｧｲﾙ名を'" + Mid$(wFileName, 1, 8) + ".csv'とします。"


                MsgBox(wMesse1, MsgBoxStyle.Information, Me.Text)

                txtConvCsvFile.Text = Mid$(wFileName, 1, 8) + ".csv"
            Else

                txtConvCsvFile.Text = wFileName + ".csv"

            End If

        End If

        ' For H and S users, a kind found in g_KKokuhoDataSkbt marks the file as that special
        ' data. The file name must start with the same three characters; a kind beginning "XYZ"
        ' needs a name beginning "XYZ". g_KokuhoDataSW = 1 then skips the generic lookup below.
        If (Strings.Left(NAAP01.g_strUserID, 1) = "H" Or Strings.Left(NAAP01.g_strUserID, 1) = "S") Then

            NAAP01_DataFour_Get(txtDataFile.Text, wDataSbtDash, wConvUseKbn)

            If g_KKokuhoDataSkbt.Contains(wDataSbtDash) Then
                g_KokuhoDataSW = 1
                If Strings.Left(wDataSbtDash, 3) <> Strings.Left(Mid$(txtDataFile.Text, InStrRev(txtDataFile.Text, "\") + 1), 3) Then
                    MsgBox("ファイル名に誤りがあります。" & vbCrLf & vbCrLf & "高額合算の交換情報ファイルの場合は、" & vbCrLf & "ファイル名の先頭3文字は変更できません。", MsgBoxStyle.Exclamation, Me.Text)

                    txtDataSbt.Text = ""
                    txtDataSbtNm.Text = ""
                    txtDataFile.Text = ""
                    txtTextSubject.Text = ""
                    txtConvUseKbn.Text = ""

                    Exit Sub
                End If
                wDataSbt = Strings.Left(wDataSbtDash, 3)
                NAAP01_DataSbtNm_Get(wDataSbt, wDataSbtNm, wConvUseKbn)

                txtDataSbt.Text = wDataSbt
                txtDataSbtNm.Text = wDataSbtNm
                txtTextSubject.Text = "高額合算（国保）データ"
                txtConvUseKbn.Text = "1"
            End If

        End If

        ' The generic lookup runs unless the special-data branch above accepted the file.
        If g_KokuhoDataSW <> 1 Then

            NAAP01_DataSbt_Get("2", txtDataFile.Text, wDataSbt, wDataSbtName, wConvUseKbn)

            ' Number users must pick a file whose kind belongs to their letter. A failure clears
            ' the path box, so cmdGoRun_Click finds no file.
            If g_IsNumUser Then
                If Strings.Left(NAAP01.g_strUserID, 1) = "A" Then
                    '5J1,5J2
                    If wDataSbt <> "5J1" AndAlso wDataSbt <> "5J2" Then
                        txtDataFile.Text = ""
                        MsgBox("選択されたファイルは個人番号情報ではありません。", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                ElseIf Strings.Left(NAAP01.g_strUserID, 1) = "B" Then
                    'B1F,B2F
                    If wDataSbt <> "B1F" AndAlso wDataSbt <> "B2F" Then
                        txtDataFile.Text = ""
                        MsgBox("選択されたファイルは個人番号情報ではありません。", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                ElseIf Strings.Left(NAAP01.g_strUserID, 1) = "C" Then
                    '     JIKOKU057.EXEで作成した個人番号明細を送信する機能のオプション(E1F,E2F,B1F,B2F)
                    If wDataSbt <> "E1F" AndAlso wDataSbt <> "E2F" AndAlso wDataSbt <> "B1F" AndAlso wDataSbt <> "B2F" Then
                        txtDataFile.Text = ""
                        MsgBox("選択されたファイルは個人番号情報ではありません。", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                End If
            End If

            ' Kinds in g_KKokuhoDataSbt get switch 3 and the marker "???", for which
            ' cmdGoRun_Click asks before registering. Kinds in g_KKaigoDataSbt get switch 2, and
            ' all others 0. Those two show the real kind and name with conversion flag "1".
            If g_KKokuhoDataSbt.Contains(wDataSbt) Then
                g_KokuhoDataSW = 3
                txtDataSbt.Text = "???"
                txtDataSbtNm.Text = "不明のデータ種別です。"
                txtTextSubject.Text = ""
            ElseIf g_KKaigoDataSbt.Contains(wDataSbt) Then
                g_KokuhoDataSW = 2
                txtDataSbt.Text = wDataSbt
                txtDataSbtNm.Text = wDataSbtName
                txtConvUseKbn.Text = "1"
                txtTextSubject.Text = ""
            Else
                g_KokuhoDataSW = 0
                txtDataSbt.Text = wDataSbt
                txtDataSbtNm.Text = wDataSbtName
                txtConvUseKbn.Text = "1"
                txtTextSubject.Text = ""
            End If

        End If

        '項目変換非使用
        m_lngInputConvSW = 0

        Exit Sub

        '例外処理
ErrorHandler:

        wMesse1 = "NAAG10(cmdFixFileAdd_Click)でエラーが発生しました。" + vbNewLine + vbNewLine + _
                  " Code=" + CStr(Err.Number) + vbNewLine + _
                  " Reason=" + Err.Description

        MsgBox(wMesse1, MsgBoxStyle.Critical, Me.Text)

        Me.Enabled = True


    End Sub

    ''' <summary>
    ''' Lets S users pick one or more .g14 files. Every name must pass the checks below; on success
    ''' the list stays in strFilePathList for cmdGoRun_Click, which sends the files under their own
    ''' names. Any rejection clears both name arrays.
    ''' </summary>
    Private Sub cmdG14FileAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdG14FileAdd.Click

        Dim strFileName() As String
        Dim wFilePATH As String
        Dim wFileName() As String
        Dim wMessage As String
        Dim objDataSbtArr As New System.Collections.ArrayList
        Dim objDataSbtNmArr As New System.Collections.ArrayList
        Dim objDataSbtKbnArr As New System.Collections.ArrayList
        Dim wDataSbt As String = ""
        Dim wDataSbtNm As String = ""
        ' The key "g14" fetches the allowed kinds into three parallel lists. The index of a kind
        ' in objDataSbtArr selects its name in objDataSbtNmArr.
        Dim wConvUseKbn As String = "g14"

        Dim i As Integer
        Dim blnErrFlg As Boolean

        On Error GoTo ErrorHandler

        txtDataFile.Text = vbNullString '添付ファイルPATH
        txtConvCsvFile.Text = vbNullString '変換後PATH
        txtDataSbt.Text = vbNullString 'データ種別
        txtDataSbtNm.Text = vbNullString 'データ種別名
        txtConvUseKbn.Text = "0" '項目変換使用区分

        ' Starts from an empty list. If the dialog is cancelled it stays empty, and
        ' cmdGoRun_Click's Length > 0 test then ignores it.
        strFilePathList = New String() {}
        g_KokuhoDataSW = 0

        strFileName = Nothing

        ' The lookup must succeed and return a non-empty list. A False result, a Nothing list or
        ' zero kinds all end here before the dialog opens.
        If Not (NAAP01_DataSbtByN1030Dummy_Get(wConvUseKbn, objDataSbtArr, objDataSbtNmArr, objDataSbtKbnArr) AndAlso _
                Not IsNothing(objDataSbtArr)) OrElse objDataSbtArr.Count = 0 Then
            MsgBox("g14のデータ種別が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        With DLGCommonDialog

            .FileName = vbNullString
            .Title = "開く"

            .InitialDirectory = g_strInFileFolderS '宛先フォルダ

            .FilterIndex = 1
            .Filter = "g14形式のファイル (*.g14)|*.g14"
            .Multiselect = True
            .ShowDialog()

            .Dispose()

            If Len(.FileName) = 0 Then
                Me.Enabled = True
                Exit Sub
            End If

            wFilePATH = Trim(.FileName).Replace("/", "\")
            ' SafeFileNames gives bare names and FileNames full paths, in the same order. The
            ' paths are kept with slashes turned into backslashes.
            strFileName = .SafeFileNames
            strFilePathList = Array.ConvertAll(.FileNames, Function(f) f.Replace("/", "\"))

        End With

        If wFilePATH = vbNullString Then
            Me.Enabled = True
            Exit Sub
        Else
            Me.Enabled = True
        End If

        For i = 0 To strFilePathList.Length - 1
            wFilePATH = Mid$(strFilePathList(i), InStrRev(strFilePathList(i), "\") + 1)

            ' From here on wFilePATH holds the current file's bare name. When the loop breaks, it
            ' names the failing file in the message below.
            If Len(wFilePATH) <> System.Text.Encoding.Default.GetByteCount(wFilePATH) Then
                wMessage = "ﾌｧｲﾙ名に全角文字があります。" & vbNewLine & vbNewLine & _
                          "正しいﾌｧｲﾙ名を選択して下さい。"
                MsgBox(wMessage, MsgBoxStyle.Exclamation, Me.Text)
                strFileName = Nothing
                strFilePathList = Nothing
                Exit Sub
            End If

            If Not NAAP01_TempFileNameCheck_Proc(wFilePATH) Then
                wMessage = "ﾌｧｲﾙ名に使用できない文字があります。" & vbNewLine & vbNewLine & _
                        "正しいﾌｧｲﾙ名を選択して下さい。"
                MsgBox(wMessage, MsgBoxStyle.Exclamation, Me.Text)

                strFileName = Nothing
                strFilePathList = Nothing
                Exit Sub

            End If

            If FileLen(strFilePathList(i)) = 0 Then
                MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
                strFileName = Nothing
                strFilePathList = Nothing
                Return
            End If

            ' The base before the first dot is split at underscores into the parts tested below.
            wFileName = Split(Split(wFilePATH, ".")(0), "_")

            ' 30 = 3 + 1 + 6 + 1 + 8 + 1 + 6 for the three-, six-, eight- and six-character parts
            ' with their underscores, plus 4 for ".g14". Any other length fails before the part
            ' checks.
            If Len(wFilePATH) <> 30 Then
                blnErrFlg = True
                Exit For
            End If
            If Not (wFileName.Length = 4 AndAlso _
                    Len(wFileName(0)) = 3 AndAlso _
                    Len(wFileName(1)) = 6 AndAlso _
                    Len(wFileName(2)) = 8 AndAlso _
                    Len(wFileName(3)) = 6) Then
                blnErrFlg = True
                Exit For
            End If
            ' The first part must be one of the kinds fetched for "g14"; ArrayList.Contains
            ' matches exact, case-sensitive text.
            If Not objDataSbtArr.Contains(wFileName(0)) Then
                blnErrFlg = True
                Exit For
            End If
            ' The second part must be digits only, the third and fourth must pass
            ' IsDate_YYYYMMDDHHMMSS, and the name must end in ".g14" in any case.
            If Not (Regex.Match(wFileName(1), "^[0-9]+$").Success AndAlso NAAP01.IsDate_YYYYMMDDHHMMSS(wFileName(2), wFileName(3))) OrElse _
               Not wFilePATH.ToLower.EndsWith(".g14") Then
                blnErrFlg = True
                Exit For
            End If
            ' Each file overwrites the kind and name, so after the loop the boxes show the last
            ' file's kind even when several kinds were picked.
            wDataSbt = wFileName(0)
            wDataSbtNm = objDataSbtNmArr(objDataSbtArr.IndexOf(wFileName(0)))
        Next

        If blnErrFlg Then
            wMessage = "ファイル名が正しくありません。" & vbNewLine & vbNewLine & _
                       "対象ファイル：" & vbNewLine & wFilePATH
            MsgBox(wMessage, MsgBoxStyle.Exclamation, Me.Text)
            strFileName = Nothing
            strFilePathList = Nothing
            Exit Sub
        End If

        ' The names are shown quoted and separated by spaces. For example, {"a.g14", "b.g14"}
        ' becomes "a.g14" "b.g14", and the same text goes into the send-name box.
        If strFileName.Length > 0 Then
            txtDataFile.Text = """" + String.Join(""" """, strFileName) + """"
            txtConvCsvFile.Text = txtDataFile.Text
        End If
        txtDataSbt.Text = wDataSbt
        txtDataSbtNm.Text = wDataSbtNm
        ' Unlike the CSV path, the conversion flag stays "0" for g14 files.
        txtConvUseKbn.Text = "0"
        txtTextSubject.Text = ""

        g_KokuhoDataSW = 0
        m_lngInputConvSW = 0

        Exit Sub

ErrorHandler:

        wMessage = "NAAG10(cmdG14FileAdd_Click)でエラーが発生しました。" & vbNewLine & vbNewLine & _
                  " Code=" & CStr(Err.Number) & vbNewLine & _
                  " Reason=" & Err.Description

        MsgBox(wMessage, MsgBoxStyle.Critical, Me.Text)
        strFileName = Nothing
        strFilePathList = Nothing
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the T boxes with an N user's .dta file, using the same name and content checks as
    ''' cmdCsvFileAdd_Click. cmdGoRun_Click sends an N user's data mail from these boxes and
    ''' converts the file with NIC790_DataConv.
    ''' </summary>
    Private Sub cmdCsvFileAddT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCsvFileAddT.Click

        Dim wFilePATH As String
        Dim wFileName As String
        Dim wMesse1 As String
        Dim wBase() As String
        Dim wDataFileName As String

        Dim wDataSbt As String
        Dim wDataSbtName As String
        Dim wConvUseKbn As String

        Dim res As Integer

        On Error GoTo ErrorHandler

        'クリア
        txtDataFileT.Text = vbNullString '添付ファイルPATH
        txtConvCsvFileT.Text = vbNullString '変換後PATH
        txtDataSbtT.Text = vbNullString 'データ種別
        txtDataSbtNmT.Text = vbNullString 'データ種別名
        txtConvUseKbnT.Text = "0" '項目変換使用区分

        wDataSbt = ""
        wDataSbtName = ""
        wConvUseKbn = ""

        With DLGCommonDialog
            .FileName = vbNullString
            .Title = "開く"
            .InitialDirectory = g_strInFileFolderN '宛先フォルダ
            .FilterIndex = 1
            .Filter = "特別徴収のﾌｧｲﾙ (*.dta)|*.dta"
            .ShowDialog()
            .Dispose()

            If Len(.FileName) = 0 Then
                Me.Enabled = True
                Exit Sub
            End If
            wFilePATH = Trim(.FileName).Replace("/", "\")

        End With

        If wFilePATH = vbNullString Then
            Me.Enabled = True
            Exit Sub
        Else
            Me.Enabled = True
        End If
        wFileName = Mid$(wFilePATH, InStrRev(wFilePATH, "\") + 1)
        If Len(wFileName) <> System.Text.Encoding.Default.GetByteCount(wFileName) Then
            wMesse1 = "ﾌｧｲﾙ名に全角文字があります。" & vbNewLine & vbNewLine & _
                      "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If LCase(wFileName) = "cv_err.log" Then
            wMesse1 = "指定されたﾌｧｲﾙ名'cv_err.log'は使用できません。" + vbNewLine + vbNewLine + _
                      "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If Not NAAP01_TempFileNameCheck_Proc(wFileName) Then
            wMesse1 = "ﾌｧｲﾙ名に使用できない文字があります。" & vbNewLine & vbNewLine & _
                      "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(wMesse1, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If FileLen(wFilePATH) = 0 Then
            MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If

        wDataFileName = ""
        wDataFileName = Mid$(wFilePATH, InStrRev(wFilePATH, "\") + 1)

        '使用禁止文字チェック
        Dim strMSG As String = ""
        Dim strMode As Integer = 0
        ' The same scan as in cmdCsvFileAdd_Click, with a different second argument. The error,
        ' forbidden-character and Yes/No handling below match that handler.
        res = Qcb011.GetCharacterCode03(wFilePATH, 1, strMode, strMSG)
        If res <> 0 Then
            txtDataFileT.Text = ""
            MsgBox("指定ファイル(" & wDataFileName & ")でエラーが発生しました。" & vbNewLine & " Code=" & CStr(res) & vbNewLine & " Reason=" & strMSG, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        Else
            txtDataFileT.Text = ""
            If strMode <> 0 Then
                Dim strWord As String = ""
                If strMode = 1 Then
                    strWord = "ＢＯＭ"
                ElseIf strMode = 2 Then
                    strWord = "ＥＳＣ"
                ElseIf strMode = 3 Then
                    strWord = "クエスチョンマーク"
                End If
                res = MsgBox("指定ファイル(" & wDataFileName & ")に使用禁止文字(" & strWord & ")を検出しました。" & vbNewLine & _
                "作成されたファイルの内容をご確認ください。" & vbNewLine & vbNewLine & _
                "処理を中断してもよろしいですか？", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Me.Text)
            End If
            If res = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        txtDataFileT.Text = wFilePATH
        ' Same send-name rule: text before the first dot, at most 8 characters, plus ".csv", with
        ' "DATA.csv" for an empty base.
        wBase = Split(wFileName, ".")
        wFileName = wBase(0)
        If wFileName = vbNullString Then

            wMesse1 = "指定されたﾌｧｲﾙ名がNullです。" + vbNewLine + vbNewLine + _
                     "送信するﾌｧｲﾙ名を'DATA.csv'とします。"

            MsgBox(wMesse1, MsgBoxStyle.Information, Me.Text)

            txtConvCsvFileT.Text = "DATA.csv"

        Else

            If Len(wFileName) > 8 Then
                wMesse1 = "指定されたﾌｧｲﾙ名が８桁を超えています。" + vbNewLine + vbNewLine + _
                         "送信するﾌｧｲﾙ名を'" + Mid$(wFileName, 1, 8) + ".csv'とします。"

                MsgBox(wMesse1, MsgBoxStyle.Information, Me.Text)
                txtConvCsvFileT.Text = Mid$(wFileName, 1, 8) + ".csv"
            Else
                txtConvCsvFileT.Text = wFileName + ".csv"
            End If

        End If

        NAAP01_DataSbt_Get("2", txtDataFileT.Text, wDataSbt, wDataSbtName, wConvUseKbn)

        txtDataSbtT.Text = wDataSbt
        txtDataSbtNmT.Text = wDataSbtName
        ' The conversion flag for the T file is always set to "1" once the data kind is fetched.
        txtConvUseKbnT.Text = "1"

        '項目変換非使用
        m_lngInputConvSW = 0

        Exit Sub

        '例外処理
ErrorHandler:

        wMesse1 = "NAAG10(cmdFixFileAddT_Click)でエラーが発生しました。" + vbNewLine + vbNewLine + _
                  " Code=" + CStr(Err.Number) + vbNewLine + _
                  " Reason=" + Err.Description

        MsgBox(wMesse1, MsgBoxStyle.Critical, Me.Text)

        Me.Enabled = True


    End Sub

    '************************************************************************************************
    '　機能　　：　登録処理
    '
    '　備考　　：登録ボタンが押された時の処理
    '　　　　　　S_Mail\S_<整理番号> にメールを作成し、送信待ちに登録する
    '************************************************************************************************
    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click

        ' Used for copies, the header text files and removing the mail folder on any cancel.
        Dim fs As New Scripting.FileSystemObject
        Dim objYobi As Object
        Dim objEncrypt As NDL020.NDLC020 = New NDL020.NDLC020
        Dim TblData As NAAP01.N0010MAILTBL = Nothing
        Dim lngRow As Integer
        Dim strDenbnSbt As String
        Dim strDataSbt As String = ""
        Dim strFilePath() As String = Nothing       '添付ファイル（フルパス）
        Dim strSendFile() As String = Nothing       '送信するファイル名
        Dim blnTest As Boolean                      'テスト送信
        Dim blnConv As Boolean                      '固定長形式からＣＳＶ形式への変換
        Dim strPath As String = ""
        Dim strFilesDirName As String
        Dim strWorkFilesDirName As String
        Dim strConvDir As String
        Dim strZipDir As String
        Dim strZipFile As String
        Dim strWorkFilesPath As String
        Dim strcrypErr As String = ""
        Dim strMessage As String
        Dim lngErrCode As Integer
        Dim strErrMsg As String = ""
        Dim lngRet As Integer
        Dim datNow As Date
        Dim i As Integer
        ' StrErr, with room for 1024 characters, receives NIC790_DataConv's error text; StrErr31
        ' is the other output buffer.
        Dim StrErr As New System.Text.StringBuilder(1024)
        Dim StrErr31 As New System.Text.StringBuilder(1)

        On Error GoTo ErrorHandler

        If cmbDembnSbtNm.Items.Count = 0 Then Exit Sub

        ' Row index is the combo index plus one, as in the other handlers.
        lngRow = CInt(cmbDembnSbtNm.SelectedIndex) + 1
        strDenbnSbt = m_StrDenbSbt(lngRow, 1)

        ' A data mail takes its files from one of three sources. N users use the T boxes, a
        ' non-empty g14 list comes next, and otherwise the main boxes are used. A contact mail
        ' uses the attachment list.
        If m_StrDenbSbt(lngRow, 6) = "1" Then
            'データ送信電文
            If Strings.Left(NAAP01.g_strUserID, 1) = "N" Then
                ' The special-collection file is fixed-length and is sent as CSV.
                strFilePath = New String() {txtDataFileT.Text}
                strSendFile = New String() {txtConvCsvFileT.Text}
                strDataSbt = txtDataSbtT.Text
                ' The T file is always converted, whatever m_lngInputConvSW says.
                blnConv = True
            ElseIf Not IsNothing(strFilePathList) AndAlso strFilePathList.Length > 0 Then
                ' g14 files keep their own names.
                strFilePath = strFilePathList
                ' Each g14 file is sent under its bare name.
                ReDim strSendFile(strFilePathList.Length - 1)
                For i = 0 To strFilePathList.Length - 1
                    strSendFile(i) = Mid$(strFilePathList(i), InStrRev(strFilePathList(i), "\") + 1)
                Next
                strDataSbt = txtDataSbt.Text
            Else
                strFilePath = New String() {txtDataFile.Text}
                strSendFile = New String() {txtConvCsvFile.Text}
                strDataSbt = txtDataSbt.Text
                ' Conversion happens only when the last file picked through the data panel was
                ' fixed-length.
                blnConv = (m_lngInputConvSW = 1)
            End If

            ' Only the first path is tested; an empty one means no file was picked or a rejected
            ' pick cleared the box.
            If strFilePath(0) = vbNullString Then
                MsgBox("送信するファイルが指定されていません。" & vbNewLine & vbNewLine & _
                       "ファイルを指定して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Type "25", and テスト for A users (sent as "26"), send a test mail.
            If strDenbnSbt = NAA_DEN_DATASEND_TST Then
                blnTest = True
            ElseIf Strings.Left(NAAP01.g_strUserID, 1) = "A" AndAlso RadiosinfoDes_test.Checked Then
                strDenbnSbt = NAA_DEN_DATASEND_TEST
                blnTest = True
            End If

            'データ種別が誤っている場合の確認メッセージ
            If strDataSbt = "???" Then
                If MsgBox("データ種別が誤っています。" & vbNewLine & vbNewLine & _
                          "登録してよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
        Else
            '送信連絡電文
            If lstTempFile.Items.Count > Val(m_StrDenbSbt(lngRow, 8)) Then
                ' Column 8 is the limit. A limit of "2" with three listed files stops here, and an
                ' empty column reads as 0, refusing any attachment.
                strMessage = "メールに添付するファイル数が上限を超えています。" & vbNewLine & _
                             "ファイル添付可能数は、" & m_StrDenbSbt(lngRow, 8) & "ファイルです。"
                MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' An empty list gives zero-length arrays. The loops below then skip, no zip is built,
            ' and the table row records 0 files with an empty name list.
            ReDim strFilePath(lstTempFile.Items.Count - 1)
            ReDim strSendFile(lstTempFile.Items.Count - 1)
            For i = 0 To lstTempFile.Items.Count - 1
                strFilePath(i) = lstTempFile.Items.Item(i)
                strSendFile(i) = Mid$(strFilePath(i), InStrRev(strFilePath(i), "\") + 1)
            Next
        End If

        'ファイル存在・サイズチェック
        For i = 0 To UBound(strFilePath)
            ' Files are checked again because they may have been moved or emptied after they were
            ' picked.
            If Not System.IO.File.Exists(strFilePath(i)) Then
                MsgBox("指定されたファイルが存在しません。" & vbNewLine & "正しいファイルを選択してください。" & vbNewLine & vbNewLine & _
                       strSendFile(i), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If FileLen(strFilePath(i)) = 0 Then
                MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
        Next

        ' One timestamp feeds date.txt and the table's date fields, so both match.
        datNow = Now

        'フォルダ名の作成
        strPath = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtSeirNo.Text
        ' Files receives the zip that is sent, and WorkFiles the plain zip. Conv and Zip are
        ' shared temporary folders outside the mail folder.
        strFilesDirName = strPath & "\Files\"
        strWorkFilesDirName = strPath & "\WorkFiles\"
        strConvDir = My.Application.Info.DirectoryPath & "\System\Temp\Conv\"
        strZipDir = My.Application.Info.DirectoryPath & "\System\Temp\Zip\"

        ' A folder for this number means it is already used. The program ends, as in NAAG11.
        If System.IO.Directory.Exists(strPath) Then
            MsgBox("すでに同一整理番号のフォルダが存在します。" & vbNewLine & vbNewLine & _
                   "データベースとの整合性のため、伝送通信ソフトを終了します。", MsgBoxStyle.Critical, Me.Text)
            End
        End If

        'フォルダ作成（\S_Mail\S_<整理番号>\Files, WorkFiles とテンポラリフォルダ）
        If Not (MakeSureDirectoryPathExists(strFilesDirName) AndAlso MakeSureDirectoryPathExists(strWorkFilesDirName) AndAlso _
                MakeSureDirectoryPathExists(strConvDir) AndAlso MakeSureDirectoryPathExists(strZipDir)) Then
            ' Any of the four folders failing stops registration; RegistCancel removes strPath
            ' with whatever was made under it.
            MsgBox("フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" & vbNewLine & vbNewLine & _
                   " Reason=" & strPath & "フォルダが作成できません。", MsgBoxStyle.Critical, Me.Text)
            GoTo RegistCancel
        End If

        'テンポラリフォルダをクリア
        If Not (NAAP01_FileDeleteAll(strConvDir, lngErrCode, strErrMsg) AndAlso NAAP01_FileDeleteAll(strZipDir, lngErrCode, strErrMsg)) Then
            ' Both temporary folders are emptied so that the zip of Conv\*.* holds this mail's
            ' files only. A failed delete cancels registration.
            MsgBox("テンポラリフォルダのファイルが削除できません。" & vbNewLine & vbNewLine & _
                   " Code=" & lngErrCode & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Critical, Me.Text)
            GoTo RegistCancel
        End If

        '送信するファイル名でテンポラリフォルダへ（テスト・固定長は変換して）
        For i = 0 To UBound(strFilePath)
            ' Each file reaches the Conv folder under its send name. Test mode is checked first,
            ' so a test mail is marked and never run through the fixed-length conversion.
            If blnTest Then
                ' A result of 1 means a wrong field count and is reported as such; any other
                ' nonzero result is reported as a conversion failure.
                lngRet = TestDataSendCsvCconvert(strFilePath(i), strConvDir & strSendFile(i))
                If lngRet <> 0 Then
                    MsgBox("指定ファイル(" & strSendFile(i) & ")はテスト送信できません。" & vbNewLine & vbNewLine & _
                           IIf(lngRet = 1, "コントロールレコードの項目数に誤りがあります。", "ファイルの変換でエラーが発生しました。"), MsgBoxStyle.Exclamation, Me.Text)
                    GoTo RegistCancel
                End If
            ElseIf blnConv Then
                ' Arguments are mode "1", the source, the target in Conv, six characters of the
                ' user ID from position 6, the first three characters of the data kind, two fixed
                ' "1" flags and g_lngCrSW as text.
                lngRet = NIC790_DataConv("1", strFilePath(i), strConvDir & strSendFile(i), Mid(NAAP01.g_strUserID, 6, 6), Strings.Left(strDataSbt, 3), "1", CStr(g_lngCrSW), "1", StrErr31, StrErr)
                If lngRet <> 0 Then
                    MsgBox(StrErr.ToString() & vbNewLine & vbNewLine & "エラーのためメールを作成できません。", MsgBoxStyle.Exclamation, Me.Text)
                    GoTo RegistCancel
                End If
            Else
                fs.CopyFile(strFilePath(i), strConvDir & strSendFile(i), True)
            End If
        Next

        ' ファイル圧縮: a data mail's zip takes the send name, a contact mail's the number. A
        ' number user's zip is sent as it is.
        If m_StrDenbSbt(lngRow, 6) = "1" Then
            ' A data mail's zip takes the first send name's base, so "ABCDEFGH.csv" gives
            ' "ABCDEFGH.zip". A contact mail's zip is the registration number plus ".zip".
            strZipFile = System.IO.Path.GetFileNameWithoutExtension(strSendFile(0)) & ".zip"
        Else
            strZipFile = txtSeirNo.Text & ".zip"
        End If
        strWorkFilesPath = strWorkFilesDirName & strZipFile

        If UBound(strFilePath) >= 0 Then
            ' Only the first send name decides. A ".zip" in any case is copied as it is instead of
            ' being packed again.
            If LCase(strSendFile(0)) Like "*.zip" Then
                fs.CopyFile(strConvDir & strSendFile(0), strWorkFilesPath, True)
            Else
                ' Everything in Conv is packed into WorkFiles, with the Zip folder as scratch
                ' space. A nonzero result cancels registration and shows objEncrypt.OutPut as the
                ' reason.
                lngRet = objEncrypt.ArchivePackFilesZip(strConvDir & "*.*", strWorkFilesPath, strZipDir, 0)
                If lngRet <> 0 Then
                    MsgBox("ファイル圧縮ＤＬＬ(NDL020.DLL)でエラーが発生しました。" & vbNewLine & _
                           " Reason=" & objEncrypt.OutPut, MsgBoxStyle.Exclamation, Me.Text)
                    GoTo RegistCancel
                End If
            End If

            '圧縮後ファイルサイズ上限チェック（0は上限なし）
            If Val(m_StrDenbSbt(lngRow, 9)) <> 0 AndAlso FileLen(strWorkFilesPath) > Val(m_StrDenbSbt(lngRow, 9)) Then
                ' Reached when a limit is set and exceeded. With a limit of 1000000 bytes, a
                ' 1048576-byte zip is refused and the folder removed.
                MsgBox("添付ファイルの圧縮後のサイズが上限を超えています。" & vbNewLine & _
                       "圧縮後の最大サイズは、" & m_StrDenbSbt(lngRow, 9) & "ﾊﾞｲﾄまでです。" & vbNewLine & vbNewLine & _
                       "再度、添付ファイルの指定を行ってください。", MsgBoxStyle.Exclamation, Me.Text)
                GoTo RegistCancel
            End If

            '暗号化処理（Files へ送信するファイルを置く）
            If g_lngEncSW = 1 Then
                ' With encryption on, EncryptProc writes the encrypted zip into Files under the
                ' same name. The error text names NDL050 when g_strAESFlag is "1", otherwise
                ' NDL040.
                If EncryptProc(strWorkFilesPath, strFilesDirName & strZipFile, g_strEncPassword, strcrypErr) <> 0 Then
                    MsgBox("暗号化ＤＬＬ(" & IIf(g_strAESFlag = "1", "NDL050", "NDL040") & ".DLL)でエラーが発生しました。" & vbNewLine & _
                           " Reason=" & strcrypErr, MsgBoxStyle.Exclamation, Me.Text)
                    GoTo RegistCancel
                End If
            Else
                ' Without encryption the plain zip is copied, so Files holds the sent file either
                ' way.
                fs.CopyFile(strWorkFilesPath, strFilesDirName & strZipFile, True)
            End If
        End If

        'Subject/from/to/date/headerad/body 設定
        objYobi = fs.CreateTextFile(strPath & "\Subject.txt", True, False)
        ' The mail's header parts become text files in strPath, written with overwrite on and
        ' ASCII rather than Unicode output. The subject is column 3 of the chosen type.
        objYobi.WriteLine(m_StrDenbSbt(lngRow, 3))
        objYobi.Close()
        objYobi = fs.CreateTextFile(strPath & "\from.txt", True, False)
        ' Sender is the user ID at g_strKDomain; the recipient is g_strKUserName at the same
        ' domain.
        objYobi.WriteLine(g_strUserID & "@" & g_strKDomain)
        objYobi.Close()
        objYobi = fs.CreateTextFile(strPath & "\to.txt", True, False)
        objYobi.WriteLine(g_strKUserName & "@" & g_strKDomain)
        objYobi.Close()
        objYobi = fs.CreateTextFile(strPath & "\date.txt", True, False)
        ' The invariant culture gives English day and month abbreviations. The "+0900" offset is
        ' literal text and does not follow the machine's time zone.
        objYobi.WriteLine(datNow.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo))
        objYobi.Close()
        objYobi = fs.CreateTextFile(strPath & "\headerad.txt", True, False)
        ' The header value joins ten characters of the user ID from position 2, the registration
        ' number and ",00001".
        objYobi.WriteLine("X-IFArea: " & Mid(g_strUserID, 2, 10) & txtSeirNo.Text & ",00001")
        objYobi.Close()
        ' A contact mail carries its subject and text in the body; a data mail's body is empty.
        objYobi = fs.CreateTextFile(strPath & "\body.txt", True, False)
        If m_StrDenbSbt(lngRow, 6) = "1" Then
            objYobi.WriteLine("")
        Else
            objYobi.WriteLine(txtNoboriSubject.Text)
            objYobi.WriteLine(txtNoboriText.Text)
        End If
        objYobi.Close()

        '整理番号テーブル更新
        If NAAP01_KakuNo_Let(1, lngErrCode, strErrMsg) = False Then
            ' The number table is advanced before the mail row is written. If that fails, the
            ' folder is removed and the form closes.
            MsgBox("整理番号テーブルが更新できません。" & vbNewLine & "再度、新規ﾒｰﾙ登録を行って下さい。" & vbNewLine & _
                   " Code=" & lngErrCode & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Critical, Me.Text)
            fs.DeleteFolder(strPath, True)
            Me.Close()
            Exit Sub
        End If

        'メールテーブルへ書込み
        TblData.strTblKakuNo = txtSeirNo.Text                   '管理番号
        ' The management and registration numbers both take the number fetched on activation.
        TblData.strTblSeirNo = txtSeirNo.Text                   '整理番号
        TblData.dteTblSrDate = datNow                           '作成日
        TblData.strTblDenbnSbt = strDenbnSbt                    '電文種別
        TblData.strTblDeleteNo = ""                             '取消対象整理番号
        TblData.strTblAnserKbn = "1"                            '応答区分
        TblData.strTblNewMailKbn = "●"                         '新着
        TblData.strTblSubject = m_StrDenbSbt(lngRow, 3)         '件名
        ' Uses the same format string as date.txt, so the table and the file carry identical text.
        TblData.strTblDate = datNow.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo)
        TblData.strTblFrom = g_strUserID & "@" & g_strKDomain
        TblData.strTblTo = g_strKUserName & "@" & g_strKDomain
        ' Two send names, for example, give 2 and "a.csv,b.csv".
        TblData.lngTblFileNum = UBound(strSendFile) + 1         '添付ファイル数
        TblData.strTblAddFileNm = Join(strSendFile, ",")        '添付ファイル名
        TblData.strTblNGErrorCD = ""
        TblData.strTblSinsaYM = ""
        TblData.lngTblSinsaFileNum = 0
        TblData.strTblIFContactURL = ""
        If m_StrDenbSbt(lngRow, 6) = "1" Then
            ' A data mail stores a single space as its parameter; a contact mail stores the
            ' entered parameter, or a space when it is empty. Both kinds cut the subject to 40
            ' characters.
            TblData.strTblParameter = " "
            TblData.strTblTextSubject = Mid(txtTextSubject.Text, 1, 40)    '備考･1
            TblData.strTblText = txtText.Text                              '備考･2
            TblData.strTblDataSbt = strDataSbt                             'データ種別
        Else
            TblData.strTblParameter = IIf(txtParam.Text = "", " ", txtParam.Text)
            TblData.strTblTextSubject = Mid(txtNoboriSubject.Text, 1, 40)
            TblData.strTblText = txtNoboriText.Text
            TblData.strTblDataSbt = ""
        End If

        ' A write failure removes the folder unless the code is -2.
        If NAAP01_DensoTbl_Add(TblData, lngErrCode, strErrMsg) = False Then
            MsgBox("新規メール作成でデータベース書き込みエラーが発生しました。" & vbNewLine & _
                   "再度、データ作成を実行して下さい。" & vbNewLine & vbNewLine & _
                   " Code=" & lngErrCode & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Critical, Me.Text)
            ' -2 (the key exists) keeps the folder of the row already there.
            If lngErrCode <> -2 Then
                fs.DeleteFolder(strPath, True)
            End If
            Exit Sub
        End If

        ' On success the folder and rows stay, and the form closes.
        Me.Close()

        Exit Sub

        '作成途中のフォルダを削除して中断
RegistCancel:
        ' Reached from any failure after the duplicate-folder check. Errors are ignored so that a
        ' folder which was never created does not raise again.
        On Error Resume Next
        fs.DeleteFolder(strPath, True)
        Exit Sub

        '例外処理
ErrorHandler:

        strMessage = "NAAG10(cmdGoRun_Click)でエラーが発生しました。" + vbNewLine + vbNewLine + _
                     " Code=" + CStr(Err.Number) + vbNewLine + _
                     " Reason=" + Err.Description

        MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)

        On Error Resume Next
        ' strPath is still empty when the error happened before the folder name was built, and
        ' then nothing is deleted.
        If strPath <> "" Then fs.DeleteFolder(strPath, True)

    End Sub

    ''' <summary>
    ''' Copies Source to Destination in Shift_JIS, replacing the last field of the first line with
    ''' "*TEST*" in quotes. It returns 0 on success, 1 when the first line does not have exactly 12
    ''' fields, and 2 on any exception.
    ''' </summary>
    Private Function TestDataSendCsvCconvert(ByVal Source As String, ByVal Destination As String) As Integer

        Dim oImport As StreamReader = Nothing
        Dim oExport As StreamWriter = Nothing
        Const CONST_WORD_64 As String = "*TEST*"
        Const CONST_FIELD_COUNT_SENDTEST As Integer = 12
        Dim oSjis As System.Text.Encoding
        Dim strRow As String
        Dim strBase() As String

        Try
            oSjis = System.Text.Encoding.GetEncoding("shift_jis")

            oImport = New StreamReader(Source, oSjis)

            oExport = New StreamWriter(Destination, False, oSjis)

            'データの１行目を読込
            strRow = oImport.ReadLine()
            ' Every comma splits, including commas inside quoted fields. Twelve fields mean eleven
            ' commas, and an empty or missing first line splits into one empty field, so it
            ' returns 1.
            strBase = Split(strRow, ",", , CompareMethod.Text)
            If strBase.Length <> CONST_FIELD_COUNT_SENDTEST Then
                oImport.Close()
                oExport.Close()
                Return 1 'レコード桁数エラー
            End If
            ' For example, "a,b,c,d,e,f,g,h,i,j,k,l" is written as
            ' "a,b,c,d,e,f,g,h,i,j,k,"*TEST*"".
            strBase.SetValue("""" + CONST_WORD_64 + """", strBase.Length - 1)

            Dim i As Integer
            Dim strOutWork As String = Nothing
            For i = 0 To strBase.Length - 1
                strOutWork = strOutWork + strBase(i) + ","
            Next
            ' Removes the comma left after the last field by the loop above.
            strOutWork = Strings.Left(strOutWork, strOutWork.Length - 1)
            oExport.WriteLine(strOutWork)

            ' The remaining lines are copied unchanged, but WriteLine ends each one with the
            ' writer's newline, including the last line even if the source had no final line
            ' break.
            Do Until oImport.Peek() < 0
                strRow = oImport.ReadLine()
                'データの次行を読込
                oExport.WriteLine(strRow)
            Loop

            oExport.Flush()

            If Not oImport Is Nothing Then
                oImport.Close()
            End If
            If Not oExport Is Nothing Then
                oExport.Close()
            End If

            Return 0

        Catch ex As Exception

            If Not oImport Is Nothing Then
                oImport.Close()
            End If
            If Not oExport Is Nothing Then
                oExport.Close()
            End If

            ' Both streams are closed before returning, so a failed run leaves no open handle on
            ' the files.
            Return 2

        End Try

    End Function

#End Region

End Class

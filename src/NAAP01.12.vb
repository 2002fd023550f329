' Fills the list view on form NAAG00 with either received messages or downloaded-program history,
' deletes message records, and lists the files inside an archive. Both view routines follow the
' same steps: rebuild the columns, run one query on the shared connection g_objADOCn, then add one
' item per recordset row. Zero-width columns carry raw codes alongside the visible text. The
' delete routine chooses its DELETE statements from the tree-key constants and runs them in one
' transaction, while the archive routine wraps an NDL020 component. Every routine reports failure
' by returning False and passing an error message back ByRef; all but the archive routine also
' pass back an error code.
Option Strict Off
Option Explicit On

Partial Module NAAP01

    ''' <summary>
    ''' These four keys are compared with strTreeKey in NAAP01_DensoTbl_Delete. The first pair
    ''' selects the three-statement delete, the pair ending in _N selects the two-statement delete,
    ''' and any other key deletes by N0010_KAKUNO alone.
    ''' </summary>
    Public Const NAA_TREE_DATAWAIT As String = "R1C1M1"
    Public Const NAA_TREE_DATARCV As String = "R1C1M2"
    Public Const NAA_TREE_DATAWAIT_N As String = "R1C2M1"
    Public Const NAA_TREE_DATARCV_N As String = "R1C2M2"

    ''' <summary>
    ''' Rebuilds the list view as a message list and fills it from Q_N0010_DENSOTBL for the current
    ''' owner g_strOwnNo. It returns True even when nothing matches, leaving only the headers. On
    ''' any error it passes back Err.Number and Err.Description, returns False and closes the
    ''' recordset if it is open.
    ''' </summary>
    Function NAAP01_RenRcv_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim ObjADORs As New ADODB.Recordset
        Dim strSQL As String

        Dim ObjItem_L As System.Windows.Forms.ListViewItem
        Dim strBuffor As String
        Dim ObjStr As System.Text.StringBuilder
        Dim i As Integer

        On Error GoTo ErrorHandler

        lngErrCode = 0
        strErrMsg = vbNullString

        With NAAG00.lstListView
            .Items.Clear()
            .Columns.Clear()
            ' Column 0 has zero width because each item's own text is added as an empty string, so
            ' visible data starts at sub item 1. Columns 8 and 9 are also zero width and hold the
            ' raw message type and answer status codes.
            .Columns.Add("", "", 0)
            .Columns.Add("", "新", 32)
            .Columns.Add("", "電文種別", 128)
            .Columns.Add("", "管理番号", 104)
            .Columns.Add("", "件名", 144)
            .Columns.Add("", "添付ﾌｧｲﾙ数", 96, HorizontalAlignment.Right, "")
            .Columns.Add("", "受信日", 168)
            .Columns.Add("", "状態", 96)
            .Columns.Add("", "電文種別", 0)
            .Columns.Add("", "状態区分", 0)
        End With

        strBuffor = NAAG00.txtSearch.Text
        ObjStr = New System.Text.StringBuilder
        ' Quotes are doubled first so the text can sit inside a SQL string literal. For example,
        ' O'Neil becomes O''Neil.
        strBuffor = strBuffor.Replace("'", "''")

        ' Each square bracket is wrapped as [[] or []] so LIKE treats it as a literal. This runs
        ' before the escapeWord loop, so the brackets that loop adds are not wrapped a second
        ' time. For example, ab]c becomes ab[]]c.
        For i = 0 To strBuffor.Length - 1
            If strBuffor.Substring(i, 1) = "[" Or strBuffor.Substring(i, 1) = "]" Then
                ObjStr.Append("[" & strBuffor.Substring(i, 1) & "]")
            Else
                ObjStr.Append(strBuffor.Substring(i, 1))
            End If
        Next
        strBuffor = ObjStr.ToString

        'エスケープ文字
        For i = 0 To escapeWord.Length - 1
            ' Each escapeWord entry in the search text is wrapped in brackets so that LIKE matches
            ' it literally rather than as a pattern character.
            strBuffor = strBuffor.Replace(escapeWord(i), "[" & escapeWord(i) & "]")
        Next

        strSQL = ""
        strSQL = strSQL & "SELECT * FROM Q_N0010_DENSOTBL " 'テーブル名
        ' Keeps rows for the current owner with message type 71 or 91 and N0010_RECYCLEKBN 0 whose
        ' subject or body contains the search text. An empty search box produces LIKE '%%', which
        ' matches every row whose subject or body is not null.
        strSQL = strSQL & "WHERE N0010_OWNNO='" & g_strOwnNo & "'"
        strSQL = strSQL & " AND (N0010_DENBNSBT='71'"
        strSQL = strSQL & " OR N0010_DENBNSBT='91')"
        strSQL = strSQL & " AND N0010_RECYCLEKBN='0'"
        strSQL = strSQL & " AND (N0010_TEXTSUBJECT like '%" & strBuffor & "%'"
        strSQL = strSQL & " OR N0010_TEXT LIKE '%" & strBuffor & "%')"
        ' Newest rows come first by N0010_SRDATE, and N0010_KAKUNO descending breaks ties between
        ' equal dates.
        strSQL = strSQL & "ORDER BY N0010_SRDATE DESC, N0010_KAKUNO DESC;"

        ' Opens a keyset cursor with read-only locking. The rows are only read and displayed here.
        ObjADORs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        If ObjADORs.EOF = True Then
            NAAP01_RenRcv_View = True
            ObjADORs.Close()
            Exit Function
        End If

        Do Until ObjADORs.EOF
            ' Items.Add("") creates an item whose SubItems already holds one entry, the item text.
            ' Each If below therefore usually takes its Insert branch, appending sub items 1 to 9
            ' in column order; the Text branch runs only if the item already has that many sub
            ' items.
            ObjItem_L = PELTANO.NAAG00.lstListView.Items.Add("")

            With ObjItem_L
                If .SubItems.Count > 1 Then
                    ' Null fields are shown as empty strings. N0010_KAKUNO, N0010_FILENUM,
                    ' N0010_DENBNSBT and N0010_ANSERKBN are assigned directly without this check.
                    .SubItems(1).Text = IIf(IsDBNull(ObjADORs.Fields("N0010_NEWMAILKBN").Value), "", ObjADORs.Fields("N0010_NEWMAILKBN").Value)
                Else
                    .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N0010_NEWMAILKBN").Value), "", ObjADORs.Fields("N0010_NEWMAILKBN").Value)))
                End If

                If .SubItems.Count > 2 Then
                    .SubItems(2).Text = IIf(IsDBNull(ObjADORs.Fields("N1020_DENBNNM").Value), "", ObjADORs.Fields("N1020_DENBNNM").Value)
                Else
                    .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N1020_DENBNNM").Value), "", ObjADORs.Fields("N1020_DENBNNM").Value)))
                End If

                If .SubItems.Count > 3 Then
                    .SubItems(3).Text = ObjADORs.Fields("N0010_KAKUNO").Value
                Else
                    .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ObjADORs.Fields("N0010_KAKUNO").Value))
                End If

                If .SubItems.Count > 4 Then
                    .SubItems(4).Text = IIf(IsDBNull(ObjADORs.Fields("N0010_TEXTSUBJECT").Value), "", ObjADORs.Fields("N0010_TEXTSUBJECT").Value)
                Else
                    .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N0010_TEXTSUBJECT").Value), "", ObjADORs.Fields("N0010_TEXTSUBJECT").Value)))
                End If

                If .SubItems.Count > 5 Then
                    .SubItems(5).Text = ObjADORs.Fields("N0010_FILENUM").Value
                Else
                    .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ObjADORs.Fields("N0010_FILENUM").Value))
                End If

                If .SubItems.Count > 6 Then
                    ' The receive date is converted to text and then formatted by
                    ' ConvertDate_yyyy_MM_dd_HH_mm_ss before display.
                    .SubItems(6).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(ObjADORs.Fields("N0010_SRDATE").Value.ToString)
                Else
                    .SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(ObjADORs.Fields("N0010_SRDATE").Value.ToString)))
                End If

                If .SubItems.Count > 7 Then
                    .SubItems(7).Text = IIf(IsDBNull(ObjADORs.Fields("N1090_ANSERINF").Value), "", ObjADORs.Fields("N1090_ANSERINF").Value)
                Else
                    .SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N1090_ANSERINF").Value), "", ObjADORs.Fields("N1090_ANSERINF").Value)))
                End If

                If .SubItems.Count > 8 Then
                    .SubItems(8).Text = ObjADORs.Fields("N0010_DENBNSBT").Value
                Else
                    .SubItems.Insert(8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ObjADORs.Fields("N0010_DENBNSBT").Value))
                End If

                If .SubItems.Count > 9 Then
                    .SubItems(9).Text = ObjADORs.Fields("N0010_ANSERKBN").Value
                Else
                    .SubItems.Insert(9, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ObjADORs.Fields("N0010_ANSERKBN").Value))
                End If
            End With
            ' Only the local reference is dropped; the item stays in the list view.
            ObjItem_L = Nothing

            ObjADORs.MoveNext()
        Loop

        ObjADORs.Close()
        NAAP01_RenRcv_View = True
        Exit Function
' On Error Resume Next keeps a failing Close from raising again after the error code and message
' are captured. A State of 0 means the recordset is closed, either because the error came before
' Open or because Close already ran.
ErrorHandler:

        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_RenRcv_View = False
        On Error Resume Next
        If ObjADORs.State <> 0 Then ObjADORs.Close()
        Exit Function
    End Function


    ''' <summary>
    ''' Rebuilds the list view as a program history list drawn from N9020_DLHISTORYTBL for the seven
    ''' application kinds in the WHERE clause, ordered by kind and then release date. The
    ''' applicability text comes from NAAP01_ProgBox_IntroKbn_Set and the application name from
    ''' NAAP01_AppKbn_To_DownloadPath. Empty results and errors are handled the same way as in
    ''' NAAP01_RenRcv_View.
    ''' </summary>
    Function NAAP01_RenProg_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim ObjADORs As New ADODB.Recordset
        Dim strSQL As String
        Dim ObjItem_L As System.Windows.Forms.ListViewItem
        Dim dtFileTime As Date
        Dim strFilePath As String = ""
        Dim strFileName As String = ""
        Dim strAppKbn As String
        Dim strIntroKbn As String
        Dim strYobi4 As String
        Dim strProgBox As String = ""
        Dim strYobi5 As String
        Dim strEndMachine As String
        ' Cutoff for AppKbn I: rows released before this date show a fixed label in place of the
        ' application name.
        Dim dtReleaseDate As Date = New Date(2013, 3, 1)

        On Error GoTo ErrorHandler

        lngErrCode = 0
        strErrMsg = vbNullString

        With NAAG00.lstListView
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("", "", 0)
            .Columns.Add("", "適用", 48, HorizontalAlignment.Center, "")
            .Columns.Add("", "端末区分", 92)
            .Columns.Add("", "ｱﾌﾟﾘｹｰｼｮﾝ名", 128)
            .Columns.Add("", "ﾊﾞｰｼﾞｮﾝ", 72)
            .Columns.Add("", "ﾘﾘｰｽ日付", 96)
            .Columns.Add("", "ﾀﾞｳﾝﾛｰﾄﾞ日時", 122)
            .Columns.Add("", "ﾌｧｲﾙ名", 240)
            .Columns.Add("", "AppKbn", 0)
        End With

        strSQL = ""
        strSQL = strSQL & "SELECT * FROM N9020_DLHISTORYTBL " 'テーブル名

        strSQL = strSQL & " WHERE (N9020_APPKBN = 'D') "
        strSQL = strSQL & "OR (N9020_APPKBN = 'F') "
        strSQL = strSQL & "OR (N9020_APPKBN = 'G') "
        strSQL = strSQL & "OR  (N9020_APPKBN = 'H') "
        strSQL = strSQL & "OR (N9020_APPKBN = 'I') "
        strSQL = strSQL & "OR (N9020_APPKBN = 'J') "
        strSQL = strSQL & "OR (N9020_APPKBN = 'P') "

        strSQL = strSQL & " ORDER BY N9020_APPKBN, N9020_RELEASEDATE"


        ObjADORs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        If ObjADORs.EOF = True Then
            NAAP01_RenProg_View = True
            ObjADORs.Close()
            Exit Function
        End If

        Do Until ObjADORs.EOF
            ObjItem_L = PELTANO.NAAG00.lstListView.Items.Add("")
            ' The release date is read once per row and reused both for the cutoff test and for
            ' the yyyy/MM/dd column.
            dtFileTime = ObjADORs.Fields("N9020_RELEASEDATE").Value

            With ObjItem_L
                'AppKbn
                strAppKbn = ObjADORs.Fields("N9020_APPKBN").Value

                'IntroKbn
                strIntroKbn = ObjADORs.Fields("N9020_INTROKBN").Value

                ' A null N9020_YOBI4 is passed on as "0".
                strYobi4 = IIf(IsDBNull(ObjADORs.Fields("N9020_YOBI4").Value), "0", ObjADORs.Fields("N9020_YOBI4").Value)

                'EndMachine
                If IsDBNull(ObjADORs.Fields("N9020_YOBI5").Value) = True Then
                    strYobi5 = "伝送端末" : strEndMachine = ""
                Else
                    If ObjADORs.Fields("N9020_YOBI5").Value = "" Then
                        strYobi5 = "伝送端末" : strEndMachine = "0"
                    Else
                        If ObjADORs.Fields("N9020_YOBI5").Value = "0" Then
                            strYobi5 = "伝送端末" : strEndMachine = "0"
                        Else
                            strYobi5 = "伝送外端末" : strEndMachine = "1"
                        End If
                    End If
                End If

                'ProgBox
                NAAP01_ProgBox_IntroKbn_Set(strAppKbn, strIntroKbn, strYobi4, strEndMachine, strProgBox)

                ' strProgBox is set by the NAAP01_ProgBox_IntroKbn_Set call above from the kind,
                ' intro code, YOBI4 value and strEndMachine.
                If .SubItems.Count > 1 Then
                    .SubItems(1).Text = strProgBox
                Else
                    .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strProgBox))
                End If

                If .SubItems.Count > 2 Then
                    .SubItems(2).Text = strYobi5
                Else
                    .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strYobi5))
                End If

                '電子カルテプログラムかどうか
                NAAP01_AppKbn_To_DownloadPath(strAppKbn, strFilePath, strFileName)

                ' This must follow NAAP01_AppKbn_To_DownloadPath so the fixed label replaces the
                ' name that call wrote into strFilePath.
                If strAppKbn = "I" Then
                    If dtFileTime < dtReleaseDate Then
                        strFilePath = "自立支援エントリー機能"
                    End If
                End If

                If .SubItems.Count > 3 Then
                    .SubItems(3).Text = strFilePath
                Else
                    .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFilePath))
                End If

                If .SubItems.Count > 4 Then
                    .SubItems(4).Text = ObjADORs.Fields("N9020_VERSION").Value
                Else
                    .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ObjADORs.Fields("N9020_VERSION").Value))
                End If

                If .SubItems.Count > 5 Then
                    ' A null release date is shown as empty; otherwise the date part only is shown
                    ' as yyyy/MM/dd. The download date goes through
                    ' ConvertDate_yyyy_MM_dd_HH_mm_ss instead.
                    .SubItems(5).Text = IIf(IsDBNull(ObjADORs.Fields("N9020_RELEASEDATE").Value), "", dtFileTime.ToString("yyyy/MM/dd"))
                Else
                    .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N9020_RELEASEDATE").Value), "", dtFileTime.ToString("yyyy/MM/dd"))))
                End If

                If .SubItems.Count > 6 Then
                    .SubItems(6).Text = IIf(IsDBNull(ObjADORs.Fields("N9020_DLDATE").Value), "", ConvertDate_yyyy_MM_dd_HH_mm_ss(ObjADORs.Fields("N9020_DLDATE").Value.ToString))
                Else
                    .SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N9020_DLDATE").Value), "", ConvertDate_yyyy_MM_dd_HH_mm_ss(ObjADORs.Fields("N9020_DLDATE").Value.ToString))))
                End If

                If .SubItems.Count > 7 Then
                    .SubItems(7).Text = IIf(IsDBNull(ObjADORs.Fields("N9020_FILENM").Value), "", ObjADORs.Fields("N9020_FILENM").Value)
                Else
                    .SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(ObjADORs.Fields("N9020_FILENM").Value), "", ObjADORs.Fields("N9020_FILENM").Value)))
                End If

                If .SubItems.Count > 8 Then
                    ' The hidden column keeps the raw application kind code that the visible
                    ' columns only show as translated text.
                    .SubItems(8).Text = ObjADORs.Fields("N9020_APPKBN").Value
                Else
                    .SubItems.Insert(8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ObjADORs.Fields("N9020_APPKBN").Value))
                End If
            End With
            ObjItem_L = Nothing
            ObjADORs.MoveNext()
        Loop

        ObjADORs.Close()
        NAAP01_RenProg_View = True
        Exit Function
ErrorHandler:

        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_RenProg_View = False
        On Error Resume Next
        If ObjADORs.State <> 0 Then ObjADORs.Close()
        Exit Function
    End Function

    ''' <summary>
    ''' Deletes the records identified by strDelNo, which is matched against a different column
    ''' depending on strTreeKey. Every statement runs in one transaction on g_objADOCn, so either
    ''' all rows go or, on error, the transaction is rolled back and False is returned with the
    ''' error details.
    ''' </summary>
    Function NAAP01_DensoTbl_Delete(ByVal strDelNo As String, _
                                    ByVal strTreeKey As String, _
                                    ByRef lngErrCode As Integer, _
                                    ByRef strErrMsg As String) As Boolean

        Dim ObjADORs As New ADODB.Recordset
        Dim strSQL As String

        On Error GoTo ErrorHandler

        lngErrCode = 0
        strErrMsg = vbNullString

        g_objADOCn.BeginTrans()

        ' For these keys, N0010_DENSOTBL rows whose N0010_SEIRNO or N0010_DELETENO equals strDelNo
        ' are removed, then N0005_SENDTBL rows with the same N0005_SEIRNO. Quotes in strDelNo are
        ' doubled, so A'1 is sent as 'A''1'.
        If strTreeKey = NAA_TREE_DATAWAIT Or strTreeKey = NAA_TREE_DATARCV Then
            '管理番号の送信先をすべて削除する
            strSQL = ""
            strSQL = strSQL & "DELETE FROM N0010_DENSOTBL " 'テーブル名
            strSQL = strSQL & "WHERE N0010_OWNNO='" & g_strOwnNo & "'"
            strSQL = strSQL & " AND N0010_SEIRNO='" & Replace(strDelNo, "'", "''") & "';"

            ObjADORs = g_objADOCn.Execute(strSQL)

            strSQL = ""
            strSQL = strSQL & "DELETE FROM N0010_DENSOTBL " 'テーブル名
            strSQL = strSQL & "WHERE N0010_OWNNO='" & g_strOwnNo & "'"
            strSQL = strSQL & " AND N0010_DELETENO='" & Replace(strDelNo, "'", "''") & "';"

            ObjADORs = g_objADOCn.Execute(strSQL)

            'No.281>
            strSQL = ""
            strSQL = strSQL & "DELETE FROM N0005_SENDTBL " 'テーブル名
            strSQL = strSQL & "WHERE N0005_OWNNO='" & g_strOwnNo & "'"
            strSQL = strSQL & " AND N0005_SEIRNO='" & Replace(strDelNo, "'", "''") & "';"

            ObjADORs = g_objADOCn.Execute(strSQL)
            'No.281<
        ElseIf strTreeKey = NAA_TREE_DATAWAIT_N Or strTreeKey = NAA_TREE_DATARCV_N Then

            ' These keys use the same N0010_SEIRNO and N0005_SEIRNO deletes but skip the
            ' N0010_DELETENO statement.
            strSQL = ""
            strSQL = strSQL & "DELETE FROM N0010_DENSOTBL " 'テーブル名
            strSQL = strSQL & "WHERE N0010_OWNNO='" & g_strOwnNo & "'"
            strSQL = strSQL & " AND N0010_SEIRNO='" & Replace(strDelNo, "'", "''") & "';"

            ObjADORs = g_objADOCn.Execute(strSQL)

            'No.281>
            strSQL = ""
            strSQL = strSQL & "DELETE FROM N0005_SENDTBL " 'テーブル名
            strSQL = strSQL & "WHERE N0005_OWNNO='" & g_strOwnNo & "'"
            strSQL = strSQL & " AND N0005_SEIRNO='" & Replace(strDelNo, "'", "''") & "';"

            ObjADORs = g_objADOCn.Execute(strSQL)
            'No.281<
        Else
            '管理番号の削除
            strSQL = ""
            ' Any other key removes only N0010_DENSOTBL rows whose N0010_KAKUNO matches and leaves
            ' N0005_SENDTBL untouched.
            strSQL = strSQL & "DELETE FROM N0010_DENSOTBL " 'テーブル名
            strSQL = strSQL & "WHERE N0010_OWNNO='" & g_strOwnNo & "'"
            strSQL = strSQL & " AND N0010_KAKUNO='" & Replace(strDelNo, "'", "''") & "';"

            ObjADORs = g_objADOCn.Execute(strSQL)
        End If

        ' This is reached only when every Execute above has succeeded; a failure jumps to
        ' ErrorHandler before the commit.
        g_objADOCn.CommitTrans()

        NAAP01_DensoTbl_Delete = True
        Exit Function

ErrorHandler:

        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_DensoTbl_Delete = False
        On Error Resume Next
        ' Resume Next keeps a failing rollback from replacing the error code and message already
        ' captured.
        g_objADOCn.RollbackTrans()
        Exit Function
    End Function


    ''' <summary>
    ''' Asks NDLC020.SearchArcFileZip for the entries of the archive at strLzhFile. A nonzero result
    ''' sets lngCsvCnt to 0, takes the message from OutPut and returns False. Otherwise it copies
    ''' the path and name of each entry whose name is not empty into the two arrays, packed from
    ''' index 0.
    ''' </summary>
    Public Function PELTANO_SearchArcFile(ByRef strLzhFile As String, ByRef lngCsvCnt As Integer, _
                                    ByRef strCsvFolder() As String, ByRef strCsvFile() As String, _
                                    ByRef strErrMsg As String) As Boolean

        Dim objPgNDLC020 As New NDL020.NDLC020
        Dim shtLzhCnt As Short   'LZHの件数
        Dim ii As Short
        Dim jj As Short
        Dim intRet As Integer

        On Error GoTo ErrorHandler

        intRet = objPgNDLC020.SearchArcFileZip(strLzhFile, shtLzhCnt)
        If intRet <> 0 Then
            lngCsvCnt = 0
            strErrMsg = objPgNDLC020.OutPut
            Return False
        End If

        ' jj counts the entries kept, and both arrays grow by one with ReDim Preserve for each.
        ' For example, three entries with an empty name at index 1 give arrays of length 2 holding
        ' entries 0 and 2, and lngCsvCnt becomes 2. If no entry is kept, the arrays stay as passed
        ' in and lngCsvCnt is 0.
        jj = 0
        For ii = 0 To shtLzhCnt - 1
            If objPgNDLC020.FileName(ii) <> vbNullString Then
                ReDim Preserve strCsvFolder(jj)
                strCsvFolder(jj) = objPgNDLC020.FilePath(ii)
                ReDim Preserve strCsvFile(jj)
                strCsvFile(jj) = objPgNDLC020.FileName(ii)
                jj = jj + 1
            End If
        Next ii
        lngCsvCnt = jj

        Return True

' Only strErrMsg is set here, so lngCsvCnt and the arrays keep whatever values they held when the
' error occurred.
ErrorHandler:
        strErrMsg = Err.Description
        Return False
    End Function

End Module

' Both functions refill the shared list view on NAAG00 with rows from Q_N0010_DENSOTBL for the
' current owner number g_strOwnNo, keeping only rows whose N0010_ANSERKBN is '1' and
' N0010_RECYCLEKBN is '0', newest N0010_SRDATE first. Each one clears the items and columns, adds
' eleven columns whose positions match the sub-item indices it fills, opens a recordset on
' g_objADOCn and adds one row per record. NAAP01_SendWait_View shows telegram types 21, 22 and 25,
' and also 26 when the user ID starts with "A". NAAP01_SendWait_N_View shows types whose code
' starts with one of thirteen letters and adds subject, file count and parameter columns. On a
' runtime error both return False, pass Err's number and text back through the ByRef arguments and
' close the recordset if it is open.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Module NAAP01

    '==================================================================================================
    '   機能　　: 申請中画面の一覧表示処理
    '   備考　　: AutoSend_In_MailSource_View(NAAG00.frmMain)を参考として作成
    '       返り値（True = 正常終了 / False = 異常終了）
    '   機能　　：一覧表示の変更 2011.08.17
    '===================================================================================================
    Public Function NAAP01_SendWait_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' The recordset is closed on each exit path below: the empty result, the normal end and
        ' the error handler.
        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        Dim lstSubItem As ListViewItem

        ' Any runtime error from here on jumps to the label at the end, which sets the ByRef
        ' outputs and returns False.
        On Error GoTo NAAP01_SendWait_View_ERR

        ' The outputs are reset first, so on success the caller sees code 0 and an empty message.
        lngErrCode = 0
        strErrMsg = vbNullString

        '一覧初期化　　
        With NAAG00.lstListView
            .Items.Clear()
            ' The columns are rebuilt on every call because the two functions put different
            ' columns at the same indices. The column order here must match the SubItems indices
            ' filled in the loop.
            .Columns.Clear()
            ' Column 0 has width 0 and the item's own text is "", so the visible data starts at
            ' sub-item 1.
            .Columns.Add("", "", 0) '0
            .Columns.Add("", "新", 32) '1 
            ' A user whose ID starts with "A" gets a wider type column, and the
            ' cancellation-target column at index 4 gets width 0. Other users see that column at
            ' width 112.
            If Left(g_strUserID, 1) = "A" Then
                .Columns.Add("", "電文種別", 190) '2 
            Else
                .Columns.Add("", "電文種別", 128) '2
            End If

            .Columns.Add("", "整理番号", 104) '3
            If Left(g_strUserID, 1) = "A" Then
                .Columns.Add("", "取消対象番号", 0) '4
            Else
                .Columns.Add("", "取消対象番号", 112) '4
            End If

            .Columns.Add("", "作成日", 168) '5
            .Columns.Add("", "添付ﾌｧｲﾙ名", 112) '6 
            .Columns.Add("", "ﾃﾞｰﾀ種別", 180) '7
            .Columns.Add("", "ﾃﾞｰﾀ種別名", 660) '8
            ' Width 0 hides columns 9 and 10, but their sub-item text is still stored on each row
            ' for code that reads the selected item.
            .Columns.Add("", "管理番号", 0) '9
            .Columns.Add("", "電文種別名", 0) '10
        End With

        ' The two SQL branches differ only in that "A" users also get type '26'.
        If Left(g_strUserID, 1) = "A" Then
            strSQL = "SELECT * FROM Q_N0010_DENSOTBL"
            ' Each single quote in the owner number is doubled so it stays inside the SQL literal;
            ' for example ab'c becomes ab''c.
            strSQL = strSQL & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'"
            strSQL = strSQL & " AND (N0010_DENBNSBT='21' OR N0010_DENBNSBT='25' OR N0010_DENBNSBT='22' OR N0010_DENBNSBT='26')"
            strSQL = strSQL & " AND N0010_ANSERKBN='1'"
            strSQL = strSQL & " AND N0010_RECYCLEKBN='0'"
            strSQL = strSQL & " ORDER BY N0010_SRDATE DESC;"
        Else
            strSQL = "SELECT * FROM Q_N0010_DENSOTBL"
            strSQL = strSQL & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'"
            strSQL = strSQL & " AND (N0010_DENBNSBT='21' OR N0010_DENBNSBT='25' OR N0010_DENBNSBT='22')"
            strSQL = strSQL & " AND N0010_ANSERKBN='1'"
            strSQL = strSQL & " AND N0010_RECYCLEKBN='0'"
            strSQL = strSQL & " ORDER BY N0010_SRDATE DESC;"
        End If

        ' g_objADOCn must already be open when this runs. An open failure goes to the error
        ' handler.
        rs.Open(strSQL, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' If nothing matches, the list keeps only its headers and the function still returns True.
        If rs.EOF Then
            NAAP01_SendWait_View = True
            rs.Close()
            Exit Function
        End If

        Do Until rs.EOF

            ' A new item made from "" has one sub-item, so SubItems.Count is 1. Each Count > n
            ' test is therefore false and the Insert branch runs. Inserting at n, which equals
            ' Count at that moment, appends in order, so the blocks must stay in ascending index
            ' order.
            lstSubItem = NAAG00.lstListView.Items.Add("")
            With lstSubItem
                If .SubItems.Count > 1 Then
                    ' IIf evaluates both arguments, but only the chosen one reaches CStr. A NULL
                    ' field becomes "" instead of making CStr fail on DBNull.
                    .SubItems.Item(1).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value))
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value))))
                End If

                If .SubItems.Count > 2 Then
                    .SubItems.Item(2).Text = CStr(IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value))  '電文種別名
                Else
                    .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))) '電文種別名
                End If

                If .SubItems.Count > 3 Then
                    ' This field has no DBNull check, so a NULL here raises an error. Control then
                    ' goes to the handler, and the rows already added stay in the list.
                    .SubItems.Item(3).Text = CStr(rs.Fields("N0010_SEIRNO").Value)  '整理番号
                Else
                    .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, CStr(rs.Fields("N0010_SEIRNO").Value))) '整理番号
                End If

                If .SubItems.Count > 4 Then
                    .SubItems.Item(4).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_DELETENO").Value), "", rs.Fields("N0010_DELETENO").Value))  '取消対象番号整理番号
                Else
                    .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_DELETENO").Value), "", rs.Fields("N0010_DELETENO").Value)))) '取消対象番号整理番号
                End If

                If .SubItems.Count > 5 Then
                    ' The raw value is turned into a string with ToString before the conversion
                    ' helper formats it.
                    .SubItems.Item(5).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString())    '作成日
                Else
                    .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString()))) '作成日
                End If

                If .SubItems.Count > 6 Then
                    .SubItems.Item(6).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_ADDFILENM").Value), "", rs.Fields("N0010_ADDFILENM").Value))  '添付ファイル名
                Else
                    .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_ADDFILENM").Value), "", rs.Fields("N0010_ADDFILENM").Value)))) '添付ファイル名
                End If

                If .SubItems.Count > 7 Then
                    .SubItems.Item(7).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_DATASBT").Value), "", rs.Fields("N0010_DATASBT").Value))  'データ種別
                Else
                    .SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_DATASBT").Value), "", rs.Fields("N0010_DATASBT").Value)))) 'データ種別
                End If

                If .SubItems.Count > 8 Then
                    .SubItems.Item(8).Text = CStr(IIf(IsDBNull(rs.Fields("N1030_DATASBTNM").Value), "", rs.Fields("N1030_DATASBTNM").Value))  'データ種別名
                Else
                    .SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N1030_DATASBTNM").Value), "", rs.Fields("N1030_DATASBTNM").Value)))) 'データ種別名
                End If

                If .SubItems.Count > 9 Then
                    ' Hidden column 9 stores N0010_KAKUNO, with no NULL check.
                    .SubItems.Item(9).Text = CStr(rs.Fields("N0010_KAKUNO").Value) '管理番号
                Else
                    .SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, CStr(rs.Fields("N0010_KAKUNO").Value))) '管理番号
                End If

                If .SubItems.Count > 10 Then
                    ' Hidden column 10 stores the raw N0010_DENBNSBT code, for example '21', not
                    ' the type name shown in column 2.
                    .SubItems.Item(10).Text = CStr(rs.Fields("N0010_DENBNSBT").Value) '電文種別
                Else
                    .SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, CStr(rs.Fields("N0010_DENBNSBT").Value))) '電文種別
                End If
            End With

            ' MoveNext must come before the EOF test at the top of the loop. Without it the same
            ' record would be added forever.
            rs.MoveNext()
        Loop

        rs.Close()

        NAAP01_SendWait_View = True

        ' DoEvents lets the form process pending messages, such as repainting the refilled list,
        ' before control returns.
        Application.DoEvents()

        Exit Function

NAAP01_SendWait_View_ERR:
        '取得できたらエラーコードと内容を返す
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_SendWait_View = False

        ' After this line, an error raised by Close is ignored instead of re-entering the handler.
        On Error Resume Next

        ' A State other than 0 means the recordset is still open, so only an open recordset is
        ' closed.
        If rs.State <> 0 Then
            rs.Close()
        End If

    End Function

    '==================================================================================================
    '   機能　　: 添付ある書類申請中画面の一覧表示処理
    '   備考　　: AutoSend_In_MailSource_View(NAAG00.frmMain)を参考として作成
    '       返り値（True = 正常終了 / False = 異常終了）
    '   機能　　：一覧表示の変更 2011.08.17
    '===================================================================================================
    Public Function NAAP01_SendWait_N_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' This uses the same recordset lifetime and error pattern as NAAP01_SendWait_View.
        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        Dim lstSubItem As ListViewItem

        On Error GoTo NAAP01_SendWait_N_View_ERR

        lngErrCode = 0
        strErrMsg = vbNullString

        '一覧初期化　　
        With NAAG00.lstListView
            .Items.Clear()
            .Columns.Clear()
            ' This layout has no cancellation-target column. The date moves to index 4, and
            ' subject, file count and parameter take indices 5, 7 and 8. Indices 9 and 10 stay the
            ' same hidden columns as in the first function.
            .Columns.Add("", "", 0) '0
            .Columns.Add("", "新", 32) '1 
            .Columns.Add("", "電文種別", 128) '2
            .Columns.Add("", "整理番号", 104) '3
            .Columns.Add("", "作成日", 168) '4
            .Columns.Add("", "件名", 160) '5
            .Columns.Add("", "添付ﾌｧｲﾙ名", 160) '6 
            .Columns.Add("", "添付ﾌｧｲﾙ数", 96) '7 
            .Columns.Add("", "パラメータ", 256) '8
            .Columns.Add("", "管理番号", 0) '9
            .Columns.Add("", "電文種別名", 0) '10
        End With

        ' The owner, answer and recycle filters and the ordering match the first function. Only
        ' the type filter differs.
        strSQL = "SELECT * FROM Q_N0010_DENSOTBL"
        strSQL = strSQL & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'"
        strSQL = strSQL & " AND ("
        ' Each LIKE keeps codes starting with one letter of A, C, E through Y, every second
        ' letter. For example 'A1' matches, while 'B1' and the numeric '21' do not.
        strSQL = strSQL & "(N0010_DENBNSBT LIKE 'A%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'C%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'E%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'G%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'I%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'K%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'M%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'O%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'Q%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'S%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'U%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'W%')"
        strSQL = strSQL & " OR (N0010_DENBNSBT LIKE 'Y%')"
        strSQL = strSQL & ")"

        strSQL = strSQL & " AND N0010_ANSERKBN='1'"
        strSQL = strSQL & " AND N0010_RECYCLEKBN='0'"
        strSQL = strSQL & " ORDER BY N0010_SRDATE DESC;"


        rs.Open(strSQL, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' An empty result returns True and leaves only the new headers.
        If rs.EOF Then
            NAAP01_SendWait_N_View = True
            rs.Close()
            Exit Function
        End If

        Do Until rs.EOF

            ' As in the first function, the new item starts with one sub-item, so each block below
            ' takes its Insert branch in index order.
            lstSubItem = NAAG00.lstListView.Items.Add("")
            With lstSubItem
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value))
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value))))
                End If

                If .SubItems.Count > 2 Then
                    .SubItems.Item(2).Text = CStr(IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value))  '電文種別名
                Else
                    .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))) '電文種別名
                End If

                If .SubItems.Count > 3 Then
                    .SubItems.Item(3).Text = CStr(rs.Fields("N0010_SEIRNO").Value)  '整理番号
                Else
                    .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, CStr(rs.Fields("N0010_SEIRNO").Value))) '整理番号
                End If

                If .SubItems.Count > 4 Then
                    ' Here the date goes to sub-item 4, matching the 作成日 column at index 4 in this
                    ' layout.
                    .SubItems.Item(4).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString())    '作成日
                Else
                    .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString()))) '作成日
                End If

                If .SubItems.Count > 5 Then
                    .SubItems.Item(5).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_TEXTSUBJECT").Value), "", rs.Fields("N0010_TEXTSUBJECT").Value))    '件名
                Else
                    .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_TEXTSUBJECT").Value), "", rs.Fields("N0010_TEXTSUBJECT").Value))))    '件名
                End If

                If .SubItems.Count > 6 Then
                    .SubItems.Item(6).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_ADDFILENM").Value), "", rs.Fields("N0010_ADDFILENM").Value))  '添付ファイル名
                Else
                    .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_ADDFILENM").Value), "", rs.Fields("N0010_ADDFILENM").Value)))) '添付ファイル名
                End If

                If .SubItems.Count > 7 Then
                    ' The file count is shown as text, and a NULL count shows as "".
                    .SubItems.Item(7).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_FILENUM").Value), "", rs.Fields("N0010_FILENUM").Value))  '添付ファイル数
                Else
                    .SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_FILENUM").Value), "", rs.Fields("N0010_FILENUM").Value)))) '添付ファイル数
                End If

                If .SubItems.Count > 8 Then
                    ' The parameter text goes to visible column 8, which is 256 wide.
                    .SubItems.Item(8).Text = CStr(IIf(IsDBNull(rs.Fields("N0010_PARAMETER").Value), "", rs.Fields("N0010_PARAMETER").Value))  'パラメータ
                Else
                    .SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(IsDBNull(rs.Fields("N0010_PARAMETER").Value), "", rs.Fields("N0010_PARAMETER").Value)))) 'パラメータ
                End If

                If .SubItems.Count > 9 Then
                    .SubItems.Item(9).Text = CStr(rs.Fields("N0010_KAKUNO").Value) '管理番号
                Else
                    .SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, CStr(rs.Fields("N0010_KAKUNO").Value))) '管理番号
                End If

                If .SubItems.Count > 10 Then
                    .SubItems.Item(10).Text = CStr(rs.Fields("N0010_DENBNSBT").Value) '電文種別
                Else
                    .SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, CStr(rs.Fields("N0010_DENBNSBT").Value))) '電文種別
                End If
            End With

            ' The record must advance here, or the EOF test never becomes true.
            rs.MoveNext()
        Loop

        rs.Close()

        ' Unlike the first function, no DoEvents runs before returning.
        NAAP01_SendWait_N_View = True

        Exit Function

NAAP01_SendWait_N_View_ERR:
        '取得できたらエラーコードと内容を返す
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_SendWait_N_View = False

        ' Errors while closing are ignored so the handler finishes and returns False.
        On Error Resume Next

        If rs.State <> 0 Then
            rs.Close()
        End If

    End Function

End Module

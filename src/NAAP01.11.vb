' Fills the list view on the NAAG00 form with received messages for the current owner number whose
' subject or body contains the search box text, newest first. The search text is first escaped for
' the SQL string literal and for LIKE brackets, then the first letter of g_strUserID chooses the
' column layout and the query: "A" users see message types '81' and '86' with an extra
' message-type column, "H", "F" and "K" users read Q_N0010_DENSOTBLPRT, and everyone else reads
' Q_N0010_DENSOTBL, both limited to type '81'. Each record becomes one item whose subitem indexes
' match the column indexes, including zero-width columns that hold codes not meant to be seen.
' Failures come back as False with the error number and text in the ByRef arguments.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text
Partial Module NAAP01

    '''<summary>
    '''<p>処 理 説 明 :診査・疑義対応一覧画面を表示する。</p>
    '''</summary>
    '''<param name="lngErrCode">I/O エラーコード</param>
    '''<param name="strErrMsg">I/O エラーメッセージ</param>
    '''<returns>ture：成功　false：失敗</returns>
    Public Function NAAP01_SinsaPrt_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim rs As New ADODB.Recordset                   'レコードセット
        Dim strPRESQL As String
        Dim lstItem As ListViewItem
        Dim strSearch As String

        ' Any runtime error jumps to the handler at the end, which reports it and closes the
        ' recordset if it was opened.
        On Error GoTo NAAP01_SinsaPrt_View_Err
        ' The outputs are reset first, so a successful call always leaves code 0 and an empty
        ' message.
        lngErrCode = 0
        strErrMsg = vbNullString

        '取得したKey情報を退避
        strSearch = NAAG00.txtSearch.Text
        ' The search text is pasted straight into two LIKE patterns below, so it is escaped here
        ' in a fixed order.
        Dim sb As New StringBuilder()
        ' Single quotes are doubled so the text cannot end the SQL string literal, e.g. ab'c
        ' becomes ab''c.
        strSearch = strSearch.Replace("'", "''")
        ' Each "[" or "]" is wrapped in brackets so LIKE reads it as a literal character, e.g. a[b
        ' becomes a[[]b; this pass runs before the escapeWord loop so the brackets that loop adds
        ' are not wrapped a second time.
        For i As Integer = 0 To strSearch.Length - 1
            If strSearch.Substring(i, 1) = "[" Or strSearch.Substring(i, 1) = "]" Then
                sb.Append("[" & strSearch.Substring(i, 1) & "]")
            Else
                sb.Append(strSearch.Substring(i, 1))
            End If
        Next
        strSearch = sb.ToString()

        ' Every string in escapeWord is replaced by itself inside brackets, so a wildcard such as
        ' % stored there would match only a literal %.
        For i As Integer = 0 To escapeWord.Length - 1
            strSearch = strSearch.Replace(escapeWord(i), "[" & escapeWord(i) & "]")
        Next

        ''========================
        ''SQL作成
        ''========================

        If Left(g_strUserID, 1) = "A" Then
            'リストビュークリア
            With NAAG00.lstListView
                ' Items and columns are both rebuilt on every call because the two user branches
                ' use different column sets.
                .Items.Clear()   '削除処理
                .Columns.Clear()
                ' Column 0 has width 0 and each item's own text is empty, so visible data starts
                ' at subitem 1.
                .Columns.Add("", "", 0)
                .Columns.Add("", "新", 32)
                .Columns.Add("", "電文種別", 190)
                .Columns.Add("", "管理番号", 104)
                .Columns.Add("", "帳票名", 240)
                .Columns.Add("", "添付ﾌｧｲﾙの処理年月", 240)
                ' The receive count column is right-aligned but given width 0, so it is present
                ' yet not visible.
                .Columns.Add("", "受信件数", 0, HorizontalAlignment.Right, "")
                .Columns.Add("", "受信日", 168)
                .Columns.Add("", "状態", 96)
                '20150327 Add-Str 状態区分、電文種別を追加
                .Columns.Add("", "状態区分", 0)
                .Columns.Add("", "電文種別", 0)
                .Columns.Add("", "電文種別名", 0)
                '20150327 Add-End
            End With

            ' Owner number quotes are doubled like the search text; only rows with
            ' N0010_RECYCLEKBN '0' are listed, sorted by N0010_SRDATE then N0010_KAKUNO, both
            ' descending. With an empty search box the patterns become '%%', which matches any
            ' non-null subject or body.
            strPRESQL = "SELECT * FROM Q_N0010_DENSOTBL " _
                      & "WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' " _
                      & "AND (N0010_DENBNSBT='81' OR N0010_DENBNSBT='86') AND N0010_RECYCLEKBN='0' " _
                      & "AND (N0010_TEXTSUBJECT like '%" & strSearch & "%' OR N0010_TEXT LIKE '%" & strSearch & "%') " _
                      & "ORDER BY N0010_SRDATE DESC, N0010_KAKUNO DESC;"
            'レコードセット取得
            rs.Open(strPRESQL, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            ' No matches counts as success, with the list view left holding only the new column
            ' headers.
            If rs.EOF Then
                'データがない場合
                NAAP01_SinsaPrt_View = True
                rs.Close()
                Exit Function
            End If

            Do Until rs.EOF

                ' A new item holds one subitem (its own text), so on a fresh item each block below
                ' takes the Insert branch and fills the index that matches its column.
                lstItem = NAAG00.lstListView.Items.Add("")
                With lstItem
                    'フラグ
                    If .SubItems.Count > 1 Then
                        ' DBNull is shown as an empty string; the same pattern is used for every
                        ' nullable name field below.
                        .SubItems(1).Text = IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)
                    Else
                        .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)))
                    End If

                    '電文種別
                    If .SubItems.Count > 2 Then
                        .SubItems(2).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
                    Else
                        .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
                    End If

                    '管理番号
                    If .SubItems.Count > 3 Then
                        .SubItems(3).Text = rs.Fields("N0010_KAKUNO").Value
                    Else
                        .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_KAKUNO").Value))
                    End If

                    '帳票名
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = IIf(IsDBNull(rs.Fields("N1030_DATASBTNM").Value), "", rs.Fields("N1030_DATASBTNM").Value)
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1030_DATASBTNM").Value), "", rs.Fields("N1030_DATASBTNM").Value)))
                    End If

                    '実施年月
                    If .SubItems.Count > 5 Then
                        ' N0010_SINSAYM is read as year-month text: characters 1 to 4 followed by
                        ' 年, characters 5 and 6 followed by 月, then the fixed suffix.
                        .SubItems(5).Text = Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の印刷情報"
                    Else
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の印刷情報"))
                    End If

                    '受信件数
                    If .SubItems.Count > 6 Then
                        .SubItems(6).Text = rs.Fields("N0010_SINSAFILENUM").Value
                    Else
                        .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_SINSAFILENUM").Value))
                    End If

                    '受領日
                    If .SubItems.Count > 7 Then
                        ' The receive date is passed in its string form to
                        ' ConvertDate_yyyy_MM_dd_HH_mm_ss for display.
                        .SubItems(7).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)
                    Else
                        .SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)))
                    End If

                    '状態
                    If .SubItems.Count > 8 Then
                        .SubItems(8).Text = IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)
                    Else
                        .SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)))
                    End If

                    'データ種別
                    If .SubItems.Count > 9 Then
                        ' N0010_ANSERKBN goes into column 9, which is the hidden column headed
                        ' 状態区分.
                        .SubItems(9).Text = rs.Fields("N0010_ANSERKBN").Value   'データ種別列(表示なし
                    Else
                        .SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_ANSERKBN").Value))
                    End If
                    '20150327 Add-Str 状態区分、電文種別を追加
                    '電文種別
                    If .SubItems.Count > 10 Then
                        ' The raw message type code is kept in hidden column 10, next to its name
                        ' in hidden column 11.
                        .SubItems(10).Text = rs.Fields("N0010_DENBNSBT").Value   '電文種別列(表示なし
                    Else
                        .SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_DENBNSBT").Value))
                    End If
                    '電文種別名
                    If .SubItems.Count > 11 Then
                        ' The type name already shown in column 2 is repeated here, so the hidden
                        ' columns keep the same positions relative to the end in both layouts.
                        .SubItems(11).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
                    Else
                        .SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
                    End If
                    '20150327 Add-End
                End With

                ' The reference is dropped only; the item stays in the list view.
                lstItem = Nothing

                rs.MoveNext()
            Loop
        Else
            'リストビュークリア
            With NAAG00.lstListView
                ' This layout has no visible 電文種別 column, so every column from 管理番号 on sits one
                ' index lower than in the "A" layout.
                .Items.Clear()   '削除処理
                .Columns.Clear()
                .Columns.Add("", "", 0)
                .Columns.Add("", "新", 32)
                .Columns.Add("", "管理番号", 104)
                .Columns.Add("", "帳票名", 240)
                .Columns.Add("", "添付ﾌｧｲﾙの処理年月", 240)
                .Columns.Add("", "受信件数", 0, HorizontalAlignment.Right, "")
                .Columns.Add("", "受信日", 168)
                .Columns.Add("", "状態", 96)
                '20150327 Add-Str 状態区分、電文種別を追加
                .Columns.Add("", "状態区分", 0)
                .Columns.Add("", "電文種別", 0)
                .Columns.Add("", "電文種別名", 0)
                '20150327 Add-End
            End With

            ' Only the first character of the user ID is tested; "H", "F" and "K" read
            ' Q_N0010_DENSOTBLPRT, while every other non-"A" user reads the same view as the "A"
            ' branch.
            If Mid(g_strUserID, 1, 1) = "H" OrElse Mid(g_strUserID, 1, 1) = "F" OrElse _
                Mid(g_strUserID, 1, 1) = "K" Then
                strPRESQL = "SELECT * FROM Q_N0010_DENSOTBLPRT " _
                          & "WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' " _
                          & "AND N0010_DENBNSBT='81' AND N0010_RECYCLEKBN='0' " _
                          & "AND (N0010_TEXTSUBJECT like '%" & strSearch & "%' OR N0010_TEXT LIKE '%" & strSearch & "%') " _
                          & "ORDER BY N0010_SRDATE DESC, N0010_KAKUNO DESC;"
            Else
                strPRESQL = "SELECT * FROM Q_N0010_DENSOTBL " _
                          & "WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' " _
                          & "AND N0010_DENBNSBT='81' AND N0010_RECYCLEKBN='0' " _
                          & "AND (N0010_TEXTSUBJECT like '%" & strSearch & "%' OR N0010_TEXT LIKE '%" & strSearch & "%') " _
                          & "ORDER BY N0010_SRDATE DESC, N0010_KAKUNO DESC;"
            End If
            'レコードセット取得
            rs.Open(strPRESQL, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            ' As in the other branch, an empty result returns True with only the headers in place.
            If rs.EOF Then
                'データが存在しない
                NAAP01_SinsaPrt_View = True
                rs.Close()
                Exit Function
            End If

            Do Until rs.EOF

                lstItem = NAAG00.lstListView.Items.Add("")
                With lstItem
                    'フラグ
                    If .SubItems.Count > 1 Then
                        .SubItems(1).Text = IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)
                    Else
                        .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)))
                    End If


                    '管理番号
                    If .SubItems.Count > 2 Then
                        ' From here each subitem index is one less than the matching block in the
                        ' "A" branch, following the shorter column list.
                        .SubItems(2).Text = rs.Fields("N0010_KAKUNO").Value
                    Else
                        .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_KAKUNO").Value))
                    End If

                    '帳票名
                    If .SubItems.Count > 3 Then
                        .SubItems(3).Text = IIf(IsDBNull(rs.Fields("N1030_DATASBTNM").Value), "", rs.Fields("N1030_DATASBTNM").Value)
                    Else
                        .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1030_DATASBTNM").Value), "", rs.Fields("N1030_DATASBTNM").Value)))
                    End If

                    '実施年月
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の印刷情報"
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の印刷情報"))
                    End If

                    '受信件数
                    If .SubItems.Count > 5 Then
                        .SubItems(5).Text = rs.Fields("N0010_SINSAFILENUM").Value
                    Else
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_SINSAFILENUM").Value))
                    End If

                    '受領日
                    If .SubItems.Count > 6 Then
                        .SubItems(6).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)
                    Else
                        .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)))
                    End If


                    '状態
                    If .SubItems.Count > 7 Then
                        ' The displayed state text comes from N1090_ANSERINF, while its code goes
                        ' into hidden column 8.
                        .SubItems(7).Text = IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)
                    Else
                        .SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)))
                    End If

                    'データ種別
                    If .SubItems.Count > 8 Then
                        .SubItems(8).Text = rs.Fields("N0010_ANSERKBN").Value   'データ種別列(表示なし
                    Else
                        .SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_ANSERKBN").Value))
                    End If
                    '20150327 Add-Str 状態区分、電文種別を追加
                    '電文種別
                    If .SubItems.Count > 9 Then
                        .SubItems(9).Text = rs.Fields("N0010_DENBNSBT").Value   '電文種別列(表示なし
                    Else
                        .SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_DENBNSBT").Value))
                    End If
                    '電文種別名
                    If .SubItems.Count > 10 Then
                        .SubItems(10).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
                    Else
                        .SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
                    End If
                    '20150327 Add-End
                End With

                ' Releasing the item reference before moving on; the next pass adds a fresh item.
                lstItem = Nothing

                rs.MoveNext()
            Loop
        End If
        'クローズ
        rs.Close()

        ' Reached only after every record has been added and the recordset closed.
        NAAP01_SinsaPrt_View = True
        Exit Function

' Items added before a failure stay in the list view; the caller sees only False and the error
' details.
NAAP01_SinsaPrt_View_Err:
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_SinsaPrt_View = False
        ' Errors are ignored from here on so that a failing Close cannot re-enter the handler.
        On Error Resume Next
        ' A nonzero State means the recordset is open, so Close is skipped when the error came
        ' before or during Open.
        If rs.State Then
            'クローズ
            rs.Close()
        End If
    End Function
End Module

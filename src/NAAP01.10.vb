' Fills the shared list view on NAAG00 with received-message rows from Q_N0010_DENSOTBL for the
' current owner number, picking the column layout and the message-type filter from the first
' letter of g_strUserID. It reads the globals g_strUserID, g_strOwnNo and g_objADOCn, so the ADO
' connection must be open before the call. Each recordset row becomes one ListViewItem whose
' subitems sit at fixed positions that match the columns built just before, so the column list and
' the subitem indexes must always change together. Any runtime error jumps to the handler, which
' fills the ByRef error outputs and returns False.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient

Partial Module NAAP01

    '------------------------------------------------------------------------------------------------------------------------
    'Ã@\–¼       : Á“–Œ_ñƒf[ƒ^æ“¾
    '
    'Ã@\à–¾æ“¾       : Á“–Œ_ñƒf[ƒ^æ“¾
    '
    'üˆø     lngErrCode  : ƒGƒ‰[ƒR[ƒh
    '       strErrMsg   : ƒGƒ‰[ƒƒbƒZ[ƒW
    '–ß‚è’l      : True=³íIˆ—AFalse=ˆÙí‚ğ”­¶
    '
    '“Á‹L–‘Ç    :
    '------------------------------------------------------------------------------------------------------------------------
    Public Function NAAP01_SinsaRcv_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean
        ' Created before the error trap so the handler can always test its State, even when Open
        ' fails.
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim SQL As String
        Dim strUIKBN As String
        Dim lstwk As System.Windows.Forms.ListViewItem
        Dim subitem As System.Windows.Forms.ListViewItem.ListViewSubItem

        'ƒGƒ‰[ƒgƒ‰ƒbƒv“o˜^()
        On Error GoTo NAAP01_SinsaRcv_View_Err
        ' Outputs are reset first so a caller reusing its variables sees 0 and an empty message
        ' after a successful run.
        lngErrCode = 0
        strErrMsg = vbNullString

        ' IDs starting with "A" get an extra visible message-type-name column at index 2 and also
        ' see type '66'; all other IDs take the Else branch, where every later index is one lower.
        If Left(g_strUserID, 1) = "A" Then
            With NAAG00.lstListView

                ' –ÚŸÀ‘Ì‚Ì ‘S‚Ä‰ğœ()
                .Items.Clear()

                ' ’è‹`—Ìˆæ‚Ì ‘S‚Ä‰ğœ()
                .Columns.Clear()

                ' ƒtƒB[ƒ‹ƒh–¼ ’è‹`()
                .Columns.Add("", "", 0)
                ' Column 0 has width 0 and shows the item's own empty Text; columns with width 0
                ' further on stay hidden but still hold their subitem values.
                .Columns.Add("", "新", 32)
                .Columns.Add("", "電文種別", 190)
                .Columns.Add("", "管理番号", 104)
                .Columns.Add("", "添付ﾌｧｲﾙの処理年月", 240)
                ' This count column is right-aligned but has width 0, so it is hidden unless
                ' resized.
                .Columns.Add("", "受信件数", 0, HorizontalAlignment.Right, "")
                .Columns.Add("", "受信日", 168)
                .Columns.Add("", "状態", 96)
                .Columns.Add("", "状態区分", 0)
                .Columns.Add("", "電文種別", 0)
                .Columns.Add("", "電文種別名", 0)

            End With

            SQL = "SELECT * FROM"
            SQL = SQL & " Q_N0010_DENSOTBL"
            ' Single quotes in the owner number are doubled so they cannot end the SQL string
            ' literal. Only rows with RECYCLEKBN '0' are read, newest SRDATE first, with KAKUNO
            ' descending breaking ties.
            SQL = SQL & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='61' OR N0010_DENBNSBT='62' OR N0010_DENBNSBT='66') AND N0010_RECYCLEKBN='0' ORDER BY N0010_SRDATE DESC, N0010_KAKUNO DESC;"
            rs.Open(SQL, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            ' With no rows the function still returns True, leaving the list view with headers
            ' only.
            If rs.EOF = True Then
                NAAP01_SinsaRcv_View = True
                rs.Close()
                Exit Function
            End If
            Do Until rs.EOF
                ' A new item starts with one subitem (its own Text), so Count is 1 here. Each
                ' Count > n test below is therefore false and Insert runs, raising Count by one
                ' for the next step: Insert at 1 gives Count 2, the test Count > 2 fails, Insert
                ' at 2 follows, and so on.
                lstwk = NAAG00.lstListView.Items.Add("")
                With lstwk
                    If .SubItems.Count > 1 Then
                        ' IIf evaluates both arms, so the field is read either way; a DBNull value
                        ' is shown as an empty string.
                        .SubItems.Item(1).Text = IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)
                    Else
                        .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)))
                    End If
                    If .SubItems.Count > 2 Then
                        .SubItems.Item(2).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
                    Else
                        .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
                    End If
                    If .SubItems.Count > 3 Then
                        ' Unlike the name columns there is no DBNull guard here, so with Option
                        ' Strict Off the value must convert to a string or the error handler runs.
                        .SubItems.Item(3).Text = rs.Fields("N0010_KAKUNO").Value
                    Else
                        .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_KAKUNO").Value))
                    End If
                    ' SINSAYM is cut as text: characters 1 to 4, then "年", then characters 5 and
                    ' 6, then "月の結果情報". A value "YYYYMM" therefore shows as "YYYY年MM月の結果情報".
                    If rs.Fields("N0010_SINSAYM").Value.ToString <> "" Then
                        If .SubItems.Count > 4 Then
                            .SubItems.Item(4).Text = Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の結果情報"
                        Else
                            .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の結果情報"))
                        End If
                    Else
                        ' An empty SINSAYM still inserts an empty subitem at 4, so the later
                        ' indexes stay aligned with their columns.
                        .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
                    End If
                    If .SubItems.Count > 5 Then
                        .SubItems.Item(5).Text = rs.Fields("N0010_SINSAFILENUM").Value
                    Else
                        .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_SINSAFILENUM").Value))
                    End If
                    If .SubItems.Count > 6 Then
                        ' SRDATE is passed as text to ConvertDate_yyyy_MM_dd_HH_mm_ss, and its
                        ' result is what the receive-date column shows.
                        .SubItems.Item(6).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)
                    Else
                        .SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)))
                    End If
                    If .SubItems.Count > 7 Then
                        ' The visible status text comes from N1090_ANSERINF, while the raw
                        ' ANSERKBN code goes into the hidden column that follows.
                        .SubItems.Item(7).Text = IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)
                    Else
                        .SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)))
                    End If
                    If .SubItems.Count > 8 Then
                        .SubItems.Item(8).Text = rs.Fields("N0010_ANSERKBN").Value
                    Else
                        .SubItems.Insert(8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_ANSERKBN").Value))
                    End If
                    If .SubItems.Count > 9 Then
                        ' The raw type code and its name are kept in the last two hidden columns.
                        .SubItems.Item(9).Text = rs.Fields("N0010_DENBNSBT").Value
                    Else
                        .SubItems.Insert(9, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_DENBNSBT").Value))
                    End If
                    If .SubItems.Count > 10 Then
                        .SubItems.Item(10).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
                    Else
                        .SubItems.Insert(10, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
                    End If
                End With
                ' Only the local reference is released; the item stays in the list view's Items
                ' collection.
                lstwk = Nothing

                ' Without MoveNext the loop would never reach EOF.
                rs.MoveNext()
            Loop

        Else

            ' Same layout minus the message-type-name column, so the number, year-month, count,
            ' date and status columns each move one place left.
            With NAAG00.lstListView

                ' –ÚŸÀ‘Ì‚Ì ‘S‚Ä‰ğœ()
                .Items.Clear()

                ' ’è‹`—Ìˆæ‚Ì ‘S‚Ä‰ğœ()
                .Columns.Clear()

                ' ƒtƒB[ƒ‹ƒh–¼ ’è‹`()
                .Columns.Add("", "", 0)
                .Columns.Add("", "新", 32)
                .Columns.Add("", "管理番号", 104)
                .Columns.Add("", "添付ﾌｧｲﾙの処理年月", 240)
                .Columns.Add("", "受信件数", 0, HorizontalAlignment.Right, "")
                .Columns.Add("", "受信日", 168)
                .Columns.Add("", "状態", 96)
                .Columns.Add("", "状態区分", 0)
                .Columns.Add("", "電文種別", 0)
                .Columns.Add("", "電文種別名", 0)

            End With

            SQL = "SELECT * FROM"
            SQL = SQL & " Q_N0010_DENSOTBL"
            ' Same query as the "A" branch, but type '66' is left out.
            SQL = SQL & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='61' OR N0010_DENBNSBT='62') AND N0010_RECYCLEKBN='0' ORDER BY N0010_SRDATE DESC, N0010_KAKUNO DESC;"
            rs.Open(SQL, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If rs.EOF = True Then
                NAAP01_SinsaRcv_View = True
                rs.Close()
                Exit Function
            End If
            Do Until rs.EOF
                lstwk = NAAG00.lstListView.Items.Add("")

                With lstwk
                    If .SubItems.Count > 1 Then
                        .SubItems.Item(1).Text = IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)
                    Else
                        .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N0010_NEWMAILKBN").Value), "", rs.Fields("N0010_NEWMAILKBN").Value)))
                    End If
                    If .SubItems.Count > 2 Then
                        .SubItems.Item(2).Text = rs.Fields("N0010_KAKUNO").Value
                    Else
                        .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_KAKUNO").Value))
                    End If
                    If rs.Fields("N0010_SINSAYM").Value.ToString <> "" Then
                        ' Within this branch, IDs starting with "N" get a different suffix after
                        ' the month; any other non-"A" prefix gets the same suffix as the "A"
                        ' branch.
                        If Left(g_strUserID, 1) = "N" Then
                            If .SubItems.Count > 3 Then
                                .SubItems.Item(3).Text = Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の交換情報"
                            Else
                                .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の交換情報"))
                            End If
                        Else
                            If .SubItems.Count > 3 Then
                                .SubItems.Item(3).Text = Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の結果情報"
                            Else
                                .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Mid(rs.Fields("N0010_SINSAYM").Value, 1, 4) & "年" & Mid(rs.Fields("N0010_SINSAYM").Value, 5, 2) & "月の結果情報"))
                            End If
                        End If
                    Else
                        ' An empty-string subitem keeps index 3 filled so that the count, date and
                        ' status indexes below still line up.
                        .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
                    End If
                    If .SubItems.Count > 4 Then
                        .SubItems.Item(4).Text = rs.Fields("N0010_SINSAFILENUM").Value
                    Else
                        .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_SINSAFILENUM").Value))
                    End If
                    If .SubItems.Count > 5 Then
                        .SubItems.Item(5).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)
                    Else
                        .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rs.Fields("N0010_SRDATE").Value.ToString)))
                    End If
                    If .SubItems.Count > 6 Then
                        .SubItems.Item(6).Text = IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)
                    Else
                        .SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1090_ANSERINF").Value), "", rs.Fields("N1090_ANSERINF").Value)))
                    End If
                    If .SubItems.Count > 7 Then
                        .SubItems.Item(7).Text = rs.Fields("N0010_ANSERKBN").Value
                    Else
                        .SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_ANSERKBN").Value))
                    End If
                    If .SubItems.Count > 8 Then
                        .SubItems.Item(8).Text = rs.Fields("N0010_DENBNSBT").Value
                    Else
                        .SubItems.Insert(8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, rs.Fields("N0010_DENBNSBT").Value))
                    End If
                    If .SubItems.Count > 9 Then
                        .SubItems.Item(9).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
                    Else
                        .SubItems.Insert(9, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
                    End If
                End With
                lstwk = Nothing

                rs.MoveNext()
            Loop

        End If

        ' Reached after either loop finishes; the empty-result paths close the recordset
        ' themselves before exiting.
        rs.Close()

        NAAP01_SinsaRcv_View = True
        Exit Function

NAAP01_SinsaRcv_View_Err:
        ' Err.Number and Err.Description from the failing statement are copied out for the caller
        ' before anything else can reset them.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_SinsaRcv_View = False

        ' Resume Next keeps a failure inside the cleanup from jumping back into this handler; the
        ' return value is already False.
        On Error Resume Next
        ' A State of 0 means closed, so Close runs only when Open succeeded before the error.
        If rs.State <> 0 Then
            rs.Close()
        End If

    End Function

End Module

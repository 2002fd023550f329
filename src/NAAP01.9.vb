' Fills the list view on NAAG00 with send-table records for the current own number, rebuilding its
' column headers first. One query against Q_N0005_SENDTBL keeps rows whose owner matches
' g_strOwnNo, whose N0005_DENBNSBT starts with one of the listed letters, whose recycle flag is
' '0' and whose status is not '1'. Each row becomes one ListViewItem whose subitems follow the
' column order built at the top. Failures are not raised but returned as False with the ByRef code
' and message filled, so callers must check the result.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module NAAP01

    '------------------------------------------------------------------------------------------------------------------------------
    '  保留一覧
    '------------------------------------------------------------------------------------------------------------------------------
    Public Function NAAP01_SendAns_N_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        'レコードセットオブジェクト
        Dim rsSQL As New ADODB.Recordset

        ' Set before any work, so a failure in column setup, the query or any row jumps to
        ' L0_Error; rows already added before the failure stay in the list view.
        On Error GoTo L0_Error

        'エラー番号の初期化
        lngErrCode = 0

        'エラーメッセージの初期化
        strErrMsg = vbNullString

        'ローカル変数
        Dim strSQL As String                    'SQL文
        ' One variable is reused for every row; each pass points it at the newly added item.
        Dim objItem As ListViewItem             'リストビューオブジェクト

        'リストビューのヘッダー設定
        With NAAG00.lstListView

            'リストビュークリア
            .Items.Clear()
            ' Clearing columns as well as items means every call rebuilds the same 14 headers
            ' instead of appending to the previous set.
            .Columns.Clear()

            ' A width of 0, used here and for columns 2, 11, 12 and 13, keeps the column present
            ' but hidden, so its subitem can still be read by index. Column 0 is the item's own
            ' text, which the loop leaves empty.
            .Columns.Add("", "", 0)
            .Columns.Add("", "新", 32)
            .Columns.Add("", "電文種別", 0)
            .Columns.Add("", "整理番号", 96)
            .Columns.Add("", "状態", 96)
            ' Columns 5 and 6 are centred because they hold single-character markers.
            .Columns.Add("", "回答", 48, HorizontalAlignment.Center, "")
            .Columns.Add("", "下り", 48, HorizontalAlignment.Center, "")
            .Columns.Add("", "件名", 160)
            .Columns.Add("", "添付ﾌｧｲﾙ名", 160)
            .Columns.Add("", "添付ﾌｧｲﾙ数", 96)
            .Columns.Add("", "パラメータ", 256)
            ' Hidden columns 11 to 13 carry N0005_KAKUNO, the formatted update date and the raw
            ' N0005_DENBNSBT code without showing them.
            .Columns.Add("", "管理番号", 0)
            .Columns.Add("", "受信日", 0)
            .Columns.Add("", "電文種別名", 0)
        End With

        '-- 2022 06/27 0005_SENDTBLからデータ取得時に削除されていないデータのみになるよう条件を追加 -- START --
        'SQL文の設定
        strSQL = "SELECT * FROM Q_N0005_SENDTBL WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND ((N0005_DENBNSBT LIKE 'A%') OR (N0005_DENBNSBT LIKE 'C%') OR (N0005_DENBNSBT LIKE 'E%') OR (N0005_DENBNSBT LIKE 'G%') OR (N0005_DENBNSBT LIKE 'I%') OR (N0005_DENBNSBT LIKE 'K%') OR (N0005_DENBNSBT LIKE 'M%') OR (N0005_DENBNSBT LIKE 'O%') OR (N0005_DENBNSBT LIKE 'Q%') OR (N0005_DENBNSBT LIKE 'S%') OR (N0005_DENBNSBT LIKE 'U%') OR (N0005_DENBNSBT LIKE 'W%') OR (N0005_DENBNSBT LIKE 'Y%')) AND N0005_RECYCLEKBN='0' AND N0005_JOUTAIKBN<>'1' ORDER BY N0005_UPDDATE DESC, N0005_KAKUNO DESC;"
        '-- 2022 06/27 0005_SENDTBLからデータ取得時に削除されていないデータのみになるよう条件を追加 -- END -- 

        'レコードオープン
        rsSQL.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        '該当レコード無の場合
        If rsSQL.EOF Then

            'デフォルトの設定
            NAAP01_SendAns_N_View = True

            'レコードクローズ
            rsSQL.Close()

            'メソッドの終了
            Exit Function
        End If

        ' Rows arrive ordered by N0005_UPDDATE and then N0005_KAKUNO, both descending, so the
        ' newest update is listed first. An empty result already returned True above, with headers
        ' set and no items.
        Do Until rsSQL.EOF

            '一覧にデータを表示

            'リストビューにデータセット
            objItem = NAAG00.lstListView.Items.Add("")

            '一覧にデータを表示
            With objItem
                '更新状態 1~
                If .SubItems.Count > 1 Then
                    ' Items.Add("") leaves the item with only subitem 0, so Count is 1 here and
                    ' the Else branch runs. Each Insert at index n then appends, because Count
                    ' equals n at that point. DBNull is shown as an empty string.
                    .SubItems(1).Text = VB.IIf(IsDBNull(rsSQL.Fields("N0005_UPDMAILKBN").Value) = True, "", rsSQL.Fields("N0005_UPDMAILKBN").Value)
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N0005_UPDMAILKBN").Value) = True, "", rsSQL.Fields("N0005_UPDMAILKBN").Value)))
                End If

                '電文種別 2~
                If .SubItems.Count > 2 Then
                    ' Column 2 receives the type name from N1020_DENBNNM, while column 13 below
                    ' receives the raw type code.
                    .SubItems(2).Text = VB.IIf(IsDBNull(rsSQL.Fields("N1020_DENBNNM").Value) = True, "", rsSQL.Fields("N1020_DENBNNM").Value)
                Else
                    .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N1020_DENBNNM").Value) = True, "", rsSQL.Fields("N1020_DENBNNM").Value)))
                End If

                '整理番号 3~
                If .SubItems.Count > 3 Then
                    ' The number is turned into display text with CStr.
                    .SubItems(3).Text = CStr(rsSQL.Fields("N0005_SEIRNO").Value)
                Else
                    .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, CStr(rsSQL.Fields("N0005_SEIRNO").Value)))
                End If

                '状態 4~
                If rsSQL.Fields("N0005_JOUTAIKBN").Value = "2" Then
                    ' Status "2" shows RCVWAIT, "3" SUCCESS, "4" ERROR and "5" DELETEOK. Any other
                    ' value, such as "0", falls through to SNDWAIT. The query excludes "1", so it
                    ' never reaches this chain.
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = NAA_JOUTAIKBN_RCVWAIT
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_RCVWAIT))
                    End If
                ElseIf rsSQL.Fields("N0005_JOUTAIKBN").Value = "3" Then
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = NAA_JOUTAIKBN_SUCCESS
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_SUCCESS))
                    End If
                ElseIf rsSQL.Fields("N0005_JOUTAIKBN").Value = "4" Then
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = NAA_JOUTAIKBN_ERROR
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_ERROR))
                    End If
                ElseIf rsSQL.Fields("N0005_JOUTAIKBN").Value = "5" Then
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = NAA_JOUTAIKBN_DELETEOK
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_DELETEOK))
                    End If
                Else
                    If .SubItems.Count > 4 Then
                        .SubItems(4).Text = NAA_JOUTAIKBN_SNDWAIT
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_SNDWAIT))
                    End If
                End If

                '回答 5~
                '回答が必要な場合
                If Not IsDBNull(rsSQL.Fields("N1020_RETURNKBN").Value) AndAlso rsSQL.Fields("N1020_RETURNKBN").Value = "1" Then
                    ' Only a non-null N1020_RETURNKBN equal to "1" gives 有. AndAlso tests for
                    ' DBNull first, so a null value is never compared and shows 無, as does any
                    ' other value.
                    If .SubItems.Count > 5 Then
                        .SubItems(5).Text = "有"    '回答パラメータ
                    Else
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, "有"))
                    End If

                    '回答要無し
                Else
                    If .SubItems.Count > 5 Then
                        .SubItems(5).Text = "無"
                    Else
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, "無"))
                    End If
                End If

                '下り 6~
                If rsSQL.Fields("N0005_ACCKBN").Value = "1" Then
                    ' N0005_ACCKBN "1" shows ○ and "2" shows ×. Any other value shows a single
                    ' space rather than an empty string.
                    If .SubItems.Count > 6 Then
                        .SubItems(6).Text = "○"
                    Else
                        .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, "○"))
                    End If

                Else
                    If rsSQL.Fields("N0005_ACCKBN").Value = "2" Then
                        If .SubItems.Count > 6 Then
                            .SubItems(6).Text = "×"
                        Else
                            .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, "×"))
                        End If
                    Else
                        If .SubItems.Count > 6 Then
                            .SubItems(6).Text = " "
                        Else
                            .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, " "))
                        End If
                    End If
                End If

                '件名 7~
                If .SubItems.Count > 7 Then
                    ' The subject, attachment name, attachment count and parameter come from N0010
                    ' columns of the same query row. Each DBNull becomes an empty string.
                    .SubItems(7).Text = VB.IIf(IsDBNull(rsSQL.Fields("N0010_TEXTSUBJECT").Value) = True, "", rsSQL.Fields("N0010_TEXTSUBJECT").Value)
                Else
                    .SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N0010_TEXTSUBJECT").Value) = True, "", rsSQL.Fields("N0010_TEXTSUBJECT").Value)))
                End If

                '添付ﾌｧｲﾙ名 8~
                If .SubItems.Count > 8 Then
                    .SubItems(8).Text = VB.IIf(IsDBNull(rsSQL.Fields("N0010_ADDFILENM").Value) = True, "", rsSQL.Fields("N0010_ADDFILENM").Value)
                Else
                    .SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N0010_ADDFILENM").Value) = True, "", rsSQL.Fields("N0010_ADDFILENM").Value)))
                End If

                '添付ﾌｧｲﾙ数 9~
                If .SubItems.Count > 9 Then
                    ' The count is shown as returned by the query; no number formatting is
                    ' applied.
                    .SubItems(9).Text = VB.IIf(IsDBNull(rsSQL.Fields("N0010_FILENUM").Value) = True, "", rsSQL.Fields("N0010_FILENUM").Value)
                Else
                    .SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N0010_FILENUM").Value) = True, "", rsSQL.Fields("N0010_FILENUM").Value)))
                End If

                'パラメータ 10~
                If .SubItems.Count > 10 Then
                    .SubItems(10).Text = VB.IIf(IsDBNull(rsSQL.Fields("N0010_PARAMETER").Value) = True, "", rsSQL.Fields("N0010_PARAMETER").Value)
                Else
                    .SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N0010_PARAMETER").Value) = True, "", rsSQL.Fields("N0010_PARAMETER").Value)))
                End If

                '管理番号 11~
                If .SubItems.Count > 11 Then
                    .SubItems(11).Text = CStr(rsSQL.Fields("N0005_KAKUNO").Value)
                Else
                    .SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, CStr(rsSQL.Fields("N0005_KAKUNO").Value)))
                End If

                '受信日 12~
                If .SubItems.Count > 12 Then
                    ' The update date is turned into a string first and then passed to
                    ' ConvertDate_yyyy_MM_dd_HH_mm_ss; the result goes into hidden column 12.
                    .SubItems(12).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(rsSQL.Fields("N0005_UPDDATE").Value.ToString())
                Else
                    .SubItems.Insert(12, New ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(rsSQL.Fields("N0005_UPDDATE").Value.ToString())))
                End If

                '電文種別 13~
                If .SubItems.Count > 13 Then
                    ' This holds the raw code that passed the query's first-letter filter, not the
                    ' display name shown in column 2.
                    .SubItems(13).Text = VB.IIf(IsDBNull(rsSQL.Fields("N0005_DENBNSBT").Value) = True, "", rsSQL.Fields("N0005_DENBNSBT").Value)
                Else
                    .SubItems.Insert(13, New ListViewItem.ListViewSubItem(Nothing, VB.IIf(IsDBNull(rsSQL.Fields("N0005_DENBNSBT").Value) = True, "", rsSQL.Fields("N0005_DENBNSBT").Value)))
                End If

            End With '----- WITH分(objItem)終了 -----

            ' Only the local reference is cleared; the item remains in the list view's Items
            ' collection.
            objItem = Nothing

            'レコードポインタを次に移動
            rsSQL.MoveNext()

        Loop
        'レコードセットクローズ
        rsSQL.Close()

        'デフォルトの設定
        NAAP01_SendAns_N_View = True

        'メソッドの終了
        Exit Function


' Reached only through On Error, since both normal paths leave via Exit Function. The error number
' and description are copied to the ByRef parameters and the function returns False.
L0_Error:

        'エラー番号の取得
        lngErrCode = Err.Number

        'エラーメッセージの取得
        strErrMsg = Err.Description

        'デフォルトの設定
        NAAP01_SendAns_N_View = False

        'レコードセットオブジェクトの破棄
        On Error Resume Next
        ' With Resume Next active, a failure while closing cannot re-enter this handler. The state
        ' test closes the recordset only if Open succeeded and the normal path had not already
        ' closed it.
        If rsSQL.State <> ADODB.ObjectStateEnum.adStateClosed Then
            'レコードセットクローズ
            rsSQL.Close()
        End If

    End Function
End Module

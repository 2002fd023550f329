' Fills the list view on NAAG00 with the send records of the current owner number, one row per
' record read through ADO from Q_N0005_SENDTBL. NAAP01_SendAns_View first rebuilds the fifteen
' columns, choosing which ones are visible from the first letter of g_strUserID. It then builds a
' query whose message-type filter depends on that same letter and walks the recordset newest
' first. Each record's status, arrival, acceptance and cancel codes become display text or marks,
' using the status constants declared here. Success or failure reaches the caller through the
' Boolean return and the two ByRef parameters, and the shared connection g_objADOCn is passed
' straight to Recordset.Open.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module NAAP01

 '------------------------------------------------------------------------------------------------
	'   定数定義:状態区分
	'------------------------------------------------------------------------------------------------
    Public Const NAA_JOUTAIKBN_SNDWAIT As String = "送信待ち"       '送信待ち
    ''' <summary>
    ''' Display texts for the status column, set from N0005_JOUTAIKBN in the list loop below: "2"
    ''' shows RCVWAIT, "3" SUCCESS, "4" ERROR, "5" DELETEOK and "6" WARNING, and every other code
    ''' shows SNDWAIT.
    ''' </summary>
    Public Const NAA_JOUTAIKBN_RCVWAIT As String = "結果待ち"       '結果待ち
    Public Const NAA_JOUTAIKBN_SUCCESS As String = "正常終了"       '正常終了
    Public Const NAA_JOUTAIKBN_ERROR As String = "エラー終了"       'エラー終了
    Public Const NAA_JOUTAIKBN_DELETEOK As String = "取消完了"      '取消完了
    Public Const NAA_JOUTAIKBN_WARNING As String = "警告終了"       '警告終了

    ' 電文分類

    Public Function NAAP01_SendAns_View(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' The function returns True when the list was rebuilt, including when no record matches.
        ' On a runtime error it returns False with lngErrCode and strErrMsg taken from Err, and
        ' any rows added before the error stay in the list.
        Dim objRs As New ADODB.Recordset

        Dim strSQL As String        'SQL文
        Dim strSQLD As String       'SQL文

        Dim objList As System.Windows.Forms.ListViewItem
        Dim objItem As System.Windows.Forms.ListViewItem

        ' From here on, any error jumps to the handler at the end, whether it comes from the
        ' query, a field read or a list update.
        On Error GoTo NAAP01_SendAns_View_Err

        '初期化
        lngErrCode = 0
        ' The error outputs are reset so that a successful call leaves no stale error from an
        ' earlier call in the caller's variables.
        strErrMsg = vbNullString

        Dim lvl As System.Windows.Forms.ListView
        lvl=NAAG00.lstListView
        With lvl
            ' Clearing both items and columns first makes each call rebuild the view from scratch,
            ' so repeated calls never stack rows or headers.
            .Items.Clear()
            .Columns.Clear()
            ' Column 0 matches the item's own text, which is always "", and width 0 hides it.
            ' Every later column index equals the SubItems index filled in the loop, so adding,
            ' removing or reordering a column here must be matched there.
            .Columns.Add("", "", 0)                                                         'NULL
            .Columns.Add("", "新", 32)                                                      '新
            ' Users whose ID starts with "A" see the message-type name (width 190) but not the
            ' cancel serial column, and all other users get the reverse. Width 0 hides a column
            ' but keeps its index, so the row layout is the same for both.
            If  Left(g_strUserID, 1) = "A" Then
                .Columns.Add("", "電文種別", 190)                                               '名称
            Else
                .Columns.Add("", "電文種別", 0)                                               '名称
            End If

            .Columns.Add("", "整理番号", 96)                                                '整理番号
            If  Left(g_strUserID, 1) = "A" Then
                .Columns.Add("", "取消時整理番号", 0)                                          '取消番号
            Else
                .Columns.Add("", "取消時整理番号", 128)                                          '取消番号
            End If
            .Columns.Add("", "状態", 96)                                                    '状態
            ' The three mark columns are centred because they only ever hold ○, ×, △ or a single
            ' space.
            .Columns.Add("", "到達", 48, HorizontalAlignment.Center, "")                        '到達
            .Columns.Add("", "受付", 48, HorizontalAlignment.Center, "")                        '受付
            .Columns.Add("", "取消", 48, HorizontalAlignment.Center, "")                        '取消
            .Columns.Add("", "添付ﾌｧｲﾙ名", 112)                                              '添付ファイル名
            .Columns.Add("", "ﾃﾞｰﾀ種別", 80)                                                  'データ種別
            .Columns.Add("", "ﾃﾞｰﾀ種別名", 660)                                                'データ種別名
            .Columns.Add("", "備考･1", 80)                                                  '備考1
            .Columns.Add("", "管理番号", 208)                                                '管理番号
            ' This hidden column holds the converted N0005_UPDDATE value, so it stays readable
            ' through SubItems(14) even though it is not shown.
            .Columns.Add("", "受信日", 0)                                                '受信日
            lvl = Nothing
        End With


        'SQL文
        If  Left(g_strUserID, 1) = "A" Then
            ' Rows with N0005_RECYCLEKBN other than '0', or with status '1', never reach the list.
            ' Ordering by N0005_UPDDATE and then N0005_KAKUNO, both descending, puts the newest
            ' row first and breaks ties by the larger KAKUNO. Apostrophes in g_strOwnNo are
            ' doubled so the quoted literal stays closed.
            strSQLD = "SELECT * FROM Q_N0005_SENDTBL" &
                        " WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" &
                        " AND (N0005_DENBNSBT='{0}' Or N0005_DENBNSBT='{1}' Or N0005_DENBNSBT='{2}')" &
                        " AND N0005_RECYCLEKBN='0' AND N0005_JOUTAIKBN<>'1'" &
                        " ORDER BY N0005_UPDDATE DESC, N0005_KAKUNO DESC;"
        Else
            ' Non-"A" users get only two message-type alternatives, so this text has placeholders
            ' {0} and {1} only.
            strSQLD = "SELECT * FROM Q_N0005_SENDTBL" &
                        " WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" &
                        " AND (N0005_DENBNSBT='{0}' Or N0005_DENBNSBT='{1}')" &
                        " AND N0005_RECYCLEKBN='0' AND N0005_JOUTAIKBN<>'1'" &
                        " ORDER BY N0005_UPDDATE DESC, N0005_KAKUNO DESC;"
        End If

        If  Left(g_strUserID, 1) = "A" Then
            ' The placeholder count in strSQLD must match the arguments here: for an "A" user,
            ' {0}, {1} and {2} become NAA_DEN_DATASEND, NAA_DEN_DATASEND_TST and
            ' NAA_DEN_DATASEND_TEST.
            strSQL = String.Format (strSQLD, NAA_DEN_DATASEND, NAA_DEN_DATASEND_TST, NAA_DEN_DATASEND_TEST)
        Else
            strSQL = String.Format (strSQLD, NAA_DEN_DATASEND, NAA_DEN_DATASEND_TST)
        End If

        'レコードセットオープン
        objRs.Open (strSQL, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' An empty result returns True with only the headers shown. The recordset is closed here
        ' because the normal close further down is skipped.
        If (objRs.EOF = True) Then
            NAAP01_SendAns_View = True
            objRs.Close()
            Exit Function
        End If


        '一覧セット
        Do Until (objRs.EOF = True)

            'リストビューオブジェクトセット
            objItem = NAAG00.lstListView.Items.Add("")
            ' An item created from text holds exactly one subitem, its own text, so Count starts
            ' at 1. Each Count > n test below is therefore false for a fresh item, and the Insert
            ' branch appends column n: Count 1 leads to Insert(1), giving Count 2, which leads to
            ' Insert(2), and so on up to index 14.
            objList = objItem

            '新
            If objItem.SubItems.Count > 1 Then
                ' IsDBNull turns a null field into "". IIf evaluates both arguments, so the field
                ' value is read whichever way the test goes.
                objItem.SubItems(1).Text = IIf(IsDBNull(objRs.Fields ("N0005_UPDMAILKBN").Value), "", objRs.Fields ("N0005_UPDMAILKBN").Value)                                      '新
            Else
                objItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(objRs.Fields ("N0005_UPDMAILKBN").Value), "", objRs.Fields ("N0005_UPDMAILKBN").Value))) '新
            End If


            'シート項目NO=1(名称)
            If objItem.SubItems.Count > 2 Then
                objItem.SubItems(2).Text = IIf(IsDBNull(objRs.Fields ("N1020_DENBNNM").Value), "", objRs.Fields ("N1020_DENBNNM").Value)                                '電文種別
            Else
                objItem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Iif(IsDBNull(objRs.Fields ("N1020_DENBNNM").Value), "", objRs.Fields ("N1020_DENBNNM").Value))) '電文種別
            End If


            'シート項目NO=2(整理番号)
            If objItem.SubItems.Count > 3 Then
                ' The serial number is written as returned, with no DBNull substitution, unlike
                ' the neighbouring columns.
                objItem.SubItems(3).Text = objRs.Fields ("N0005_SEIRNO").Value                               '整理番号
            Else
                objItem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, objRs.Fields ("N0005_SEIRNO").Value)) '整理番号
            End If


            If objItem.SubItems.Count > 4 Then
                ' The cancel serial number is always filled, even for users whose column width
                ' hides it.
                objItem.SubItems(4).Text = IIf(IsDBNull(objRs.Fields ("N0005_DELETENO").Value), "", objRs.Fields ("N0005_DELETENO").Value)                                               '取消番号
            Else
                objItem.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(objRs.Fields ("N0005_DELETENO").Value), "", objRs.Fields ("N0005_DELETENO").Value)))                     '取消番号
            End If

            '状態
            If objRs.Fields("N0005_JOUTAIKBN").Value = "2" Then                                                   '状態区分="2:結果待ち"
                ' Status codes are compared one branch at a time and each branch writes column 5,
                ' so exactly one status text lands in that column per row.
                If objItem.SubItems.Count > 5 Then
                    objItem.SubItems(5).Text = NAA_JOUTAIKBN_RCVWAIT                                       '結果待ち
                Else
                    objItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_RCVWAIT))     '結果待ち
                End If
            ElseIf objRs.Fields("N0005_JOUTAIKBN").Value = "3" Then                                               '状態区分="3:正常終了"
                If objItem.SubItems.Count > 5 Then
                    objItem.SubItems(5).Text = NAA_JOUTAIKBN_SUCCESS                                       '正常終了
                Else
                    objItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_SUCCESS))     '正常終了
                End If
            ElseIf objRs.Fields("N0005_JOUTAIKBN").Value = "4" Then                                               '状態区分="4:エラー終了"
                If objItem.SubItems.Count > 5 Then
                    objItem.SubItems(5).Text = NAA_JOUTAIKBN_ERROR                                        'エラー終了
                Else
                    objItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_ERROR))    'エラー終了
                End If
            ElseIf objRs.Fields("N0005_JOUTAIKBN").Value = "5" Then                                               '状態区分="5:取消完了"
                If objItem.SubItems.Count > 5 Then
                    objItem.SubItems(5).Text = NAA_JOUTAIKBN_DELETEOK                                     '取消完了
                Else
                    objItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_DELETEOK))   '取消完了
                End If
            ElseIf objRs.Fields("N0005_JOUTAIKBN").Value = "6" Then                                               '状態区分="6:警告終了"
                If objItem.SubItems.Count > 5 Then
                    objItem.SubItems(5).Text = NAA_JOUTAIKBN_WARNING                                       '警告終了
                Else
                    objItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_WARNING))     '警告終了
                End If
            Else                                                                       '状態区分=その他(送信待ち)
                ' Any code other than "2" through "6" ends up here and is shown as waiting to
                ' send. Code '1' never arrives because the query excludes it.
                If objItem.SubItems.Count > 5 Then
                    objItem.SubItems(5).Text = NAA_JOUTAIKBN_SNDWAIT                             '送信待ち
                Else
                    objItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, NAA_JOUTAIKBN_SNDWAIT))    '送信待ち
                End If
            End If


            '到達
            If (objRs.Fields("N0005_ACCKBN").Value = "1") Then                                 '到達区分="1:到達"
                ' An arrival code of "1" shows ○, "2" shows ×, and anything else shows a single
                ' space, so the column never holds empty text.
                If objItem.SubItems.Count > 6 Then
                    objItem.SubItems(6).Text = "○"
                Else
                    objItem.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, "○"))
                End If
            ElseIf (objRs.Fields("N0005_ACCKBN").Value = "2") Then                             '到達区分="2:不到"
                If objItem.SubItems.Count > 6 Then
                    objItem.SubItems(6).Text = "×"
                Else
                    objItem.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, "×"))
                End If
            Else                                                                '到達区分="未実施"
                If objItem.SubItems.Count > 6 Then
                    objItem.SubItems(6).Text = " "
                Else
                    objItem.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
            End If

            '受付
            If objRs.Fields("N0005_REGKBN").Value = "1" Then                                   '受付区分="1:受付"
                ' An acceptance code of "1" shows ○, "2" shows ×, "3" shows △, and any other value
                ' shows a single space.
                If objItem.SubItems.Count > 7 Then
                    objItem.SubItems(7).Text = "○"
                Else
                    objItem.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, "○"))
                End If
            ElseIf objRs.Fields("N0005_REGKBN").Value = "2" Then                               '受付区分="2:却下"
                If objItem.SubItems.Count > 7 Then
                    objItem.SubItems(7).Text = "×"
                Else
                    objItem.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, "×"))
                End If
            ElseIf objRs.Fields("N0005_REGKBN").Value = "3" Then                               '受付区分="3:見直し"
                If objItem.SubItems.Count > 7 Then
                    objItem.SubItems(7).Text = "△"
                Else
                    objItem.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, "△"))
                End If
            Else                                                                '受付区分="未実施"
                If objItem.SubItems.Count > 7 Then
                    objItem.SubItems(7).Text = " "
                Else
                    objItem.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
            End If

            '取消
            If objRs.Fields("N0005_DELKBN").Value = "1" Then                                   '取消区分="1:取消"
                ' A cancel code of "1" shows ○, "2" shows ×, and any other value shows a single
                ' space.
                If objItem.SubItems.Count > 8 Then
                    objItem.SubItems(8).Text = "○"
                Else
                    objItem.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, "○"))
                End If
            ElseIf objRs.Fields("N0005_DELKBN").Value = "2" Then                               '取消区分="2:取消不能"
                If objItem.SubItems.Count > 8 Then
                    objItem.SubItems(8).Text = "×"
                Else
                    objItem.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, "×"))
                End If
            Else                                                                '取消区分="未実施"
                If objItem.SubItems.Count > 8 Then
                    objItem.SubItems(8).Text = " "
                Else
                    objItem.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
            End If

            ' Columns 9 to 12 come from the N0010_ and N1030_ fields in the same recordset, and a
            ' null in any of them shows as "".
            If objItem.SubItems.Count > 9 Then
                objItem.SubItems(9).Text = IIf(IsDBNull(objRs.Fields("N0010_ADDFILENM").Value), "", objRs.Fields("N0010_ADDFILENM").Value)                                '添付ファイル名
            Else
                objItem.SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(objRs.Fields("N0010_ADDFILENM").Value), "", objRs.Fields("N0010_ADDFILENM").Value))) '添付ファイル名
            End If
            If objItem.SubItems.Count > 10 Then
                objItem.SubItems(10).Text = IIf(IsDBNull(objRs.Fields("N0010_DATASBT").Value), "", objRs.Fields("N0010_DATASBT").Value)                                 'データ種別
            Else
                objItem.SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(objRs.Fields("N0010_DATASBT").Value), "", objRs.Fields("N0010_DATASBT").Value)))  'データ種別
            End If
            If objItem.SubItems.Count > 11 Then
                objItem.SubItems(11).Text = IIf(IsDBNull(objRs.Fields("N1030_DATASBTNM").Value), "", objRs.Fields("N1030_DATASBTNM").Value)                          'データ種別名
            Else
                objItem.SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(objRs.Fields("N1030_DATASBTNM").Value), "", objRs.Fields("N1030_DATASBTNM").Value)))  'データ種別名
            End If
            If objItem.SubItems.Count > 12 Then
                objItem.SubItems(12).Text = IIf(IsDBNull(objRs.Fields("N0010_TEXTSUBJECT").Value), "", objRs.Fields("N0010_TEXTSUBJECT").Value)                          '備考1
            Else
                objItem.SubItems.Insert(12, New ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(objRs.Fields("N0010_TEXTSUBJECT").Value), "", objRs.Fields("N0010_TEXTSUBJECT").Value)))  '備考1
            End If
            If objItem.SubItems.Count > 13 Then
                ' The KAKUNO value is also the second sort key, so rows with equal update times
                ' appear with the larger KAKUNO first.
                objItem.SubItems(13).Text = objRs.Fields("N0005_KAKUNO").Value                            '管理番号
            Else
                objItem.SubItems.Insert(13, New ListViewItem.ListViewSubItem(Nothing, objRs.Fields("N0005_KAKUNO").Value))    '管理番号
            End If

            If objItem.SubItems.Count > 14 Then
                ' The update timestamp is made a string with ToString before conversion, and the
                ' result goes into the column headed 受信日.
                objItem.SubItems(14).Text = ConvertDate_yyyy_MM_dd_HH_mm_ss(objRs.Fields("N0005_UPDDATE").Value.ToString())                            '更新日時
            Else
                objItem.SubItems.Insert(14, New ListViewItem.ListViewSubItem(Nothing, ConvertDate_yyyy_MM_dd_HH_mm_ss(objRs.Fields("N0005_UPDDATE").Value.ToString())))   '更新日時
            End If

            ' Only the local references are released here; the item itself stays in the list view,
            ' and objList merely aliased objItem.
            objList = Nothing
            objItem = Nothing

            'レコード移動
            objRs.MoveNext()
        Loop

        'レコードセットクローズ
        objRs.Close()

        ' This is reached only after every row has been added and the recordset has been closed.
        NAAP01_SendAns_View = True

        Exit Function


' Err still holds the failing error at this point, so its number and description are copied to the
' ByRef outputs first.
NAAP01_SendAns_View_Err:
        'エラー番号の保存
        lngErrCode = Err.Number
        'エラーメッセージの保存
        strErrMsg = Err.Description


        NAAP01_SendAns_View = False

        ' Resume Next stops a failure during cleanup from re-entering this handler or escaping to
        ' the caller.
        On Error Resume Next

        'レコードセットのクローズ
        If objRs.State Then
            ' In ADO, State is nonzero only while the recordset is open, so an error before or
            ' during Open skips the close.
            objRs.Close()
        End If

    End Function

End Module

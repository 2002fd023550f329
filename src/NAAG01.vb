' Shows the transmission history of one mail. On load it takes a number from the focused row of
' NAAG00's list and lists every record that shares it, then selects the record whose 管理番号 matches.
' Clicking a row, or releasing a key on it, reloads that record's body text, error fields and
' attachment list through NAAP01's query functions. The 電文種別 code in txtDenbnSbt decides whether
' folders are read from the S_Mail or R_Mail tree, so it must be set before any path is built.
' Paths reach other dialogs through NAAP01.g_StrFilePassCSVTXT and g_strFormObjectName. The
' toolbar button is enabled only when a work folder holds a file.
Option Strict Off
Option Explicit On


Friend Class NAAG01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept for the form's lifetime so the column and order chosen by one header click are
    ''' remembered at the next click.
    ''' </summary>
    Private lvwColumnSorter As NAAP01.ListViewColumnSorter

    ''' <summary>
    ''' Builds the list first; the text, attachment and toolbar steps that follow depend on
    ''' txtKakuNo and txtDenbnSbt, which that list fill sets.
    ''' </summary>
    Private Sub NAAG01_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Dim L_Idx As Integer
        Dim L_lngRecCount As Integer
        Dim L_ErrReason As String
        Dim L_ErrCode As Integer

        Dim L_QMailTblData() As NAAP01.Q0010MAILTBL '伝送メール情報(Q_N0010)構造体変数
        Dim typNTblData As NAAP01.Q0010MAILTBL '一覧から選択したレコードのセット先。Q_N0010.MDBをアクセスする際にｱｸｾｽ関数に渡す構造体
        Dim strNText As String
        Dim Item As System.Windows.Forms.ListViewItem

        '★ ﾊﾟﾌｫｰﾏﾝｽ向上対応 79_異常終了復帰 箇所番号１
        lvwColumnSorter = New NAAP01.ListViewColumnSorter
        lstListView.ListViewItemSorter = lvwColumnSorter

        'ListViewItem設定 呼出し
        NAAP01.ListViewVB6(lstListView)
        NAAP01.ListViewVB6(lstListViewAddFil)

        ReDim L_QMailTblData(0)

        ' Errors raised before this point (sorter and list setup) are not caught by the handler at
        ' the end.
        On Error GoTo Err_Renamed

        L_ErrReason = ""
        typNTblData = Nothing
        strNText = ""

        ' Centres the form on the primary screen; e.g. a 1920-pixel-wide screen and an
        ' 800-pixel-wide form give Left = 560.
        Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Width) / 2)
        Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Height) / 2)

        ' Both boxes take column 13 of NAAG00's focused row. If NAAG00 has no focused item, this
        ' access raises an error, and Err_Renamed reports it and skips the rest of the load.
        txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(13).Text
        txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(13).Text
        ' The type code starts as "21" here and is replaced below by the code of the row whose
        ' 管理番号 matches txtKakuNo.
        txtDenbnSbt.Text = "21"

        With lstListView

            '一覧のクリア
            .Items.Clear()

            '列の設定をクリアー
            .Columns.Clear()

            '行に挿入した列を追加
            .Columns.Add("", "", 0)
            ' Column 0 has width 0, so the row index text given by Items.Add stays hidden; columns
            ' 1 to 6 match SubItems 1 to 6 filled below.
            .Columns.Add("", "電文種別", 144)
            .Columns.Add("", "整理番号", 104)
            .Columns.Add("", "取消整理番号", 108)
            .Columns.Add("", "処理日時", 168)
            .Columns.Add("", "状況/結果", 104)
            .Columns.Add("", "管理番号", 104)

        End With

        Dim bln伝送メール情報 As Boolean

        '自端末IDをもとにメール伝送テーブルから文字列検索によるレコード取得
        '   自端末ID
        '   送信側：Q_N0010.strTblOwnNo
        '   樹先側：Q_N0010.strTblToOwnNo
        '   １画面分の最大レコード数
        bln伝送メール情報 = NAAP01.NAAP01_MatchiSeirno_Get(NAAP01.g_strOwnNo, txtSeirNo.Text, L_lngRecCount, L_QMailTblData, L_ErrCode, L_ErrReason)

        ' On failure the list stays empty, no body text is loaded and the toolbar keeps its
        ' designer state.
        If bln伝送メール情報 = False Then
            'エラー表示
            MsgBox("伝送メール情報(Q_N0010)クエリーでエラーが発生しました。" & vbCrLf & " Code=" & L_ErrCode & vbCrLf & " Reason=" & L_ErrReason, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        With lstListView

            ' With zero records the loop does not run, so no row is selected and txtDenbnSbt keeps
            ' "21", which sends every path below to the S_Mail tree.
            For L_Idx = 0 To L_lngRecCount - 1

                '取得したレコード数分
                Item = .Items.Add(L_Idx)

                With Item
                    ' A newly added item holds one subitem (its own text), so for fresh rows each
                    ' check is false and the Insert branches add columns 1 to 6 in order.
                    If (.SubItems.Count > 1) Then
                        .SubItems.Item(1).Text = L_QMailTblData(L_Idx).strTblDenbnNm
                    Else
                        .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, L_QMailTblData(L_Idx).strTblDenbnNm))
                    End If

                    If (.SubItems.Count > 2) Then
                        .SubItems.Item(2).Text = L_QMailTblData(L_Idx).strTblSeirNo
                    Else
                        .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, L_QMailTblData(L_Idx).strTblSeirNo))
                    End If

                    If (.SubItems.Count > 3) Then
                        .SubItems.Item(3).Text = L_QMailTblData(L_Idx).strTblDeleteNo
                    Else
                        .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, L_QMailTblData(L_Idx).strTblDeleteNo))
                    End If

                    If (.SubItems.Count > 4) Then
                        .SubItems.Item(4).Text = L_QMailTblData(L_Idx).strTblSrDate
                    Else
                        .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, L_QMailTblData(L_Idx).strTblSrDate))
                    End If

                    If (.SubItems.Count > 5) Then
                        .SubItems.Item(5).Text = L_QMailTblData(L_Idx).strTblAnserInf
                    Else
                        .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, L_QMailTblData(L_Idx).strTblAnserInf))
                    End If

                    If (.SubItems.Count > 6) Then
                        .SubItems.Item(6).Text = L_QMailTblData(L_Idx).strTblKakuNo
                    Else
                        .SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, L_QMailTblData(L_Idx).strTblKakuNo))
                    End If


                    ' Each row whose 管理番号 matches is marked selected, and the text boxes keep the
                    ' values of the last such row.
                    If txtKakuNo.Text = L_QMailTblData(L_Idx).strTblKakuNo Then
                        Item.Selected = True
                        txtDenbnSbt.Text = L_QMailTblData(L_Idx).strTblDenbnSbt
                        txtNGErrorCD.Text = L_QMailTblData(L_Idx).strTblNGErrorCD
                        txtNGErrorIF.Text = L_QMailTblData(L_Idx).strTblNGErrorIF
                    Else
                        Item.Selected = False
                    End If
                End With

            Next L_Idx
        End With

        Dim strFGMdFileName As String
        Dim strFolderpass As String

        ' Codes 25, 21 and 22 read from the S_Mail tree and any other code from R_Mail; e.g. own
        ' ID ABC, 管理番号 123 and code 21 give <app folder>\System\MailData\ABC\S_Mail\S_123\Files.
        If ((txtDenbnSbt.Text = "25") Or (txtDenbnSbt.Text = "21") Or (txtDenbnSbt.Text = "22")) Then
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\" & "Files"
        Else
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\" & "Files"
        End If


        '★ ﾊﾟﾌｫｰﾏﾝｽ向上対応 155_添付ﾌｧｲﾙの確認（高速化） 箇所番号１
        '添付ﾌｧｲﾙCSVDATA格納場所（受信）
        NAAP01.g_StrFilePassCSVTXT = strFolderpass
        lstListViewAddFil.Items.Clear()
        ' Dir$ with a pattern starts a new listing, and each bare Dir$() returns the next name
        ' until it gives an empty string. Only csverr.txt and transmitinfo.txt are listed, in any
        ' letter case, and their image keys choose the viewer on double-click.
        strFGMdFileName = Dir$(strFolderpass & "\*.*")

        Do Until strFGMdFileName = vbNullString
            If LCase(strFGMdFileName) = "csverr.txt" Then
                lstListViewAddFil.Items.Add(strFGMdFileName, "CSVERR")
            ElseIf LCase(strFGMdFileName) = "transmitinfo.txt" Then
                lstListViewAddFil.Items.Add(strFGMdFileName, "TRNINF")
            End If

            strFGMdFileName = Dir$()
        Loop

        Dim strErrMsg As String

        ' Fetches the body text for the selected 管理番号; a failure is reported but does not stop the
        ' folder check below.
        bln伝送メール情報 = NAAP01.NAAP01_N0010_Text_Get(NAAP01.g_strOwnNo, txtKakuNo.Text, typNTblData, strNText, L_ErrCode, L_ErrReason)

        'エラー有り
        If bln伝送メール情報 = False Then

            strErrMsg = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & L_ErrCode & vbCrLf & " Reason=" & L_ErrReason

            MsgBox(strErrMsg, MsgBoxStyle.Exclamation, Me.Text)

            txtText.Text = vbNullString

            '正常
        Else
            txtText.Text = strNText
        End If

        Dim strFGDenbunFolderName As String
        ' For sending codes the toolbar depends on WorkFiles, not Files; for receiving codes it
        ' checks the same Files folder listed above.
        If ((txtDenbnSbt.Text = "25") Or (txtDenbnSbt.Text = "21") Or (txtDenbnSbt.Text = "22")) Then
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\WorkFiles"
        Else
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If

        strFGDenbunFolderName = Dir$(strFolderpass & "\*.*")
        If strFGDenbunFolderName = "" Then
            tbToolbar.Items(0).Enabled = False
        Else
            tbToolbar.Items(0).Enabled = True
        End If
        NAAP01.FirstRowSelectedInListView(lstListView)
        NAAP01.FirstRowSelectedInListView(lstListViewAddFil)


        Exit Sub
' Reached from any error after On Error; the message carries Err.Number and Err.Description, and
' the remaining load steps are skipped.
Err_Renamed:
        Dim ErrorReason As String
        ErrorReason = "NAAG01(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description


        MsgBox(ErrorReason, MsgBoxStyle.Critical, Me.Text)

    End Sub
    '******************************************************************************
    '機能      :フォームを閉じる処理を実装
    '
    '返り値    :なし
    '
    '機能説明  :フォームを閉じる処理を実装
    '
    '備考      :
    '******************************************************************************
    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click

        Me.Close()

    End Sub
    '******************************************************************************
    '機能      :リスト行ダブルクリック時
    '
    '返り値    :なし
    '
    '機能説明  :リスト行ダブルクリック時の処理を実装
    '
    '備考      :
    '******************************************************************************
    Private Sub lstListView_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListView.DoubleClick

        ' Opens NAAG25 only when the WorkFiles folder (sending codes) or the Files folder
        ' (receiving codes) of the current 管理番号 holds a file, which is the same test that enables
        ' the toolbar button.
        On Error GoTo Err_Renamed

        Dim strFolderpass As String
        If ((txtDenbnSbt.Text = "25") Or (txtDenbnSbt.Text = "21") Or (txtDenbnSbt.Text = "22")) Then
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\WorkFiles"
        Else
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If

        Dim strFGDenbunFolderName As String
        strFGDenbunFolderName = Dir$(strFolderpass & "\*.*")
        If strFGDenbunFolderName = "" Then
            MsgBox("添付ファイルのデータがありません。" & vbCrLf & vbCrLf & "添付対象のデータを選択し、[添付確認]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        'メイン画面フォーム名をセット
        NAAP01.g_strFormObjectName = Me.Name

        ' NAAG25 is shown modally after the caller's name has been stored, then disposed so the
        ' next access creates a new default instance.
        NAAG25.ShowDialog()
        NAAG25.Dispose()

        Exit Sub

' Errors end the handler here without a message.
Err_Renamed:

    End Sub

    ''' <summary>
    ''' Runs the click handler on every key release, so moving the focus with the arrow keys reloads
    ''' the details of the newly focused row; any error from that call is ignored.
    ''' </summary>
    Private Sub lstListView_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstListView.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        On Error Resume Next
        lstListView_Click(lstListView, New System.EventArgs())
        On Error GoTo 0
    End Sub

    Private Sub lstListViewAddFil_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListViewAddFil.DoubleClick
        Dim strFolderpass As String

        On Error GoTo Err_Renamed

        ' An empty list means no known attachment was found, so nothing opens.
        If lstListViewAddFil.Items.Count = 0 Then
            Exit Sub
        End If

        ' Both branches use the Files folder, which is where the listed attachment names were
        ' found.
        If ((txtDenbnSbt.Text = "25") Or (txtDenbnSbt.Text = "21") Or (txtDenbnSbt.Text = "22")) Then
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\Files"
        Else
            strFolderpass = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If
        '★ ﾊﾟﾌｫｰﾏﾝｽ向上対応 155_添付ﾌｧｲﾙの確認（高速化） 箇所番号２
        NAAP01.g_StrFilePassCSVTXT = strFolderpass

        ' CSVERR and TRNINF are the keys given while listing csverr.txt and transmitinfo.txt; the
        ' folder is left in g_StrFilePassCSVTXT just before either dialog opens, and a missing
        ' focused item goes to the error message.
        If lstListViewAddFil.FocusedItem.ImageKey = "CSVERR" Then
            NAAG22.ShowDialog()
            NAAG22.Dispose()
        ElseIf lstListViewAddFil.FocusedItem.ImageKey = "TRNINF" Then
            NAAG23.ShowDialog()
            NAAG23.Dispose()
        End If


        Exit Sub

Err_Renamed:
        Dim ErrorReason As String

        ErrorReason = "NAAG01(lstListViewAddFil_DblClick)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err().Number & vbCrLf & " Reason=" & Err().Description


        MsgBox(ErrorReason, MsgBoxStyle.Critical, Me.Text)

    End Sub

    '******************************************************************************
    '機能      :リストカラムクリック時
    '
    '返り値    :なし
    '
    '機能説明  :リストカラムクリック時の処理を実装
    '
    '備考      :
    '******************************************************************************
    Private Sub lstListView_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lstListView.ColumnClick
        Dim clickedCol As ColumnHeader = Me.lstListView.Columns(eventArgs.Column)

        ' The sorter is attached only for this sort and detached at the end, so rows added later
        ' are not reordered automatically.
        Me.lstListView.ListViewItemSorter = lvwColumnSorter

        ' Clicking the sorted column again switches between Ascending and Descending, while a new
        ' column starts Ascending; e.g. clicking 処理日時 twice gives ascending and then descending
        ' order.
        If eventArgs.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.SortColumn = eventArgs.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        Me.lstListView.Sort()

        Me.lstListView.Refresh()

        Me.lstListView.ListViewItemSorter = Nothing
    End Sub


    '******************************************************************************
    '機能      :リストクリック時
    '
    '返り値    :なし
    '
    '機能説明  :リストボックスクリック時の処理を実装
    '
    '備考      :
    '******************************************************************************
    Private Sub lstListView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListView.Click

        Dim L_strFileName As String

        Dim L_intErrCode As Integer
        Dim L_strErMsg As String

        Dim L_strFile As String

        Dim strNText As String
        Dim L_QMailTbl As NAAP01.Q0010MAILTBL '伝送メール情報(Q_N0010)構造体変数

        On Error GoTo Err_Renamed

        strNText = ""
        L_strErMsg = ""
        L_QMailTbl = Nothing

        ' An empty list returns early; if rows exist but none is focused, the access below raises
        ' an error that Err_Renamed reports.
        If lstListView.Items.Count = 0 Then
            Exit Sub
        End If

        ' Column 6 holds the 管理番号, which keys the query and every folder path below.
        txtKakuNo.Text = lstListView.FocusedItem.SubItems(6).Text


        ' Cleared before the query so that a failed query leaves no attachments of the previous
        ' record.
        lstListViewAddFil.Items.Clear()

        ' On failure every detail box except txtKakuNo and txtIFURL is cleared, and the folder
        ' steps are skipped, so the toolbar keeps its previous state.
        If NAAP01.NAAP01_N0010_Text_Get(NAAP01.g_strOwnNo, txtKakuNo.Text, L_QMailTbl, strNText, L_intErrCode, L_strErMsg) = False Then
            L_strErMsg = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & L_intErrCode & vbCrLf & " Reason=" & L_strErMsg

            MsgBox(L_strErMsg, MsgBoxStyle.Exclamation, Me.Text)

            txtDenbnSbt.Text = vbNullString
            txtSeirNo.Text = vbNullString
            txtText.Text = vbNullString
            txtNGErrorCD.Text = vbNullString
            txtNGErrorIF.Text = vbNullString

            Exit Sub
        Else
            txtDenbnSbt.Text = L_QMailTbl.strTblDenbnSbt
            txtSeirNo.Text = L_QMailTbl.strTblSeirNo
            txtText.Text = strNText
            txtNGErrorCD.Text = L_QMailTbl.strTblNGErrorCD
            txtNGErrorIF.Text = L_QMailTbl.strTblNGErrorIF
            ' An empty URL leaves the previous record's value in txtIFURL.
            If L_QMailTbl.strTblIFContactURL <> "" Then
                txtIFURL.Text = L_QMailTbl.strTblIFContactURL
            End If
        End If

        ' txtDenbnSbt now holds the clicked record's own code, so the folder tree follows that
        ' record rather than the one chosen at load.
        If ((txtDenbnSbt.Text = "25") Or (txtDenbnSbt.Text = "21") Or (txtDenbnSbt.Text = "22")) Then
            L_strFileName = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\Files"
        Else
            L_strFileName = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If
        '★ ﾊﾟﾌｫｰﾏﾝｽ向上対応 155_添付ﾌｧｲﾙの確認（高速化） 箇所番号３
        '添付ﾌｧｲﾙCSVDATA格納場所（受信）
        NAAP01.g_StrFilePassCSVTXT = L_strFileName
        lstListViewAddFil.Items.Clear()
        L_strFile = Dir$(L_strFileName & "\*.*")

        'File存在チェック
        Do Until L_strFile = vbNullString

            If LCase(L_strFile) = "csverr.txt" Then
                lstListViewAddFil.Items.Add(L_strFile, "CSVERR")
            ElseIf LCase(L_strFile) = "transmitinfo.txt" Then
                lstListViewAddFil.Items.Add(L_strFile, "TRNINF")
            End If

            L_strFile = Dir$()
        Loop
        ' Same rule as at load: sending codes enable the toolbar from WorkFiles, receiving codes
        ' from Files.
        If ((txtDenbnSbt.Text = "25") Or (txtDenbnSbt.Text = "21") Or (txtDenbnSbt.Text = "22")) Then
            L_strFileName = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\WorkFiles"
        Else
            L_strFileName = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If

        L_strFile = Dir$(L_strFileName & "\*.*")

        If L_strFile = "" Then
            tbToolbar.Items(0).Enabled = False
        Else
            tbToolbar.Items(0).Enabled = True
        End If

        Exit Sub

Err_Renamed:
        Dim ErrorReason As String
        ErrorReason = "NAAG01(lstListView_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err().Number & vbCrLf & " Reason=" & Err().Description


        MsgBox(ErrorReason, MsgBoxStyle.Critical, Me.Text)

    End Sub

    '******************************************************************************
    '機能      :各ボタンクリック時
    '
    '返り値    :なし
    '
    '機能説明  :各ボタンクリック時の処理を実装
    '
    '備考      :処理を分岐
    '******************************************************************************
    Private Sub tbToolbar_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _tbToolbar_Button1.Click

        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        On Error Resume Next
        ' Trim lets the caption match even with surrounding spaces; only 添付確認 is handled, and it
        ' reuses the list double-click logic, including its folder check.
        Select Case Button.Text.Trim
            Case "添付確認"

                lstListView_DoubleClick(lstListView, New System.EventArgs())

                Exit Sub

        End Select
    End Sub

End Class

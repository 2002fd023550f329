' Shows a mail list and lets the user list, receive or delete selected mails. On load it centres
' the form, fills the connection and user fields, builds the list columns and creates the
' NAAP02.NAAPC1 object that the later actions use; on dispose it disposes that object and appends
' the session's status text to a daily log file. Listing clears the view and dataset, then calls
' NAAP02_MailLists_Proc. Receive and delete first call NAAPC1_SelectMail_SelectSW_Set, pass each
' selected row's UIDL to NAAPC1_RcvMail_SelectSW_Set, count the rows of dtbMailRcvList flagged
' "1", and only then call their processing procedure. Status text returned through g_strTxtStatus
' is appended to txtStatus and the global is reset after each call.
Imports Scripting
''' <summary>
''' The form keeps a single column sorter instance for its whole life; it is created in Load and
''' attached to the ListView only while a header click is being sorted.
''' </summary>
Friend Class NAAG43
    Inherits System.Windows.Forms.Form

#Region "変数定義"
    'カラムクリック時の並び替え用
    Private lvwColumnSorter As PELTANO.NAAP01.ListViewColumnSorter
#End Region

    ''' <summary>
    ''' Runs once when the form loads. If any step throws, the list menu and button are disabled, so
    ''' listing cannot start after a failed load. The code and reason shown come from the VB Err
    ''' object, which the Catch fills from the exception.
    ''' </summary>
    Private Sub NAAG43_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim strEventName As String          'Errメッセージのイベント名
        Dim dicName As String               'Dictionaryのキー格納用

        Try

            'カラムクリック時の並び替え用インスタンス生成
            lvwColumnSorter = New PELTANO.NAAP01.ListViewColumnSorter

            'インスタンスを ListViewにセット
            Me.lstListView.ListViewItemSorter = lvwColumnSorter

            '戻り変数/エラーメッセージの初期化
            strEventName = ""

            '戻り変数/エラーメッセージの初期化
            dicName = ""          'Dictionaryのキー

            'スクリーンの中央にＦＯＲＭウインドウを表示
            Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
            ' Same centring as Left: the / result is a Double that is rounded to even when stored.
            ' For example, a 1080-pixel-high screen and a 601-pixel form give (1080 - 601) / 2 =
            ' 239.5, which is stored as 240.
            Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

            '選択受信メニュー/ボタンを使用不可にする
            mnuMailRcv.Enabled = False
            ' Receive and delete start disabled, so right after load only the listing action is
            ' available from these controls.
            mnuMailDel.Enabled = False
            cmdMailRcv.Enabled = False

            '接続先の初期表示
            If (g_strConnType = "0") Or String.IsNullOrEmpty(g_strConnType) = True Then
                ' A connection type of "0", Nothing or empty is shown as ISDN followed by the
                ' entry name; any other value shows the high-speed line label.
                txtEntry.Text = "ＩＳＤＮ(" & g_strEntryName & ")"
            Else
                txtEntry.Text = "高速回線"
            End If

            'ユーザーの初期表示
            txtUser.Text = g_strUserID

            'パスワードの初期表示
            txtPassword.Text = g_strUserPassword

            '表示用コントロールの初期化
            lstListView.Items.Clear()

            With Me.lstListView
                '列ヘッダーを作成する
                .Columns.Clear()                                'カラム削除
                ' Column order fixes the SubItems indexes read later. Index 0 is a zero-width
                ' spacer and 1 to 7 are the visible fields. Index 8 holds the UIDL and index 9 the
                ' message type code; both have zero width, so they stay hidden but can still be
                ' read as SubItems(8) and SubItems(9).
                .Columns.Add("", "", 0)
                .Columns.Add("", "格納ボックス", 200)
                .Columns.Add("", "電文種別", 120)
                .Columns.Add("", "件名", 340)
                .Columns.Add("", "送信日時", 170)
                ' This overload takes only text, width and alignment, with no key. The size column
                ' is right-aligned and stays at index 5.
                .Columns.Add("ﾒｰﾙｻｲｽﾞ(Byte)", 110, HorizontalAlignment.Right)
                .Columns.Add("", "整理番号", 120)
                .Columns.Add("", "取消整理番号", 120)
                .Columns.Add("", "UIDL", 0)
                .Columns.Add("", "電文種別CD", 0)
            End With

            'ログオン～メール一覧種類取得
            NAAP02.NAAPC1 = New NAAPC1

            '画面表示の初期化
            txtStatus.Text = Nothing

            'メール選択一覧資料用変数の初期化
            g_strTxtStatus = Nothing

        Catch ex As Exception
            '一覧表示メニュー/ボタンを使用不可にする
            mnuMailLists.Enabled = False
            cmdMailLists.Enabled = False

            'エラーメッセージの編集
            strEventName = "NAAG43(NAAG43_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                              " Code=" & Err.Number & vbCrLf & _
                                              " Reason=" & Err.Description

            'エラーメッセージの表示
            MessageBox.Show(strEventName, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub NAAG43_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' Runs when the form is disposed. NAAPC1 is disposed first. The completion line is then added
    ''' to txtStatus so it is part of the text written out. Finally the whole status text of this
    ''' session is appended to System\Log\Log_yyyyMMdd.txt under the application folder.
    ''' </summary>
    Private Sub NAAG43_Disposed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Disposed
        ' FileSystemObject comes from the Scripting COM library imported at the top; the stream it
        ' returns is late-bound through the Object variable.
        Dim objFso As New FileSystemObject 'テキストファイル用オブジェクト
        Dim objStreamW As Object
        Dim strEventName As String          'Errメッセージのイベント名
        Dim strMsg As String                'エラーメッセージ格納用
        Dim intIdx As Integer               'ループカウンタ

        Try
            'データセットのクローズ
            NAAP02.NAAPC1.Dispose()

            '終了を画面とログに記録する
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 処理が完了しました。" & vbCrLf
            txtStatus.Refresh()

            'ログファイルへ書き込む（失敗時はリトライする）
            For intIdx = 0 To g_lngRetryCnt - 1

                Try
                    ' ForAppending with the create flag True adds to today's file, creating it on
                    ' the first write of the day. The date in the file name is taken again on each
                    ' attempt, so a retry that runs past midnight writes to the next day's file.
                    objStreamW = objFso.OpenTextFile(My.Application.Info.DirectoryPath & "\System\Log\Log_" & DateTime.Now.ToString("yyyyMMdd") & ".txt", IOMode.ForAppending, True, Tristate.TristateUseDefault)
                    objStreamW.Write(txtStatus.Text & vbCrLf)
                    objStreamW.Close()
                    ' Leaving the loop on success means the text is written once, however many
                    ' retries are allowed.
                    Exit For
                Catch ex As Exception
                    ' A failed Write can leave the stream open; it is closed so the next attempt
                    ' can reopen the file, and any error from this Close is swallowed.
                    If objStreamW IsNot Nothing Then
                        Try
                            objStreamW.Close()
                        Catch
                        End Try
                        objStreamW = Nothing
                    End If
                    ' Only the last attempt reports the error. With g_lngRetryCnt = 3, attempts
                    ' run at intIdx 0, 1 and 2, with a g_lngRetrySleepTime pause after failures at
                    ' 0 and 1; a failure at 2 shows the message and leaves. With a count of 0 or
                    ' less the loop body never runs and nothing is written.
                    If intIdx = g_lngRetryCnt - 1 Then
                        'フォームが入力できるように設定する
                        Me.Enabled = True
                        Cursor.Current = Cursors.Default

                        'エラーメッセージの編集
                        strMsg = "NAAG43(NAAG43_Disposed)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                          " Code=" & Err.Number & vbCrLf & _
                                                          " Reason=" & Err.Description

                        'エラーメッセージの表示
                        MessageBox.Show(strMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub
                    Else
                        Call Sleep(g_lngRetrySleepTime)
                    End If
                End Try
            Next

        Catch ex As Exception
            'エラーメッセージの編集
            strMsg = "NAAG43(NAAG43_Disposed)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                              " Code=" & Err.Number & vbCrLf & _
                                              " Reason=" & Err.Description

            'エラーメッセージの表示
            MessageBox.Show(strMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' The ListView and NAAPC1.dstMailRcvList are both cleared before NAAP02_MailLists_Proc runs,
    ''' so nothing from an earlier listing survives into the new one. The form stays disabled while
    ''' the procedure runs.
    ''' </summary>
    Private Sub mnuMailLists_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailLists.Click

        Dim lngResult As Integer                                                      '関数戻り値
        Dim strMsg As String                                                    'エラーメッセージ格納用
        Dim strStatus As String                                                     'エラーメッセージ編集用

        Try
            '戻り変数/エラーメッセージの初期化
            lngResult = 0
            strMsg = ""

            'マウスカーソルを砂時計にする。
            Cursor.Current = Cursors.WaitCursor

            '選択受信/ボタンを使用できるかを取得する（True：使用可能、False：使用不可）
            Dim blSelectBtn As Boolean = cmdMailRcv.Enabled

            '一覧表示処理中はフォームをクリックされないように設定する
            Me.Enabled = False

            'リストビューのクリア
            lstListView.Items.Clear()

            NAAP02.NAAPC1.dstMailRcvList.Clear()

            '==============================================================
            '一覧表示を開始を画面とログに記録する
            '==============================================================
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 一覧表示処理を開始します。" & vbCrLf
            txtStatus.Refresh()

            '一覧表示処理
            Dim blLoginResult As Boolean = NAAP02_MailLists_Proc()

            ' Status text produced inside the called procedure comes back through g_strTxtStatus.
            ' It is appended once and then reset, so a later action does not append it again. VB
            ' treats a string compared with Nothing as empty, so both Nothing and "" skip the
            ' append.
            If g_strTxtStatus <> Nothing Then
                txtStatus.Text = txtStatus.Text & g_strTxtStatus
                txtStatus.Refresh()

                g_strTxtStatus = Nothing
            End If

            ' A False result is reported using the globals g_lngErrCD and g_strErrMsg rather than
            ' Err. The form is enabled and the cursor restored before the message box so the
            ' dialog can be answered normally, and the end line is still logged afterwards.
            If (blLoginResult = False) Then
                strStatus = "一覧表示処理でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                  " Code=" & g_lngErrCD & vbCrLf & _
                                                  " Reason=" & g_strErrMsg

                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show(strStatus, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            '==============================================================
            '一覧表示処理終了を画面とログに記録する
            '==============================================================
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 一覧表示処理が終了しました。" & vbCrLf
            txtStatus.Refresh()

            '一覧表示が終了したと言う事でフォームをクリックできるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

        Catch ex As Exception

            'フォームが入力できるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

            'エラーメッセージの編集
            strStatus = "NAAG43(mnuMailLists)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                              " Code=" & Err.Number & vbCrLf & _
                                              " Reason=" & Err.Description

            'エラーメッセージの表示
            MessageBox.Show(strStatus, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Marks the mails chosen in the ListView in dtbMailRcvList, checks how many rows were flagged,
    ''' asks for confirmation when a row is flagged "2", then runs NAAP02_MailRcv_Proc. Each early
    ''' exit re-enables the form and restores the cursor before leaving.
    ''' </summary>
    Private Sub mnuMailRcv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailRcv.Click

        Dim lngResult As Integer                                                      '関数戻り値
        Dim strMsg As String                                                    'エラーメッセージ格納用
        Dim i As Integer                                                        'ループインデックス
        Dim rc1 As Integer                                                      'ループスタートインデックス
        Dim rc2 As Integer                                                      'ループエンドインデックス
        Dim strErrMsg As String                                                    'エラーメッセージ格納用
        Dim lngRcvResult As Integer                                             '選択受信処理戻り値

        Try
            '戻り変数/エラーメッセージの初期化
            lngResult = 0
            strMsg = ""

            ' An empty list leaves nothing to select, so the handler stops before calling anything
            ' on NAAPC1.
            If lstListView.Items.Count.Equals(0) Then

                MessageBox.Show("メールが選択されていません。" & vbCrLf & "対象のメールを選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            End If

            'マウスカーソルを砂時計にする。
            Cursor.Current = Cursors.WaitCursor

            '処理中はフォームをクリックされないように設定する
            Me.Enabled = False

            Dim strUIDL As String

            ' This call is made once, before any per-row call below. On False, its code and
            ' message come back through lngResult and strMsg.
            Dim blResult As Boolean = NAAP02.NAAPC1.NAAPC1_SelectMail_SelectSW_Set(lngResult, strMsg)
            If blResult = False Then

                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                'エラーメッセージの編集
                strErrMsg = "NAAG43(NAAPC1_SelectMail_SelectSW_Set)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                  " Code=" & lngResult & vbCrLf & _
                                                  " Reason=" & strMsg

                'エラーメッセージの表示
                MessageBox.Show(strErrMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                '処理を終了する
                Exit Sub

            End If

            rc1 = 0
            rc2 = lstListView.Items.Count - 1

            For i = rc1 To rc2
                If lstListView.Items(i).Selected = True Then
                    ' SubItems(8) is the hidden UIDL column built in Load; that value identifies
                    ' the mail passed to NAAPC1_RcvMail_SelectSW_Set.
                    strUIDL = lstListView.Items(i).SubItems(8).Text
                    blResult = NAAP02.NAAPC1.NAAPC1_RcvMail_SelectSW_Set(strUIDL, lngResult, strMsg)

                    If blResult = False Then

                        'フォームが入力できるように設定する
                        Me.Enabled = True

                        'マウスカーソルを元に戻す
                        Cursor.Current = Cursors.Default

                        ' A failure whose message is exactly this not-found text is shown as a
                        ' plain warning that asks for a fresh listing. Any other message is
                        ' wrapped with the code and shown as an error.
                        If strMsg.Equals("選択されたメール情報が「メール選択受信一覧データセット」に存在しません。" & vbCrLf & "［一覧表示］ボタンをクリックし、正しいメール情報を取得してください。") = True Then
                            MessageBox.Show("選択されたメール情報が「メール選択受信一覧データセット」に存在しません。" & vbCrLf & "［一覧表示］ボタンをクリックし、正しいメール情報を取得してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            'エラーメッセージの編集
                            strErrMsg = "NAAG43(NAAPC1_RcvMail_SelectSW_Set)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                              " Code=" & lngResult & vbCrLf & _
                                                              " Reason=" & strMsg

                            'エラーメッセージの表示
                            MessageBox.Show(strErrMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        '処理を終了する
                        Exit Sub
                    End If
                End If
            Next

            Dim strSelectSW As String
            Dim intCount As Integer = 0
            rc1 = 0
            ' Counting uses dtbMailRcvList, not the ListView, so the limits below apply to the
            ' rows whose strSelectSW reads "1" after the calls above.
            rc2 = NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
            For i = rc1 To rc2
                strSelectSW = NAAP02.NAAPC1.dtbMailRcvList.Rows(i).Item("strSelectSW")
                If strSelectSW.Equals("1") Then
                    intCount += 1
                End If
            Next

            ' The limits work out as follows: 0 flagged rows stops with the no-selection warning,
            ' 1001 stops with the over-limit warning, and 1 to 1000 inclusive continue.
            If intCount.Equals(0) Then
                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show("メールが選択されていません。" & vbCrLf & "対象のメールを選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf intCount > 1000 Then
                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show("選択できる最大件数を超えています。" & vbCrLf & "1000件以内で選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            strSelectSW = ""
            rc1 = 0
            rc2 = NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
            For i = rc1 To rc2
                strSelectSW = NAAP02.NAAPC1.dtbMailRcvList.Rows(i).Item("strSelectSW")
                ' A row flagged "2" triggers one confirmation about mails that share a reference
                ' number. Yes disables the form again and continues; No restores it and leaves.
                ' Exit For keeps the prompt to a single showing, however many such rows exist.
                If strSelectSW.Equals("2") Then
                    'フォームが入力できるように設定する
                    Me.Enabled = True

                    'マウスカーソルを元に戻す
                    Cursor.Current = Cursors.Default

                    '選択された「ﾃﾞｰﾀ送信情報・送信結果」には同一整理番号のメールが存在します。
                    '同一整理番号のメールはすべて選択受信します。よろしいですか？
                    If (MessageBox.Show("選択された「ﾃﾞｰﾀ送信情報・送信結果」には同一整理番号のメールが存在します。" & vbCrLf & "同一整理番号のメールはすべて選択受信します。よろしいですか？", "メール選択受信", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)) = Windows.Forms.DialogResult.Yes Then

                        'メールデータの重複チェック後の選択受信前の処理中はフォーム及びマウスカーソルをクリックされないように設定する
                        Me.Enabled = False
                        Cursor.Current = Cursors.WaitCursor

                    Else

                        'フォームが入力できるように設定する
                        Me.Enabled = True

                        'マウスカーソルを元に戻す
                        Cursor.Current = Cursors.Default

                        Exit Sub

                    End If

                    Exit For
                End If
            Next

            '==============================================================
            '選択受信開始を画面とログに記録する
            '==============================================================
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択受信処理を開始します。" & vbCrLf
            txtStatus.Refresh()

            '選択受信処理
            lngRcvResult = NAAP02_MailRcv_Proc(lngResult, strMsg)

            If g_strTxtStatus <> Nothing Then
                txtStatus.Text = txtStatus.Text & g_strTxtStatus
                txtStatus.Refresh()

                g_strTxtStatus = Nothing
            End If

            ' NAAP02_MailRcv_Proc reports failure as a non-zero return, with its code and text in
            ' lngResult and strMsg. After the warning, the cursor goes back to waiting while the
            ' error line is added to txtStatus, so the log written on close records it. The end
            ' line and re-enable below run on both paths.
            If (lngRcvResult <> 0) Then
                strErrMsg = "選択受信処理でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                  " Code=" & lngResult & vbCrLf & _
                                                  " Reason=" & strMsg

                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show(strErrMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                'マウスカーソルを砂時計にする。
                Cursor.Current = Cursors.WaitCursor

                txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択受信処理でエラーが発生しました。 Code=" & lngResult & " Reason=" & strMsg & vbCrLf
                txtStatus.Refresh()

            End If

            '==============================================================
            '選択受信終了を画面とログに記録する
            '==============================================================
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択受信処理が終了しました。" & vbCrLf
            txtStatus.Refresh()

            '選択受信が終了したと言う事でフォームをクリックできるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

        Catch ex As Exception

            'フォームが入力できるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

            'エラーメッセージの編集
            strErrMsg = "NAAG43(mnuMailRcv)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                              " Code=" & Err.Number & vbCrLf & _
                                              " Reason=" & Err.Description

            'エラーメッセージの表示
            MessageBox.Show(strErrMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same marking and counting steps as mnuMailRcv_Click, with codes returned in
    ''' intResult. It also refuses any selected row whose hidden type code is 41, 51 or 52, and asks
    ''' for confirmation before calling NAAP02_MailDel_Proc.
    ''' </summary>
    Private Sub mnuMailDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailDel.Click

        Dim intResult As Integer
        Dim strMsg As String
        Dim strStatus As String
        Dim i As Integer                                                        'ループインデックス
        Dim rc1 As Integer                                                      'ループスタートインデックス
        Dim rc2 As Integer                                                      'ループエンドインデックス
        Dim strErrMsg As String

        Try
            '戻り変数/エラーメッセージの初期化
            strMsg = ""
            strStatus = ""

            If lstListView.Items.Count.Equals(0) Then

                MessageBox.Show("メールが選択されていません。" & vbCrLf & "対象のメールを選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            End If

            'マウスカーソルを砂時計にする。
            Cursor.Current = Cursors.WaitCursor

            '処理中はフォームをクリックされないように設定する
            Me.Enabled = False

            Dim strUIDL As String
            Dim strMsgID As String

            Dim blResult As Boolean = NAAP02.NAAPC1.NAAPC1_SelectMail_SelectSW_Set(intResult, strMsg)
            If blResult = False Then

                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                'エラーメッセージの編集
                strStatus = "NAAG43(NAAPC1_SelectMail_SelectSW_Set)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                  " Code=" & intResult & vbCrLf & _
                                                  " Reason=" & strMsg

                'エラーメッセージの表示
                MessageBox.Show(strStatus, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                '処理を終了する
                Exit Sub
            End If

            rc1 = 0
            rc2 = lstListView.Items.Count - 1

            For i = rc1 To rc2
                If lstListView.Items(i).Selected = True Then
                    strUIDL = lstListView.Items(i).SubItems(8).Text
                    strMsgID = lstListView.Items(i).SubItems(9).Text
                    ' SubItems(9) is the hidden type code column. One selected row with code "41",
                    ' "51" or "52" stops the whole delete before that row's UIDL is passed on.
                    If strMsgID.Equals("41") Or strMsgID.Equals("51") Or strMsgID.Equals("52") Then
                        'フォームが入力できるように設定する
                        Me.Enabled = True

                        'マウスカーソルを元に戻す
                        Cursor.Current = Cursors.Default

                        MessageBox.Show("「ﾃﾞｰﾀ送信情報・送信結果」は削除できません。" & vbCrLf & "再度、正しい削除対象の情報を選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    blResult = NAAP02.NAAPC1.NAAPC1_RcvMail_SelectSW_Set(strUIDL, intResult, strMsg)

                    If blResult = False Then

                        'フォームが入力できるように設定する
                        Me.Enabled = True

                        'マウスカーソルを元に戻す
                        Cursor.Current = Cursors.Default

                        ' The not-found text is singled out here just as in the receive path, so a
                        ' stale list is reported as a warning rather than an error.
                        If strMsg.Equals("選択されたメール情報が「メール選択受信一覧データセット」に存在しません。" & vbCrLf & "［一覧表示］ボタンをクリックし、正しいメール情報を取得してください。") = True Then
                            MessageBox.Show("選択されたメール情報が「メール選択受信一覧データセット」に存在しません。" & vbCrLf & "［一覧表示］ボタンをクリックし、正しいメール情報を取得してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            'エラーメッセージの編集
                            strStatus = "NAAG43(NAAPC1_RcvMail_SelectSW_Set)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                              " Code=" & intResult & vbCrLf & _
                                                              " Reason=" & strMsg

                            'エラーメッセージの表示
                            MessageBox.Show(strStatus, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        '処理を終了する
                        Exit Sub
                    End If
                End If
            Next

            Dim strSelectSW As String
            Dim intCount As Integer = 0
            rc1 = 0
            rc2 = NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
            For i = rc1 To rc2
                strSelectSW = NAAP02.NAAPC1.dtbMailRcvList.Rows(i).Item("strSelectSW")
                If strSelectSW.Equals("1") Then
                    intCount += 1
                End If
            Next

            ' The limits are the same as in the receive path: 0 flagged rows stops, more than 1000
            ' stops, and exactly 1000 is allowed.
            If intCount.Equals(0) Then
                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show("メールが選択されていません。" & vbCrLf & "対象のメールを選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf intCount > 1000 Then
                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show("選択できる最大件数を超えています。" & vbCrLf & "1000件以内で選択してください。", "メール選択受信", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'フォームが入力できるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

            '選択されたデータを削除します。
            If (MessageBox.Show("選択されたデータを削除します。" & vbCrLf & _
                                "削除されたデータは復旧できませんが、よろしいですか？", "メール選択受信", _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)) = Windows.Forms.DialogResult.No Then

                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                ' Reached when the answer is No. The dialog's default button is the second one,
                ' No, so pressing Enter lands here and nothing is deleted; only an explicit Yes
                ' reaches the disable and the delete call below.
                Exit Sub
            End If

            '処理中はフォームをクリックされないように設定する
            Me.Enabled = False

            'マウスカーソルを砂時計にする。
            Cursor.Current = Cursors.WaitCursor


            '==============================================================
            '選択削除開始を画面とログに記録する
            '==============================================================
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択削除処理を開始します。" & vbCrLf
            txtStatus.Refresh()

            '選択削除処理
            Dim blLoginResult As Boolean = NAAP02_MailDel_Proc()

            If g_strTxtStatus <> Nothing Then
                txtStatus.Text = txtStatus.Text & g_strTxtStatus
                txtStatus.Refresh()

                g_strTxtStatus = Nothing
            End If

            ' NAAP02_MailDel_Proc returns a Boolean, as the listing procedure does, and on False
            ' the code and reason are read from g_lngErrCD and g_strErrMsg.
            If (blLoginResult = False) Then
                strErrMsg = "選択削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                                  " Code=" & g_lngErrCD & vbCrLf & _
                                                  " Reason=" & g_strErrMsg

                'フォームが入力できるように設定する
                Me.Enabled = True

                'マウスカーソルを元に戻す
                Cursor.Current = Cursors.Default

                MessageBox.Show(strErrMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            '==============================================================
            '選択削除終了を画面とログに記録する
            '==============================================================
            txtStatus.Text = txtStatus.Text & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択削除処理が終了しました。" & vbCrLf
            ' The end line is added even after a failure, so the status text written on dispose
            ' shows start, any error and end for each run.
            txtStatus.Refresh()

            '削除処理が終了したと言う事でフォームをクリックできるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

        Catch ex As Exception

            'フォームが入力できるように設定する
            Me.Enabled = True

            'マウスカーソルを元に戻す
            Cursor.Current = Cursors.Default

            'エラーメッセージの編集
            strErrMsg = "NAAG43(mnuMailDel)でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                              " Code=" & Err.Number & vbCrLf & _
                                              " Reason=" & Err.Description

            'エラーメッセージの表示
            MessageBox.Show(strErrMsg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub mnuMailExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailExitEnd.Click
        '閉じる/終了メニューを押下された場合、現在のフォームを閉じる
        Me.Close()
    End Sub

    ''' <summary>
    ''' The buttons delegate to the menu handlers, so both entry points go through the same checks,
    ''' dialogs and logging.
    ''' </summary>
    Private Sub cmdMailLists_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMailLists.Click
        '一覧表示/ボタン押下時、メニューの押下アクションと同様のアクションを行う

        Call mnuMailLists_Click(eventSender, eventArgs)
    End Sub

    Private Sub cmdMailRcv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMailRcv.Click
        '選択受信/ボタン押下時、メニューの押下アクションと同様のアクションを行う

        Call mnuMailRcv_Click(eventSender, eventArgs)
    End Sub

    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
        '閉じる/終了ボタンを押下された場合、現在のフォームを閉じる

        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the column that is currently sorted flips its order between ascending and
    ''' descending; clicking any other column makes it the sort column in ascending order. The
    ''' sorter is attached only around Sort and then detached, because a ListView with a sorter set
    ''' sorts items as they are added. That way a new listing keeps its insertion order until a
    ''' header is clicked.
    ''' </summary>
    Private Sub lstListView_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As ColumnClickEventArgs) Handles lstListView.ColumnClick
        'カラムクリック時の並び替えをセット
        Me.lstListView.ListViewItemSorter = lvwColumnSorter

        '現在クリックされている Column かどうか？
        If (eventArgs.Column = lvwColumnSorter.SortColumn) Then
            '現在クリックされている Column の場合は、並び替えを反転する
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If

        Else
            '異なる Column の場合、クリックされた Column を 
            'ソートし、昇順をセットする
            lvwColumnSorter.SortColumn = eventArgs.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        '並び替えの実行
        Me.lstListView.Sort()
        lstListView.Refresh()

        'ListView の並び替えを解除する
        lstListView.ListViewItemSorter = Nothing
    End Sub
End Class

' Lists the CSV exchange-information files found in strCsvOutPath, and for the selected rows
' either deletes the files or turns each one into an outgoing mail. Load fills the list view,
' reading each file's header through ControlRecordReadCsvH. cmdMakeMail_Click first loads the size
' limit and subject through DateDenbnSBT_Set, then calls CreateCsvToMail for each row and, when
' that succeeds, FileMove31 to move the CSV aside. CreateCsvToMail builds a per-mail folder
' holding the zipped, optionally encrypted CSV and the header text files, advances the numbering
' table and adds a mail-table row. The result column (○ or ×) is the shared state that blocks
' repeat mailing and deletion.
Imports System.IO
Imports System.Text

Friend Class NAAG31
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Character-code checker that CreateCsvToMail uses to scan each CSV before it is packed.
    ''' </summary>
    Private Qcb011 As New Qsec.QCB01

    ''' <summary>
    ''' Filled only by DateDenbnSBT_Set and Nothing until then, so cmdMakeMail_Click must call
    ''' DateDenbnSBT_Set before any CreateCsvToMail reads index 0 (size limit) or index 1 (subject).
    ''' </summary>
    Private m_StrDateDenbSbt As Object()            '添付ファイルの制限サイズおよびmimeヘッダー件名

    ''' <summary>
    ''' Builds the list with one row for each *.csv in strCsvOutPath whose header
    ''' ControlRecordReadCsvH accepts; rejected files are skipped without a message. Any trapped
    ''' error shows a Code/Reason box and keeps the rows already added.
    ''' </summary>
    Private Sub NAAG31_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intCount As Integer
        Dim strMsg As String
        Dim strCsvTitle As String
        Dim strWork As String
        Dim strFileName As String
        Dim strFilePath As String
        Dim lstItem As System.Windows.Forms.ListViewItem

        strMsg = ""
        strCsvTitle = ""
        strWork = ""
        strFileName = ""
        strFilePath = ""

        ' Centres the form on the primary screen; for a 1920-pixel-wide screen and an 800-pixel
        ' form, Left = (1920 - 800) / 2 = 560.
        Me.Left = CType((((Screen.PrimaryScreen.Bounds.Width) - (Me.Width)) / 2), Integer)
        Me.Top = CType((((Screen.PrimaryScreen.Bounds.Height) - (Me.Height)) / 2), Integer)

        '日付を表示
        _sbStatusBar_Panel2.Text = DateTime.Now.ToString("yyyy/MM/dd")
        _sbStatusBar_Panel3.Text = DateTime.Now.ToString("HH:mm")

        On Error GoTo NAAG31_Err

        '参照先 表示
        frameSansyo.Text = "参照先　" & strCsvOutPath

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '一覧クリア
        lstListView.Items.Clear()
        With lstListView
            .Columns.Clear()

            ' Column 0 has width 0 and holds the full path, which delete and mail creation read
            ' back from SubItems(0) without the user seeing it.
            .Columns.Add("", "", 0)
            .Columns.Add("処理結果", 76, HorizontalAlignment.Center)
            .Columns.Add("", "ﾌｧｲﾙ名", 110)
            .Columns.Add("", "作成日", 165)
            .Columns.Add("ﾌｧｲﾙｻｲｽﾞ  ", 93, HorizontalAlignment.Right)
            .Columns.Add("", "ﾃﾞｰﾀ種別", 78)
            .Columns.Add("", "ﾃﾞｰﾀ種別名称", 286)
            .Columns.Add("", "処理対象年月", 110)

        End With

        '初期処理
        If Not strCsvOutPath = "" Then
            Dim dirInfo As New DirectoryInfo(strCsvOutPath)
            Dim FilesCsv() As IO.FileInfo = dirInfo.GetFiles("*.csv")
            For intCount = 0 To FilesCsv.Length - 1
                ' g_VersionTbl is resized to one slot per file index, whether or not that file's
                ' header is accepted.
                ReDim Preserve g_VersionTbl(intCount)
                '交換情報を読み込む
                If ControlRecordReadCsvH(FilesCsv(intCount).FullName, strWork, strCsvTitle, strFilePath) = True Then
                    lstItem = lstListView.Items.Add("")

                    With lstItem
                        ' Inserting at indexes 0 to 7 pushes the blank text given to Items.Add to
                        ' the end, so the indexes used elsewhere (0 path, 1 result, 2 name, 5 data
                        ' type) match these inserts.
                        .SubItems.Insert(0, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, FilesCsv(intCount).FullName))
                        .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
                        .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, FilesCsv(intCount).Name))
                        .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CType(FilesCsv(intCount).CreationTime, String)))
                        ' The pattern adds thousands separators, so 1234567 bytes shows as
                        ' 1,234,567, and a zero-byte file shows 0.
                        .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Format(FilesCsv(intCount).Length, "###,###,###,###,##0")))

                        .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strCsvTitle))

                        .SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFilePath)) 'ﾃﾞｰﾀ種別名称
                        ' Takes the first four and the last two characters of strWork, so '123456'
                        ' shows as '1234年56月'.
                        .SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Strings.Left(strWork, 4) & "年" & Strings.Right(strWork, 2) & "月"))

                        ' Every accepted row starts selected, so pressing the mail button at once
                        ' processes all listed files.
                        .Selected = True
                    End With
                End If
            Next
            '一覧書き込み

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Focus moves to the mail button so the preselected rows can be processed straight
            ' away.
            cmdMakeMail.Select()

            ' With no files and intMessageShowK = 1, the flag is reset and the form ends itself
            ' through DialogResult (Dispose during Load fails the caller's ShowDialog).
            If lstListView.Items.Count = 0 And intMessageShowK = 1 Then
                intMessageShowK = 0
                DialogResult = DialogResult.Cancel
                Exit Sub
            End If
        End If

        Exit Sub
        '------------------------------------------------------------------------------------
        '   エラー処理
        '------------------------------------------------------------------------------------
NAAG31_Err:
        strMsg = "NAAG31(NAAG31_Load)でエラーが発生しました。" & vbCrLf _
                    & vbCrLf _
                    & " Code=" & Err.Number & vbCrLf _
                    & " Reason=" & Err.Description
        MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)

    End Sub

    Private Sub NAAG31_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub cmdExitEnd_Click(sender As Object, e As EventArgs) Handles cmdExitEnd.Click
        '終了処理
        Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected files from disk and from the list, and refuses the whole request if any
    ''' selected row is already marked ○.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Dim intI As Integer
        Dim strMsgChoiceNo As String
        Dim strMsgNumFile As String
        Dim strMsgDeleteFile As String
        Dim strMsgDeleteCheck As String
        Dim blnResult As Boolean
        Dim strMsgErrorCheck As String
        Dim intCount As Integer
        Dim intErrCode As Integer
        Dim strErrReason As String
        Dim msgret As Microsoft.VisualBasic.MsgBoxResult

        '初期処理
        strErrReason = ""

        'メッセージ
        strMsgChoiceNo = "選択された交換情報ファイル（"
        strMsgNumFile = "交換情報ファイル（"
        strMsgDeleteFile = "件）を削除します。よろしいですか？"
        strMsgDeleteCheck = "）の削除に失敗しました。"
        blnResult = True
        intCount = 0

        On Error GoTo cmdDelete_Click_Err

        '選択チェック
        If lstListView.SelectedItems.Count = 0 Then
            MsgBox("交換情報ファイルが選択されていません。" & vbCrLf & "交換情報ファイルを選択して下さい。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        Else
            'メール作成済みチェック
            For intI = 0 To lstListView.SelectedItems.Count - 1
                ' SubItems(1) is the result column; cmdMakeMail_Click sets ○ there once a mail has
                ' been registered for that file.
                If lstListView.SelectedItems.Item(intI).SubItems(1).Text = "○" Then
                    MsgBox("選択されている交換情報ファイルはメール作成済（処理結果：○）です。" & vbCrLf & _
                           "削除できません。再度、選択して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next intI
            '削除確認
            msgret = MsgBox(strMsgChoiceNo & lstListView.SelectedItems.Count.ToString() & strMsgDeleteFile, MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)
            If msgret = MsgBoxResult.Yes Then
                ' SelectedItems shrinks as each deleted row is removed, so intCount, not intI,
                ' indexes the next unprocessed selected row. A success removes that row and the
                ' next one slides into the same index; a failure moves intCount past it. Example
                ' with A, B, C selected and B failing: A is removed (B is now at 0), B fails
                ' (intCount becomes 1), then C at index 1 is removed.
                For intI = 0 To lstListView.SelectedItems.Count - 1
                    '削除
                    If lstListView.SelectedItems.Count = intCount Then
                        Exit For
                    End If
                    ' FileDelete reports failure through its return value and its ByRef code and
                    ' reason, which go into the message below.
                    blnResult = FileDelete(lstListView.SelectedItems.Item(intCount).SubItems(0).Text, intErrCode, strErrReason)
                    If blnResult = False Then
                        '削除に失敗
                        MsgBox(strMsgNumFile & lstListView.SelectedItems.Item(intCount).SubItems(2).Text & strMsgDeleteCheck & _
                                vbCrLf & "Code = " & intErrCode & vbCrLf & "Reason = " & strErrReason, MsgBoxStyle.Exclamation, Me.Text)
                        intCount = intCount + 1
                    Else
                        '一覧から削除
                        lstListView.Items.Remove(lstListView.SelectedItems.Item(intCount))
                    End If
                Next intI
                '全スイッチをオフ
                For intI = 0 To lstListView.Items.Count - 1
                    lstListView.Items.Item(intI).Selected = False
                Next intI
            Else
                Exit Sub
            End If
        End If

        '完了表示
        MsgBox("削除処理が終了しました。", MsgBoxStyle.Information, Me.Text)

        Exit Sub
        '------------------------------------------------------------------------------------
        '   エラー処理
        '------------------------------------------------------------------------------------
cmdDelete_Click_Err:
        strMsgErrorCheck = "NAAG31(cmdDelete_Click)でエラーが発生しました。" & vbCrLf _
                    & vbCrLf _
                    & " Code=" & Err.Number & vbCrLf _
                    & " Reason=" & Err.Description
        MsgBox(strMsgErrorCheck, MsgBoxStyle.Critical, Me.Text)

    End Sub


    ''' <summary>
    ''' Creates a mail for each selected row in turn. It stops early on an unexpected error (-2), on
    ''' a file-move failure, or on a numbering-table failure (-3, after which the form has already
    ''' been closed).
    ''' </summary>
    Private Sub cmdMakeMail_Click(sender As Object, e As EventArgs) Handles cmdMakeMail.Click

        Dim intI As Integer
        Dim intResult As Integer
        Dim intErrCode As Integer
        Dim strErrReason As String
        Dim strWork As String
        Dim strFilepath As String
        Dim strFilename As String
        Dim strMsgErrorCheck As String
        Dim strMsgFile As String
        Dim strMsg As String

        '初期処理
        strMsgFile = "交換情報ファイル（"
        strMsg = "）のI/Oエラーが発生しました。" + vbCrLf + "メール作成を中止します"
        intResult = 0
        intErrCode = 0
        strErrReason = ""
        strWork = ""
        strFilepath = ""
        strFilename = ""
        strMsgErrorCheck = ""

        On Error GoTo cmdMakeMail_Click_Err

        '選択チェック
        If lstListView.SelectedItems.Count = 0 Then
            MsgBox("交換情報ファイルが選択されていません。" & vbCrLf & "交換情報ファイルを選択して下さい。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        Else
            'メール作成済みチェック
            For intI = 0 To lstListView.SelectedItems.Count - 1
                If lstListView.SelectedItems.Item(intI).SubItems(1).Text = "○" Then
                    MsgBox("選択されている交換情報ファイルはメール作成済（処理結果：○）です。" & vbCrLf & _
                           "メール作成できません。再度、選択して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next intI

            '電文種別設定
            If Not DateDenbnSBT_Set() Then
                MsgBox("電文種別設定が誤っています。" & vbCrLf & "ﾃﾞｰﾀ送信電文作成できません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The form stays disabled while rows are processed; READ_END and the error handler
            ' enable it again.
            Me.Enabled = False
            Cursor = Cursors.WaitCursor

READ_Mail:
            '添付ファイル読込み
            For intI = 0 To lstListView.SelectedItems.Count - 1
                ' Column 5 is the data type, column 0 the full path and column 2 the bare file
                ' name.
                strWork = lstListView.SelectedItems.Item(intI).SubItems(5).Text
                strFilepath = lstListView.SelectedItems.Item(intI).SubItems(0).Text
                strFilename = lstListView.SelectedItems.Item(intI).SubItems(2).Text

                'メール登録
                intResult = CreateCsvToMail(strWork, strFilepath, strFilename, intErrCode, strErrReason)
                ' -1 is a checked refusal that CreateCsvToMail has already explained to the user,
                ' so the row is marked × and the next row is tried.
                If intResult = -1 Then
                    lstListView.SelectedItems.Item(intI).SubItems(1).Text = "×"
                ElseIf intResult = -2 Then
                    ' -2 is an unexpected error whose mail folder CreateCsvToMail has already
                    ' removed; the row is marked × and the rest of the selection is skipped.
                    MsgBox("［取込］処理でエラーが発生しました。" & vbCrLf & "Code = " & intErrCode & vbCrLf & "Reason = " & strErrReason, MsgBoxStyle.Exclamation, Me.Text)
                    lstListView.SelectedItems.Item(intI).SubItems(1).Text = "×"
                    GoTo READ_END
                ElseIf intResult = 0 Then
                    '正常に作成できた場合、その該当ファイルをフォルダに移動する
                    If FileMove31(strCsvOutPath, strFilename, intErrCode, strErrReason) = True Then
                        lstListView.SelectedItems.Item(intI).SubItems(1).Text = "○"
                    Else
                        MsgBox(strMsgFile & strFilename & strMsg & vbCrLf & "Code = " & intErrCode & vbCrLf & "Reason = " & strErrReason, MsgBoxStyle.Exclamation, Me.Text)
                        ' The mail is already registered at this point, so the row is still marked
                        ' ○, which keeps it from being mailed or deleted again from this list.
                        lstListView.SelectedItems.Item(intI).SubItems(1).Text = "○"
                        GoTo READ_END
                    End If
                ElseIf intResult = -3 Then
                    '再度、新規メール登録メニューを選択する
                    Exit Sub
                End If
            Next intI

READ_END:
            '全スイッチをオフ
            For intI = 0 To lstListView.Items.Count - 1
                lstListView.Items.Item(intI).Selected = False
            Next intI

            Me.Enabled = True
            Cursor = Cursors.Default

            '完了メッセージ表示
            MsgBox("メール作成処理が終了しました。", MsgBoxStyle.Information, Me.Text)

        End If

        Exit Sub
        '------------------------------------------------------------------------------------
        '   エラー処理
        '------------------------------------------------------------------------------------
cmdMakeMail_Click_Err:
        ' The error path restores the form and cursor itself, because the normal restore at
        ' READ_END is skipped.
        Me.Enabled = True
        Cursor = Cursors.Default
        strMsgErrorCheck = "NAAG31(cmdMakeMail_Click)でエラーが発生しました。" & vbCrLf _
                    & vbCrLf _
                    & " Code=" & Err.Number & vbCrLf _
                    & " Reason=" & Err.Description
        MsgBox(strMsgErrorCheck, MsgBoxStyle.Critical, Me.Text)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The date panel is rewritten only when the day changes; the time panel is rewritten on
        ' every tick.
        If DateTime.Now.ToString("yyyy/MM/dd") <> _sbStatusBar_Panel2.Text Then
            _sbStatusBar_Panel2.Text = DateTime.Now.ToString("yyyy/MM/dd")
        End If
        _sbStatusBar_Panel3.Text = DateTime.Now.ToString("HH:mm")

    End Sub

    ''' <summary>
    ''' Shown runs after Load; the DialogResult test skips the message when Load has already ended
    ''' the form with Cancel.
    ''' </summary>
    Private Sub NAAG31_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim strMsgErrorCheck As String = ""

        On Error GoTo NAAG31_Shown_Err

        If lstListView.Items.Count = 0 And DialogResult = DialogResult.None Then
            MsgBox("該当する交換情報ファイルは存在しません。", MsgBoxStyle.Exclamation, Me.Text)
        End If
        Exit Sub
        '------------------------------------------------------------------------------------
        '   エラー処理
        '------------------------------------------------------------------------------------
NAAG31_Shown_Err:
        strMsgErrorCheck = "NAAG31(NAAG31_Shown)でエラーが発生しました。" & vbCrLf _
                    & vbCrLf _
                    & " Code=" & Err.Number & vbCrLf _
                    & " Reason=" & Err.Description
        MsgBox(strMsgErrorCheck, MsgBoxStyle.Critical, Me.Text)

    End Sub

    'CSVファイルを読み込んでメール登録
    Private Function CreateCsvToMail(ByVal txtDataSbt As String, ByVal strFilepath As String, _
                                     ByVal txtDataFile As String, ByRef intErrCode As Integer, _
                                     ByRef strErrReason As String) As Integer

        ' Returns 0 when the mail folder and table row are created, and -1 after a checked refusal
        ' already shown to the user. It returns -3 when the numbering table cannot be updated, and
        ' -2 from Err_Proc with intErrCode and strErrReason set. The checks run in order:
        ' existence, single-byte name, reserved name, forbidden name characters, zero length,
        ' content scan. No mail folder is made before all of them pass.
        Dim objFS As New Scripting.FileSystemObject
        Dim wrtStream As Object             '//スクリプトの参照設定
        Dim strCsvPath As String            'CSVファイルパス
        Dim intFileErr As Integer
        Dim objCheck As New NDL10.CheckSendFile
        Dim strSubject As String            '件名
        Dim KbInSisin As Integer            '使用禁止文字ログ出力用
        Dim strMsgErrorCheck As String
        Dim strWork As String               '作業用
        Dim intReadCount As Integer         'ファイルカウント
        Dim busiDateTime As DateTime
        Dim strLogFile As String            '履歴管理フォルダ
        Dim strConvFolder As String         'Conv Folder
        Dim strWFFolder As String           'Work Files Folder
        Dim strKanriNo As String            '要求文作成時にシステム用に作成する管理No
        Dim blnResult As Boolean
        Dim strConvFile As String
        Dim strZipFile As String            '圧縮物ファイル名
        Dim strEncDataFile As String        '暗号化圧縮物ファイル
        Dim strEncErrReason As String
        Dim strErrorCheck As String         '異常処理チェック
        Dim KbInKaigyo As Integer           '改行以外の制御コードログ出力用
        Dim intResult As Integer
        Dim encresutl As Integer
        Dim udtMailTbl As N0010MAILTBL      'メールテーブル
        Dim msgret As Microsoft.VisualBasic.MsgBoxResult
        Dim rtn As Boolean
        Dim arrFiles() As String

        Dim buffer As New StringBuilder(1024)

        strCsvPath = ""
        strSubject = ""
        strMsgErrorCheck = ""
        strWork = ""
        strLogFile = ""
        strConvFolder = ""
        strWFFolder = ""
        strKanriNo = ""
        strConvFile = ""
        strZipFile = ""
        strEncDataFile = ""
        strEncErrReason = ""
        strErrorCheck = ""

        '変数初期化
        intFileErr = 0
        KbInSisin = 0
        KbInKaigyo = 0
        intResult = 0
        intReadCount = 0

        CreateCsvToMail = 0
        intErrCode = 0
        strErrReason = ""

        On Error GoTo Err_Proc

        '初期処理
        udtMailTbl = New N0010MAILTBL

        Dim objOcx As New NDL020.NDLC020

        Me.Cursor = Cursors.WaitCursor

        'CSVファイルチェック
        If System.IO.File.Exists(strFilepath) = False Then
            MsgBox("指定されたファイルが存在しません。" & vbCrLf & "正しいファイルを選択してください。", MsgBoxStyle.Exclamation, Me.Text)
            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        'ファイル名に全角チェック
        If Len(txtDataFile) <> Encoding.Default.GetByteCount(txtDataFile) Then
            strErrorCheck = "ﾌｧｲﾙ名に全角文字があります。" & vbCrLf & vbCrLf & "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(strErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        'Edt-Com用ログファイルのチェック
        If LCase(txtDataFile) = "cv_err.log" Then
            strErrorCheck = "指定されたﾌｧｲﾙ名'cv_err.log'は使用できません。" _
                                 & vbCrLf & vbCrLf _
                                 & "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(strErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        'ファイル名禁止文字チェック
        If NAAP01_TempFileNameCheck_Proc(txtDataFile) = False Then
            strErrorCheck = "ﾌｧｲﾙ名に使用できない文字があります。" _
                                 & vbCrLf & vbCrLf _
                                 & "正しいﾌｧｲﾙ名を選択して下さい。"
            MsgBox(strErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        '0バイトあるかの判定
        If FileLen(strFilepath) = 0 Then
            MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

ReReadFile:
        'CSVファイル読込む
        intFileErr = Qcb011.GetCharacterCode03(strFilepath, 2, KbInSisin, strMsgErrorCheck)
        If intFileErr <> 0 Then

            MsgBox("指定ファイル(" & txtDataFile & ")でエラーが発生しました。" & vbCrLf _
                 & " Code=" & intFileErr & vbCrLf _
                 & " Reason=" & strMsgErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function

        End If

        If KbInSisin <> 0 Then
            Dim strInSisin As String
            strInSisin = ""
            If KbInSisin = 1 Then
                strInSisin = "ＢＯＭ"
            ElseIf KbInSisin = 2 Then
                strInSisin = "ＥＳＣ"
            ElseIf KbInSisin = 3 Then
                strInSisin = "クエスチョンマーク"
            End If

            '指定ファイルに使われてる禁止文字の確認
            intFileErr = MsgBox("指定ファイル(" & txtDataFile & ")に使用禁止文字(" & strInSisin & ")を検出しました。" & vbCrLf _
                              & "作成されたファイルの内容をご確認ください。" & vbCrLf & vbCrLf _
                              & "処理を中断してもよろしいですか？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                              Me.Text)
        End If

        If intFileErr = vbYes Then
            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        'ファイル名管理
        arrFiles = Split(txtDataFile, ".")
        txtDataFile = arrFiles(0)

        'ファイル名チェック
        If txtDataFile = Nothing Then
            strErrorCheck = "指定されたﾌｧｲﾙ名がNullです。" _
                                 & vbCrLf & vbCrLf _
                                 & "送信するﾌｧｲﾙ名を'DATA.csv'とします。"
            MsgBox(strErrorCheck, MsgBoxStyle.Information, Me.Text)
        ElseIf Len(txtDataFile) > 8 Then
            strErrorCheck = "指定されたﾌｧｲﾙ名が８桁を超えています。" _
                                 & vbCrLf & vbCrLf _
                                 & "送信するﾌｧｲﾙ名を'" & Mid(txtDataFile, 1, 8) & ".csv'とします。"
            MsgBox(strErrorCheck, MsgBoxStyle.Information, Me.Text)
            txtDataFile = Mid(txtDataFile, 1, 8) & ".csv"

        Else
            txtDataFile = txtDataFile & ".csv"
        End If

        'データ種別チェック
        If txtDataSbt = "???" Then

            '追加確認メッセージ表示
            msgret = MsgBox("データ種別が誤っています。" & vbCrLf & vbCrLf _
                       & "登録してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                       Me.Text)
            ' Yes goes on with the data type exactly as given; it is stored unchanged in the table
            ' row.
            If msgret = MsgBoxResult.Yes Then

            Else
                '処理を中断
                CreateCsvToMail = -1
                Exit Function
            End If
        End If

        '一意のキーを取得
        rtn = NAAP01_KakuNo_Get(strKanriNo, KbInSisin, strMsgErrorCheck)
        If rtn = False Then
            MsgBox("管理番号テーブルでエラーが発生しました。" & vbCrLf & vbCrLf _
                    & " Code=" & KbInSisin & vbCrLf _
                    & " Reason=" & strMsgErrorCheck, MsgBoxStyle.Critical, Me.Text)
            CreateCsvToMail = -1
            Exit Function
        End If

        '制御項目読込
        strCsvPath = My.Application.Info.DirectoryPath & "\FileS\Work\ErrorList.csv"

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '日付取得
        busiDateTime = Now()

        '添付ファイルTemp作成
        strLogFile = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & strKanriNo
        strConvFolder = strLogFile & "\Files\"
        strWFFolder = strLogFile & "\WorkFiles\"

        On Error Resume Next

        ' GetFolder succeeds only when the folder already exists, so Err.Number = 0 means the key
        ' was used before; End then stops the whole program instead of reusing the folder.
        Call objFS.GetFolder(strLogFile)              '履歴管理フォルダの取得
        If Err.Number = 0 Then
            MsgBox("すでに同一整理番号のフォルダが存在します。" _
                           & vbCrLf & vbCrLf _
                           & "データベースとの整合性のため、伝送通信ソフトを終了します。", MsgBoxStyle.Critical, Me.Text)
            End
        End If

        On Error GoTo Err_Proc

        ' Creating Files\ also creates every missing parent, including the mail folder itself,
        ' which is why later failures delete that whole folder. The trailing backslash makes the
        ' last part count as a directory.
        blnResult = MakeSureDirectoryPathExists(strConvFolder)
        If blnResult = False Then
            strErrorCheck = "フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" _
                                & vbCrLf _
                                & " Code=" & Err.LastDllError & vbCrLf _
                                & " Reason=" & strConvFolder & "フォルダが作成できません。"
            MsgBox(strErrorCheck, MsgBoxStyle.Critical, Me.Text)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        blnResult = MakeSureDirectoryPathExists(strWFFolder)
        If blnResult = False Then
            strErrorCheck = "フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" _
                                & vbCrLf _
                                & " Code=" & Err.LastDllError & vbCrLf _
                                & " Reason=" & strWFFolder & "フォルダが作成できません。"
            MsgBox(strErrorCheck, MsgBoxStyle.Critical, Me.Text)

            Call objFS.DeleteFolder(strLogFile, True)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        ' Zip and Conv are shared work folders. They are emptied of subfolders and files so that
        ' only the file copied next is packed. A wildcard that matches nothing raises, so errors
        ' are ignored here.
        On Error Resume Next
        Call objFS.DeleteFolder(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*", True)

        Call objFS.DeleteFile(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*", True)

        Call objFS.DeleteFolder(My.Application.Info.DirectoryPath & "\System\Temp\Conv\*.*", True)

        Call objFS.DeleteFile(My.Application.Info.DirectoryPath & "\System\Temp\Conv\*.*", True)
        On Error GoTo Err_Proc

        '末端添付名（手入力対応）
        strConvFile = My.Application.Info.DirectoryPath & "\System\Temp\Conv\" & txtDataFile
        Call objFS.CopyFile(strFilepath, strConvFile)

        'ZIP作成とCSV添付処理
        strZipFile = strWFFolder & System.IO.Path.GetFileNameWithoutExtension(txtDataFile) & ".zip"
        intResult = objOcx.ArchivePackFilesZip(strConvFile, strZipFile, My.Application.Info.DirectoryPath & "\System\Temp\Zip\", 0)
        If intResult <> 0 Then
            strErrorCheck = "ファイル圧縮ＤＬＬ(NDL020.DLL)でエラーが発生しました。" & vbCrLf & " Reason=" & objOcx.OutPut
            MsgBox(strErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

            '添付ファイル削除
            Call objFS.DeleteFolder(strLogFile, True)

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        'ファイルサイズチェック
        If Val(m_StrDateDenbSbt(0)) = 0 Then
            '制限なし
        Else
            If FileLen(strZipFile) > Val(m_StrDateDenbSbt(0)) Then
                strErrorCheck = "添付ファイルの圧縮後のサイズが上限を超えています。" _
                                 & vbCrLf _
                                 & "圧縮後の最大サイズは、" & m_StrDateDenbSbt(0) & "ﾊﾞｲﾄまでです。" _
                                 & vbCrLf _
                                 & vbCrLf _
                                 & "再度、添付ファイルの指定を行ってください。"
                MsgBox(strErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

                '添付ファイル削除
                Call objFS.DeleteFolder(strLogFile, True)

                '処理を中断
                CreateCsvToMail = -1
                Exit Function
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '暗号化スイッチ=1（暗号化）の場合
        If g_lngEncSW = "1" Then
            '出力ファイル作成
            strEncDataFile = strConvFolder & System.IO.Path.GetFileNameWithoutExtension(txtDataFile) & ".zip"

            '暗号化処理
            encresutl = EncryptProc(strZipFile, strEncDataFile, g_strEncPassword, strEncErrReason)

            If encresutl <> 0 Then
                If g_strAESFlag.Equals("1") Then
                    strErrorCheck = "暗号化ＤＬＬ(NDL050.DLL)でエラーが発生しました。" & vbCrLf & " Reason=" & strEncErrReason
                Else
                    strErrorCheck = "暗号化ＤＬＬ(NDL040.DLL)でエラーが発生しました。" & vbCrLf & " Reason=" & strEncErrReason
                End If
                MsgBox(strErrorCheck, MsgBoxStyle.Exclamation, Me.Text)

                '添付ファイル削除
                Call objFS.DeleteFolder(strLogFile, True)

                '処理を中断
                CreateCsvToMail = -1
                Exit Function
            End If

        Else
            strEncDataFile = strConvFolder & System.IO.Path.GetFileNameWithoutExtension(txtDataFile) & ".zip"

            '暗号化なしの場合はそのままコピー
            objFS.CopyFile(strZipFile, strEncDataFile, True)
        End If

        '件名文作成
        wrtStream = objFS.CreateTextFile(strLogFile & "\Subject.txt", True)
        wrtStream.WriteLine(m_StrDateDenbSbt(1))
        wrtStream.Close()

        '送信元
        wrtStream = objFS.CreateTextFile(strLogFile & "\from.txt", True)
        wrtStream.WriteLine(g_strUserID & "@" & g_strKDomain)
        wrtStream.Close()

        ''送信先
        wrtStream = objFS.CreateTextFile(strLogFile & "\to.txt", True)
        wrtStream.WriteLine(g_strKUserName & "@" & g_strKDomain)
        wrtStream.Close()

        '日付取得
        wrtStream = objFS.CreateTextFile(strLogFile & "\date.txt", True)

        ' The invariant culture gives English day and month names; the offset is fixed text and is
        ' not taken from the machine's time zone.
        wrtStream.WriteLine(busiDateTime.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo))

        wrtStream.Close()

        '追加ヘッダー txt作成
        wrtStream = objFS.CreateTextFile(strLogFile & "\headerad.txt", True)
        ' Writes characters 2 to 11 of the user ID, then the key, then ',00001'; for example, user
        ' ID 'X1234567890' gives 'X-IFArea: 1234567890<key>,00001'.
        wrtStream.WriteLine("X-IFArea: " & Mid(g_strUserID, 2, 10) & strKanriNo & ",00001")
        wrtStream.Close()

        'body.txt作成
        wrtStream = objFS.CreateTextFile(strLogFile & "\body.txt", True)
        wrtStream.WriteLine("")
        wrtStream.Close()

        '一意のキーを更新
        rtn = NAAP01_KakuNo_Let(1, KbInSisin, strMsgErrorCheck)
        If rtn = False Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            strErrorCheck = "整理番号テーブルが更新できません。" _
                                & vbCrLf _
                                & "再度、新規ﾒｰﾙ登録を行って下さい。" _
                                & vbCrLf _
                                & " Code=" & KbInSisin & vbCrLf _
                                & " Reason=" & strMsgErrorCheck
            MsgBox(strErrorCheck, MsgBoxStyle.Critical, Me.Text)

            Call objFS.DeleteFolder(strLogFile, True)

            '処理を中断
            CreateCsvToMail = -3
            Me.Close()
            Exit Function
        End If

        'データベース書き込み
        With udtMailTbl  'メールテーブル

            ' The same key fills both number fields, and the date text matches date.txt because
            ' both come from busiDateTime.
            .strTblKakuNo = strKanriNo               '確定番号
            .strTblSeirNo = strKanriNo               '整理番号
            .dteTblSrDate = busiDateTime

            ' '21' is the same code that DateDenbnSBT_Set selects its size limit and subject by.
            .strTblDenbnSbt = "21"
            .strTblDeleteNo = ""
            .strTblAnserKbn = "1"

            .strTblNewMailKbn = "●"

            .strTblSubject = "Transmit DataSend"         '件名
            .strTblParameter = " "

            .strTblDate = busiDateTime.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo)          '発信日付
            .strTblFrom = g_strUserID & "@" & g_strKDomain   'FROM
            .strTblTo = g_strKUserName & "@" & g_strKDomain     'TO

            .strTblTextSubject = ""                         'テキスト件名
            .strTblText = ""                                'テキスト
            .lngTblFileNum = 1                              '添付ファイル数

            .strTblAddFileNm = txtDataFile            '添付ファイル名【最大】
            .strTblDataSbt = txtDataSbt               'データ種別
            .strTblNGErrorCD = ""                           'データ不備エラーコード
            .strTblSinsaYM = ""                             '審査年月
            .lngTblSinsaFileNum = 0                         '審査ファイル数
            .strTblIFContactURL = ""                        'I/F用連絡URL
        End With

        rtn = NAAP01_DensoTbl_Add(udtMailTbl, KbInSisin, strMsgErrorCheck)

        If rtn = False Then

            strErrorCheck = "新規メール作成でデータベース書き込みエラーが発生しました。" _
                                  & vbCrLf & "再度、データ作成を実行して下さい。" _
                                  & vbCrLf _
                                  & vbCrLf _
                                  & " Code=" & KbInSisin & vbCrLf _
                                  & " Reason=" & strMsgErrorCheck
            MsgBox(strErrorCheck, MsgBoxStyle.Critical, Me.Text)

            ' When the add reports code -2 the mail folder is kept; for any other code it is
            ' deleted.
            If KbInSisin <> -2 Then
                Call objFS.DeleteFolder(strLogFile, True)
            End If

            '処理を中断
            CreateCsvToMail = -1
            Exit Function
        End If

        CreateCsvToMail = 0

        Exit Function

Err_Proc:
        CreateCsvToMail = -2
        intErrCode = Err.Number
        strErrReason = Err.Description
        CreateCsvToMail = CreateCsvToMail
        ' A mail folder already made is removed, as on the other failures.
        On Error Resume Next
        If strLogFile <> "" Then objFS.DeleteFolder(strLogFile, True)
        Exit Function

    End Function

    '電文種別の設定
    Private Function DateDenbnSBT_Set() As Boolean

        ' Reads the row for code '21' with N1020_MAILMAKESBT = '1' and stores its size limit and
        ' subject, turning a NULL column into an empty string. Returns False when no row matches
        ' or on any error, including a timeout.
        Dim objADORs As New ADODB.Recordset
        Dim strSQL As String

        On Error GoTo Err_Proc

        '初期処理
        strSQL = ""

        DateDenbnSBT_Set = False

        '電文種別の取得（発信）
        strSQL = "SELECT * FROM N1020_DENBSBTTBL" _
                 & " WHERE (N1020_MAILMAKESBT = '1') AND N1020_DENBNSBT = '21'" _
                 & " ORDER BY N1020_DENBNSBT ASC;"
        objADORs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        If objADORs.EOF = True Then
            objADORs.Close()
            '処理を中断
            DateDenbnSBT_Set = False
            Exit Function
        Else
            ' Index 0 gets the size limit, which CreateCsvToMail reads with Val; index 1 gets the
            ' subject, which is written to Subject.txt.
            ReDim m_StrDateDenbSbt(1)

            m_StrDateDenbSbt(0) = IIf(IsDBNull(objADORs.Fields("N1020_TEMPFILESIZE").Value), "", objADORs.Fields("N1020_TEMPFILESIZE").Value)
            m_StrDateDenbSbt(1) = IIf(IsDBNull(objADORs.Fields("N1020_SUBJECT").Value), "", objADORs.Fields("N1020_SUBJECT").Value)

            objADORs.Close()
            '処理を継続
            DateDenbnSBT_Set = True
            Exit Function
        End If

        '------------------------------------------------------------------------------------
        '   エラー処理
        '------------------------------------------------------------------------------------
Err_Proc:
        ' The error may come before or after Open, so the recordset is closed only when it is
        ' still open.
        If objADORs.State <> ADODB.ObjectStateEnum.adStateClosed Then objADORs.Close()
        '処理を中断
        DateDenbnSBT_Set = False
        Exit Function            'タイムアウトエラーの場合も込

    End Function

    'CSVファイルの移動処理
    Function FileMove31(ByVal strFilepath As String, _
                        ByVal strFileName As String, _
                        ByRef intErrCode As Integer, _
                        ByRef strErrReason As String) As Boolean

        ' Moves strFileName from strFilepath into its ﾒｰﾙ登録済 subfolder, creating that folder on
        ' first use. The new name is a 14-digit yyyyMMddHHmmss stamp, an underscore and the old
        ' name, so 'DATA.csv' becomes '<stamp>_DATA.csv'. Any failure, including a target that
        ' already exists, returns False with the error number and text.
        Dim strNewFileName As String
        Dim strOldName As String
        Dim strMoveName As String
        Dim strMoveCsv As String

        'フォーマットしたファイル名を取得
        strNewFileName = Now().ToString("yyyyMMddHHmmss") & "_" & strFileName

        strOldName = strFilepath & "\" & strFileName '移動元Path
        strMoveName = strFilepath & "\ﾒｰﾙ登録済"

        strMoveCsv = strMoveName & "\" & strNewFileName

        On Error GoTo Err_Proc

        If Directory.Exists(strMoveName) = False Then
            Call Directory.CreateDirectory(strMoveName) 'フォルダ作成
        End If

        'ファイル移動
        Call File.Move(strOldName, strMoveCsv)

        FileMove31 = True
        Exit Function

        '------------------------------------------------------------------------------------
        '   エラー処理
        '------------------------------------------------------------------------------------
Err_Proc:

        FileMove31 = False
        intErrCode = Err.Number
        strErrReason = Err.Description
        Exit Function

    End Function
End Class

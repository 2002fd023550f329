' Exports the files attached to one entry selected on the NAAG01 or NAAG03 list into an output
' folder. On load it copies the selected row's fields from the calling form named in
' g_strFormObjectName, builds the mail folder path from txtDenbnSbt and txtKakuNo, and lists the
' files found there. Each zip is expanded into one row per contained file, with the archive name
' in the third column. Running copies plain files and extracts zips; for user IDs starting with
' "N" launched from NAAG01 with the first option, it extracts into an emptied Temp\Conv folder and
' converts each listed CSV to a .dta file through NIC790_DataConv. The load and the run each
' rebuild the same folder path, so their txtDenbnSbt tests must stay identical.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.IO

Friend Class NAAG25
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled in NAAG25_Load so that index 0 is _optKinou_0 (export to a folder) and index 1 is
    ''' _optKinou_1 (open NAAG50).
    ''' </summary>
    Public optKinou() As System.Windows.Forms.RadioButton

    '要求CSVファイル作成DLL関数
    Private Function NIC790_DataConv(ByVal P_Kbun As String, ByVal P_Moto As String, ByVal P_Saki As String, ByVal P_HokenjyaNo As String, ByVal P_DataSbt As String, ByVal P_SrvKbn As String, ByVal P_UseCrSW As String, ByVal P_BaitaiKbn As String, ByVal P_Hantei31Flg As System.Text.StringBuilder, ByVal P_ErrMsg As System.Text.StringBuilder) As Integer
        ' Passes every argument unchanged to NIC790 and returns its status. cmdGoRun_Click treats
        ' a nonzero status as failure and shows the text written into P_ErrMsg.
        Return NIC790.NIC790_DataConv(P_Kbun, P_Moto, P_Saki, P_HokenjyaNo, P_DataSbt, P_SrvKbn, P_UseCrSW, P_BaitaiKbn, P_Hantei31Flg, P_ErrMsg)
    End Function

    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
        Me.Close()
    End Sub

    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click

        Dim objFSO As New Scripting.FileSystemObject
        Dim objDec As New NDL020.NDLC020
        Dim strDir As String
        Dim strFilNamePS As String
        Dim strMsg As String
        Dim lngSts As Integer
        Dim strWork As String
        Dim strDtaFile As String
        Dim strCsvFileDt As String
        Dim strOutFile As String
        Dim intCnt As Short
        Dim strTmp As String
        Dim strFromFolder As String
        'Zipコピー時に使用
        Dim lngFileSize As Long
        Dim strFromDrive As String
        Dim lngToSpace As Long
        Dim strFlg25 As New System.Text.StringBuilder(1024)
        Dim strOutView As String
        Dim strHanteiKekka As New System.Text.StringBuilder(1)

        ' Any runtime error below jumps to ErrHandler, which re-enables the form and the run
        ' button that were disabled further down.
        On Error GoTo ErrHandler

        ' NAAG50 takes its URL from g_strFormObjectName. The caller's name is put back afterwards,
        ' because the NAAG01 checks below read it on the next run. The dialog is disposed after it
        ' closes.
        If _optKinou_1.Checked = True Then
            strTmp = g_strFormObjectName
            g_strFormObjectName = Me.Name
            NAAG50.ShowDialog()
            NAAG50.Dispose()
            g_strFormObjectName = strTmp
            Exit Sub
        Else
            ' Only the folder-export path needs an output folder. The NAAG50 branch above returns
            ' before this check, which is why choosing option 1 may leave txtOutFile empty.
            If txtOutFile.Text = "" Then
                strMsg = "格納するフォルダが設定されていません 。" & vbCrLf & vbCrLf & _
                         "フォルダ指定を行って下さい。"
                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                strFromFolder = txtOutFile.Text
                ' The form stays disabled while files are copied and extracted. Every exit path
                ' after this point, including ErrHandler, must re-enable both the form and
                ' cmdGoRun.
                Me.Enabled = False
                cmdGoRun.Enabled = False


                ' This test must match the one in NAAG25_Load, or the files listed there would not
                ' be the ones copied here. For example, "22" or "A12" selects
                ' S_Mail\S_<txtKakuNo>\WorkFiles, while "B12" selects R_Mail\R_<txtKakuNo>\Files.
                If txtDenbnSbt.Text = "25" Or txtDenbnSbt.Text = "21" Or txtDenbnSbt.Text = "22" Or _
                   txtDenbnSbt.Text Like "A*" Or txtDenbnSbt.Text Like "C*" Or txtDenbnSbt.Text Like "E*" Or _
                   txtDenbnSbt.Text Like "G*" Or txtDenbnSbt.Text Like "I*" Or txtDenbnSbt.Text Like "K*" Or _
                   txtDenbnSbt.Text Like "M*" Or txtDenbnSbt.Text Like "O*" Or txtDenbnSbt.Text Like "Q*" Or _
                   txtDenbnSbt.Text Like "S*" Or txtDenbnSbt.Text Like "U*" Or txtDenbnSbt.Text Like "W*" Or _
                   txtDenbnSbt.Text Like "Y*" Then
                    strDir = My.Application.Info.DirectoryPath & "\" & "System" & "\" & "MailData" & "\" & g_strOwnNo & "\" & "S_Mail" & "\" & "S_" & txtKakuNo.Text & "\" & "WorkFiles"
                Else
                    strDir = My.Application.Info.DirectoryPath & "\" & "System" & "\" & "MailData" & "\" & g_strOwnNo & "\" & "R_Mail" & "\" & "R_" & txtKakuNo.Text & "\" & "Files"
                End If

                ' The CSV conversion block further down uses the same condition. In that case zips
                ' are extracted into Temp\Conv instead of the output folder, and the converted
                ' .dta files are then written to txtOutFile.
                If VB.Left(g_strUserID, 1) = "N" And g_strFormObjectName = "NAAG01" Then

                    If _optKinou_0.Checked = True Then
                        'NAAG01から起動し、解凍保存された場合は、空の一時フォルダにエクスポートする
                        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Conv") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Conv").Length > 0 Then Call objFSO.DeleteFile(My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Conv" & "\" & "*.*", True)
                        strFromFolder = My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Conv" & "\"
                        ' Removes the trailing backslash added on the line above. Later code
                        ' always joins strFromFolder and a file name with "\".
                        strFromFolder = strFromFolder.Substring(0, strFromFolder.Length - 1)
                    End If

                End If

                'zipファイルを解凍してファイルコピー
                strFilNamePS = Dir(strDir & "\" & "*.*")
                ' Dir() with no argument continues the enumeration started by the Dir call above.
                ' Any other Dir call inside this loop would restart the listing.
                Do Until strFilNamePS = vbNullString

                    If VB.LCase(VB.Right(strFilNamePS, 4)) = ".zip" Then
                        'ファイルの存在するフォルダの初期化
                        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Zip") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Zip").Length > 0 Then Call objFSO.DeleteFile(My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Zip" & "\" & "*.*", True)
                        ' Extracts the archive into strFromFolder, using Temp\Zip as the work
                        ' folder. A nonzero status stops the whole run; objDec.OutPut supplies the
                        ' reason when it is not empty.
                        lngSts = objDec.ExtractFileZip(strDir & "\" & strFilNamePS, strFromFolder, My.Application.Info.DirectoryPath & "\" & "System" & "\" & "Temp" & "\" & "Zip" & "\", 1)

                        If lngSts <> 0 Then

                            If objDec.OutPut = "" Then
                                MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                       "解凍ﾊﾟﾗﾒｰﾀに不備があります。", _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                Me.Enabled = True
                                cmdGoRun.Enabled = True
                                Exit Sub
                            Else
                                MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & _
                                       objDec.OutPut, _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                Me.Enabled = True
                                cmdGoRun.Enabled = True
                                Exit Sub
                            End If

                        End If

                    Else
                        ' Files that are not zips are copied straight to the output folder,
                        ' overwriting any file with the same name.
                        objFSO.CopyFile(strDir & "\" & strFilNamePS, txtOutFile.Text & "\" & strFilNamePS, True)
                    End If

                    strFilNamePS = Dir()

                Loop

                '「年金」の場合のみZipの中にCSVファイル(要求ファイル)があるかを確認
                If VB.Left(g_strUserID, 1) = "N" And g_strFormObjectName = "NAAG01" Then
                    Dim strSrcDir As String

                    'エクスポートファイルのシーケンス番号をセット
                    strSrcDir = "1"

                    '余白編集区分をセット
                    strOutView = "1"

                    ' Walks the list built in NAAG25_Load. Only rows whose third column ends in
                    ' .zip came from inside an archive; plain files carry "*" there and are
                    ' skipped.
                    For intCnt = 0 To lstListView.Items.Count - 1
                        'zipファイルを検知
                        If VB.UCase(VB.Right(lstListView.Items(intCnt).SubItems(2).Text, 4)) = VB.UCase(".zip") Then

                            'CSVファイル名を取得
                            strWork = lstListView.Items(intCnt).SubItems(1).Text

                            'CSVファイルを検知
                            If VB.UCase(VB.Right(strWork, 4)) = VB.UCase(".csv") Then

                                '総合システムへ渡すdtaのファイル名を設定
                                strDtaFile = VB.Left(strWork, VB.Len(strWork) - 4) & ".dta"

                                '解凍したファイルを抽出
                                strCsvFileDt = strFromFolder & "\" & strWork

                                'エクスポート出力先のファイル名を生成
                                If VB.Right(txtOutFile.Text, 1) = "\" Then
                                    strOutFile = txtOutFile.Text & strDtaFile
                                Else
                                    strOutFile = txtOutFile.Text & "\" & strDtaFile
                                End If

                                'システムIDからシステム予約文字を抽出
                                strTmp = VB.Mid(g_strUserID, 6, 6)

                                If _optKinou_0.Checked = True Then
                                    '空き容量チェック
                                    'コピーするファイルサイズを取得
                                    lngFileSize = My.Computer.FileSystem.GetFileInfo(strCsvFileDt).Length
                                    'コピー先ドライブを取得
                                    strFromDrive = VB.Left(strOutFile, 3)
                                    '空き容量を取得
                                    lngToSpace = My.Computer.FileSystem.GetDriveInfo(strFromDrive).TotalFreeSpace
                                    '空き容量が不足の場合、メッセージを表示して処理を抜ける
                                    If lngToSpace < lngFileSize Then
                                        MsgBox("保存先ドライブの空き容量が不足しています。" & vbCrLf _
                                                                          & "指定ファイル（" & strDtaFile & "）の保存ができません。" & vbCrLf _
                                                                          & vbCrLf _
                                                                          & "他のドライブを指定し、再度実行してください。", MsgBoxStyle.Exclamation, Me.Text)
                                        Me.Enabled = True
                                        cmdGoRun.Enabled = True
                                        Exit Sub
                                    End If

                                    ' Converts in mode "2", with sequence number "1" (strSrcDir),
                                    ' margin edit setting "1" (strOutView), and g_lngCrSW
                                    ' converted to text.
                                    lngSts = NIC790_DataConv("2", strCsvFileDt.Clone, strOutFile.Clone, strTmp.Clone, VB.Left(strDtaFile.Clone, 3), strSrcDir.Clone, CStr(g_lngCrSW), CStr(strOutView.Clone), strHanteiKekka, strFlg25)
                                    ' A failed conversion only shows the message and moves on to
                                    ' the next row. The CSV is still deleted, and the success
                                    ' message at the end is still shown.
                                    If lngSts <> 0 Then
                                        MsgBox(strFlg25.ToString & vbCrLf & vbCrLf & _
                                               "エラーのため保存先ﾌｫﾙﾀﾞに格納できません。", MsgBoxStyle.Exclamation, Me.Text)
                                    End If
                                    ' Deletes the extracted CSV so that only the converted .dta
                                    ' remains as output.
                                    Call objFSO.DeleteFile(strCsvFileDt, True)

                                End If

                            Else
                                ' Other files found inside an archive are copied to the output
                                ' folder under their own names and then removed from the
                                ' extraction folder.
                                If strWork <> "" Then
                                    'CSVファイル無しのZIPファイルを検知
                                    strCsvFileDt = strFromFolder & "\" & strWork
                                    objFSO.CopyFile(strCsvFileDt, txtOutFile.Text & "\" & strWork, True)
                                    Call objFSO.DeleteFile(strCsvFileDt, True)
                                End If
                            End If
                        End If
                    Next intCnt

                End If

                ' The form is closed after any run that gets this far, even when some conversions
                ' above reported errors.
                MsgBox("指定されたフォルダに出力しました。", MsgBoxStyle.Information, Me.Text)

                Me.Enabled = True
                cmdGoRun.Enabled = True

                Me.Close()
                Exit Sub
            End If
        End If

' Reached only through On Error. The form is re-enabled before the error number and description
' are shown.
ErrHandler:
        Me.Enabled = True
        cmdGoRun.Enabled = True
        strMsg = "NAAG25(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)
        Exit Sub

    End Sub

    Private Sub cmdOutFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFile.Click
        Dim FolderBrowserDialog1 As New System.Windows.Forms.FolderBrowserDialog
        Dim strMsg As String
        Dim Desc As String
        Dim Title() As Byte

        On Error GoTo ErrHandler
        ' Encodes the current folder text as null-terminated UTF-16 bytes. Nothing later in this
        ' method reads the result.
        Title = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text & vbNullChar)

        'フォルダ参照のダイアログタイトルの設定
        '※ダイアログタイトルはコントロールの「Description」プロパティに設定
        Desc = ""
        ' ダイアログタイトルを設定

        Desc = Desc & vbNewLine & "フォルダ参照ダイアログ"

        ' FolderBrowserDialog has no title of its own, so the text assigned to Description serves
        ' as the dialog heading.
        FolderBrowserDialog1.Description = Desc

        'フォルダ参照のダイアログデフォルト値の設定
        '※ダイアログの初期値をコントロールの「SelectedPath」プロパティに設定
        FolderBrowserDialog1.SelectedPath = txtOutFile.Text


        ' The folder text changes only when the user confirms with OK. Cancelling keeps the
        ' previous value.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            '出力先のテキスト（txtOutFile）に選択後のフォルダ（FolderBrowserDialog1.SelectedPath）をセット
            txtOutFile.Text = FolderBrowserDialog1.SelectedPath

        End If

        Exit Sub
ErrHandler:
        strMsg = "NAAG25(cmdOutFile_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)
        Exit Sub
    End Sub

    Private Sub NAAG25_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim obj As Object
        Dim lstItem As Object
        Dim intCnt As Short
        Dim intFileCnt As Integer
        Dim i As Integer
        Dim bolChk As Boolean
        Dim sngArray(0) As String
        Dim strFilNamePS As String
        Dim strFromFolder As String
        Dim strArcFileName(0) As String
        Dim strMsg As String

        On Error GoTo ErrHandler

        strMsg = ""
        ' Centres the form on the primary screen. For example, a 1920-pixel-wide screen and an
        ' 800-pixel-wide form give Left = 560.
        Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
        Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

        optKinou = New System.Windows.Forms.RadioButton() {_optKinou_0, _optKinou_1}

        ' Option 0 is the default, so the form opens in folder-export mode.
        _optKinou_0.Checked = True

        With Me.lstListView
            ''''ＩＤは追加
            .Items.Clear()
            ' Column 0 has width 0 and stays hidden. Column 1 holds the file name and column 2 the
            ' archive name; cmdGoRun_Click reads SubItems(1) and SubItems(2) by these positions.
            .Columns.Clear()
            .Columns.Add("", "", 0)
            .Columns.Add("", "ファイル名", 380)
            .Columns.Add("", "圧縮ファイル名", 380)
        End With

        ' Copies details from the first row that is focused or selected on the calling form. The
        ' two callers keep the date and number in different columns (4 and 6 on NAAG01, 3 and 5 on
        ' NAAG03). For any other caller the fields stay empty.
        Select Case g_strFormObjectName
            Case "NAAG01"
                For intCnt = 0 To NAAG01.lstListView.Items.Count - 1
                    If NAAG01.lstListView.Items(intCnt).Focused = True Or NAAG01.lstListView.Items(intCnt).Selected = True Then

                        txtDenbnSbtNm.Text = NAAG01.lstListView.Items(intCnt).SubItems(1).Text
                        txtSrDate.Text = NAAG01.lstListView.Items(intCnt).SubItems(4).Text
                        txtKakuNo.Text = NAAG01.lstListView.Items(intCnt).SubItems(6).Text

                        txtDenbnSbt.Text = NAAG01.txtDenbnSbt.Text
                        Label7.Text = NAAG01.Label7.Text
                        txtText.Text = NAAG01.txtText.Text

                        ' Option 1 is shown only when the caller has an interface URL. Otherwise
                        ' the user cannot pick it and only folder export is possible.
                        If NAAG01.txtIFURL.Text <> "" Then
                            _optKinou_1.Visible = True
                            txtIFURL.Text = NAAG01.txtIFURL.Text
                        End If
                        Exit For

                    End If
                Next intCnt

            Case "NAAG03"
                For intCnt = 0 To NAAG03.lstListView.Items.Count - 1
                    If NAAG03.lstListView.Items(intCnt).Focused = True Or NAAG03.lstListView.Items(intCnt).Selected = True Then
                        txtDenbnSbtNm.Text = NAAG03.lstListView.Items(intCnt).SubItems(1).Text
                        txtSrDate.Text = NAAG03.lstListView.Items(intCnt).SubItems(3).Text
                        txtKakuNo.Text = NAAG03.lstListView.Items(intCnt).SubItems(5).Text

                        txtDenbnSbt.Text = NAAG03.txtDenbnSbt.Text
                        Label7.Text = NAAG03.Label7.Text
                        txtText.Text = NAAG03.txtText.Text

                        If NAAG03.txtIFURL.Text <> "" Then
                            _optKinou_1.Visible = True
                            txtIFURL.Text = NAAG03.txtIFURL.Text
                        End If
                        Exit For
                    End If
                Next intCnt

        End Select

        ' Must stay identical to the folder test in cmdGoRun_Click, because both build the same
        ' source folder path.
        If txtDenbnSbt.Text = "25" Or txtDenbnSbt.Text = "21" Or txtDenbnSbt.Text = "22" Or _
           txtDenbnSbt.Text Like "A*" Or txtDenbnSbt.Text Like "C*" Or txtDenbnSbt.Text Like "E*" Or _
           txtDenbnSbt.Text Like "G*" Or txtDenbnSbt.Text Like "I*" Or txtDenbnSbt.Text Like "K*" Or _
           txtDenbnSbt.Text Like "M*" Or txtDenbnSbt.Text Like "O*" Or txtDenbnSbt.Text Like "Q*" Or _
           txtDenbnSbt.Text Like "S*" Or txtDenbnSbt.Text Like "U*" Or txtDenbnSbt.Text Like "W*" Or _
           txtDenbnSbt.Text Like "Y*" Then
            strFromFolder = My.Application.Info.DirectoryPath & "\" & "System" & "\" & "MailData" & "\" & g_strOwnNo & "\" & "S_Mail" & "\" & "S_" & txtKakuNo.Text & "\" & "WorkFiles"
        Else
            strFromFolder = My.Application.Info.DirectoryPath & "\" & "System" & "\" & "MailData" & "\" & g_strOwnNo & "\" & "R_Mail" & "\" & "R_" & txtKakuNo.Text & "\" & "Files"
        End If

        'ファイル一覧表示
        strFilNamePS = Dir(strFromFolder & "\" & "*.*")

        Do Until strFilNamePS = vbNullString

            If VB.LCase(VB.Right(strFilNamePS, 4)) = ".zip" Then
                'zipファイルの場合中身を確認
                bolChk = NAAP01.PELTANO_SearchArcFile(strFromFolder & "\" & strFilNamePS, intFileCnt, sngArray, strArcFileName, strMsg)

                If bolChk = False Then

                    MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & strFromFolder & "\" & strFilNamePS & vbCrLf & " Reason=" & strMsg, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                For intCnt = 0 To intFileCnt - 1

                    ' A new item starts with one subitem (its own text), so the Insert branches
                    ' add columns 1 and 2. The Count checks only matter if an item already has
                    ' more subitems.
                    lstItem = lstListView.Items.Add("")
                    If lstItem.SubItems.Count > 1 Then
                        lstItem.SubItems(1).Text = strArcFileName(intCnt)
                    Else
                        lstItem.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strArcFileName(intCnt)))
                    End If

                    If lstItem.SubItems.Count > 2 Then
                        lstItem.SubItems(2).Text = strFilNamePS
                    Else
                        lstItem.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFilNamePS))
                    End If
                    lstItem = Nothing
                Next intCnt
            Else
                '''''１．ＩＤは追加
                lstItem = lstListView.Items.Add("")
                If lstItem.SubItems.Count > 1 Then
                    lstItem.SubItems(1).Text = strFilNamePS
                Else
                    lstItem.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFilNamePS))
                End If
                If lstItem.SubItems.Count > 2 Then
                    ' "*" marks a file that is not in an archive. The run loop skips such rows
                    ' because the value does not end in .zip.
                    lstItem.SubItems(2).Text = "*"
                Else
                    lstItem.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "*"))
                End If
                lstItem = Nothing
            End If

            '次の添付ファイルがあるか確認
            i = 0
' ErrHandler2 is active only around this Dir call. Errors anywhere else go to ErrHandler.
On Error GoTo ErrHandler2
            strFilNamePS = Dir()
On Error GoTo ErrHandler

        Loop

        ' The default output folder comes from the first letter of the user ID: K, H, F or J use
        ' g_strOutCsvFolder, T or S use g_strOutFileFolderS, and N uses g_strOutFileFolderN. Any
        ' other letter leaves the field unchanged. The same mapping is in
        ' _optKinou_0_CheckedChanged.
        If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Then
            txtOutFile.Text = g_strOutCsvFolder
        ElseIf VB.Left(g_strUserID, 1) = "T" Or VB.Left(g_strUserID, 1) = "S" Then
            txtOutFile.Text = g_strOutFileFolderS
        ElseIf VB.Left(g_strUserID, 1) = "N" Then
            txtOutFile.Text = g_strOutFileFolderN
        End If

        Exit Sub
ErrHandler2:
        ' Retries the failing Dir call after Sleep(500). With i reset to 0 beforehand, the first
        ' two errors resume and the third shows the message, so there are at most three attempts.
        i = i + 1
        If i < 3 Then
            Sleep(500)
            Resume
        End If
        obj = "NAAG25(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(obj, MsgBoxStyle.Critical, Me.Text)
        Exit Sub
ErrHandler:
        obj = "NAAG25(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(obj, MsgBoxStyle.Critical, Me.Text)
        Exit Sub
    End Sub

    Private Sub optKinou_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub _optKinou_0_CheckedChanged(sender As Object, e As EventArgs) Handles _optKinou_0.CheckedChanged
        ' Restores the same default folder that NAAG25_Load sets, because switching to option 1
        ' clears it.
        If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Then
            txtOutFile.Text = g_strOutCsvFolder
        ElseIf VB.Left(g_strUserID, 1) = "T" Or VB.Left(g_strUserID, 1) = "S" Then
            txtOutFile.Text = g_strOutFileFolderS
        ElseIf VB.Left(g_strUserID, 1) = "N" Then
            txtOutFile.Text = g_strOutFileFolderN
        End If

        cmdOutFile.Visible = True
    End Sub

    Private Sub _optKinou_1_CheckedChanged(sender As Object, e As EventArgs) Handles _optKinou_1.CheckedChanged
        ' Option 1 opens NAAG50 rather than writing files, so the folder is cleared and the browse
        ' button hidden. cmdGoRun_Click returns before the empty-folder check in this mode.
        txtOutFile.Text = Nothing
        cmdOutFile.Visible = False
    End Sub
End Class

' Builds a test outgoing mail as a folder of text files and records it in the send table. When the
' form first activates, it reads a number with NAAP01_KakuNo_Get and shows it in txtSeirNo. The
' run button uses that number to name the folder under System\MailData\<g_strOwnNo>\S_Mail. It
' writes the header and body files there and copies MailTest.txt into its Files subfolder. It then
' advances the number with NAAP01_KakuNo_Let and adds the record with NAAP01_DensoTbl_Add. When a
' step fails, the folder is removed, except when the table add returns code -2.
Option Strict Off
Option Explicit On
Friend Class NAAG12
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Load sets this to 0 and the first Activated sets it to 1. It is the only state shared
	''' between the two handlers.
	''' </summary>
	Private m_lngActivateSW As Integer
	
    Private Sub NAAG12_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Centres the form on the primary screen. For example, a 1920-pixel-wide screen and an
        ' 800-pixel-wide form give Left = 560.
        Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
        Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
        '---ダブルスタートアップ回避用
        m_lngActivateSW = 0

    End Sub

    Private Sub NAAG12_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Dim lngRetCode As Boolean
        Dim strKakuNo As String = ""
        Dim intErrorCD As Integer
        Dim strErrorNM As String = ""

        '---ダブルスタートアップ回避
        If m_lngActivateSW = 0 Then
            ' Activated is raised again each time the form regains focus, such as after a message
            ' box closes. Without this flag the number would be fetched again and overwrite the
            ' text box.
            m_lngActivateSW = 1
        Else
            Exit Sub
        End If

        ' On failure the error code and reason are shown, and the form closes before the text box
        ' is ever filled.
        lngRetCode = NAAP01_KakuNo_Get(strKakuNo, intErrorCD, strErrorNM)
        If lngRetCode = False Then
            MsgBox("管理番号テーブルでエラーが発生しました。" & vbCrLf & " Code=" & intErrorCD & vbCrLf & " Reason=" & strErrorNM, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
            Exit Sub
        End If

        txtSeirNo.Text = strKakuNo

    End Sub

    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click

        Me.Close()

    End Sub

    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click
        Dim fsoFile As New Scripting.FileSystemObject
        Dim TblData As N0010MAILTBL
        Dim lngRetCode As Boolean
        Dim strErrorText As String
        Dim strCreateDir As String
        Dim strShareDir As String
        Dim strMsg As String
        Dim i As Short
        Dim intErrorCD As Integer
        Dim strErrorNM As String = ""
        Dim objMailTest As Object
        Dim dteNow As Date
        Dim lngNext As Integer

        ' GoRunErr stays the handler except around the existence check below, where errors are
        ' inspected inline instead.
        On Error GoTo GoRunErr
        strErrorText = ""
        dteNow = Now
        strCreateDir = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtSeirNo.Text
        strShareDir = strCreateDir & "\Files\"
        On Error Resume Next
        ' GetFolder raises an error when the folder is missing, so Err.Number = 0 means it already
        ' exists.
        fsoFile.GetFolder(strCreateDir)
        If Err.Number = 0 Then
            i = MsgBox("すでに同一整理番号のフォルダが存在します。" & vbCrLf & vbCrLf & "削除してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text)
            If i = MsgBoxResult.Yes Then
                fsoFile.DeleteFolder(strCreateDir, True)
                ' Error 70 (permission denied) is the case handled here, by telling the user a
                ' file is in use and closing.
                If Err.Number = 70 Then
                    MsgBox("ファイルを参照等されているため、削除できません。" & vbCrLf & vbCrLf & "終了します", MsgBoxStyle.Information, Me.Text)
                    Me.Close()
                    Exit Sub
                End If
            Else
                MsgBox("テストメールは作成されませんでした。" & vbCrLf & vbCrLf & "終了します", MsgBoxStyle.Information, Me.Text)
                Me.Close()
                Exit Sub
            End If
        End If
        On Error GoTo GoRunErr
        ' Creates every missing folder along the path, including strCreateDir. The trailing
        ' backslash makes the Files folder itself part of what is created.
        lngRetCode = MakeSureDirectoryPathExists(strShareDir)
        If lngRetCode = False Then
            strErrorText = "フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.LastDllError & vbCrLf & " Reason=" & strShareDir & "フォルダが作成できません。"
            MsgBox(strErrorText, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        '送信ファイル作成開始
        fsoFile.CopyFile(My.Application.Info.DirectoryPath & "\MailTest.txt", strShareDir & "MailTest.txt", True)

        ' The arguments are overwrite = True and unicode = False, so each part file is replaced if
        ' present and written as ANSI text.
        objMailTest = fsoFile.CreateTextFile(strCreateDir & "\Subject.txt", True, False)
        objMailTest.WriteLine("Transmit DataSend")
        objMailTest.Close()
        objMailTest = fsoFile.CreateTextFile(strCreateDir & "\from.txt", True, False)
        objMailTest.WriteLine(g_strUserID & "@" & g_strKDomain)
        objMailTest.Close()
        objMailTest = fsoFile.CreateTextFile(strCreateDir & "\to.txt", True, False)
        objMailTest.WriteLine(g_strKUserName & "@" & g_strKDomain)
        objMailTest.Close()
        objMailTest = fsoFile.CreateTextFile(strCreateDir & "\date.txt", True, False)
        ' InvariantInfo makes the day and month abbreviations English whatever the machine locale
        ' is. The +0900 offset is literal text, not computed.
        objMailTest.WriteLine(System.DateTime.Now.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo))
        objMailTest.Close()
        objMailTest = fsoFile.CreateTextFile(strCreateDir & "\headerad.txt", True, False)
        ' Mid takes up to 10 characters starting at the second one, so an ID of "A123" contributes
        ' "123", followed by the number and ",00001".
        objMailTest.WriteLine("X-IFArea: " & Mid(g_strUserID, 2, 10) & txtSeirNo.Text & ",00001")
        objMailTest.Close()
        objMailTest = fsoFile.CreateTextFile(strCreateDir & "\body.txt", True, False)
        objMailTest.WriteLine("")
        objMailTest.Close()
        '処理連番確定
        lngNext = 1
        ' The number is advanced only after every file is written. If the update fails, the folder
        ' is deleted, so no folder is left under an unadvanced number.
        lngRetCode = NAAP01_KakuNo_Let(lngNext, intErrorCD, strErrorNM)
        If lngRetCode = False Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            strErrorText = "整理番号テーブルが更新できません。" & vbCrLf & "再度、新規ﾒｰﾙ登録を行って下さい。" & vbCrLf & " Code=" & intErrorCD & vbCrLf & " Reason=" & strErrorNM
            MsgBox(strErrorText, MsgBoxStyle.Critical, Me.Text)
            fsoFile.DeleteFolder(strCreateDir, True)
            Me.Close()
            Exit Sub
        End If
        ' The displayed number fills both key fields. The time captured at the start of the click
        ' is stored as dteTblSrDate.
        TblData.strTblKakuNo = txtSeirNo.Text
        TblData.strTblSeirNo = txtSeirNo.Text
        TblData.dteTblSrDate = dteNow
        TblData.strTblDenbnSbt = "21"
        TblData.strTblDeleteNo = ""
        TblData.strTblAnserKbn = "1"
        TblData.strTblNewMailKbn = "●"
        TblData.strTblSubject = "Transmit DataSend"
        TblData.strTblParameter = " "
        TblData.strTblDate = System.DateTime.Now.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo)
        TblData.strTblFrom = g_strUserID & "@" & g_strKDomain
        TblData.strTblTo = g_strKUserName & "@" & g_strKDomain
        ' Mid keeps at most the first 40 characters; shorter text passes through unchanged.
        TblData.strTblTextSubject = Mid(Me.txtTextSubject.Text, 1, 40)
        TblData.strTblText = Me.txtText.Text
        ' One file, matching the single MailTest.txt copied into the Files folder.
        TblData.lngTblFileNum = 1
        TblData.strTblAddFileNm = "MailTest.txt"
        TblData.strTblDataSbt = ""
        TblData.strTblNGErrorCD = ""
        TblData.strTblSinsaYM = ""
        TblData.lngTblSinsaFileNum = 0
        TblData.strTblIFContactURL = ""
        lngRetCode = NAAP01_DensoTbl_Add(TblData, intErrorCD, strErrorNM)
        If lngRetCode = False Then
            strMsg = "テストメール作成でデータベース書き込みエラーが発生しました。" & vbCrLf & "再度、データ作成を実行して下さい。" & vbCrLf & vbCrLf & " Code=" & intErrorCD & vbCrLf & " Reason=" & strErrorNM
            MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)
            '20130828変更
            If intErrorCD <> -2 Then
                fsoFile.DeleteFolder(strCreateDir, True)
            End If
            Exit Sub
        End If
        Me.Close()
        Exit Sub

GoRunErr:
        ' Any untrapped error after On Error GoTo lands here. Resume Next is set first so that
        ' deleting a folder that may not exist cannot raise an error back into this handler.
        strMsg = "NAAG12(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)
        On Error Resume Next
        fsoFile.DeleteFolder(strCreateDir, True)
        Exit Sub
    End Sub
End Class

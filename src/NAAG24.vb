' Shows one received message's attachments and lets the user save, print or open them according to
' the role letter at the start of g_strUserID. NAAG24_Load reads the focused row of
' NAAG00.lstListView and unpacks any ZIP attachments into the application's System\Temp\Zip
' folder. It then fills either the print list (roles K, H, F, J, N, A) or the PDF list (roles T,
' S, B, C), and the mail text box. That Temp\Zip folder is the working state that cmdSave_Click,
' cmdTextDisp_Click and the list double-click handlers read afterwards. NAAG24_FormClosing refuses
' to close while a listed PDF is still open in a reader window, and NAAG24_FormClosed then empties
' Temp\Zip.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class NAAG24
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Process access right passed to OpenProcess so that GetExitCodeProcess may query the handle;
    ''' its value also sets the 1024-character starting capacity of the sArguments builders below.
    ''' </summary>
    Private Const PROCESS_QUERY_INFORMATION As Integer = 1024
    ''' <summary>
    ''' Exit code that GetExitCodeProcess reports while the process is still running; ShellEnd keeps
    ''' polling as long as it sees this value.
    ''' </summary>
    Private Const STILL_ACTIVE As Integer = 259
    ''' <summary>
    ''' Full path of the PDF last opened from lstListViewPdfAddFil. It is set to an empty string
    ''' when that list has no items.
    ''' </summary>
    Private strPdfFileName As String
    ''' <summary>
    ''' OpenProcess, GetExitCodeProcess, CloseHandle, FindWindow and Sleep are one-line
    ''' pass-throughs to Win32Api, so the rest of the form can call them by their short names.
    ''' </summary>
    Private Function OpenProcess(ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
        Return Win32Api.OpenProcess(dwDesiredAccess, bInheritHandle, dwProcessId)
    End Function

    Private Function GetExitCodeProcess(ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
        Return Win32Api.GetExitCodeProcess(hProcess, lpExitCode)
    End Function

    Private Function CloseHandle(ByVal hObject As Integer) As Integer
        Return Win32Api.CloseHandle(hObject)
    End Function
    Private Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        Return Win32Api.FindWindow(lpClassName, lpWindowName)
    End Function
    Private Sub Sleep(ByVal dwMilliseconds As Integer)
        Win32Api.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' Blocks until the process with the given ID has exited. It polls every half second and pumps
    ''' the message queue between polls so the form keeps repainting while it waits.
    ''' </summary>
    Private Sub ShellEnd(ByRef ProcessID As Integer)

        Dim hProcess As Integer
        Dim lpExitCode As Integer
        Dim lngRet As Integer

        ' The inherit flag is 1, and the handle is opened for query access only. It is released by
        ' the CloseHandle call at the end.
        hProcess = OpenProcess(PROCESS_QUERY_INFORMATION, 1, ProcessID)
' NAAP01.Sleep sets the 500 ms interval between exit-code checks, and the GoTo below returns to
' this label.
READ: Call NAAP01.Sleep(500)
        lngRet = GetExitCodeProcess(hProcess, lpExitCode)
        System.Windows.Forms.Application.DoEvents()
        ' While the exit code still equals STILL_ACTIVE (259), control jumps back to READ. Any
        ' other code ends the wait.
        If lpExitCode = STILL_ACTIVE Then GoTo READ

        ' Reached only after the process has stopped reporting STILL_ACTIVE, so the handle is
        ' released exactly once.
        lngRet = CloseHandle(hProcess)

    End Sub

    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Lets the user pick the output folder with a folder browser dialog that starts at the current
    ''' txtOutFile path. txtOutFile changes only when the dialog returns OK, so Cancel keeps the
    ''' previous folder.
    ''' </summary>
    Private Sub cmdOutFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFile.Click
        Dim FBD As New FolderBrowserDialog

        Dim sCaption As String
        Dim sMsg As String
        Dim stmp As String
        Dim lReturn As Integer

        On Error GoTo Err_Renamed

        stmp = txtOutFile.Text
        Dim bytTemp() As Byte = System.Text.Encoding.Unicode.GetBytes(txtOutFile.Text & vbNullChar)

        sCaption = "印刷情報保存フォルダ"
        sCaption = sCaption & vbCrLf & "フォルダ参照ダイアログ"
        FBD.Description = sCaption
        FBD.SelectedPath = txtOutFile.Text

        ' Any exception from showing the dialog goes to Err_Renamed, which reports Err.Number and
        ' Err.Description in a critical message box.
        If FBD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOutFile.Text = FBD.SelectedPath
        End If

        Exit Sub

Err_Renamed:
        sMsg = "NAAG24(cmdOutFile_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)

        'UPGRADE_NOTE: オブジェクト FBD をクリーンアップしています。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
        FBD = Nothing

    End Sub
    ''' <summary>
    ''' Runs the action of whichever _optKinou button is checked. Option 0 copies the unpacked
    ''' attachments to txtOutFile, option 1 prints the selected print-list files, option 2 opens
    ''' NAAG50, and option 3 copies the raw attachment folder. Which branch does real work also
    ''' depends on the first letter of g_strUserID. Any runtime error jumps to ErrorHandler.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim FSO As New Scripting.FileSystemObject
        Dim objPrint As New NDL020.NDLC020
        Dim sCaption As String
        Dim sMsg As String
        Dim strFilePath As String
        Dim hwnd As Integer
        Dim strPrinter As String
        Dim strXML As String
        Dim intPageRange As Short
        Dim intMode As Integer
        Dim strMsg As String
        Dim strFileName As String
        ' Receives the text that the print routines return. Its starting capacity is 1024 because
        ' it reuses the PROCESS_QUERY_INFORMATION constant.
        Dim sArguments As New System.Text.StringBuilder(PROCESS_QUERY_INFORMATION)
        'エラー時のジャンプ先を設定
        On Error GoTo ErrorHandler

        Dim i As Short
        Dim strCopyFileName As String
        Dim RST As Boolean
        Dim strReplyMailWork As String

        If _optKinou_0.Checked = True Then
            '2016/08/26 debug タスク【No.23】 Mod Start-----------------------
            If txtOutFile.Text = "" Then

                '2016/08/26 debug タスク【No.23】 Mod End  -----------------------
                strMsg = "格納するフォルダが設定されていません 。" & vbCrLf & vbCrLf & "フォルダ指定を行って下さい。"
                ' Save needs a target folder, so an empty txtOutFile stops here before anything is
                ' copied.
                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub

            End If
            ' Source folder is the Temp\Zip folder that NAAG24_Load filled with the extracted ZIP
            ' contents.
            strFileName = My.Application.Info.DirectoryPath & "\System\Temp\Zip\"

            ' The condition is true when the first letter is K, H, F, J, N or A. For example,
            ' "H001" gives "H", so the inner AndAlso chain is False, Not makes it True, and all
            ' files are copied as they are.
            If Not (VB.Left(g_strUserID, 1) <> "K" AndAlso VB.Left(g_strUserID, 1) <> "H" AndAlso VB.Left(g_strUserID, 1) <> "F" AndAlso VB.Left(g_strUserID, 1) <> "J" AndAlso VB.Left(g_strUserID, 1) <> "N") OrElse VB.Left(g_strUserID, 1) = "A" Then '2018.03.20 A追加
                ' Overwrites files of the same name in the target folder because the third
                ' argument is True.
                FSO.CopyFile(strFileName & "*.*", txtOutFile.Text & "\", True)

                '2011.11.08 この処理をしないとCSADMINのSEAL対象者が保存機能でログが出力されないため追加 Start ---------------------------------------------------------------------------------------------
                If VB.Left(g_strUserID, 1) = "A" Then
                    ' For role A only, each file in Temp\Zip is written to the log with the
                    ' management number, the file name, column 5 of the focused NAAG00 row and the
                    ' received date. The names are taken from the folder listing, not from the
                    ' copy, so they match what was just copied.
                    Dim di As New System.IO.DirectoryInfo(strFileName)
                    ' カレントフォルダの中にあるファイルのリストを取得する
                    For Each fi As System.IO.FileInfo In di.GetFiles()
                        ' ファイル名をログに出力する
                        Call NAAP01.NAAP01_AddLogMsg(String.Format("ファイル出力：管理番号（{0}）、出力ファイル名（{1}）、処理年月（{2}）、受信日時（{3}）", Me.txtKakuNo.Text, fi.Name, NAAG00.lstListView.FocusedItem.SubItems(5).Text, Me.txtSrDate.Text))
                    Next
                End If
                '2011.11.08 この処理をしないとCSADMINのSEAL対象者が保存機能でログが出力されないため追加 End -----------------------------------------------------------------------------------------------

            Else
                ' Taken for first letters T, S, B or C. Only PDFs are copied, and some of them are
                ' renamed on the way.
                If Not (VB.Left(g_strUserID, 1) <> "T" AndAlso VB.Left(g_strUserID, 1) <> "S" AndAlso VB.Left(g_strUserID, 1) <> "B") OrElse VB.Left(g_strUserID, 1) = "C" Then '2018.03.20 C追加

                    ' VB.Dir with a pattern starts the listing. The Dir() calls at the end of the
                    ' loop continue it until Dir returns an empty string.
                    strCopyFileName = VB.Dir(strFileName & "\*.pdf")

                    Do Until strCopyFileName = vbNullString
                        RST = False
                        ' RST stays False only for 20-character names whose 4th and 11th
                        ' characters are both underscores. Any other name keeps its original name
                        ' when copied.
                        If Len(strCopyFileName) = 20 Then
                            If "_" <> Mid(strCopyFileName, 4, 1) Then
                                RST = True
                            End If
                            If "_" <> Mid(strCopyFileName, 11, 1) Then
                                RST = True
                            End If
                        Else
                            RST = True
                        End If
                        If RST = False Then
                            ' The short name joins characters 1–3 and 12–16. For example,
                            ' "ABC_123456_XYZWV.pdf" becomes "ABCXYZWV.pdf". Two sources that
                            ' shorten to the same name overwrite each other in the target folder.
                            strReplyMailWork = VB.Left(strCopyFileName, 3) & Mid(strCopyFileName, 12, 5) & ".pdf"
                        Else
                            strReplyMailWork = strCopyFileName
                        End If
                        ' Copies with overwrite enabled, using the possibly shortened name as the
                        ' destination.
                        FSO.CopyFile(strFileName & strCopyFileName, txtOutFile.Text & "\" & strReplyMailWork, True)

                        '2011.11.29 ログの追加 Start ------------------------------------------------------
                        If VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then
                            ' 審査追加ファイル出力処理ログ
                            Call NAAP01.NAAP01_AddLogMsg(String.Format("ファイル出力：管理番号（{0}）、出力ファイル名（{1}）、処理年月（{2}）、受信日時（{3}）", Me.txtKakuNo.Text, strReplyMailWork, NAAG00.lstListView.FocusedItem.SubItems(4).Text, Me.txtSrDate.Text))
                        End If
                        '2011.11.29 ログの追加 End --------------------------------------------------------

                        strCopyFileName = VB.Dir()

                    Loop
                End If

            End If

            ' Shown after either role branch completes. A role letter outside both branches also
            ' reaches this message without copying anything.
            MsgBox("指定されたフォルダに出力しました。", MsgBoxStyle.Information, Me.Text)
        ElseIf _optKinou_1.Checked = True Then

            ' Printing is done only for roles K, H, F, J, N and A. For any other first letter this
            ' branch does nothing and shows no message.
            If Not (VB.Left(g_strUserID, 1) <> "K" AndAlso VB.Left(g_strUserID, 1) <> "H" AndAlso VB.Left(g_strUserID, 1) <> "F" AndAlso VB.Left(g_strUserID, 1) <> "J" AndAlso VB.Left(g_strUserID, 1) <> "N") _
                OrElse VB.Left(g_strUserID, 1) = "A" Then '2018.03.20 A追加
                ' With an empty print list, only a warning is shown.
                If lstListViewAddFil.Items.Count = 0 Then
                    MsgBox("印刷情報が無い為印刷処理は行えません。" & vbCrLf, MsgBoxStyle.Exclamation, Me.Text)
                Else

                    Dim lngCount As Short
                    ' Counter is a Short, so lists of more than 32767 items would overflow it.
                    For lngCount = 0 To lstListViewAddFil.Items.Count - 1
                        ' Items that are selected or focused are both printed, so the focused item
                        ' is printed even when it is not selected.
                        If lstListViewAddFil.Items(lngCount).Selected = True Or lstListViewAddFil.Items(lngCount).Focused = True Then
                            strFilePath = My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & lstListViewAddFil.Items(lngCount).Text
                            hwnd = 0
                            ' Asks PCPP01 for the printer name on every item. An empty result
                            ' stops the whole save action at the check below.
                            strPrinter = PCPP01.PCPP01_GetPrinter(intMode, sArguments.ToString)
                            ' Page-range argument for ReportPrintXcp is 0 here. The double-click
                            ' handler passes 1 instead.
                            intPageRange = 0

                            If strFilePath = "" Then
                                MsgBox("カプセル化XMLファイルが設定されていません。" & vbCrLf & vbCrLf & "設定後に実行ボタンをクリックしてください。" & vbCrLf, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If

                            If strPrinter = "" Then
                                MsgBox("プリンタ情報が設定されていません。" & vbCrLf & vbCrLf & "設定後に実行ボタンをクリックしてください。" & vbCrLf, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If

                            ' ReportPrintXcp prints one file; a return value of 0 means success.
                            i = PCPP01.ReportPrintXcp(strFilePath, intPageRange, strPrinter, intMode, sArguments)
                            If Not i = 0 Then
                                ' The message shows intMode as the code and the sArguments text as
                                ' the reason. Exit Sub stops at the first failing item, so later
                                ' items are not printed and no success message appears.
                                MsgBox("印刷エンジンでエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & intMode & vbCrLf & " Reason=" & sArguments.ToString, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If

                            '2011.07.29 CSADMIN機能拡張（印刷でログ） ADD Start
                            '印刷処理
                            If VB.Left(g_strUserID, 1) = "A" Then
                                ' 審査追加ファイル印刷処理ログ
                                Call NAAP01.NAAP01_AddLogMsg(String.Format("帳票印刷：管理番号（{0}）、帳票名（{1}）、処理年月（{2}）、受信日時（{3}）", Me.txtKakuNo.Text, lstListViewAddFil.Items(lngCount).Text, NAAG00.lstListView.FocusedItem.SubItems(5).Text, Me.txtSrDate.Text))

                            End If
                            '2011.07.29 CSADMIN機能拡張（印刷でログ） ADD End

                        End If
                    Next
                    ' Shown once after the loop, even when no item was selected or focused and
                    ' nothing was printed.
                    MsgBox("正常に印刷しました。" & vbCrLf & vbCrLf, MsgBoxStyle.Information, Me.Text)
                End If
            End If

        ElseIf _optKinou_2.Checked = True Then
            ' Option 2 does anything only for roles K, H, F, J and N.
            If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Or VB.Left(g_strUserID, 1) = "N" Then '2017.08.06 FからHに変更 2018.02.27 H統一
                ' Stores this form's name in the shared g_strFormObjectName before NAAG50 is shown
                ' modally and then disposed.
                g_strFormObjectName = Me.Name
                'UPGRADE_WARNING: フォームを表示するときに NAAG50.Show メソッドの代わりに NAAG50.ShowDialog を使わないと、ロックの問題が発生する場合があります。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="E614AAB2-589B-4A5D-B328-BA99A42BE9FC"' をクリックしてください。
                NAAG50.ShowDialog()
                'UPGRADE_NOTE: オブジェクト NAAG50 をクリーンアップしています。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
                NAAG50.Dispose()
            End If

        ElseIf _optKinou_3.Checked = True Then
            '2016/08/30 debug タスク【No.108】 Mod Start-----------------------
            If txtOutFile.Text = "" Then
                '2016/08/30 debug タスク【No.108】 Mod End  -----------------------
                strMsg = "格納するフォルダが設定されていません 。" & vbCrLf & vbCrLf & "フォルダ指定を行って下さい。"
                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '2011.03.28 直接ZIPファイルから抜き出すように変更 START --------------------------
            strFileName = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & Me.txtKakuNo.Text & "\Files"
            '2011.03.28 直接ZIPファイルから抜き出すように変更 END   --------------------------
            FSO.CopyFile(strFileName & "\\*.*", txtOutFile.Text & "\", True)
            ' Reached only if the preceding copy of the message's Files folder under
            ' System\MailData succeeds; any copy error jumps to ErrorHandler instead.
            MsgBox("指定されたフォルダに出力しました。", MsgBoxStyle.Information, Me.Text)
        End If

        ' Normal exit. FSO and objPrint are set to Nothing only on the error path below.
        Exit Sub

' A failure from a copy, a print call or a missing focused row in NAAG00.lstListView ends up here.
' The whole action stops, so items copied or printed before the error are not undone.
ErrorHandler:
        sMsg = "NAAG24(cmdSave_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)

        'UPGRADE_NOTE: オブジェクト objPrint をクリーンアップしています。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
        objPrint = Nothing
        'UPGRADE_NOTE: オブジェクト FSO をクリーンアップしています。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
        FSO = Nothing
    End Sub
    ''' <summary>
    ''' Shows the first .txt file found in Temp\Zip in the embedded web browser. These .txt files
    ''' are the copies NAAG24_Load makes of the extracted XML or PDF files.
    ''' </summary>
    Private Sub cmdTextDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTextDisp.Click
        Dim strMsg As String
        Dim sMsg As String
        Dim strFilePath As String
        Dim strFileName As String

        On Error GoTo cmdTextDisp_Click_Error

        strFilePath = My.Application.Info.DirectoryPath & "\System\Temp\Zip\"

        ' Only the first match that Dir returns is used. When there is no .txt file, Dir returns
        ' an empty string and nothing is shown.
        strFileName = VB.Dir(strFilePath & "*.txt")
        If strFileName <> vbNullString Then
            webBrowser.Navigate(New Uri(strFilePath & strFileName))
        End If
        Exit Sub
cmdTextDisp_Click_Error:
        sMsg = "NAAG24(cmdTextDisp_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)
    End Sub
    ''' <summary>
    ''' Builds the form for the message in the focused row of NAAG00.lstListView. It counts and
    ''' unpacks the attachments, then shows the print-list layout or the PDF-list layout according
    ''' to the first letter of g_strUserID. It fetches the mail text and sets the default output
    ''' folder. Any error, including having no focused row in NAAG00, goes to Form_Load_Error, and
    ''' the rest of the setup is skipped.
    ''' </summary>
    Private Sub NAAG24_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim FSO As New Scripting.FileSystemObject
        Dim sMsg As String
        Dim strFileWork As String
        Dim objPrint As New NDL020.NDLC020
        Dim strFilePath As String
        Dim strFileName As String
        Dim lngFileCount As Integer
        Dim lngRet As Integer
        Dim strOutText As String
        Dim strDir As String
        Dim typEAMailTbl As NAAP01.Q0010MAILTBL
        Dim strSinsaText As String
        Dim intRet As Boolean
        Dim intStatus As Integer
        Dim strMessage As String
        Dim strMsg As String

        On Error GoTo Form_Load_Error

        ' Gives lstListViewAddFil its list settings through NAAP01 before items are added further
        ' down.
        NAAP01.ListViewVB6(lstListViewAddFil)
        strSinsaText = ""
        strMsg = ""
        '2017.10.03 EAG start--------------------------
        strDir = ""
        '2017.10.03 EAG end--------------------------
        typEAMailTbl = New NAAP01.Q0010MAILTBL
        'フォームの位置(top,left)の設定
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        ' Centres the form on the primary screen. The division by 2 produces a Double that is
        ' converted back to an Integer because Option Strict is Off.
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

        ' The array has three elements, indices 0 to 2, and holds only _optKinou_0 to _optKinou_2.
        ' So Array.IndexOf in optKinou_CheckedChanged returns -1 for _optKinou_3.
        Me.optKinou = New System.Windows.Forms.RadioButton(2) {}

        Me.optKinou(0) = _optKinou_0
        Me.optKinou(1) = _optKinou_1
        Me.optKinou(2) = _optKinou_2

        ' Checking option 0 after the array is filled lets optKinou_CheckedChanged find index 0 if
        ' the event fires now.
        _optKinou_0.Checked = True
        Frame5.Visible = False

        Frame1.Visible = False
        Frame2.Visible = False

        ' The columns of NAAG00's list differ by role. For role A the number, type name, received
        ' date and type come from columns 3, 2, 7 and 10. For other roles they come from columns
        ' 2, 6 and 9, with a fixed type name.
        If Mid(g_strUserID, 1, 1) = "A" Then
            txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
            txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
            txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(7).Text
            txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
        Else
            txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
            txtDenbnSbtNm.Text = "印刷情報電文"
            txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
            txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
        End If

        ' Folder holding this message's attachments, built from the owner number and the
        ' management number just read.
        strDir = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & Me.txtKakuNo.Text & "\Files"

        '添付ファイル数を取得
        lngFileCount = 0
        ' The first pass over the folder only counts its entries for txtFileNum. A folder that is
        ' missing or empty gives 0.
        strFileName = VB.Dir(strDir & "\*.*")
        Do Until strFileName = vbNullString
            lngFileCount = lngFileCount + 1
            strFileName = VB.Dir()
        Loop
        txtFileNum.Text = CStr(lngFileCount)

        ' The second pass over the folder unpacks each entry whose name ends in ".zip", in any
        ' letter case.
        strFileName = VB.Dir(strDir & "\*.*")
        Do Until strFileName = vbNullString
            If LCase(VB.Right(strFileName, 4)) = ".zip" Then
                ' Temp\Zip is emptied before each ZIP is extracted, so when several ZIPs exist
                ' only the contents of the last one remain. The existence and non-empty checks
                ' come first because FileSystemObject.DeleteFile raises an error when the wildcard
                ' matches nothing.
                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\System\Temp\Zip") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\System\Temp\Zip").Length > 0 Then Call FSO.DeleteFile(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*", True)
                ' Extracts the ZIP into Temp\Zip, with the same folder given for both folder
                ' arguments. A nonzero return means failure.
                lngRet = objPrint.ExtractFileZip(strDir & "\" & strFileName, My.Application.Info.DirectoryPath & "\System\Temp\Zip\", My.Application.Info.DirectoryPath & "\System\Temp\Zip\", 1)
                ' On a failed extraction, objPrint.OutPut supplies the detail when it is not
                ' empty; otherwise a fixed parameter-error text is shown.
                If Not lngRet = 0 Then
                    If objPrint.OutPut = "" Then
                        MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & "解凍ﾊﾟﾗﾒｰﾀに不備があります。", MsgBoxStyle.Exclamation, Me.Text)
                    Else
                        MsgBox("解凍処理でエラーが発生しました。" & vbCrLf & vbCrLf & objPrint.OutPut, MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    ' Stops setup after a failed extraction, so the lists, mail text and output
                    ' folder stay unset.
                    Exit Sub
                End If
            End If
            strFileName = VB.Dir()
        Loop

        '2011.07.29 CSADMIN機能拡張（組織追加） MOD
        If Not (VB.Left(g_strUserID, 1) <> "K" AndAlso VB.Left(g_strUserID, 1) <> "H" AndAlso VB.Left(g_strUserID, 1) <> "F" AndAlso VB.Left(g_strUserID, 1) <> "J" AndAlso VB.Left(g_strUserID, 1) <> "N") OrElse VB.Left(g_strUserID, 1) = "A" Then '2018.03.20 A追加

            If VB.Left(g_strUserID, 1) = "N" OrElse VB.Left(g_strUserID, 1) = "A" Then '2017.08.06 追加
                Me.Text = "印刷情報"
            End If
            '2011.07.29 CSADMIN機能拡張（組織追加） MOD

            Frame5.Visible = False

            ' The print layout shows both frames and the print option. Option 2 stays hidden
            ' unless the mail record supplies a contact URL below.
            Frame1.Visible = True
            Frame2.Visible = True
            _optKinou_1.Visible = True
            _optKinou_2.Visible = False
            txtIFURL.Visible = False
            cmdTextDisp.Visible = True
            ' Ends up holding the full path of the last .xml file that Dir lists in Temp\Zip, or
            ' an empty string when there is none.
            Dim strZipName As String = ""

            strOutText = ""
            strFileName = VB.Dir(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*")

            ' Print-list entries show as large icons from ImageList1.
            lstListViewAddFil.View = System.Windows.Forms.View.LargeIcon
            lstListViewAddFil.LargeImageList = ImageList1

            Do Until strFileName = vbNullString
                If LCase(VB.Right(strFileName, 4)) = ".xcp" Then

                    ' Each .xcp file becomes a print item with icon 0. The double-click handler
                    ' and cmdSave_Click rebuild the file path from this item text.
                    lstListViewAddFil.Items.Add(strFileName, "PRINTER").ImageIndex = 0

                ElseIf LCase(VB.Right(strFileName, 4)) = ".xml" Then
                    strZipName = My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & strFileName
                End If

                strFileName = VB.Dir()
            Loop

            strOutText = ""
            ' Each .xml file is copied to a .txt file with the same base name. strOutText keeps
            ' the path of the last copy made.
            strFileName = VB.Dir(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.xml")
            Do Until strFileName = vbNullString
                ' Mid with Len - 4 drops the four-character extension. For example, "report.xml"
                ' becomes "report.txt".
                FSO.CopyFile(My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & strFileName, My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & Mid(strFileName, 1, Len(strFileName) - 4) & ".txt", True)
                strOutText = My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & Mid(strFileName, 1, Len(strFileName) - 4) & ".txt"

                strFileName = VB.Dir()
            Loop

            '戻りの本文を取得する
            intRet = NAAP01.NAAP01_N0010_Text_Get(g_strOwnNo, Me.txtKakuNo.Text, typEAMailTbl, strSinsaText, intStatus, strMessage)
            ' NAAP01_N0010_Text_Get fills typEAMailTbl and the text for this message. On failure
            ' its status and message are shown, and the text box is cleared.
            If intRet = False Then
                strMsg = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & intStatus & vbCrLf & " Reason=" & strMessage
                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                txtText.Text = ""
            Else
                txtText.Text = strSinsaText
                ' Option 2 and the URL box follow the contact URL from the mail record. With no
                ' URL, both stay hidden.
                If typEAMailTbl.strTblIFContactURL = Nothing Then '2017.10.03 Nothing追加
                    _optKinou_2.Visible = False
                    txtIFURL.Visible = False
                Else
                    _optKinou_2.Visible = True
                    txtIFURL.Text = typEAMailTbl.strTblIFContactURL
                End If
            End If

            ' When Temp\Zip has an .xsl file, the browser shows the .xml file directly. Without
            ' one, it shows the .txt copy. If the chosen path is empty, nothing is loaded.
            strFileName = VB.Dir(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.xsl")
            If strFileName <> vbNullString Then
                If strZipName <> vbNullString Then
                    webBrowser.Navigate(New Uri(strZipName))
                End If
            Else
                If strOutText <> vbNullString Then
                    webBrowser.Navigate(New Uri(strOutText))
                End If
            End If

            ' Role A gets g_strOutFileFolderPH with the browse button disabled. The other print
            ' roles get g_strOutCsvFolder and can change it.
            If VB.Left(g_strUserID, 1) = "A" Then
                txtOutFile.Text = g_strOutFileFolderPH
                cmdOutFile.Enabled = False
            Else
                txtOutFile.Text = g_strOutCsvFolder
            End If

        ElseIf Not (VB.Left(g_strUserID, 1) <> "T" AndAlso VB.Left(g_strUserID, 1) <> "S" AndAlso VB.Left(g_strUserID, 1) <> "B") OrElse VB.Left(g_strUserID, 1) = "C" Then '2018.03.20 C追加
            ' The PDF layout for roles T, S, B and C shows Frame5 and hides the print frames, the
            ' print option and the text button.
            Me.Text = "印刷情報"

            Frame5.Visible = True

            Frame1.Visible = False
            Frame2.Visible = False
            _optKinou_1.Visible = False
            _optKinou_2.Visible = False
            txtIFURL.Visible = False
            cmdTextDisp.Visible = False

            ' Rebuilds the PDF list with a hidden zero-width first column and a second column for
            ' the full path.
            With lstListViewPdfAddFil
                .View = System.Windows.Forms.View.LargeIcon
                .Items.Clear()
                .Columns.Clear()
                ' Index 1 of each item's SubItems holds the full path that
                ' lstListViewPdfAddFil_DoubleClick opens.
                .Columns.Add("", "", 0)
                .Columns.Add("", "FilePathName", 256)
            End With
            strFileWork = ""
            strFileName = VB.Dir(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*")

            lstListViewPdfAddFil.LargeImageList = ImageList1

            Do Until strFileName = vbNullString
                If LCase(VB.Right(strFileName, 4)) = ".pdf" Then
                    strFileWork = My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & strFileName
                    ' Adds the PDF name with icon 1. It then puts the full path into sub-item 1,
                    ' inserting that sub-item when the new item has only its own text.
                    With lstListViewPdfAddFil.Items.Add(strFileName, 1)
                        .ImageIndex = 1
                        If .SubItems.Count > 1 Then
                            .SubItems(1).Text = strFileWork
                        Else
                            .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFileWork))
                        End If
                    End With
                End If
                strFileName = VB.Dir()
            Loop
            strOutText = ""
            ' Mirrors the .xml-to-.txt copying of the print branch, but here each .pdf file is
            ' copied to a .txt file with the same base name.
            strFileName = VB.Dir(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.pdf")
            Do Until strFileName = vbNullString
                FSO.CopyFile(My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & strFileName, My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & Mid(strFileName, 1, Len(strFileName) - 4) & ".txt", True)
                strOutText = My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & Mid(strFileName, 1, Len(strFileName) - 4) & ".txt"
                strFileName = VB.Dir()
            Loop

            '戻りの本文を取得する
            intRet = NAAP01.NAAP01_N0010_Text_Get(g_strOwnNo, Me.txtKakuNo.Text, typEAMailTbl, strSinsaText, intStatus, strMessage) ' 2011.03.24 Mod ファイルパス修正
            If intRet = False Then
                strMsg = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & intStatus & vbCrLf & " Reason=" & strMessage
                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                txtText.Text = ""
            Else
                txtText.Text = strSinsaText
                If typEAMailTbl.strTblIFContactURL = Nothing Then
                    _optKinou_2.Visible = False
                Else
                    _optKinou_2.Visible = True
                    txtIFURL.Text = typEAMailTbl.strTblIFContactURL
                End If
            End If

            ' Roles B and C get the fixed g_strOutFileFolderPS with the browse button disabled.
            ' Roles T and S get g_strOutFileFolderS and can change it.
            If VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then '2018.03.20 C追加
                txtOutFile.Text = g_strOutFileFolderPS
                cmdOutFile.Enabled = False
            Else
                txtOutFile.Text = g_strOutFileFolderS
            End If
        End If

        '先頭行を反転させる
        NAAP01.FirstRowSelectedInListView(lstListViewAddFil)

        ' Reached only when setup finished without an error. The first row of the print list is
        ' selected just before this point.
        Exit Sub


' Reports the failing setup step's error number and description. The form still opens in whatever
' partly filled state it reached.
Form_Load_Error:
        sMsg = "NAAG24(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)

    End Sub
    ''' <summary>
    ''' Cancels closing while any PDF in lstListViewPdfAddFil is still open in a reader window,
    ''' naming each such file in its own message.
    ''' </summary>
    Private Sub NAAG24_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel starts from the incoming value. It changes only when an open file is found and is
        ' written back after the loop.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Dim sMsg As String
        Dim sFormCap As String
        Dim i As Integer
        Dim bLoaded As Boolean
        Dim hwnd As Integer
        ' Only the PDF list is checked, so in the print layout, where that list is empty, closing
        ' is never blocked here.
        For i = 0 To lstListViewPdfAddFil.Items.Count - 1 Step 1
            Try
                sFormCap = lstListViewPdfAddFil.Items(i).Text
            Catch ex As Exception
                sFormCap = ""
            End Try
            If sFormCap <> "" Then
                ' fCheckUnload returns False when it finds a reader window whose title contains
                ' this file name.
                bLoaded = fCheckUnload(sFormCap)
                If bLoaded = False Then
                    sMsg = sFormCap & "が開かれたままです。閉じて下さい。"
                    MsgBox(sMsg, MsgBoxStyle.Critical, "エラーメッセージ")
                    Cancel = True ' Bug No.393 ADD 2013/03/13
                End If
            End If
        Next
        ' Writes the result back to the event arguments; a True value keeps the form open.
        eventArgs.Cancel = Cancel ' Bug No.393 ADD 2013/03/13
    End Sub
    ''' <summary>
    ''' Empties Temp\Zip after the form has closed, trying up to four times because the delete can
    ''' fail on the first attempts.
    ''' </summary>
    Private Sub NAAG24_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim sMsg As String

        Dim string_Renamed As String
        string_Renamed = String.Empty
        sMsg = String.Empty
        Dim i As Integer
        Try
            Dim FSO As New Scripting.FileSystemObject
            string_Renamed = My.Application.Info.DirectoryPath & "\System\Temp\Zip\"

            ' i runs from 0 to 3, which gives four attempts. There is no pause between them.
            For i = 0 To 3
                Try
                    ' The same existence and non-empty checks as in NAAG24_Load keep DeleteFile
                    ' from raising an error on an empty folder.
                    If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\System\Temp\Zip") AndAlso System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\System\Temp\Zip").Length > 0 Then FSO.DeleteFile(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*", True)
                    ' The first attempt that does not throw ends the retries.
                    Exit For
                Catch ex As Exception
                    ' An error is reported only on the fourth failed attempt. The earlier failures
                    ' are ignored and the loop tries again.
                    If i = 3 Then
                        sMsg = "NAAG24(Form_Unload)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
                        MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)
                    End If
                End Try
            Next i
        Catch ex As Exception
            sMsg = "NAAG24(Form_Unload)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
            MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the focused print-list file with page-range argument 1. For role A it also logs the
    ''' print after a successful return.
    ''' </summary>
    Private Sub lstListViewAddFil_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListViewAddFil.DoubleClick
        Dim sMsg As String
        Dim strFilePath As String
        Dim hwnd As Integer
        Dim strPrinter As String
        Dim strXML As String
        Dim intPageRange As Short
        Dim intMode As Integer
        Dim i As Short
        Dim sArguments As New System.Text.StringBuilder(PROCESS_QUERY_INFORMATION)

        'エラー時のジャンプ先を設定
        On Error GoTo ErrorHandler

        If lstListViewAddFil.Items.Count = 0 Then
            MsgBox("印刷情報が無い為印刷処理は行えません。" & vbCrLf, MsgBoxStyle.Exclamation, Me.Text)
        Else

            ' Uses FocusedItem. A list with items but no focused item raises an error, which goes
            ' to ErrorHandler.
            strFilePath = My.Application.Info.DirectoryPath & "\System\Temp\Zip\" & lstListViewAddFil.FocusedItem.Text
            hwnd = 0
            strPrinter = PCPP01.PCPP01_GetPrinter(intMode, sArguments.ToString)
            ' This value is also what decides whether the success message appears below.
            intPageRange = 1

            If strFilePath = "" Then
                MsgBox("カプセル化XMLファイルが設定されていません。" & vbCrLf & vbCrLf & "設定後に実行ボタンをクリックしてください。" & vbCrLf, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If strPrinter = "" Then
                MsgBox("プリンタ情報が設定されていません。" & vbCrLf & vbCrLf & "設定後に実行ボタンをクリックしてください。" & vbCrLf, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' Shows the wait cursor around the print call. It is put back only when ReportPrintXcp
            ' returns normally.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            i = PCPP01.ReportPrintXcp(strFilePath, intPageRange, strPrinter, intMode, sArguments)

            Me.Cursor = System.Windows.Forms.Cursors.Default
            If i = 0 Then
                ' The success message appears only if intPageRange no longer equals 1 after
                ' ReportPrintXcp returns.
                If intPageRange <> 1 Then
                    MsgBox("正常に印刷しました。" & vbCrLf & vbCrLf, MsgBoxStyle.Information, Me.Text)
                End If

                '2011.07.29 CSADMIN機能拡張（印刷でログ） ADD Start
                '印刷処理
                If VB.Left(g_strUserID, 1) = "A" Then
                    ' 審査追加ファイル印刷処理ログ
                    Call NAAP01.NAAP01_AddLogMsg(String.Format("帳票印刷：管理番号（{0}）、帳票名（{1}）、処理年月（{2}）、受信日時（{3}）", Me.txtKakuNo.Text, lstListViewAddFil.FocusedItem.Text, NAAG00.lstListView.FocusedItem.SubItems(5).Text, Me.txtSrDate.Text))

                End If
                '2011.07.29 CSADMIN機能拡張（印刷でログ） ADD End

            Else
                ' A nonzero return shows intMode as the code and the sArguments text as the
                ' reason. No log entry is written in this case.
                MsgBox("印刷エンジンでエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & intMode & vbCrLf & " Reason=" & sArguments.ToString, MsgBoxStyle.Exclamation, Me.Text)
            End If

        End If
        Exit Sub

ErrorHandler:
        sMsg = "NAAG24(lstListViewAddFil_DblClick)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(sMsg, MsgBoxStyle.Critical, Me.Text)

    End Sub
    ''' <summary>
    ''' Sets the output-folder box and the browse button's visibility for the option just checked,
    ''' choosing the default folder by role letter. Options 1 and 2 print or open a form, so they
    ''' hide the browse button and clear the path. Options 0 and 3 show the browse button and load
    ''' the role's folder.
    ''' </summary>
    Private Sub optKinou_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optKinou_2.CheckedChanged, _optKinou_1.CheckedChanged, _optKinou_3.CheckedChanged, _optKinou_0.CheckedChanged
        ' Both the button being unchecked and the one being checked raise this event. Only the
        ' newly checked one goes past this test; Checked is read late-bound because Option Strict
        ' is Off.
        If eventSender.Checked Then
            ' IndexOf returns -1 for _optKinou_3 because it is not in optKinou. So Case 3 never
            ' matches, and the check after each Select Case applies option 3's settings instead.
            Dim Index As Short = System.Array.IndexOf(optKinou, eventSender)
            'エラー時のジャンプ先を設定
            On Error GoTo ErrorHandler
            ' K, H, F, J and N use g_strOutCsvFolder for options 0 and 3.
            If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Or VB.Left(g_strUserID, 1) = "N" Then '2017.08.06 FからHに変更 2018.02.27 H統一
                Select Case Index
                    Case 0
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutCsvFolder
                    Case 1
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 2
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 3
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutCsvFolder
                End Select
                If _optKinou_3.Checked Then
                    cmdOutFile.Visible = True
                    txtOutFile.Text = g_strOutCsvFolder
                End If
            ElseIf VB.Left(g_strUserID, 1) = "T" Or VB.Left(g_strUserID, 1) = "S" Then
                ' Roles T and S use g_strOutFileFolderS for options 0 and 3.
                Select Case Index
                    Case 0
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutFileFolderS
                    Case 1
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 2
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 3
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutFileFolderS
                End Select
                If _optKinou_3.Checked Then
                    cmdOutFile.Visible = True
                    txtOutFile.Text = g_strOutFileFolderS
                End If
            ElseIf VB.Left(g_strUserID, 1) = "A" Then
                ' Role A uses g_strOutFileFolderPH for options 0 and 3.
                Select Case Index
                    Case 0
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutFileFolderPH
                    Case 1
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 2
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 3
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutFileFolderPH
                End Select
                If _optKinou_3.Checked Then
                    cmdOutFile.Visible = True
                    txtOutFile.Text = g_strOutFileFolderPH
                End If
            ElseIf VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then '2018.03.20 C追加
                ' Roles B and C use g_strOutFileFolderPS for options 0 and 3. For a role letter
                ' outside all four groups, nothing changes.
                Select Case Index
                    Case 0
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutFileFolderPS
                    Case 1
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 2
                        '帳票の場合出力先ディレクトリは不要
                        cmdOutFile.Visible = False
                        txtOutFile.Text = ""
                    Case 3
                        cmdOutFile.Visible = True
                        txtOutFile.Text = g_strOutFileFolderPS
                End Select
                If _optKinou_3.Checked Then
                    cmdOutFile.Visible = True
                    txtOutFile.Text = g_strOutFileFolderPS
                End If
            End If
        End If
        Exit Sub
' The error handler is empty, so an error here makes the sub return and keeps whatever settings
' were already made.
ErrorHandler:
    End Sub
    ''' <summary>
    ''' Opens the focused PDF with its associated program, using the full path stored in sub-item 1.
    ''' With an empty list it only clears strPdfFileName.
    ''' </summary>
    Private Sub lstListViewPdfAddFil_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListViewPdfAddFil.DoubleClick
        If lstListViewPdfAddFil.Items.Count > 0 Then
            ' Uses FocusedItem. A list with items but no focused item raises an exception here,
            ' because this sub has no error handler.
            strPdfFileName = lstListViewPdfAddFil.FocusedItem.SubItems(1).Text
            ' ShellExecute is called with the "open" verb and show command 3, the Win32 value for
            ' a maximized window.
            Call ShellExecute(0, "open", strPdfFileName, "", "", 3)
        Else
            strPdfFileName = ""
        End If
    End Sub
    ''' <summary>
    ''' Returns True when no top-level window with the title "Adobe Reader - [" &amp; file name
    ''' &amp; "]" exists, so closing may go on. It returns False when such a window is found.
    ''' </summary>
    Private Function fCheckUnload(ByRef sFileName As String) As Boolean

        Dim hwnd As Integer
        Dim sClass As String
        Dim sTitle As String


        fCheckUnload = True
        sClass = vbNullString
        ' The match is an exact title match. A reader whose window title is built differently is
        ' not detected.
        sTitle = "Adobe Reader - [" & sFileName & "]"

        ' With a null class name, FindWindow matches the title on windows of any class. It returns
        ' 0 when none has this exact title.
        hwnd = FindWindow(sClass, sTitle)
        If hwnd <> 0 Then
            fCheckUnload = False
        Else
        End If

    End Function
End Class

' A dialog that decrypts received files with a password typed by the user and records the outcome.
' On load it centres itself and fills its text boxes either from the first entry of g_EncFileTbl
' or from the focused row of NAAG00's list view, depending on which tree node is selected in
' NAAG00. The run button then takes one of two paths. One decrypts every file listed in
' g_EncFileTbl and sets g_intEncSuccessFlg. The other enumerates the *.aes or *.rc4 files in the
' folder named by txtKakuNo, inspects each decrypted archive and updates a table row before
' replacing the encrypted file with its plain copy.
Option Strict Off
Option Explicit On
Imports Scripting
Imports VB = Microsoft.VisualBasic
Friend Class NAAG02
	Inherits System.Windows.Forms.Form

    Private Sub NAAG02_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen, using integer division of the leftover width and
        ' height.
        Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
        Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

        ' The branches must match how NAAG00 filled its list view for each tree node, because the
        ' column indexes used below differ per node.
        If NAAG00.tvTreeView.SelectedNode.Name = "R1C1M2" Or NAAG00.tvTreeView.SelectedNode.Name = "R1C2M2" Then
            ' Index 1 is the first entry, since cmdGoRun_Click walks this table from 1 to
            ' g_lngNoEncFileCount. txtSeirNo receives the same value as txtKakuNo.
            Me.txtKakuNo.Text = g_EncFileTbl(1).strTblKakuNo
            Me.txtDenbnSbt.Text = g_EncFileTbl(1).strTblDenbnSbt
            Me.txtDenbnSbtNm.Text = g_EncFileTbl(1).strTblDenbnNm
            Me.txtSeirNo.Text = g_EncFileTbl(1).strTblKakuNo
            Me.txtSrDate.Text = g_EncFileTbl(1).strTblSrDate
            Me.txtAnserInf.Text = "復号エラー"

        ElseIf NAAG00.tvTreeView.SelectedNode.Name = "R1C5M1" Then
            ' Reads the focused row's sub-items; if no item is focused, FocusedItem is Nothing and
            ' these lines throw.
            Me.txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
            Me.txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(8).Text
            Me.txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
            Me.txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
            Me.txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
            Me.txtAnserInf.Text = NAAG00.lstListView.FocusedItem.SubItems(7).Text
            
        ElseIf NAAG00.tvTreeView.SelectedNode.Name = "R1C4M1" Then
            'V1.2 20140115追加ここから
            If Mid(g_strUserID, 1, 1) = "A" Then
                ' A user ID whose first character is "A" shifts the number and date columns one
                ' place to the right. An empty user ID makes Mid return "", so it takes the Else
                ' path.
                Me.txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
                Me.txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
                Me.txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(11).Text
                Me.txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
                Me.txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(7).Text
                Me.txtAnserInf.Text = NAAG00.lstListView.FocusedItem.SubItems(8).Text
            Else
                'V1.2 20140115追加ここまで
                Me.txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
                Me.txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
                Me.txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
                Me.txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
                Me.txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
                Me.txtAnserInf.Text = NAAG00.lstListView.FocusedItem.SubItems(7).Text
            End If     'V1.2 20140115追加
        Else
            ' Same user-ID test as above, with the column layout used by every remaining tree
            ' node.
            If Mid(g_strUserID, 1, 1) = "A" Then
                Me.txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
                Me.txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
                Me.txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
                Me.txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
                Me.txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
                Me.txtAnserInf.Text = NAAG00.lstListView.FocusedItem.SubItems(7).Text
            Else
                Me.txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
                Me.txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(8).Text
                Me.txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
                Me.txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
                Me.txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(5).Text
                Me.txtAnserInf.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes without decrypting anything; globals such as g_intEncSuccessFlg are left as they
    ''' were.
    ''' </summary>
    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each encrypted file is decrypted into WorkFiles, and its plain copy is written into Files
    ''' under the name without its last four characters. The encrypted file is deleted only after
    ''' the copy succeeds.
    ''' </summary>
    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click
        Dim FSO As New FileSystemObject
        Dim strFldrNm As String
        Dim strOrgFileNm As String
        Dim strSglFileNm As String
        Dim strWkFileNm As String
        Dim strOutFileNm As String
        Dim iRet As Short
        Dim intRet As Integer
        Dim bolRet As Boolean
        Dim strMsg As String
        Dim strAnserStateKbnRed As String
        Dim intResultCnt As Integer
        ' Sized 0 here and passed to PELTANO_SearchArcFile; afterwards the code reads entries 0 to
        ' intResultCnt - 1.
        Dim strResultFiles(0) As String
        Dim strResultArcFiles(0) As String
        Dim intI As Integer
        Dim intFileCount As Integer
        Dim strCdNew As String
        Dim DKbn As String
        Dim DNo As String

        Dim strWIEDNNo As String

        ' Any runtime error from here on, including Mid on a name shorter than four characters,
        ' ends in the handler at the bottom and leaves the form open.
        On Error GoTo Err_cmdGoRun_Click
        strWIEDNNo = ""
        DKbn = ""
        DNo = ""
        'パスワード入力チェック
        If txtEncPassword.Text = vbNullString Then
            ' An empty password stops here, before any file is read or changed.
            MsgBox("パスワードが設定されていません。" & vbCrLf & vbCrLf & _
                            "再度、正しいパスワードを入力し実行して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        '続行の場合
        If NAAG00.tvTreeView.SelectedNode.Name = "R1C1M2" Or NAAG00.tvTreeView.SelectedNode.Name = "R1C2M2" Then    'V1.1 2010/03/03 R1C2M2を追加

            ' Counts only files whose decryption returned 0; the total decides the success flag
            ' after the loop.
            intFileCount = 0
            ' iRet is a Short, so a count above 32767 overflows and lands in the error handler.
            ' With a count of 0 the loop is skipped and 0 = 0 sets the flag to 1.
            For iRet = 1 To g_lngNoEncFileCount

                '件数分ループする

                strFldrNm = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & g_EncFileTbl(iRet).strTblKakuNo

                ' Dir with a full file name returns that name if it exists, else an empty string,
                ' so a missing file is skipped without being counted.
                strOrgFileNm = Dir(strFldrNm & "\Files\" & g_EncFileTbl(iRet).strTblFileNm, _
                                   FileAttribute.Normal)
                '入力ファイル名の存在チェック
                If strOrgFileNm <> vbNullString Then

                    ' Despite its name, this path is the encrypted source, and it is deleted once
                    ' its plain copy is in place.
                    strOutFileNm = strFldrNm & "\Files\" & strOrgFileNm     '入力ファイル
                    ' Strips the last four characters, for example "list.csv.aes" becomes
                    ' "list.csv", so every encrypted name is assumed to end in a four-character
                    ' extension.
                    strWkFileNm = strFldrNm & "\WorkFiles\" & Mid(strOrgFileNm, 1, Len(strOrgFileNm) - 4)    ''出力ファイル
                    strSglFileNm = strFldrNm & "\Files\" & Mid(strOrgFileNm, 1, Len(strOrgFileNm) - 4)  ' 入力時には追加

                    intRet = DecryptProc(strOutFileNm, strWkFileNm, Me.txtEncPassword.Text)
                    ' Here a failed file is skipped silently; it is reported only through the
                    ' count check after the loop.
                    If intRet = 0 Then 'パスワードが一致した場合
                        intFileCount = intFileCount + 1
                        ' Overwrite is True, so an older plain copy in Files is replaced.
                        FSO.CopyFile(strWkFileNm, strSglFileNm, True)
                        FSO.DeleteFile(strOutFileNm, True)

                    End If

                End If
            Next

            ' The flag is 1 only when every table entry was decrypted. Otherwise the form stays
            ' open so the user can retry with another password.
            If (g_lngNoEncFileCount = intFileCount) Then
                g_intEncSuccessFlg = 1
            Else
                g_intEncSuccessFlg = 0
                ' For example, with 5 entries and 3 decrypted, the message reports 3 of 5 done and
                ' 2 remaining.
                MsgBox("未復号化ファイル件数 " & g_lngNoEncFileCount & "件中、" & intFileCount & "件の復号化処理を行いました。" & vbCrLf & "残り " & g_lngNoEncFileCount - intFileCount & "件は未処理です。" & vbCrLf & vbCrLf & "再度、正しいパスワードを入力し実行して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

        Else

            ' The folder comes from txtKakuNo, which Load filled from the focused list row.
            strFldrNm = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & Me.txtKakuNo.Text

            '復号出力ファイル名の取得
            '最初の1件を取得する
            If g_strAESFlag.Equals("1") Then
                ' g_strAESFlag equal to "1" selects *.aes files, and any other value selects
                ' *.rc4. If the flag is Nothing, Equals throws and the error handler runs.
                strOrgFileNm = Dir(strFldrNm & "\Files\*.aes", _
                                   FileAttribute.Normal)
            Else
                strOrgFileNm = Dir(strFldrNm & "\Files\*.rc4", _
                                   FileAttribute.Normal)
            End If

            '入力ファイル名の存在チェック
            If strOrgFileNm = vbNullString Then
                ' Shows the searched folder so the user can see where no encrypted file was found.
                MsgBox("復号化するファイルが見つかりません。" & vbCrLf & vbCrLf & _
                            "ﾌｫﾙﾀﾞ:" & strFldrNm & "\Files\", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub

            End If

            '暗号化ファイルの件数分ループする
            Do Until strOrgFileNm = vbNullString

                ' Same path construction as the table-driven branch above, now for the file
                ' returned by the pattern search.
                strOutFileNm = strFldrNm & "\Files\" & strOrgFileNm     '入力ファイル
                strWkFileNm = strFldrNm & "\WorkFiles\" & Mid(strOrgFileNm, 1, Len(strOrgFileNm) - 4)    ''出力ファイル
                strSglFileNm = strFldrNm & "\Files\" & Mid(strOrgFileNm, 1, Len(strOrgFileNm) - 4)  ' 入力時には追加

                ' A non-zero result stops the whole loop at the password message below.
                intRet = DecryptProc(strOutFileNm, strWkFileNm, Me.txtEncPassword.Text)
                If intRet = 0 Then 'パスワードが一致した場合

                    'パスワードが一致した場合には、拡張子変更
                    If Me.txtDenbnSbt.Text = "81" Or Me.txtDenbnSbt.Text = "86" Then
                        '電文種別が81:配信通知、86:送信停止依頼の場合
                        'アーカイブファイルの解凍処理を行う
                        'アーカイブファイルのファイル名称(ファイ名.zip)から管理番号、数字3桁(001)を求める
                        bolRet = PELTANO_SearchArcFile(strWkFileNm, intResultCnt, strResultFiles, strResultArcFiles, _
                                                     strWIEDNNo)
                        ' When the archive search fails, the table is still updated, with an empty
                        ' code and a count of 0.
                        If bolRet = False Then
                            strCdNew = ""
                            intFileCount = 0
                        Else

                            ' Stops at the first entry ending in ".xcp" or ".pdf". Other entries
                            ' clear DKbn and strCdNew and the loop continues, so a list with
                            ' neither extension ends with both empty.
                            For intI = 0 To intResultCnt - 1
                                ' LCase makes the extension test case-insensitive. DKbn takes the
                                ' first three characters of the matched entry name in both cases.
                                If LCase(VB.Right(strResultArcFiles(intI), 4)) = ".xcp" Then '****XHDの場合
                                    'V1.1 2010/04/01 次の1行追加 start
                                    DKbn = Mid(strResultArcFiles(intI), 1, 3)

                                    ' Takes the six characters at positions 16 to 21 of the first
                                    ' ".xcp" entry. The ".pdf" case below takes positions 5 to 10
                                    ' instead, so the two formats are not interchangeable.
                                    strCdNew = Mid(strResultArcFiles(intI), 16, 6)
                                    intFileCount = intResultCnt
                                    Exit For
                                ElseIf LCase(VB.Right(strResultArcFiles(intI), 4)) = ".pdf" Then 'N13_東入庫連絡(PDF)の場合
                                    'V1.1 2010/04/01 次の1行追加 start
                                    DKbn = Mid(strResultArcFiles(intI), 1, 3)

                                    ' Takes the six characters at positions 5 to 10 of the ".pdf"
                                    ' entry name.
                                    strCdNew = Mid(strResultArcFiles(intI), 5, 6)
                                    intFileCount = intResultCnt
                                    Exit For
                                Else
                                    'V1.1 2010/04/01 次の3行追加 start
                                    DKbn = ""

                                    ' The count is still set to the number of archive entries even
                                    ' though no code was taken.
                                    strCdNew = ""
                                    intFileCount = intResultCnt
                                End If
                            Next
                        End If
                        ' Passes the fixed status "3" with the extracted code, count and DKbn.
                        ' intRet and strMsg are overwritten here, so the later messages show this
                        ' call's result rather than the decryption's.
                        bolRet = NAAP01_DensoTbl_AnserKbn_Update2(Me.txtKakuNo.Text, "3", strCdNew, intFileCount, DKbn, intRet, strMsg)

                        If bolRet = True Then
                            ' The plain file is published and the encrypted one removed only when
                            ' the table update succeeded, so a failed update leaves the encrypted
                            ' file for a later run.
                            FSO.CopyFile(strWkFileNm, strSglFileNm, True)
                            FSO.DeleteFile(strOutFileNm, True)
                            ' Only when g_IsNumUser is set is the WorkFiles copy removed. A failed
                            ' removal stops the loop with the remaining files untouched.
                            If g_IsNumUser Then
                                'V1.1 add here
                                bolRet = NAAP01_FileDelete(strWkFileNm, intRet, strMsg)
                                If bolRet = False Then
                                    MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & "File=" & strWkFileNm & vbCrLf & "Reason=" & strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            End If
                        Else
                            If g_IsNumUser Then
                                'V1.1 add here
                                bolRet = NAAP01_FileDelete(strWkFileNm, intRet, strMsg)
                                If bolRet = False Then
                                    MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & "File=" & strWkFileNm & vbCrLf & "Reason=" & strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            End If
                            ' Reached after optional work-file cleanup; files already handled
                            ' earlier in this loop stay decrypted and updated.
                            MsgBox("N0010テーブルの［状況/結果区分]の変更ができません。" & vbCrLf & vbCrLf & " Code=" & intRet & vbCrLf & " Reason=" & strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
                            Exit Sub
                        End If
                    Else
                        '電文種別が81、86以外の場合
                        bolRet = PELTANO_SearchArcFile(strWkFileNm, intResultCnt, strResultFiles, strResultArcFiles, _
                                                     strWIEDNNo)
                        ' With no archive result, g_strCsvFile is reset to an empty array so it
                        ' holds no entries from a previous run.
                        If bolRet = False Then
                            strCdNew = ""
                            intFileCount = 0
                            g_strCsvFile = New String() {}
                        Else
                            Dim testArry() As String
                            ' Splits the first result path on backslashes and takes its second
                            ' segment only when there are at least four. For example "a\b\c\d"
                            ' gives UBound 3 and code "b", while "a\b\c" gives an empty code.
                            testArry = Split(Trim(strResultFiles(0)), "\")
                            If UBound(testArry) < 3 Then
                                strCdNew = ""
                                intFileCount = intResultCnt
                            Else
                                strCdNew = testArry(1)
                                intFileCount = intResultCnt
                            End If
                            ' The whole entry list from the search is left in g_strCsvFile.
                            g_strCsvFile = strResultArcFiles
                        End If
                        ' Uses the update that takes no DKbn, unlike the 81/86 path above.
                        bolRet = NAAP01_DensoTbl_AnserKbn_Update(Me.txtKakuNo.Text, "3", strCdNew, intFileCount, intRet, strMsg) 'V1.1
                        If bolRet = True Then
                            FSO.CopyFile(strWkFileNm, strSglFileNm, True)
                            FSO.DeleteFile(strOutFileNm, True)
                            If g_IsNumUser Then
                                'V1.1 add here
                                bolRet = NAAP01_FileDelete(strWkFileNm, intRet, strMsg)
                                If bolRet = False Then
                                    MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & "File=" & strWkFileNm & vbCrLf & "Reason=" & strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            End If
                        Else
                            If g_IsNumUser Then
                                'V1.1 add here
                                bolRet = NAAP01_FileDelete(strWkFileNm, intRet, strMsg)
                                If bolRet = False Then
                                    MsgBox("ファイル削除処理でエラーが発生しました。" & vbCrLf & vbCrLf & "File=" & strWkFileNm & vbCrLf & "Reason=" & strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            End If
                            MsgBox("N0010テーブルの［状況/結果区分]の変更ができません。" & vbCrLf & vbCrLf & " Code=" & intRet & vbCrLf & " Reason=" & strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
                            Exit Sub
                        End If
                    End If
                Else
                    'パスワードが一致しない場合
                    MsgBox("パスワードが違うため復号化できません。" & vbCrLf & vbCrLf & "再度、正しいパスワードを入力し実行して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    ' Stops at the first file that does not decrypt; files earlier in the loop
                    ' remain decrypted and their rows updated.
                    Exit Sub
                End If
                ' Dir() with no arguments returns the next match of the pattern given before the loop.
                ' Any Dir call with a pattern made between these two points would restart or
                ' replace that enumeration.
                strOrgFileNm = Dir()
            Loop

        End If

        ' Reached only after every file in the chosen path was processed without an early exit.
        Me.Close()
        Exit Sub

' The error number and description of the failure are shown, and the form is not closed.
Err_cmdGoRun_Click:
        strMsg = "NAAG02(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description

        MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
    End Sub

End Class

''' <summary>
''' Runs one mail-receive pass and appends a timestamped log of it to a daily text file. The receive
''' routine returns its error code and message through ByRef arguments. A nonzero return shows a
''' dialog and adds the error to the log, but the log is still written. Status text gathered in
''' g_strTxtStatus is copied into the log and then cleared, so each run uses it only once. Writing
''' the log is retried up to g_lngRetryCnt times, with g_lngRetrySleepTime between attempts.
''' </summary>
Module NAAG42
    Private fso As New Scripting.FileSystemObject
    ''' <summary>
    ''' メール自動受信処理
    ''' </summary>
    Public Sub NAAG42_MailAutoRcv_Proc()

        Dim intErrCode As Integer
        Dim strErrMsg As String
        Dim intRet As Integer
        Dim objText As Object
        Dim strLogMsg As String
        Dim strMsg As String

        Dim intLoopCnt As Integer

        strLogMsg = Now.ToString("yyyy/MM/dd HH:mm:ss") & " 受信処理を開始します。" & vbCrLf

        strErrMsg = ""
        g_lngMailRcvCnt = 0

        intRet = NAAP01_MailRcv_Proc(intErrCode, strErrMsg)
        If intRet <> 0 Then
            strMsg = " 受信処理でエラーが発生しました" & vbCrLf & vbCrLf & " Code=" & intErrCode & vbCrLf & " Reason=" & strErrMsg
            Cursor.Current = Cursors.Default
            MessageBox.Show(strMsg, "メール受信", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            strLogMsg = strLogMsg & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 受信処理でエラーが発生しました。" & _
                                                  " Code=" & intErrCode & _
                                                  " Reason=" & strErrMsg & vbCrLf
        End If

        strLogMsg = strLogMsg & g_strTxtStatus
        g_strTxtStatus = Nothing

        strLogMsg = strLogMsg & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 受信処理が終了しました。" & vbCrLf
        strLogMsg = strLogMsg & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 処理が完了しました。" & vbCrLf

        ' If g_lngRetryCnt is zero or less, the loop body never runs and nothing is written.
        For intLoopCnt = 0 To g_lngRetryCnt - 1
            Try
                ' Appends to System\Log\Log_yyyyMMdd.txt beside the executable. The True argument
                ' creates the file if it is missing, so the first run of a day starts a new file.
                objText = fso.OpenTextFile(My.Application.Info.DirectoryPath & "\System\Log\Log_" & Format(Now, "yyyyMMdd") & ".txt", Scripting.IOMode.ForAppending, True, Scripting.Tristate.TristateUseDefault)
                objText.Write(strLogMsg & vbCrLf)
                objText.Close()
                Exit For
            Catch ex As Exception
                If objText IsNot Nothing Then
                    Try
                        objText.Close()
                    Catch
                    End Try
                    objText = Nothing
                End If
                ' Only the last failed attempt shows the error and leaves. Earlier failures close
                ' any half-open file, sleep and try again.
                If intLoopCnt = g_lngRetryCnt - 1 Then
                    Cursor.Current = Cursors.Default
                    strMsg = "NAAG42(ログファイル書き込み)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
                    MessageBox.Show(strMsg, "伝送通信ソフト", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    Sleep(g_lngRetrySleepTime)
                End If
            End Try
        Next
    End Sub
End Module

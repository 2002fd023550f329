' Runs mail sending and/or receiving according to the form's caption, then fetches a schedule INI
' and checks for program updates. Progress goes into txtStatus as timestamped lines, and the whole
' status text is appended to a per-day log file under System\Log. The shared flag g_rcvType is "1"
' while the form is loaded and is reset to "0" on cancel, close and dispose. The send and receive
' procedures can leave extra status text in g_strTxtStatus, which this form copies into the status
' box and then clears.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class NAAG40
	Inherits System.Windows.Forms.Form
	Private Sub NAAG40_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' Centres the form on the primary screen, e.g. a 1920-pixel-wide screen and an 800-pixel
		' form give Left = (1920 - 800) / 2 = 560.
		Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

		' An empty or "0" connection type is shown as ISDN with the entry name; any other value
		' shows the high-speed line label.
		If g_strConnType = "0" Or String.IsNullOrEmpty(g_strConnType) Then
			Me.txtEntry.Text = "ＩＳＤＮ(" & g_strEntryName & ")"
		Else
			Me.txtEntry.Text = "高速回線"
		End If

		g_rcvType = "1"

		'ユーザー名の表示
		Me.txtUser.Text = g_strUserID
		'パスワードの表示
		Me.txtPassword.Text = g_strUserPassword

		' Clearing both the box and the shared buffer keeps leftover status text from an earlier
		' run from being appended to this one.
		Me.txtStatus.Text = Nothing
		g_strTxtStatus = Nothing

		Me.picDial.Visible = False

	End Sub
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

		g_rcvType = "0"
		Me.Close()

	End Sub

	''' <summary>
	''' Only clears the status box and moves focus to the close button; no connection is touched
	''' here.
	''' </summary>
	Private Sub cmdHangup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHangup.Click

		On Error GoTo ErrorHandler

		Me.txtStatus.Text = Nothing
		Me.cmdClose.Focus()

		Exit Sub

ErrorHandler:
		Dim strMsg As String
		strMsg = "NAAG40(cmdHangup_Click)でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & Err.Number & vbNewLine & " Reason=" & Err.Description
		MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)

	End Sub


	Private Sub cmdDialup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDialup.Click

		Dim objFso As New Scripting.FileSystemObject
		On Error GoTo ErrorHandler

		Dim objTextStream As Object

		Dim strRetMessage As String
		Dim intRtn As Integer
		Dim lngErrCD As Integer
		Dim strErrMsg As String
		strErrMsg = ""

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Nothing in this form re-enables the button, so each opening of the form can start at
		' most one run.
		Me.cmdDialup.Enabled = False

		If Me.Text = "メール送信" Or Me.Text = "メール送受信" Then
			' For connection type "1", a POP authentication dialog runs first. A result of -1
			' means an authentication error, any other non-zero value means the mail server could
			' not be reached, and 0 lets sending continue.
			If g_strConnType = "1" Then
				POPAuth.ShowDialog()
				intRtn = POPAuth.resultCode
				POPAuth.Dispose()
				If intRtn = -1 Then
					strRetMessage = "ユーザ認証でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & g_lngErrCD & vbNewLine & " Reason=" & g_strErrMsg
					MsgBox(strRetMessage, MsgBoxStyle.Exclamation, Me.Text)
					Dim temp As String
					temp = strRetMessage.Replace(vbNewLine, " ")
					Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & temp & vbCrLf
					Me.txtStatus.Refresh()
					' ForAppending with create set to True makes a new Log_yyyyMMdd.txt the first
					' time a given day is logged.
					objTextStream = objFso.OpenTextFile(My.Application.Info.DirectoryPath & "\System\Log\Log_" & Now.ToString("yyyyMMdd") & ".txt", Scripting.IOMode.ForAppending, True)
					objTextStream.Write(Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & temp & vbCrLf & vbCrLf)
					objTextStream.Close()
					Exit Sub
				ElseIf intRtn <> 0 AndAlso intRtn <> -1 Then
					strRetMessage = "メールサーバーに接続できません。" & vbNewLine & vbNewLine & " Code=" & g_lngErrCD & vbNewLine & " Reason=" & g_strErrMsg
					MsgBox(strRetMessage, MsgBoxStyle.Exclamation, Me.Text)
					Dim temp As String
					temp = strRetMessage.Replace(vbNewLine, " ")
					Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & temp & vbCrLf
					Me.txtStatus.Refresh()
					objTextStream = objFso.OpenTextFile(My.Application.Info.DirectoryPath & "\System\Log\Log_" & Now.ToString("yyyyMMdd") & ".txt", Scripting.IOMode.ForAppending, True)
					objTextStream.Write(Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & temp & vbCrLf & vbCrLf)
					objTextStream.Close()
					Exit Sub
				End If
			End If
			' Sending runs for the "send" and "send/receive" captions; for "send/receive" the
			' receive block below runs afterwards.
			Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 送信処理を開始します。" & vbCrLf
			Me.txtStatus.Refresh()
			intRtn = NAAP01_MailSnd_Proc(lngErrCD, strErrMsg)
			' The procedure's extra status text is copied once and then cleared, so the receive
			' step does not show it again.
			If g_strTxtStatus <> Nothing Then
				Me.txtStatus.Text = Me.txtStatus.Text & g_strTxtStatus
				Me.txtStatus.Refresh()
				g_strTxtStatus = Nothing
			End If
			If intRtn <> 0 Then
				' A return of -2 marks a failure while deleting attachments; other non-zero values
				' get the general send-error text. In both cases the run carries on to receiving.
				If intRtn = -2 Then
					strRetMessage = "添付ファイルの削除にエラーが発生しました。" & vbNewLine & " Code=" & lngErrCD & vbNewLine & " Reason=" & strErrMsg
				Else
					strRetMessage = "送信処理でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & lngErrCD & vbNewLine & " Reason=" & strErrMsg
				End If
				' The default cursor is restored while the message box is open, then the wait
				' cursor is set again for the steps that follow.
				Cursor.Current = System.Windows.Forms.Cursors.Default
				MsgBox(strRetMessage, MsgBoxStyle.Exclamation, Me.Text)
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 送信処理でエラーが発生しました。 Code=" & lngErrCD & " Reason=" & strErrMsg & vbCrLf
				Me.txtStatus.Refresh()
			End If
			Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 送信処理が終了しました。" & vbCrLf
			Me.txtStatus.Refresh()
		End If

		' Receiving runs for the "receive" and "send/receive" captions and reports its errors the
		' same way as sending.
		If Me.Text = "メール受信" Or Me.Text = "メール送受信" Then
			Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 受信処理を開始します。" & vbCrLf
			Me.txtStatus.Refresh()
			intRtn = NAAP01_MailRcv_Proc(lngErrCD, strErrMsg)
			Me.Enabled = True
			If g_strTxtStatus <> Nothing Then
				Me.txtStatus.Text = Me.txtStatus.Text & g_strTxtStatus
				Me.txtStatus.Refresh()
				g_strTxtStatus = Nothing
			End If
			If intRtn <> 0 Then
				strRetMessage = "受信処理でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & lngErrCD & vbNewLine & " Reason=" & strErrMsg
				Cursor.Current = System.Windows.Forms.Cursors.Default
				MsgBox(strRetMessage, MsgBoxStyle.Exclamation, Me.Text)
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 受信処理でエラーが発生しました。 Code=" & lngErrCD & " Reason=" & strErrMsg & vbCrLf
				Me.txtStatus.Refresh()
			End If
			Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 受信処理が終了しました。" & vbCrLf
			Me.txtStatus.Refresh()
		End If

		' The update check runs only when the schedule step returns True, meaning no download was
		' needed or the download succeeded.
		If NAAG40_P_Schedule_Download() Then
			CheckWhenMail()
		End If
		Me.txtStatus.Text = Me.txtStatus.Text & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 処理が完了しました。" & vbCrLf
		Me.txtStatus.Refresh()
		Me.Enabled = True
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Focus()

		Me.picDial.Visible = False
		' The full status box, including every line added during this run, is written to the day's
		' log as one block.
		objTextStream = objFso.OpenTextFile(My.Application.Info.DirectoryPath & "\System\Log\Log_" & Now.ToString("yyyyMMdd") & ".txt", Scripting.IOMode.ForAppending, True)

		objTextStream.Write(Me.txtStatus.Text & vbCrLf)
		objTextStream.Close()

		Exit Sub

' The form is made usable again and an error box is shown; nothing is written to the log on this
' path.
ErrorHandler:
		Me.Enabled = True
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Focus()

		Dim strMsg As String
		strMsg = "NAAG40(cmdDialup_Click)でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & Err.Number & vbNewLine & " Reason=" & Err.Description
		MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)

	End Sub

	''' <summary>
	''' Looks for user IDs beginning with "N". If any exist, it downloads P_SCHEDULE.ini through
	''' NAAG60, using the IP address when g_strConnInfoChange is "0" and the FTP server name
	''' otherwise. Returns False on download failure or exception, and True otherwise.
	''' </summary>
	Private Function NAAG40_P_Schedule_Download() As Boolean

		Dim rs As New ADODB.Recordset
		Dim strSql As String
		Dim DownLoadFile As String

		Try

			strSql = "SELECT N2010_USERIDTBL.N2010_USERID FROM N2010_USERIDTBL "
			strSql = strSql & "WHERE (N2010_USERIDTBL.N2010_USERID) Like 'N%';"

			rs = g_objADOCn.Execute(strSql)

			If Not rs.EOF Then
				DownLoadFile = "P_SCHEDULE.ini"

				If String.Equals(g_strConnInfoChange, "0") Then
					If Not (NAAG60.NAAP01_Down_P_Schedule_INI(g_strConnIpAddr, g_strUserID, g_strUserPassword, g_strFtpDir, g_DownLoadToDir, DownLoadFile)) Then
						rs.Close()
						Return False
					End If
				Else
					If Not (NAAG60.NAAP01_Down_P_Schedule_INI(g_strFtpServer, g_strUserID, g_strUserPassword, g_strFtpDir, g_DownLoadToDir, DownLoadFile)) Then
						rs.Close()
						Return False
					End If
				End If
			End If

			rs.Close()

			Return True

		Catch ex As Exception
			Me.Enabled = True
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Me.cmdClose.Focus()
			' Shows message E107, then closes the recordset only if it is not already closed
			' (state 0), ignoring any error from that close.
			NAA_MessageBoxViewer.ShowDialog("E107")
			Try
				If rs.State <> 0 Then
					rs.Close()
				End If
			Catch exIn As Exception
			End Try
			Return False
		End Try
	End Function

	''' <summary>
	''' Resetting g_rcvType here, and again in the handler, keeps the flag at "0" even if this
	''' handler itself fails.
	''' </summary>
	Private Sub NAAG40_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		On Error GoTo ErrorHandler

		g_rcvType = "0"

		Exit Sub

ErrorHandler:
		Dim strMsg As String
		strMsg = "NAAG40(Form_Unload)でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & Err.Number & vbNewLine & " Reason=" & Err.Description
		MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)
		g_rcvType = "0"

	End Sub

	''' <summary>
	''' An unapplied program found in the download history makes this stop after telling the user to
	''' update, without downloading. Otherwise it downloads ReleaseVersion5.ini and asks
	''' NAAP01_Download_Decision whether a newer program exists.
	''' </summary>
	Public Sub CheckWhenMail()

		Dim intErrCD As Integer
		Dim strErrMsg As String
		Dim strFilePath As String
		Dim strBuff As New System.Text.StringBuilder(512)
		Dim strAppId As String
		Dim strNewNumber As String
		Dim strAppKbnValue As String
		Dim strReleaseDate As String

		strErrMsg = ""
		strFilePath = ""
		strAppId = ""
		strNewNumber = ""
		strAppKbnValue = ""
		strReleaseDate = ""

		'未アップデートプログラムチェック
		If Not NAAP01_N9020_DLHISTORYTBL_Get(intErrCD, strErrMsg, stuVersionHistory) Then
			MsgBox("ダウンロード履歴テーブルから未適用のプログラム情報の存在チェックでエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & intErrCD & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, "伝送通信ソフト")
			Exit Sub
		End If

		'未適用プログラムが存在する場合、アップデートの必要性をメッセージ表示し、ダウンロードは行わない。
		If stuVersionHistory.strTblAppKbn <> "" Then
			'プログラム名取得　後席に出力
			NAAP01_AppKbn_To_DownloadPath(stuVersionHistory.strTblAppKbn, strFilePath, strAppKbnValue)
			MsgBox(strFilePath & "の最新版があります。プログラム更新を行ってください。", MsgBoxStyle.Information, Me.Text)
			Return
		End If

		'新規プログラムのダウンロード
		'ダウンロードファイル名変更（ReleaseVersion5.iniへの変更）
		g_DownLoadFile = "ReleaseVersion5.ini"

		' Same server choice as the schedule download: the IP address for "0", otherwise the FTP
		' server name.
		If String.Equals(g_strConnInfoChange, "0") Then
			If Not (NAAG60.NAAP01_Down_ReleaseVersion_INI(g_strConnIpAddr, g_strUserID, g_strUserPassword, g_strFtpDir, g_DownLoadToDir, g_DownLoadFile)) Then
				Return
			End If
		Else
			If Not (NAAG60.NAAP01_Down_ReleaseVersion_INI(g_strFtpServer, g_strUserID, g_strUserPassword, g_strFtpDir, g_DownLoadToDir, g_DownLoadFile)) Then
				Return
			End If
		End If

		'Download判定、INI
		If Not NAAP01_Download_Decision(strAppId, strNewNumber, strReleaseDate, strAppKbnValue, strFilePath) Then
			'ダウンロードの必要無し
			Exit Sub
		End If

		' The update message appears only when the decision returned True and also supplied an
		' application ID.
		If strAppId <> "" Then
			MsgBox(strFilePath & "の最新版があります。プログラム更新を行ってください。", MsgBoxStyle.Information, Me.Text)
		End If

	End Sub

	''' <summary>
	''' Also resets the flag when the form is disposed, covering paths where FormClosed is not
	''' reached.
	''' </summary>
	Private Sub NAAG40_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
		g_rcvType = "0"
	End Sub

End Class

Option Strict Off
Option Explicit On

Imports Dart.Mail
Imports System.IO.Path

Partial Friend Class HanyoSG02
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to "OFF" on load and switched to "ON" in Activated before the send, so a later Activated
	''' event on the same form never builds or sends the message a second time.
	''' </summary>
	Private m_strMailSndSW As String
	Dim HanyoSG02_SmtpContactSendMsg As Dart.Mail.MailMessage = New Dart.Mail.MailMessage()
	Private Sub HanyoSG02_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo HanyoSG02_Load_Err
		' When g_lngTraceLogSW is 0 the form is shrunk to a fixed height of 245 before it is
		' centred.
		If g_lngTraceLogSW = 0 Then
			Me.Height = 245
		End If

		' Centres the form on the primary screen using the already adjusted width and height.
		Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
		lblSnd.Text = g_lngMailSnd.ToString("#,##0")
		lblSndTotal.Text = g_lngMailSndTotal.ToString("#,##0")
		Me.Refresh()
		'初期処理中
		m_strMailSndSW = "OFF"
		HanyoSG02_txtTo.Text = g_sTo
		HanyoSG02_txtFrom.Text = g_sFrom
		HanyoSG02_txtSubject.Text = g_sSubject
		' The invariant culture keeps day and month names in English whatever the machine locale
		' is, and the +0900 offset is fixed text, not computed.
		HanyoSG02_txtDate.Text = g_dDate.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo)
		' The settings are in seconds and are multiplied by 1000 for milliseconds, so 30 becomes
		' 30000.
		HanyoSG02_SmtpContact.Session.ConnectTimeout = s_MailConTime * 1000
		HanyoSG02_SmtpContact.Connection.SocketOption.SendTimeout = s_MailTransTime * 1000
		Exit Sub

' Any load error is stored in g_lSendCode, and Activated then skips the send and only closes the
' form.
HanyoSG02_Load_Err: 
		g_lSendCode = Err.Number
		g_sSendResult = Err.Description
	End Sub

	Private Sub HanyoSG02_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Dim bRtn As Boolean
		Try
			' Lets the form paint the counters before the blocking SMTP work starts.
			System.Windows.Forms.Application.DoEvents()
			If g_lSendCode = 0 Then
				If m_strMailSndSW = "OFF" Then
					HanyoSG02_SmtpContact.Session.RemoteEndPoint = New Dart.Mail.IPEndPoint(g_sSmtpServer, g_lng_SmtpPortNo)
					g_bSmtpConnect = True
					' # Boundary文字列作成
					HanyoSG02_SmtpContactSendMsg.ContentType.Boundary = "-----_=_Boundary_" & g_dDate.ToString("yyyyMMddHHmmss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "_1_1"
					' # 添付ファイルの文字コードはデフォルトがISO-2022-JPとなっているため、7BITに変更する
					HanyoSG02_SmtpContactSendMsg.Headers.SetValue("Content-Transfer-Encoding", "7bit")
					HanyoSG02_SmtpContactSendMsg.Subject = g_sSubject
					HanyoSG02_SmtpContactSendMsg.From = g_sFrom
					HanyoSG02_SmtpContactSendMsg.To = g_sTo
					HanyoSG02_SmtpContactSendMsg.Date = g_dDate
					' Adds no X-IFArea header when g_sHeaderAd is empty or only a CRLF.
					If g_sHeaderAd = vbNullString Or g_sHeaderAd = vbCrLf Then
					Else
						' Drops the trailing two characters (the CRLF), then takes the text
						' starting two characters after the first colon, so "Key: abc" plus CRLF
						' yields "abc".
						HanyoSG02_SmtpContactSendMsg.Headers.SetValue("X-IFArea", Mid(Mid(g_sHeaderAd, 1, Len(g_sHeaderAd) - 2), InStr(Mid(g_sHeaderAd, 1, Len(g_sHeaderAd) - 2), ":") + 2))
					End If

					' Set before sending, so a failed send is not retried on reactivation.
					m_strMailSndSW = "ON"
					'MIME_SEND_CODEの展開
					bRtn = HanyoSG02_SmtpContact_MimeHead()
					Try
						If bRtn = True Then HanyoSG02_SmtpContact.Send(HanyoSG02_SmtpContactSendMsg)
					Catch ex As Exception
						g_lSendCode = -1
						g_sSendResult = "Send " + ex.Message
					Finally
						' The pause and dispose run whether the send succeeded, failed or was
						' skipped.
						Sleep(g_lSleep)
						HanyoSG02_SmtpContactSendMsg.Dispose()
					End Try
				End If
			End If

			' The form always closes, and callers read the outcome from g_lSendCode and
			' g_sSendResult.
			Close()


		Catch ex As Exception
			g_lSendCode = -1
			g_sSendResult = ex.Message
			HanyoSG02_SmtpContactSendMsg.Dispose()
			Close()
			Exit Sub
		End Try
		Exit Sub
	End Sub

	''' <summary>
	''' Fills the body part and the attachments, returning False with the error recorded if any step
	''' raises.
	''' </summary>
	Private Function HanyoSG02_SmtpContact_MimeHead() As Boolean
		HanyoSG02_SmtpContact_MimeHead = True
		On Error GoTo HanyoSG02_SmtpContact_MimeHead_Err

		'本文を追加
		HanyoSG02_SmtpContactSendMsg.Text = g_sBody & vbCrLf
		HanyoSG02_SmtpContactSendMsg.Parts(0).Headers.Encoding = System.Text.Encoding.Unicode
		HanyoSG02_SmtpContactSendMsg.Parts(0).ContentType = New ContentType("text/plain;charset=iso-2022-jp")
		HanyoSG02_SmtpContactSendMsg.Parts(0).Headers.SetValue("Content-Transfer-Encoding", "7bit")

		'添付ファイルを付加
		Dim i As Integer
		' File arrays are 1-based but Attachments is 0-based, so file i is attachment i - 1, and a
		' count of 0 adds nothing.
		For i = 1 To g_lFileCt
			HanyoSG02_SmtpContactSendMsg.Attachments.Add(New Attachment(g_sFilesPath(i)))
			HanyoSG02_SmtpContactSendMsg.Attachments(i - 1).ContentType = New ContentType("application/octet-stream")
			HanyoSG02_SmtpContactSendMsg.Attachments(i - 1).ContentType.Name = g_sFiles(i)
			HanyoSG02_SmtpContactSendMsg.Attachments(i - 1).FileName = g_sFiles(i)
			HanyoSG02_SmtpContactSendMsg.Attachments(i - 1).TransferEncoding = TransferEncoding.Base64
			' Quotes the file name so names containing spaces stay one parameter.
			HanyoSG02_SmtpContactSendMsg.Attachments(i - 1).Headers.SetValue("Content-Disposition", "attachment;filename=""" & g_sFiles(i) & """")
		Next 
		Exit Function

HanyoSG02_SmtpContact_MimeHead_Err: 
		HanyoSB01.g_lSendCode = Err.Number
		HanyoSB01.g_sSendResult = "HanyoSG02_SmtpContact_MimeHead" & Err.Description
		HanyoSG02_SmtpContact_MimeHead = False
	End Function
End Class

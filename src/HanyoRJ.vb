' Downloads selected mail from a POP3 server inside a form that closes itself when the work ends.
' Load prepares the labels, counters and timeouts; Activated connects, authenticates, runs the
' receive loop, reports errors and closes the connection and the form. For each server message,
' the loop matches its UID against the selected rows of NAAP02.NAAPC1.dtbMailRcvList. Unmatched
' messages are skipped. For a matched message, it reads headers into shared globals, writes the
' body to body.txt and attachments under Files in a per-message folder, records the message in
' g_MailTbl and g_InfoTbl, and marks it deleted. The steps share globals and private fields, so
' they must run in the order RecieveMailInfo calls them; a step returning False ends the whole
' loop.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Friend Class HanyoRJ
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds "OFF" after Load and "ON" once a receive run has started, so a later Activated event
	''' does not connect and receive a second time.
	''' </summary>
	Private m_strMailRcvSW As String
	
	''' <summary>
	''' UID of the message being processed, set by UidlDone and compared by RetrFirst against the
	''' strUidl column of the selection table.
	''' </summary>
	Private m_strUidl As String
	''' <summary>
	''' Name, size and date copied from the matching selection row by RetrFirst, cleared per message
	''' by TopFirst and written into g_MailTbl by RetrDone.
	''' </summary>
	Private g_strDenbnNm As String
	Private g_strMailSize As Integer
	Private g_strSendDate As String
	Private HanyoRJ_Pop As New Dart.Mail.Pop
	''' <summary>
	''' True only between a successful Connect and the Close/Dispose that follows it, so either the
	''' normal path or the error path releases the connection, but never both.
	''' </summary>
	Private g_bPopConnect As Boolean = False
	
	''' <summary>
	''' Set by RetrFirst for every message: True when the message is not selected or its folder
	''' could not be created, which makes the loop skip the full download and all body/attachment
	''' steps.
	''' </summary>
	Private g_bCancelRetr As Boolean = False
	
	''' <summary>
	''' Passes the wait in milliseconds to Win32Api.Sleep.
	''' </summary>
	Private Shared Sub Sleep(ByVal dwMilliseconds As Integer)
		Win32Api.Sleep(dwMilliseconds)
	End Sub
	
	Private Sub HanyoRJ_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Any exception here sets g_lngErrCD to -1, which makes Activated skip the connection and
		' just close the form.
		Try 
			
			If g_lngTraceLogSW = 0 Then
				Me.Height = 270
			End If
			
			' Centres the form on the primary screen; for example a 1920-pixel-wide screen and a
			' 400-pixel form gives Left = (1920 - 400) / 2 = 760.
			Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
			Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
			
			lblRcv.Text = ""
			lblRcvTotal.Text = ""
			lblRcvSize.Text = ""
			lblRcvTotalSize.Text = ""
			
			' Counters for messages received and bytes received in this run; RetrFirst adds to
			' them and shows them in lblRcv and lblRcvSize.
			g_lngMailRcv = 0
			g_lngMailRcvTotal = 0
			
			Me.Refresh()
			
			m_strMailRcvSW = "OFF"
			
			'タイムアウト値設定
			HanyoRJ_Pop.Session.ConnectTimeout = s_MailConTime * 1000
			HanyoRJ_Pop.Connection.SocketOption.ReceiveTimeout = s_MailTransTime * 1000
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = ex.Message
			
		End Try
		
	End Sub
	
	Private Sub HanyoRJ_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		Try 
			
			' Activated can fire again whenever the form regains focus; the "OFF" check limits the
			' receive run to one, and a Load error skips it entirely.
			If g_lngErrCD = 0 AndAlso m_strMailRcvSW = "OFF" Then
				
				' Attachment content is decoded into memory, so MimeDataNext can copy it from
				' GetContentStream into the destination file.
				Dart.Mail.Attachment.DecodeToMemory = True
				
				' A g_strConnInfoChange of "0" selects the IP address in g_strConnIpAddr; any
				' other value selects the host in g_strPopServer. Both use the same port.
				If String.Equals(g_strConnInfoChange, "0") Then
					HanyoRJ_Pop.Session.RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strConnIpAddr, g_lng_PopPortNo)
				Else
					HanyoRJ_Pop.Session.RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strPopServer, g_lng_PopPortNo)
					
				End If
				
				HanyoRJ_Pop.Session.Username = g_strUserID
				HanyoRJ_Pop.Session.Password = g_strUserPassword
				
				HanyoRJ_Pop.Connect()
				' Set right after Connect and before Authenticate, so an authentication failure
				' still reaches the Close/Dispose in the Catch block.
				g_bPopConnect = True '接続OK
				HanyoRJ_Pop.Authenticate(True, True)
				
				m_strMailRcvSW = "ON"
				' RecieveMailInfo catches its own exceptions and reports failure through
				' g_lngErrCD, so control always continues to HanyoRJ_Pop_Done, which logs the
				' error and closes a body file left open.
				HanyoRJ_Pop_RecieveMailInfo()
				
				HanyoRJ_Pop_Done()
				
				If g_bPopConnect Then
					HanyoRJ_Pop.Close()
					HanyoRJ_Pop.Dispose()
					g_bPopConnect = False
				End If
			End If
			
			' The form closes itself on both paths; callers read the outcome from g_lngErrCD,
			' g_strErrMsg and the tables filled by RetrDone.
			Me.Close()
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Activatedイベント " & ex.Message
			
			If g_bPopConnect Then
				HanyoRJ_Pop.Close()
				HanyoRJ_Pop.Dispose()
				g_bPopConnect = False
			End If
			
			Me.Close()
			
		End Try
		
	End Sub
	
	Private Sub HanyoRJ_Pop_RecieveMailInfo()
		
		Try 
			
			Dim lngPart As Integer
			
			Dim blnRtnCod As Boolean
			
			Dim PopMessage As Dart.Mail.PopMessage
			
			Dim attachment As Dart.Mail.Attachment
			
			lngPart = 0
			blnRtnCod = False
			
			'// メール通数取得
			blnRtnCod = HanyoRJ_Pop_Stat()
			If blnRtnCod = False Then
				Exit Sub
			End If
			
			' Per message the call order is fixed. UidlDone sets m_strUidl, TopFirst clears the
			' row values, RetrFirst decides whether to skip, the header steps fill the globals,
			' part 1 (body) opens, fills and writes body.txt, part 2 handles each attachment, and
			' RetrDone records the message and marks it for deletion. Any step returning False
			' leaves the whole loop, so later messages are not processed in this run.
			For	Each PopMessage In HanyoRJ_Pop.Messages
				
				' Fetches the message without building a MIME object; the UID is available at this
				' stage, and the full MIME parse happens only for selected messages.
				PopMessage.Get(0) 'MIMEオブジェクトにはしない
				
				blnRtnCod = HanyoRJ_Pop_UidlDone(PopMessage)
				If blnRtnCod = False Then
					Exit Sub
				End If
				
				blnRtnCod = HanyoRJ_Pop_TopFirst(PopMessage)
				If blnRtnCod = False Then
					Exit Sub
				End If
				
				blnRtnCod = HanyoRJ_Pop_RetrFirst(PopMessage)
				If blnRtnCod = False Then
					Exit Sub
				End If
				
				If g_bCancelRetr = False Then
					
					' Downloads and parses the whole message into a MIME object; header reads,
					' body text and the attachment list all depend on this call.
					PopMessage.Get() 'MIMEオブジェクトにする
					
					blnRtnCod = HanyoRJ_Pop_MailHeadNext(PopMessage)
					If blnRtnCod = False Then
						Exit Sub
					End If
					
					HanyoRJ_Pop_MailHeadDone(PopMessage)
					
					' lngPart 1 means the body text; the same First/Next pair is reused with
					' lngPart 2 for each attachment, and MimeDataDone is called only for the body.
					lngPart = 1
					blnRtnCod = HanyoRJ_Pop_MimeDataFirst(PopMessage, Nothing, lngPart)
					If blnRtnCod = False Then
						Exit Sub
					End If
					
					blnRtnCod = HanyoRJ_Pop_MimeDataNext(PopMessage, Nothing, lngPart)
					If blnRtnCod = False Then
						Exit Sub
					End If
					
					blnRtnCod = HanyoRJ_Pop_MimeDataDone(PopMessage, lngPart)
					If blnRtnCod = False Then
						Exit Sub
					End If
					
					lngPart = 2
					
					' The message is cast to Multipart to enumerate its attachments; each
					' attachment gets First (decides whether to save) then Next (saves it).
					For	Each attachment In CType(PopMessage.Message, Dart.Mail.Multipart).Attachments
						blnRtnCod = HanyoRJ_Pop_MimeDataFirst(PopMessage, attachment, lngPart)
						If blnRtnCod = False Then
							Exit Sub
						End If
						blnRtnCod = HanyoRJ_Pop_MimeDataNext(PopMessage, attachment, lngPart)
						If blnRtnCod = False Then
							Exit Sub
						End If
					Next attachment
					
					blnRtnCod = HanyoRJ_Pop_RetrDone(PopMessage)
					If blnRtnCod = False Then
						Exit Sub
					End If
					
				End If
			Next PopMessage
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_RecieveMailInfo " & ex.Message

		End Try
		
	End Sub
	
	Private Function HanyoRJ_Pop_Stat() As Boolean
		
		Try 
			
			Dim strMailRcv As String
			
			Dim intRecCnt As Integer
			Dim lngMailSize As Integer
			
			Dim lngMailRcvSize As Integer
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_Stat", "intMany=" & HanyoRJ_Pop.Messages.Count.ToString)
			' Counts the selection rows whose strSelectSW is not "0" and sums their lngMailSize.
			' For example, rows of 1,000 and 2,500 bytes, both selected, give g_lngMailMany 2 and
			' a total of 3,500.
			g_lngMailMany = 0
			
			lngMailSize = 0
			lngMailRcvSize = 0
			
			For intRecCnt = 0 To NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
				
				strMailRcv = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("strSelectSW"))
				lngMailSize = CInt(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("lngMailSize"))
				
				If Not strMailRcv.Equals("0") Then
					
					g_lngMailMany = g_lngMailMany + 1
					lngMailRcvSize = lngMailRcvSize + lngMailSize
					
				End If
			Next intRecCnt
			
			' The sequence is formatted with four digits ("0000") in the folder name and the
			' numbering value, so it must stay within 9999. For example, g_lngKakuSeq 9990 plus 10
			' selected messages gives 10000, which is refused before any message is downloaded.
			If g_lngKakuSeq + g_lngMailMany > 9999 Then
				'メール総数が多いため、ここに来ることはない
				g_lngErrCD = -1
				g_strErrMsg = "メール総数が多いため、整理番号を付与できません。" & " メール件数=" & g_lngMailMany
				HanyoRJ_Pop_Stat = False
				Exit Function
			End If
			
			'// 件数表示
			lblRcvTotal.Text = g_lngMailMany.ToString("#,##0")
			lblRcvTotalSize.Text = lngMailRcvSize.ToString("#,##0")
			
			Me.Refresh()
			
			'// .定義
			g_lngMailSeq = 0
			
			g_InfoTbl = Nothing
			g_MailTbl = Nothing
			
			
			HanyoRJ_Pop_Stat = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_Stat " & ex.Message
			HanyoRJ_Pop_Stat = False
			Exit Function
			
		End Try
		
	End Function
	
	Private Function HanyoRJ_Pop_UidlDone(ByVal popMessage As Dart.Mail.PopMessage) As Boolean
		
		Try 
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_UidlDone", "intId=" & popMessage.Id.ToString & " , strUidl=" & popMessage.Uid & " , intDelete = " & popMessage.Deleted.ToString)
			m_strUidl = popMessage.Uid
			
			' Clears any delete mark at the start of each message, so a message stays on the
			' server unless RetrDone later sets Deleted to True.
			popMessage.Deleted = False
			
			HanyoRJ_Pop_UidlDone = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_UidlDone " & ex.Message
			HanyoRJ_Pop_UidlDone = False
			Exit Function
			
		End Try
		
	End Function
	
	Private Function HanyoRJ_Pop_TopFirst(ByVal popMessage As Dart.Mail.PopMessage) As Boolean
		
		Try 
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_TopFirst", "intId=" & popMessage.Id.ToString)
			' Clears the previous message's row values, so a skipped message cannot carry over
			' another message's name, size or date.
			g_strDenbnNm = ""
			g_strMailSize = 0
			g_strSendDate = ""
			
			HanyoRJ_Pop_TopFirst = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_TopFirst " & ex.Message
			HanyoRJ_Pop_TopFirst = False
			Exit Function
			
		End Try
		
	End Function
	
	Private Function HanyoRJ_Pop_RetrFirst(ByVal popMessage As Dart.Mail.PopMessage) As Boolean
		
		Try 
			
			Dim intRecCnt As Integer
			
			Dim strMailRcv As String
			Dim strUidl As String
			Dim strDenbnNm As String
			Dim strMailSize As Integer
			Dim strDate As String
			
			Dim blnRtnCod As Boolean
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_RetrFirst", "intId=" & popMessage.Id.ToString & " , lngMuch=" & popMessage.Size.ToString)
			
			blnRtnCod = False
			
			'// 受信テーブルを検索
			For intRecCnt = 0 To NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
				
				strMailRcv = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("strSelectSW"))
				strUidl = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("strUidl"))
				strDenbnNm = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("strDenbnNm"))
				strMailSize = CInt(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("lngMailSize"))
				strDate = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("strDate"))
				
				' UIDs are compared exactly, case included. Rows with strSelectSW "0" are ignored
				' even when the UID matches, and the first qualifying row wins.
				If (m_strUidl.Equals(strUidl)) And (Not strMailRcv.Equals("0")) Then
					'// 一致した！
					blnRtnCod = True
					' Marks the row as received ("5"); because it is no longer "0", the row still
					' counts as selected.
					NAAP02.NAAPC1.dtbMailRcvList.Rows(intRecCnt).Item("strSelectSW") = "5" '// 受信完了
					g_strDenbnNm = strDenbnNm
					g_strMailSize = strMailSize
					g_strSendDate = strDate
					Exit For
				End If
			Next intRecCnt
			
			' An unselected message is not an error: it returns True with g_bCancelRetr set, so
			' the loop moves on to the next server message.
			If blnRtnCod = False Then
				g_bCancelRetr = True
				HanyoRJ_Pop_RetrFirst = True
				Exit Function
			End If
			
			g_bCancelRetr = False
			
			g_lngMailRcv = g_lngMailRcv + 1
			' Adds this message's size to the running total. For example, a 1,200-byte message
			' after 3,000 bytes shows "1,200 (4,200)".
			g_lngMailRcvTotal = g_lngMailRcvTotal + CInt(popMessage.Size)
			
			'// 受信中件数及びサイズをメッセージに表示
			lblRcv.Text = g_lngMailRcv.ToString("#,##0")
			lblRcvSize.Text = popMessage.Size.ToString("#,##0") & " (" & g_lngMailRcvTotal.ToString("#,##0") & ")"
			' Processes pending window messages so the labels repaint and the form stays
			' responsive during long downloads.
			System.Windows.Forms.Application.DoEvents()
			Me.Refresh()
			
			' Clears every header global for this message, so a header missing from this mail
			' cannot keep the previous mail's value.
			g_strSubject = ""
			g_strFrom = ""
			g_strTo = ""
			g_strDate = ""
			
			g_strIFArea = ""
			g_strEx1Area = ""
			g_strEx2Area = ""
			g_strEx3Area = ""
			g_strIFContactType = ""
			g_strIFContactSubType = ""
			g_strIFContactInfo = ""
			g_strIFContactDetail = ""
			g_strIFContactCreateDate = ""
			g_strIFContactSize = ""
			g_strIFContactDeleteDate = ""
			g_strIFContactURL = ""
			g_strIFContactSeqNO = ""
			g_strIFContactSysName = ""
			g_strIFContactParam = ""
			g_strIFContactUniNO = ""
			g_strIFContactFileCount = ""
			g_strIFContactReceiveDate = ""
			g_strIFContactResult = ""
			g_strIFContactResultCode = ""
			g_dteNow = Now
			g_blnMailErrSW = False
			g_blnMailHeadDoneSW = False
			
			' One folder per message, named from g_strKakuDay and the four-digit g_lngKakuSeq; for
			' example, sequence 7 gives "R_" & g_strKakuDay & "0007". RetrDone uses the same
			' values for strTbl_KakuNo before it increments the sequence.
			g_strRcvPath = g_strReceiveMailFolder & "\R_" & g_strKakuDay & g_lngKakuSeq.ToString("0000")
			
			' The path ends with a separator so that the Files subfolder is part of the path to be
			' created. A failure skips only this message: it returns True with g_bCancelRetr and
			' g_blnMailErrSW set.
			If MakeSureDirectoryPathExists(g_strRcvPath & "\Files\") = False Then
				HanyoRB.AddErrLogMsg("MakeSureDirectoryPathExists関数でエラーが発生しました。")
				g_bCancelRetr = True
				HanyoRJ_Pop_RetrFirst = True
				g_blnMailErrSW = True
				Exit Function
			End If
			
			HanyoRJ_Pop_RetrFirst = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_RetrFirst " & ex.Message
			HanyoRJ_Pop_RetrFirst = False
			Exit Function

		End Try
		
	End Function
	
	Private Function HanyoRJ_Pop_MailHeadNext(ByVal popMessage As Dart.Mail.PopMessage) As Boolean
		
		Try 
			
			' Every header value is read from the parsed MIME message and logged to the trace log,
			' and RetrDone copies them into g_InfoTbl.
			g_strSubject = popMessage.Message.Subject
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=Subject , strFieldValue=" & g_strSubject)
			
			g_strFrom = popMessage.Message.From
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=From , strFieldValue=" & g_strFrom)
			
			g_strTo = popMessage.Message.To
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=To , strFieldValue=" & g_strTo)
			
			' Headers.GetValue reads headers by name, including the custom x- headers below.
			g_strDate = popMessage.Message.Headers.GetValue("date")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=Date , strFieldValue=" & g_strDate)
			
			g_strIFArea = popMessage.Message.Headers.GetValue("x-ifarea")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifarea , strFieldValue=" & g_strIFArea)
			
			g_strEx1Area = popMessage.Message.Headers.GetValue("x-ex1-ifarea")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ex1-ifarea , strFieldValue=" & g_strEx1Area)
			
			g_strEx2Area = popMessage.Message.Headers.GetValue("x-ex2-ifarea")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ex2-ifarea , strFieldValue=" & g_strEx2Area)
			
			g_strEx3Area = popMessage.Message.Headers.GetValue("x-ex3-ifarea")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " ,  strFieldName=x-ex3-ifarea , strFieldValue=" & g_strEx3Area)
			
			g_strIFContactType = popMessage.Message.Headers.GetValue("x-ifcontacttype")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontacttype , strFieldValue=" & g_strIFContactType)
			
			g_strIFContactSubType = popMessage.Message.Headers.GetValue("x-ifcontactsubtype")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactsubtype , strFieldValue=" & g_strIFContactSubType)
			
			g_strIFContactInfo = popMessage.Message.Headers.GetValue("x-ifcontactinfo")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactinfo , strFieldValue=" & g_strIFContactInfo)
			
			g_strIFContactDetail = popMessage.Message.Headers.GetValue("x-ifcontactdetail")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactdetail , strFieldValue=" & g_strIFContactDetail)
			
			g_strIFContactCreateDate = popMessage.Message.Headers.GetValue("x-ifcontactcreatedate")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactcreatedate , strFieldValue=" & g_strIFContactCreateDate)
			
			g_strIFContactSize = popMessage.Message.Headers.GetValue("x-ifcontactsize")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactsize , strFieldValue=" & g_strIFContactSize)
			
			g_strIFContactDeleteDate = popMessage.Message.Headers.GetValue("x-ifcontactdeletedate")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactdeletedate , strFieldValue=" & g_strIFContactDeleteDate)
			
			g_strIFContactURL = popMessage.Message.Headers.GetValue("x-ifcontacturl")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontacturl , strFieldValue=" & g_strIFContactURL)
			
			g_strIFContactSeqNO = popMessage.Message.Headers.GetValue("x-ifcontactseqno")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactseqno , strFieldValue=" & g_strIFContactSeqNO)
			
			g_strIFContactSysName = popMessage.Message.Headers.GetValue("x-ifcontactsysname")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactsysname , strFieldValue=" & g_strIFContactSysName)
			
			g_strIFContactParam = popMessage.Message.Headers.GetValue("x-ifcontactparam")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactparam , strFieldValue=" & g_strIFContactParam)
			
			g_strIFContactUniNO = popMessage.Message.Headers.GetValue("x-ifcontactunino")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactunino , strFieldValue=" & g_strIFContactUniNO)
			
			g_strIFContactFileCount = popMessage.Message.Headers.GetValue("x-ifcontactfilecount")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactfilecount , strFieldValue=" & g_strIFContactFileCount)
			
			g_strIFContactReceiveDate = popMessage.Message.Headers.GetValue("x-ifcontactreceivedate")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactreceivedate , strFieldValue=" & g_strIFContactReceiveDate)
			
			g_strIFContactResult = popMessage.Message.Headers.GetValue("x-ifcontactresult")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactresult , strFieldValue=" & g_strIFContactResult)
			
			g_strIFContactResultCode = popMessage.Message.Headers.GetValue("x-ifcontactresultcode")
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadNext", "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactresultcode , strFieldValue=" & g_strIFContactResultCode)
			
			HanyoRJ_Pop_MailHeadNext = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_MailHeadNext " & ex.Message
			HanyoRJ_Pop_MailHeadNext = False
			Exit Function
			
		End Try
		
	End Function
	
	Private Sub HanyoRJ_Pop_MailHeadDone(ByVal popMessage As Dart.Mail.PopMessage)
		
		Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MailHeadDone", "intId=" & popMessage.Id.ToString)
		' RetrDone refuses to record or delete a message unless this flag is set for it; RetrFirst
		' clears it per message.
		g_blnMailHeadDoneSW = True
		
	End Sub
	
	Private Function HanyoRJ_Pop_MimeDataFirst(ByVal popMessage As Dart.Mail.PopMessage, ByVal attachment As Dart.Mail.Attachment, ByVal lngPart As Integer) As Boolean
		
		Try 
			
			Dim lngRtyCnt As Integer
			
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MimeDataFirst", "intId=" & popMessage.Id.ToString & " , lngPart=" & lngPart.ToString)
			
			
			' Part 1 prepares the body file; any other part only decides whether the attachment
			' will be saved.
			If lngPart = 1 Then
				
				
				g_strBodyBuff = Nothing
				
				' s_TextFlag "ON" marks body.txt as open, so HanyoRJ_Pop_Done can close it if an
				' error interrupts the message.
				g_intBodyFfn = FreeFile()
				
				s_TextFlag = "ON"
				
				' The loop makes g_lngRetryCnt_HanyoRB + 1 attempts, waiting
				' g_lngRetrySleepTime_HanyoRB between failed ones; for example, a count of 3 gives
				' 4 attempts and 3 waits. The last failure marks the body as not open and
				' rethrows, so this function returns False and the loop stops.
				For lngRtyCnt = 0 To g_lngRetryCnt_HanyoRB
					Try 
						
						' HanyoRB.ClearRcvFolder is called before each open attempt.
						HanyoRB.ClearRcvFolder()
						FileOpen(g_intBodyFfn, g_strRcvPath & "\body.txt", OpenMode.Binary)
						Exit For
						
					Catch ex As System.Exception
						
						If lngRtyCnt >= g_lngRetryCnt_HanyoRB Then
							g_blnMailErrSW = True
							Call HanyoRB.AddErrLogMsg("ファイルオープン時エラー(本文用)" & " Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea)
							g_intBodyFfn = -1
							s_TextFlag = "OFF"
							Throw ex
						End If
						NAAP01.Sleep(g_lngRetrySleepTime_HanyoRB)
						
					End Try
					
				Next lngRtyCnt
				
				
			Else
				
				'添付ファイルは、一時ファイルに格納
				
				If attachment IsNot Nothing AndAlso attachment.FileName <> vbNullString Then
					
					' g_intTempFfn is used here only as a marker (1 = save, -1 = skip) for
					' MimeDataNext, not as an open file number.
					g_intTempFfn = 1
					
				Else
					
					g_intTempFfn = -1
					
				End If
				
				
			End If
			
			
			HanyoRJ_Pop_MimeDataFirst = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_MimeDataFirst " & ex.Message
			HanyoRJ_Pop_MimeDataFirst = False
			Exit Function
			
		End Try
		
	End Function
	
	Private Function HanyoRJ_Pop_MimeDataNext(ByVal popMessage As Dart.Mail.PopMessage, ByVal attachment As Dart.Mail.Attachment, ByVal lngPart As Integer) As Boolean
		
		Try 
			
			Dim lngRtyCnt As Integer
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MimeDataNext", "intId=" & popMessage.Id.ToString & " , lngPart=" & lngPart.ToString)
			
			If lngPart = 1 Then
				
				
				' The body is collected in memory and written to body.txt later by MimeDataDone.
				g_strBodyBuff = g_strBodyBuff & CType(popMessage.Message, Dart.Mail.Multipart).Text
				
				
			Else
				
				
				If g_intTempFfn <> -1 Then
					
					
					' Uses the same retry pattern as the body open: count + 1 attempts with a wait
					' between failures, then a rethrow that ends the whole receive loop.
					For lngRtyCnt = 0 To g_lngRetryCnt_HanyoRB
						Try 
							
							
							' FileMode.Create replaces an existing file of the same name in the
							' Files folder.
							Using fs As New System.IO.FileStream(
        GetAttachmentSavePath(g_strRcvPath & "\Files\", attachment.FileName),
        System.IO.FileMode.Create)
								
								attachment.GetContentStream.CopyTo(fs)
								
								fs.Close()
								
								
							End Using
							
							
							Exit For
							
						Catch ex As System.Exception
							
							If lngRtyCnt >= g_lngRetryCnt_HanyoRB Then
								Call HanyoRB.AddErrLogMsg("ファイル保存時エラー(添付ファイル用)" & " Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea)
								g_intTempFfn = -1
								g_blnMailErrSW = True
								Throw ex
							End If
							NAAP01.Sleep(g_lngRetrySleepTime_HanyoRB)
							
						End Try
						
					Next lngRtyCnt
					
				End If
				
				
			End If
			
			HanyoRJ_Pop_MimeDataNext = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_MimeDataNext " & ex.Message
			HanyoRJ_Pop_MimeDataNext = False
			Exit Function
			
		End Try
		
	End Function
	
	''' <summary>
	''' Builds the save path from the attachment name alone: GetFileName drops any directory parts,
	''' and the full path must lie directly in strFolder, compared without regard to case. For
	''' example, "..\..\x.txt" becomes Files\x.txt. The name ".." resolves to the parent of Files,
	''' so its directory differs and an IOException is thrown. The trailing separator is trimmed
	''' from the base because GetDirectoryName returns a path without one.
	''' </summary>
	Private Shared Function GetAttachmentSavePath(ByVal strFolder As String, ByVal strFileName As String) As String
		
		Dim strBase As String = System.IO.Path.GetFullPath(strFolder)
		Dim strPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(strBase, System.IO.Path.GetFileName(strFileName)))
		
		If Not String.Equals(System.IO.Path.GetDirectoryName(strPath), strBase.TrimEnd(System.IO.Path.DirectorySeparatorChar), StringComparison.OrdinalIgnoreCase) Then
			Throw New System.IO.IOException("添付ファイル名が不正です。 " & strFileName)
		End If
		
		Return strPath
		
	End Function
	
	Private Function HanyoRJ_Pop_MimeDataDone(ByVal popMessage As Dart.Mail.PopMessage, ByVal lngPart As Integer) As Boolean
		
		Try 
			
			Dim lngRtyCnt As Integer
			
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_MimeDataDone", "intId=" & popMessage.Id.ToString & " , lngPart=" & lngPart.ToString)
			
			
			' -1 means body.txt was never opened or failed, so there is nothing to write or close.
			If g_intBodyFfn <> -1 Then
				
				
				For lngRtyCnt = 0 To g_lngRetryCnt_HanyoRB
					Try 
						' The whole collected body is written in one FilePut to the binary-mode
						' file opened by MimeDataFirst.
						FilePut(g_intBodyFfn, CStr(g_strBodyBuff))
						
						Exit For
						
					Catch ex As System.Exception
						
						If lngRtyCnt >= g_lngRetryCnt_HanyoRB Then
							Call HanyoRB.AddErrLogMsg("ファイル追加時エラー(本文用)" & " Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea)
							g_blnMailErrSW = True
							Throw ex
						End If
						NAAP01.Sleep(g_lngRetrySleepTime_HanyoRB)
						
					End Try
					
				Next lngRtyCnt
				
				' A close failure is logged and marks the message as failed, but the function
				' still returns True, so the loop continues.
				Try 
					FileClose(g_intBodyFfn)
					s_TextFlag = "OFF"
				Catch ex As System.Exception
					Call HanyoRB.AddErrLogMsg("ファイルクローズ時エラー(本文用)" & " Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea)
					g_intBodyFfn = -1
					g_blnMailErrSW = True
				End Try
				
			End If
			
			
			
			HanyoRJ_Pop_MimeDataDone = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_MimeDataDone " & ex.Message
			HanyoRJ_Pop_MimeDataDone = False
			Exit Function
			
		End Try
		
	End Function
	
	Private Function HanyoRJ_Pop_RetrDone(ByVal popMessage As Dart.Mail.PopMessage) As Boolean
		
		Try 
			
			Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_RetrDone", "intId=" & popMessage.Id.ToString & " , Delete=" & popMessage.Deleted.ToString)
			
			HanyoRJ_txtTo.Text = g_strTo
			HanyoRJ_txtFrom.Text = g_strFrom
			HanyoRJ_txtSubject.Text = g_strSubject
			HanyoRJ_txtDate.Text = g_strDate
			
			' A message whose header step did not complete is logged and left on the server.
			If g_blnMailHeadDoneSW = False Then
				'// MailHeadDone()にて本体処理が書き込めない時の対処 この場合は削除しない
				Call HanyoRB.AddErrLogMsg("ファイルロック時が発生" & " Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea)
				popMessage.Deleted = False
				HanyoRJ_Pop_RetrDone = True
				Exit Function
			End If
			' Any file error recorded for this message also leaves it on the server; neither table
			' gets an entry and the sequence numbers are not advanced.
			If g_blnMailErrSW = True Then
				popMessage.Deleted = False
				HanyoRJ_Pop_RetrDone = True
				Exit Function
			End If
			
			'// メッセージテーブルへの追加
			ReDim Preserve g_MailTbl(g_lngMailSeq)
			
			With g_MailTbl(g_lngMailSeq)
				
				.strTbl_DenbnNm = g_strDenbnNm
				.strTbl_MailSize = g_strMailSize
				.strTbl_Date = g_strSendDate
				
			End With
			
			
			ReDim Preserve g_InfoTbl(g_lngMailSeq)
			
			With g_InfoTbl(g_lngMailSeq)
				
				.strTbl_KakuNo = g_strKakuDay & g_lngKakuSeq.ToString("0000")
				
				.strTbl_Subject = g_strSubject
				.strTbl_From = g_strFrom
				.strTbl_To = g_strTo
				.strTbl_Date = g_strDate
				
				
				.strTbl_IFArea = g_strIFArea
				.strTbl_Ex1Area = g_strEx1Area
				.strTbl_Ex2Area = g_strEx2Area
				.strTbl_Ex3Area = g_strEx3Area
				.strTbl_IFContactType = g_strIFContactType
				.strTbl_IFContactSubType = g_strIFContactSubType
				.strTbl_IFContactInfo = g_strIFContactInfo
				.strTbl_IFContactDetail = g_strIFContactDetail
				.strTbl_IFContactCreateDate = g_strIFContactCreateDate
				.strTbl_IFContactSize = g_strIFContactSize
				.strTbl_IFContactDeleteDate = g_strIFContactDeleteDate
				.strTbl_IFContactURL = g_strIFContactURL
				.strTbl_IFContactSeqNO = g_strIFContactSeqNO
				.strTbl_IFContactSysName = g_strIFContactSysName
				.strTbl_IFContactParam = g_strIFContactParam
				.strTbl_IFContactUniNO = g_strIFContactUniNO
				.strTbl_IFContactFileCount = g_strIFContactFileCount
				.strTbl_IFContactReceiveDate = g_strIFContactReceiveDate
				.strTbl_IFContactResult = g_strIFContactResult
				.strTbl_IFContactResultCode = g_strIFContactResultCode
				
				.dteTbl_Now = g_dteNow
				
			End With
			
			
			' Only fully recorded messages are marked for deletion on the server; every other path
			' keeps the flag cleared by UidlDone.
			popMessage.Deleted = True
			
			' Both counters advance together. The next message gets the next table slot and the
			' next numbering value; for example, sequence 12 becomes 13, and its folder name
			' changes with it.
			g_lngMailSeq = g_lngMailSeq + 1
			g_lngKakuSeq = g_lngKakuSeq + 1
			
			HanyoRJ_Pop_RetrDone = True
			
		Catch ex As System.Exception
			
			g_lngErrCD = -1
			g_strErrMsg = "HanyoRJ_Pop_RetrDone " & ex.Message
			HanyoRJ_Pop_RetrDone = False
			Exit Function
			
		End Try
		
	End Function

    Private Sub HanyoRJ_Pop_Done()

        Try

            Dim strErrMsg As String

            Call HanyoRB.AddTraceLogMsg("HanyoRJ_Pop_Done", "lngCode=" & g_lngErrCD.ToString & " , strMsg=" & g_strErrMsg)
            ' Reports any error recorded during the run. If body.txt is still flagged open, it is
            ' closed here, so the file is not left open when the form closes.
            If g_lngErrCD <> 0 Then
                strErrMsg = "Doneでエラーが発生" & " Subject:" & g_strSubject & " lngCode:" & g_lngErrCD.ToString & " strMsg:" & g_strErrMsg
                Call HanyoRB.AddErrLogMsg(strErrMsg)
                If s_TextFlag = "ON" Then
                    FileClose(CInt(g_intBodyFfn))
                    s_TextFlag = "OFF"
                End If
            End If

        Catch ex As System.Exception

            g_lngErrCD = -1
            g_strErrMsg = "HanyoRJ_Pop_Done " & ex.Message
            Exit Sub

        End Try

    End Sub
End Class

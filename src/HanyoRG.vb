' Downloads every message from a POP server once the form is activated, saves each body to
' body.txt in a numbered receive folder with attachments under its Files subfolder, and appends
' the header fields to the shared g_InfoTbl table. Activated connects and authenticates, then
' RecieveMailInfo runs a fixed chain per message: UidlDone, RetrFirst, MailHeadNext, MailHeadDone,
' the body steps (part 1), the attachment steps (part 2), then RetrDone. The steps pass state
' through module-level globals (header strings, the body file number, error and done switches, and
' the run and folder counters). Each step records failures in HanyoRB.g_lngErrCD and g_strErrMsg,
' and a False return ends the run. Only a message stored without error is flagged Deleted; all
' others stay on the server.
Imports System.Runtime.InteropServices
Imports Dart.Mail

Friend Class HanyoRG
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Set to "OFF" by Load and to "ON" just after authentication; Activated only receives while it
	''' is "OFF", so the mailbox is read at most once per form.
	''' </summary>
	Private m_strMailRcvSW As String

	''' <summary>
	''' Its Connection.Log event is handled by HanyoRG_Pop_Trace.
	''' </summary>
	Private WithEvents HanyoRG_Pop As New Pop
	''' <summary>
	''' True only between a successful Connect and Close, so both the normal path and the error
	''' handler close the session only when it was opened.
	''' </summary>
	Private g_bPopConnect As Boolean = False
	''' <summary>
	''' Set per message by HanyoRG_Pop_RetrFirst; when True, RecieveMailInfo skips that message's
	''' headers, body, attachments and RetrDone, so it stays on the server.
	''' </summary>
	Private g_bCancelRetr As Boolean = False

    Private Sub Sleep(ByVal dwMilliseconds As Int32)
        Win32Api.Sleep(dwMilliseconds)
    End Sub
    'UPGRADE_WARNING: イベント HanyoRG.Activated は、フォーム ウィンドウがアクティブになるときに発生します。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="CEA5BFC5-3974-4C69-8D91-146D98A989E7"' をクリックしてください。
    Private Sub HanyoRG_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Any error jumps to the handler, which records it, closes an open session and closes the
        ' form.
        On Error GoTo HanyoRG_Activate_ERR

        ' A non-zero code left by Load skips receiving entirely and goes straight to Close.
        If HanyoRB.g_lngErrCD = 0 Then

            If m_strMailRcvSW = "OFF" Then

                ' Set before any message is fetched, so attachment content can later be read from
                ' GetContentStream when MimeDataNext saves it.
                Attachment.DecodeToMemory = True

                ' "0" selects g_strConnIpAddr; any other value selects HanyoRB.g_strPopServer.
                ' Both use g_lng_PopPortNo.
                If g_strConnInfoChange = "0" Then

                    HanyoRG_Pop.Session.RemoteEndPoint = New IPEndPoint(g_strConnIpAddr, g_lng_PopPortNo)

                Else

                    HanyoRG_Pop.Session.RemoteEndPoint = New IPEndPoint(HanyoRB.g_strPopServer, g_lng_PopPortNo)

                End If

                HanyoRG_Pop.Session.Username = HanyoRB.g_strUserId_HanyoRB
                HanyoRG_Pop.Session.Password = HanyoRB.g_strPassword


                HanyoRG_Pop.Connect()
                ' Set only after Connect returns, so a failed Connect is not followed by Close in
                ' the handler.
                g_bPopConnect = True

                HanyoRG_Pop.Authenticate(True, True)

                ' Marked before receiving because RetrFirst calls DoEvents, which can raise
                ' Activated again; the "ON" value keeps that second event from opening another
                ' session.
                m_strMailRcvSW = "ON"

                ' Failures inside are recorded in HanyoRB rather than thrown, so HanyoRG_Pop_Done
                ' always runs next and logs them.
                HanyoRG_Pop_RecieveMailInfo()

                HanyoRG_Pop_Done()

                If g_bPopConnect Then

                    HanyoRG_Pop.Close()
                    HanyoRG_Pop.Dispose()
                    g_bPopConnect = False

                End If

            End If

        End If

        ' Reached on every normal path, including when an error code was already set, so the form
        ' is used for one run only.
        Close()

        Exit Sub

HanyoRG_Activate_ERR:
        ' Err.Number is kept as the error code; the message is prefixed with the event name so the
        ' log shows where it failed.
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Activatedイベント " & Err.Description

        If g_bPopConnect Then

            HanyoRG_Pop.Close()
            HanyoRG_Pop.Dispose()
            g_bPopConnect = False

        End If

        Close()

    End Sub

    ''' <summary>
    ''' Walks the server's messages in order and runs the step chain for each. The first step that
    ''' returns False ends the whole run, leaving later messages untouched. Errors the steps do not
    ''' catch themselves, such as from message.Get or the Multipart cast on the attachment loop,
    ''' reach the Catch, which records code -1.
    ''' </summary>
    Private Sub HanyoRG_Pop_RecieveMailInfo()

        Dim Parts As Integer
        Dim blnRetrCode As Boolean
        Parts = 0

        Try

            ' Must run before the loop: it sets g_lngMailMany and resets g_lngMailSeq and
            ' g_InfoTbl, which RetrFirst's limit check and RetrDone rely on.
            blnRetrCode = HanyoRG_Pop_Stat()
            If Not blnRetrCode Then
                Exit Sub
            End If

            For Each message As PopMessage In HanyoRG_Pop.Messages
                ' Downloads the whole message before any step reads its headers, text or
                ' attachments.
                message.Get()

                ' 処理がこのメールを削除する場合 Deleted を true に設定します。
                ' 既定値では POP セッションが切断されるときにすべての削除されたメールが削除されます。

                blnRetrCode = HanyoRG_Pop_UidlDone(message)
                If Not blnRetrCode Then
                    Exit Sub
                End If

                ' Resets the per-message globals, chooses the folder and sets g_bCancelRetr; a
                ' False return here means the folder limit was exceeded.
                blnRetrCode = HanyoRG_Pop_RetrFirst(message)
                If Not blnRetrCode Then
                    Exit Sub
                End If
                ' Empty branch: a cancelled message is skipped and the loop moves to the next one.
                If g_bCancelRetr Then

                Else

                    ' すべてのメールヘッダが提供されている
                    blnRetrCode = HanyoRG_Pop_MailHeadNext(message)
                    If Not blnRetrCode Then
                        Exit Sub
                    End If

                    ' Sets g_blnMailHeadDoneSW, which RetrDone requires before it will store the
                    ' message.
                    HanyoRG_Pop_MailHeadDone(message)

                    ' 単一メール
                    Parts = 1
                    ' すべてのデータが一連のメッセージとして提供されている場合
                    blnRetrCode = HanyoRG_Pop_MimeDataFirst(message, Nothing, Parts)
                    If Not blnRetrCode Then
                        Exit Sub
                    End If
                    ' The body goes through First, Next and Done in that order: First clears the
                    ' buffer and opens body.txt, Next appends the message text to the buffer, and
                    ' Done writes the buffer once and closes the file.
                    blnRetrCode = HanyoRG_Pop_MimeDataNext(message, Nothing, Parts)
                    If Not blnRetrCode Then
                        Exit Sub
                    End If
                    blnRetrCode = HanyoRG_Pop_MimeDataDone(message, Parts)
                    If Not blnRetrCode Then
                        Exit Sub
                    End If

                    ' 添付ファイル
                    Parts = 2
                    ' すべてのデータが一連のメッセージとして供給される場合
                    For Each attachmentItem As Attachment In CType(message.Message, Multipart).Attachments
                        ' Each attachment gets First then Next, with no Done step: First only
                        ' flags whether it has a file name, and Next writes it under Files.
                        blnRetrCode = HanyoRG_Pop_MimeDataFirst(message, attachmentItem, Parts)
                        If Not blnRetrCode Then
                            Exit Sub
                        End If
                        blnRetrCode = HanyoRG_Pop_MimeDataNext(message, attachmentItem, Parts)
                        If Not blnRetrCode Then
                            Exit Sub
                        End If
                    Next

                    ' Decides whether the message is stored in g_InfoTbl and flagged Deleted.
                    blnRetrCode = HanyoRG_Pop_RetrDone(message)
                    If Not blnRetrCode Then
                        Exit Sub
                    End If

                End If

            Next

        Catch ex As Exception
            ' -1 marks an exception caught here, as distinct from Err.Number codes set by the step
            ' handlers.
            HanyoRB.g_lngErrCD = -1
            HanyoRB.g_strErrMsg = "HanyoRG_Pop_RecieveMailInfo " & ex.Message

            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Runs before Activated: it centres the form, clears the counters and labels, arms
    ''' m_strMailRcvSW and sets the timeouts. An error here is recorded in HanyoRB.g_lngErrCD, which
    ''' makes Activated skip receiving.
    ''' </summary>
    Private Overloads Sub HanyoRG_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo HanyoRG_Load_ERR

        If g_lngTraceLogSW = 0 Then
            ' Only a zero g_lngTraceLogSW shrinks the form; any other value keeps its designed
            ' height.
            Height = 270
        End If
        ' Centres on the primary screen; for example a 1920-wide screen and a 400-wide form give
        ' Left = (1920 - 400) / 2 = 760.
        Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Width) / 2
        Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Height) / 2
        lblRcv.Text = ""
        lblRcvTotal.Text = ""
        lblRcvSize.Text = ""
        lblRcvTotalSize.Text = ""
        g_lngMailRcv = 0
        g_lngMailRcvTotal = 0

        Refresh()

        m_strMailRcvSW = "OFF"

        ' The settings are in seconds and the library takes milliseconds; for example
        ' s_MailConTime 30 gives 30000.
        HanyoRG_Pop.Session.ConnectTimeout = s_MailConTime * 1000
        HanyoRG_Pop.Connection.SocketOption.ReceiveTimeout = s_MailTransTime * 1000

        Exit Sub

HanyoRG_Load_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = Err.Description

    End Sub

    ''' <summary>
    ''' Records the mailbox count and total size, shows them, and starts a fresh run table; it
    ''' returns False only when an error was recorded.
    ''' </summary>
    Private Function HanyoRG_Pop_Stat() As Boolean

        On Error GoTo HanyoRG_Pop_Stat_ERR

        Dim strLogMsg As String

        strLogMsg = "intMany=" & HanyoRG_Pop.Messages.Count.ToString
        AddTraceLogMsg("HanyoRG_Pop_Stat", strLogMsg)

        g_lngMailMany = HanyoRG_Pop.Messages.Count
        lblRcvTotal.Text = HanyoRG_Pop.Messages.Count.ToString("#,##0")
        lblRcvTotalSize.Text = HanyoRG_Pop.Messages.Size.ToString("#,##0")
        Refresh()

        g_lngMailSeq = 0
        ' Clears the table so RetrDone's ReDim Preserve starts again at index 0.
        Erase g_InfoTbl

        HanyoRG_Pop_Stat = True

        Exit Function

HanyoRG_Pop_Stat_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_Stat " & Err.Description
        HanyoRG_Pop_Stat = False

    End Function

    ''' <summary>
    ''' Logs the message's id and uid, then clears Deleted so the message stays on the server unless
    ''' RetrDone later sets it.
    ''' </summary>
    Private Function HanyoRG_Pop_UidlDone(ByVal popMessage As PopMessage) As Boolean

        On Error GoTo HanyoRG_Pop_UidlDone_ERR

        Dim strLogMsg As String

        strLogMsg = "intId=" & popMessage.Id.ToString & " , strUidl=" & popMessage.Uid & " , intDelete = " & popMessage.Deleted.ToString
        AddTraceLogMsg("HanyoRG_Pop_UidlDone", strLogMsg)

        popMessage.Deleted = False

        HanyoRG_Pop_UidlDone = True

        Exit Function

HanyoRG_Pop_UidlDone_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_UidlDone " & Err.Description
        HanyoRG_Pop_UidlDone = False

    End Function

    ''' <summary>
    ''' Updates the progress labels, resets every per-message global, applies the folder-number
    ''' limit, then builds and creates the receive folder. It returns False only when the limit is
    ''' exceeded or an error is recorded; a folder that cannot be created skips the message but
    ''' returns True.
    ''' </summary>
    Private Function HanyoRG_Pop_RetrFirst(ByVal popMessage As PopMessage) As Boolean

        On Error GoTo HanyoRG_Pop_RetrFirst_ERR

        Dim strLogMsg As String

        strLogMsg = "intId=" & popMessage.Id.ToString & " , lngMuch=" & popMessage.Size.ToString & " , lngMailMany=" & g_lngMailMany.ToString & " , g_lngKakuSeq=" & g_lngKakuSeq.ToString
        AddTraceLogMsg("HanyoRG_Pop_RetrFirst", strLogMsg)

        g_lngMailRcv = g_lngMailRcv + 1
        ' A running byte total for this run; for example messages of 1,200 and 3,400 bytes show
        ' "3,400 (4,600)" on the second.
        g_lngMailRcvTotal = g_lngMailRcvTotal + CInt(popMessage.Size)
        lblRcv.Text = g_lngMailRcv.ToString("#,##0")
        lblRcvSize.Text = popMessage.Size.ToString("#,##0") & " (" & g_lngMailRcvTotal.ToString("#,##0") & ")"
        ' Lets the labels repaint during the download; it can also raise Activated again, which
        ' m_strMailRcvSW keeps from starting a second run.
        System.Windows.Forms.Application.DoEvents()
        Refresh()

        ' Cleared per message so error log lines and the stored record never carry the previous
        ' message's values.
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
        ' Both switches are read by RetrDone, so they must start False for each message.
        g_blnMailErrSW = False
        g_blnMailHeadDoneSW = False

        ' The folder number has four digits. The check runs for every message against the total
        ' count, less the mails already stored this run, which advanced g_lngKakuSeq. For example, with
        ' g_lngKakuSeq 9990 and 15 mails, 10005 is over 9999 and the run stops on the first mail.
        If g_lngKakuSeq + g_lngMailMany - g_lngMailSeq > 9999 Then


            g_bCancelRetr = True
            HanyoRB.g_lngErrCD = -1
            HanyoRB.g_strErrMsg = "メール総数が多いため、整理番号を付与できません。 メール件数=" & g_lngMailMany
            HanyoRG_Pop_RetrFirst = False

            Exit Function

        End If
        ' The folder suffix is g_strKakuDay followed by g_lngKakuSeq as four digits, for example
        ' 12 gives "0012".
        g_strRcvPath = g_strReceiveMailFolder & "\R_" & g_strKakuDay & g_lngKakuSeq.ToString("0000")

        ' From here errors no longer jump to the handler; the directory call's result is checked
        ' instead.
        On Error Resume Next

        ' On failure the message is skipped but True is returned, so the run goes on; g_lngKakuSeq
        ' is unchanged, so the next message reuses the same folder number.
        If Not (MakeSureDirectoryPathExists(g_strRcvPath & "\Files\")) Then
            Dim strErr As String
            strErr = "MakeSureDirectoryPathExists関数でエラーが発生しました。"
            AddErrLogMsg(strErr)
            g_bCancelRetr = True
            HanyoRG_Pop_RetrFirst = True
            g_blnMailErrSW = True

            Exit Function

        End If

        ' Cleared so a skip on an earlier message does not carry over to this one.
        g_bCancelRetr = False

        HanyoRG_Pop_RetrFirst = True

        Exit Function

HanyoRG_Pop_RetrFirst_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_RetrFirst " & Err.Description
        HanyoRG_Pop_RetrFirst = False

    End Function

    ''' <summary>
    ''' Copies Subject, From, To, Date and each x- header into its global, logging every field. The
    ''' globals feed the error messages, the text boxes and the g_InfoTbl record. Any error returns
    ''' False, which ends the run.
    ''' </summary>
    Private Function HanyoRG_Pop_MailHeadNext(ByVal popMessage As PopMessage) As Boolean

        On Error GoTo HanyoRG_Pop_MailHeadNext_ERR

        Dim strLogMsg As String

        g_strSubject = popMessage.Message.Subject
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=Subject , strFieldValue=" & g_strSubject
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strFrom = popMessage.Message.From
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=From , strFieldValue=" & g_strFrom
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strTo = popMessage.Message.To
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=To , strFieldValue=" & g_strTo
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strDate = popMessage.Message.Headers.GetValue("date")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=Date , strFieldValue=" & g_strDate
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFArea = popMessage.Message.Headers.GetValue("x-ifarea")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifarea , strFieldValue=" & g_strIFArea
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strEx1Area = popMessage.Message.Headers.GetValue("x-ex1-ifarea")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ex1-ifarea , strFieldValue=" & g_strEx1Area
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strEx2Area = popMessage.Message.Headers.GetValue("x-ex2-ifarea")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ex2-ifarea , strFieldValue=" & g_strEx2Area
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strEx3Area = popMessage.Message.Headers.GetValue("x-ex3-ifarea")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ex3-ifarea , strFieldValue=" & g_strEx3Area
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactType = popMessage.Message.Headers.GetValue("x-ifcontacttype")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontacttype , strFieldValue=" & g_strIFContactType
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactSubType = popMessage.Message.Headers.GetValue("x-ifcontactsubtype")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactsubtype , strFieldValue=" & g_strIFContactSubType
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactInfo = popMessage.Message.Headers.GetValue("x-ifcontactinfo")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactinfo , strFieldValue=" & g_strIFContactInfo
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactDetail = popMessage.Message.Headers.GetValue("x-ifcontactdetail")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactdetail , strFieldValue=" & g_strIFContactDetail
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactCreateDate = popMessage.Message.Headers.GetValue("x-ifcontactcreatedate")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactcreatedate , strFieldValue=" & g_strIFContactCreateDate
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactSize = popMessage.Message.Headers.GetValue("x-ifcontactsize")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactsize , strFieldValue=" & g_strIFContactSize
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactDeleteDate = popMessage.Message.Headers.GetValue("x-ifcontactdeletedate")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactdeletedate , strFieldValue=" & g_strIFContactDeleteDate
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactURL = popMessage.Message.Headers.GetValue("x-ifcontacturl")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontacturl , strFieldValue=" & g_strIFContactURL
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactSeqNO = popMessage.Message.Headers.GetValue("x-ifcontactseqno")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactseqno , strFieldValue=" & g_strIFContactSeqNO
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactSysName = popMessage.Message.Headers.GetValue("x-ifcontactsysname")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactsysname , strFieldValue=" & g_strIFContactSysName
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactParam = popMessage.Message.Headers.GetValue("x-ifcontactparam")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactparam , strFieldValue=" & g_strIFContactParam
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactUniNO = popMessage.Message.Headers.GetValue("x-ifcontactunino")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactunino , strFieldValue=" & g_strIFContactUniNO
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactFileCount = popMessage.Message.Headers.GetValue("x-ifcontactfilecount")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactfilecount , strFieldValue=" & g_strIFContactFileCount
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactReceiveDate = popMessage.Message.Headers.GetValue("x-ifcontactreceivedate")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactreceivedate , strFieldValue=" & g_strIFContactReceiveDate
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactResult = popMessage.Message.Headers.GetValue("x-ifcontactresult")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactresult , strFieldValue=" & g_strIFContactResult
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        g_strIFContactResultCode = popMessage.Message.Headers.GetValue("x-ifcontactresultcode")
        strLogMsg = "intId=" & popMessage.Id.ToString & " , strFieldName=x-ifcontactresultcode , strFieldValue=" & g_strIFContactResultCode
        AddTraceLogMsg("HanyoRG_Pop_MailHeadNext", strLogMsg)

        HanyoRG_Pop_MailHeadNext = True

        Exit Function

HanyoRG_Pop_MailHeadNext_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_MailHeadNext " & Err.Description
        HanyoRG_Pop_MailHeadNext = False

    End Function

    ''' <summary>
    ''' Has no error handler; it only logs the id and sets the switch that lets RetrDone store the
    ''' message.
    ''' </summary>
    Private Sub HanyoRG_Pop_MailHeadDone(ByVal popMessage As PopMessage)

        Dim strLogMsg As String

        strLogMsg = "intId=" & popMessage.Id.ToString
        AddTraceLogMsg("HanyoRG_Pop_MailHeadDone", strLogMsg)

        g_blnMailHeadDoneSW = True

        Exit Sub

    End Sub

    ''' <summary>
    ''' For part 1 it resets the body buffer and opens body.txt under the receive folder; for any
    ''' other part it only sets g_intTempFfn to say whether the attachment has a file name. An open
    ''' failure flags the message as failed but still returns True.
    ''' </summary>
    Private Function HanyoRG_Pop_MimeDataFirst(ByVal popMessage As PopMessage, ByVal mailAttachment As Attachment, ByVal lngPart As Integer) As Boolean

        On Error GoTo HanyoRG_Pop_MimeDataFirst_ERR

        Dim strLogMsg As String
        Dim i As Integer

        strLogMsg = "intId=" & popMessage.Id.ToString & " , lngPart=" & lngPart.ToString
        AddTraceLogMsg("HanyoRG_Pop_MimeDataFirst", strLogMsg)

        If lngPart = 1 Then

            ' Cleared so the previous message's text is not written again.
            g_strBodyBuff = Nothing
            ' The file number stays in g_intBodyFfn and s_TextFlag stays "ON" until MimeDataDone
            ' closes it; HanyoRG_Pop_Done closes it if an error ends the run first.
            g_intBodyFfn = FreeFile()
            s_TextFlag = "ON"

            On Error Resume Next

            ' Makes g_lngRetryCnt_HanyoRB + 1 attempts, sleeping g_lngRetrySleepTime_HanyoRB after
            ' each failure; for example a count of 3 allows up to 4 opens.
            For i = 0 To g_lngRetryCnt_HanyoRB

                Err.Clear()
                ClearRcvFolder()
                FileOpen(g_intBodyFfn, g_strRcvPath & "\body.txt", OpenMode.Binary, , , -1)
                If Err.Number = 0 Then

                    Exit For

                End If

                NAAP01.Sleep(g_lngRetrySleepTime_HanyoRB)

            Next i

            ' Err still holds the last attempt's error. Setting g_intBodyFfn to -1 makes
            ' MimeDataDone skip the write, and g_blnMailErrSW keeps the message on the server.
            If Err.Number <> 0 Then

                g_blnMailErrSW = True
                strLogMsg = "ファイルオープンエラー(本文用) Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea
                AddErrLogMsg(strLogMsg)
                g_intBodyFfn = -1
                g_blnMailErrSW = True

            End If

            HanyoRG_Pop_MimeDataFirst = True

            Exit Function

        End If

        If Not mailAttachment Is Nothing Then
            ' Comparing a String with Nothing treats Nothing as "", so both a missing and an empty
            ' file name give -1.
            If mailAttachment.FileName <> Nothing Then
                ' Only a flag for MimeDataNext; no file is opened here.
                g_intTempFfn = 1
            Else
                g_intTempFfn = -1
            End If
        Else
            g_intTempFfn = -1
        End If

        HanyoRG_Pop_MimeDataFirst = True

        Exit Function

HanyoRG_Pop_MimeDataFirst_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_MimeDataFirst " & Err.Description
        HanyoRG_Pop_MimeDataFirst = False

    End Function

    ''' <summary>
    ''' For part 1 it appends the message text to g_strBodyBuff; for other parts it writes a named
    ''' attachment into the Files folder with retries. Write or path failures flag the message but
    ''' return True, so the run continues.
    ''' </summary>
    Private Function HanyoRG_Pop_MimeDataNext(ByVal popMessage As PopMessage, ByVal mailAttachment As Attachment, ByVal lngPart As Integer) As Boolean

        On Error GoTo HanyoRG_Pop_MimeDataNext_ERR

        Dim strLogMsg As String
        Dim i As Integer
        Dim strFilesDir As String
        Dim strFilePath As String


        strLogMsg = "intId=" & popMessage.Id.ToString & " , lngPart=" & lngPart.ToString
        AddTraceLogMsg("HanyoRG_Pop_MimeDataNext", strLogMsg)

        If lngPart = 1 Then

            ' If message.Message is not a Multipart the cast fails, the handler records the error
            ' and the run ends.
            g_strBodyBuff = g_strBodyBuff & CType(popMessage.Message, Multipart).Text

        Else

            ' Attachments without a file name are skipped without setting an error.
            If g_intTempFfn <> -1 Then

                On Error Resume Next

                strFilesDir = g_strRcvPath & "\Files\"
                strFilePath = strFilesDir & mailAttachment.FileName

                ' File names that resolve outside the Files folder, for example "..\body.txt", are
                ' not written; the message is logged and flagged as failed.
                If Not IsPathInFolder(strFilePath, strFilesDir) Then

                    strLogMsg = "ファイル保存時エラー(添付ファイル用) Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea
                    AddErrLogMsg(strLogMsg)
                    g_intTempFfn = -1
                    g_blnMailErrSW = True

                Else

                    ' FileMode.Create truncates the target, so a partial file left by a failed
                    ' attempt is overwritten on the next one.
                    For i = 0 To g_lngRetryCnt_HanyoRB

                        Err.Clear()
                        Using fs As New IO.FileStream(strFilePath, IO.FileMode.Create)
                            mailAttachment.GetContentStream.CopyTo(fs)
                            fs.Close()
                        End Using

                        If Err.Number = 0 Then
                            Exit For
                        End If

                        NAAP01.Sleep(g_lngRetrySleepTime_HanyoRB)

                    Next i

                    If Err.Number <> 0 Then

                        strLogMsg = "ファイル保存時エラー(添付ファイル用) Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea
                        AddErrLogMsg(strLogMsg)
                        g_intTempFfn = -1
                        g_blnMailErrSW = True

                    End If

                End If

            End If

        End If

        HanyoRG_Pop_MimeDataNext = True

        Exit Function

HanyoRG_Pop_MimeDataNext_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_MimeDataNext " & Err.Description
        HanyoRG_Pop_MimeDataNext = False

    End Function

    ''' <summary>
    ''' Resolves both paths to full form and checks that the file path starts with the folder path.
    ''' The separator is added so a sibling such as "Files2" does not count as inside "Files". For
    ''' example "C:\R\Files\..\a.txt" resolves to "C:\R\a.txt" and returns False. Any exception,
    ''' such as invalid path characters, also returns False.
    ''' </summary>
    Private Function IsPathInFolder(ByVal strPath As String, ByVal strFolder As String) As Boolean

        Try
            Dim strBase As String = IO.Path.GetFullPath(strFolder).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            Dim strFull As String = IO.Path.GetFullPath(strPath)
            ' Compared ignoring case, as file paths are on Windows.
            Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the whole buffered body to the open body file in one FilePut, with the same retry
    ''' loop as the open, then closes it. It is skipped when the open failed (file number -1). Write
    ''' and close failures flag the message but return True.
    ''' </summary>
    Private Function HanyoRG_Pop_MimeDataDone(ByVal popMessage As PopMessage, ByVal lngPart As Integer) As Boolean

        On Error GoTo HanyoRG_Pop_MimeDataDone_ERR

        Dim strLogMsg As String
        Dim i As Integer

        strLogMsg = "intId=" & popMessage.Id.ToString & " , lngPart=" & lngPart.ToString
        AddTraceLogMsg("HanyoRG_Pop_MimeDataDone", strLogMsg)

        If g_intBodyFfn <> -1 Then

            On Error Resume Next

            For i = 0 To g_lngRetryCnt_HanyoRB

                Err.Clear()
                FilePut(g_intBodyFfn, g_strBodyBuff)
                If Err.Number = 0 Then

                    Exit For

                End If

                NAAP01.Sleep(g_lngRetrySleepTime_HanyoRB)

            Next i

            ' On a write failure the file is still closed and s_TextFlag reset, so
            ' HanyoRG_Pop_Done does not close it a second time.
            If Err.Number <> 0 Then

                strLogMsg = "ファイル追加時エラー(本文用) Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea
                AddErrLogMsg(strLogMsg)
                FileClose(g_intBodyFfn)
                s_TextFlag = "OFF"
                g_intBodyFfn = -1
                g_blnMailErrSW = True

                HanyoRG_Pop_MimeDataDone = True
                Exit Function
            End If

            ' Under Resume Next, a close error is caught by the Err check just below instead of
            ' the handler.
            FileClose(g_intBodyFfn)

            s_TextFlag = "OFF"

            If Err.Number <> 0 Then
                strLogMsg = "ファイルクローズ時エラー(本文用) Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea
                AddErrLogMsg(strLogMsg)
                g_intBodyFfn = -1
                g_blnMailErrSW = True
            End If

        End If

        HanyoRG_Pop_MimeDataDone = True

        Exit Function

HanyoRG_Pop_MimeDataDone_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_MimeDataDone " & Err.Description
        HanyoRG_Pop_MimeDataDone = False

    End Function

    ''' <summary>
    ''' Shows the headers in the text boxes, then stores the message in g_InfoTbl and flags it
    ''' Deleted only when headers completed and no step flagged an error. Otherwise the message
    ''' stays on the server and the counters do not move.
    ''' </summary>
    Private Function HanyoRG_Pop_RetrDone(ByVal popMessage As PopMessage) As Boolean

        On Error GoTo HanyoRG_Pop_RetrDone_ERR

        Dim strLogMsg As String

        strLogMsg = "intId=" & popMessage.Id.ToString & " , Delete=" & popMessage.Deleted.ToString
        AddTraceLogMsg("HanyoRG_Pop_RetrDone", strLogMsg)

        HanyoRG_txtTo.Text = g_strTo
        HanyoRG_txtFrom.Text = g_strFrom
        HanyoRG_txtSubject.Text = g_strSubject
        HanyoRG_txtDate.Text = g_strDate

        ' False means MailHeadDone never ran for this message, so nothing is stored.
        If g_blnMailHeadDoneSW = False Then

            strLogMsg = "ファイルロック時が発生 Subject:" & g_strSubject & " X-IFArea:" & g_strIFArea
            AddErrLogMsg(strLogMsg)

            popMessage.Deleted = False
            HanyoRG_Pop_RetrDone = True
            Exit Function

        End If

        If g_blnMailErrSW = True Then

            popMessage.Deleted = False
            HanyoRG_Pop_RetrDone = True
            Exit Function

        End If

        ' Grows the table by one slot keeping earlier entries; for example with g_lngMailSeq 2 the
        ' table gets indexes 0 to 2 and this message goes to index 2.
        ReDim Preserve g_InfoTbl(g_lngMailSeq)

        With g_InfoTbl(g_lngMailSeq)
            ' Matches the folder suffix built in RetrFirst, so each record points to its own
            ' receive folder.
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

        ' Only a fully stored message is flagged, so failed ones are downloaded again on a later
        ' run.
        popMessage.Deleted = True

        ' g_lngMailSeq counts messages stored this run and g_lngKakuSeq numbers the folders;
        ' advancing both keeps RetrFirst's limit check in step and gives the next message a new
        ' folder.
        g_lngMailSeq = g_lngMailSeq + 1
        g_lngKakuSeq = g_lngKakuSeq + 1

        HanyoRG_Pop_RetrDone = True

        Exit Function

HanyoRG_Pop_RetrDone_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_RetrDone " & Err.Description
        HanyoRG_Pop_RetrDone = False

    End Function

    ''' <summary>
    ''' Logs the final error state of the run. When an error ended the run while body.txt was still
    ''' open (s_TextFlag "ON"), it closes that file. For example, a failure in MimeDataNext after
    ''' the body file was opened leaves the flag "ON" and the file is closed here.
    ''' </summary>
    Private Sub HanyoRG_Pop_Done()

        On Error GoTo HanyoRG_Pop_Done_ERR

        Dim strLogMsg As String

        strLogMsg = "lngCode=" & HanyoRB.g_lngErrCD.ToString & " , strMsg=" & HanyoRB.g_strErrMsg
        AddTraceLogMsg("HanyoRG_Pop_Done", strLogMsg)

        If HanyoRB.g_lngErrCD <> 0 Then

            strLogMsg = "Doneでエラーが発生 Subject:" & g_strSubject & " lngCode:" & HanyoRB.g_lngErrCD.ToString & " strMsg:" & HanyoRB.g_strErrMsg
            AddErrLogMsg(strLogMsg)

            If s_TextFlag = "ON" Then
                FileClose(g_intBodyFfn)
                s_TextFlag = "OFF"
            End If

        End If

        Exit Sub

HanyoRG_Pop_Done_ERR:
        HanyoRB.g_lngErrCD = Err.Number
        HanyoRB.g_strErrMsg = "HanyoRG_Pop_Done " & Err.Description

        Exit Sub

    End Sub

    ''' <summary>
    ''' Appends each line of the library's protocol log to a daily file, Log\TraLog plus yyyyMMdd,
    ''' under the application folder, only when g_lngTraceLogSW_HanyoRB is non-zero. Resume Next
    ''' keeps a logging failure from interrupting the mail run.
    ''' </summary>
    Private Sub HanyoRG_Pop_Trace(ByVal sender As Object, ByVal e As DataEventArgs) Handles HanyoRG_Pop.Connection.Log

        On Error Resume Next

        Dim strFlName As String
        Dim strMsg As String
        Dim strData As String
        Dim intFf As Short

        If g_lngTraceLogSW_HanyoRB = 0 Then

        Else

            strFlName = My.Application.Info.DirectoryPath & "\Log\TraLog" & DateTime.Now.ToString("yyyyMMdd")
            intFf = FreeFile()

            FileOpen(intFf, strFlName, OpenMode.Append, OpenAccess.Write)
            strData = e.Data.ToString
            ' Leading spaces are ignored and case does not matter, so any line starting with "PASS
            ' " is written as "PASS ********" instead of the password command.
            If strData.TrimStart().StartsWith("PASS ", StringComparison.OrdinalIgnoreCase) Then
                strData = "PASS ********"
            End If
            strMsg = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " | " & strData
            PrintLine(intFf, strMsg)
            FileClose(intFf)

        End If

        Exit Sub

    End Sub

End Class

' Downloads the mailbox from a POP3 server once, when the form is first activated, and turns each
' message into a row of the shared mail list table NAAP02.NAAPC1.dtbMailRcvList. Load centres the
' form, resets the counters and sets the timeouts; Activated picks the server, connects,
' authenticates, runs the listing, logs any error through Done, then closes the connection and the
' form. For each message the helpers run in a fixed order: UidlDone keeps the UID, TopFirst clears
' the header fields, TopNext fills them, and RetrFirst builds the row from them. The m_str fields
' carry data between these steps. Errors are not rethrown; each step records them in g_lngErrCD
' and g_strErrMsg, and a False return ends the loop.
Option Strict Off
Option Explicit On

Imports Dart.Mail

Friend Class HanyoRI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as "OFF" in Load and becomes "ON" just before listing, so a later Activated event
    ''' does not connect and download again.
    ''' </summary>
    Dim m_strMailRcvSW As String
    ''' <summary>
    ''' Per-message values that are overwritten for every message: UidlDone sets the UID, TopFirst
    ''' blanks the rest, TopNext fills them, and RetrFirst reads them.
    ''' </summary>
    Dim m_strUidl As String
    Dim m_strSubject As String
    Dim m_strDate As String
    Dim m_strIFArea As String
	Dim m_strIFContactType As String
	Dim m_strIFContactInfo As String
	Dim m_strIFContactUniNO As String
	Dim m_strMailHead As String

    Dim HanyoRI_Pop As New Dart.Mail.Pop
    ''' <summary>
    ''' Set only after Connect succeeds, so Close and Dispose run only on a connection that actually
    ''' opened.
    ''' </summary>
    Dim g_bPopConnect As Boolean = False		'接続確認フラグ

	Private Sub HanyoRI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Try
			'画面中央配置処理
			
			If NAAP01.g_lngTraceLogSW = 0 Then
                ' The height is cut to 270 only when the trace log switch is 0. Centring is done
                ' afterwards, so it uses the final height.
                Me.Height = 270
			End If
			' Centres the form on the primary screen; for example, a 1920-pixel screen and a
			' 400-pixel form give Left = 760.
			Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
            Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

            'データ表示
            lblRcv.Text = ""
            lblRcvTotal.Text = ""

			' g_lngMailRcv goes up once for each row in RetrFirst, and lblRcvTotal is filled by
			' Stat.
			g_lngMailRcv = 0
            g_lngMailRcvTotal = 0
			Me.Refresh()

            m_strMailRcvSW = "OFF"

            'POP3拡張スクリプト使用処理
            HanyoRI_Pop.Session.ConnectTimeout = s_MailConTime * 1000
            HanyoRI_Pop.Connection.SocketOption.ReceiveTimeout = s_MailTransTime * 1000

        Catch ex As System.Exception
            ' A failure here does not close the form; Activated only starts receiving when
            ' HanyoRB.g_lngErrCD is 0.
            g_lngErrCD = -1
            g_strErrMsg = ex.Message
        End Try

    End Sub
	
	Private Sub HanyoRI_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Try

            'エラーチェック
            If HanyoRB.g_lngErrCD = 0 Then
                ' Guards against receiving twice if the form is activated again before it closes.
                If m_strMailRcvSW = "OFF" Then

                    'メール受信処理
                    Attachment.DecodeToMemory = True

                    'POP3拡張スクリプト使用処理
                    If String.Equals(g_strConnInfoChange, "0") Then
                        ' A value of "0" in g_strConnInfoChange selects g_strConnIpAddr; any other
                        ' value selects HanyoRB.g_strPopServer. Both use g_lng_PopPortNo.
                        HanyoRI_Pop.Session.RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strConnIpAddr, g_lng_PopPortNo)
                    Else
                        HanyoRI_Pop.Session.RemoteEndPoint = New Dart.Mail.IPEndPoint(HanyoRB.g_strPopServer, g_lng_PopPortNo)
                    End If
                    HanyoRI_Pop.Session.Username = g_strUserID
                    HanyoRI_Pop.Session.Password = g_strUserPassword
                    HanyoRI_Pop.Connect()
                    ' Set right after Connect so that any exception from Authenticate onward still
                    ' reaches the close code in the Catch block.
                    g_bPopConnect = True  '接続状態にする。

                    HanyoRI_Pop.Authenticate(True, True)

                    ' Set before listing, so even a listing that fails partway is not retried on
                    ' the next activation.
                    m_strMailRcvSW = "ON"

                    'メール一覧情報取得処理
                    HanyoRI_Pop_RecieveMailInfo()

                    'Done
                    HanyoRI_Pop_Done()

                    '受信処理の終了
                    If g_bPopConnect Then
                        ' The flag is cleared after closing so the Catch block cannot close or
                        ' dispose the connection a second time.
                        HanyoRI_Pop.Close()
                        HanyoRI_Pop.Dispose()
                        g_bPopConnect = False

                    End If
                End If

            End If

            ' The form closes on every path, including when the error code was already nonzero or
            ' receiving had already run.
            Me.Close()
        Catch ex As Exception
            ' The prefix shows in the error log which event failed; the connection is then
            ' released before the form closes.
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Activatedイベント " & ex.Message
            '受信処理の終了

            If g_bPopConnect Then
                HanyoRI_Pop.Close()
                HanyoRI_Pop.Dispose()
                g_bPopConnect = False

            End If

            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Stat runs first to record the message count, then the four steps run for each message in
    ''' order. The first False return ends the loop: rows already added stay in the table and later
    ''' messages are skipped.
    ''' </summary>
    Private Sub HanyoRI_Pop_RecieveMailInfo()
        Dim blnRet As Boolean
        Dim Message As PopMessage

        Try

            blnRet = HanyoRI_Pop_Stat()
            If blnRet = False Then Exit Sub


            '受信したメッセージの数だけ繰返し

            For Each Message In HanyoRI_Pop.Messages

                '全メールの件名準備
                Message.Get(50)

                'UDIL情報取得処理
                blnRet = HanyoRI_Pop_UidlDone(Message)
                If blnRet = False Then Exit Sub

                'ヘッダー情報取得処理
                blnRet = HanyoRI_Pop_TopFirst(Message)
                ' TopNext reads the subject, headers and text from the content that Get(50)
                ' fetched above.
                If blnRet = False Then Exit Sub

                '全メールのヘッダー情報取得
                blnRet = HanyoRI_Pop_TopNext(Message)
                If blnRet = False Then Exit Sub

                '本文情報取得処理
                blnRet = HanyoRI_Pop_RetrFirst(Message)
                ' Each step has already stored its own error code and message before returning
                ' False, so the loop only has to stop.
                If blnRet = False Then Exit Sub

            Next Message

        Catch ex As Exception
            ' Only recorded here; Activated still calls Done afterwards, and Done writes this
            ' error to the error log.
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_RecieveMailInfo " & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Stores the server's message count in g_lngMailMany and shows it with thousands separators,
    ''' so 1234 is shown as "1,234".
    ''' </summary>
    Private Function HanyoRI_Pop_Stat() As Boolean

        Const conFncName As String = "HanyoRI_Pop_Stat"

        ' This trace call sits outside the Try, so an exception here goes straight to the caller's
        ' handler.
        AddTraceLogMsg(conFncName, "intMany=" & HanyoRI_Pop.Messages.Count.ToString)

        Try

            'ハンドシェイク終了

            g_lngMailMany = HanyoRI_Pop.Messages.Count
            lblRcvTotal.Text = HanyoRI_Pop.Messages.Count.ToString("#,##0")
            Me.Refresh()

            HanyoRI_Pop_Stat = True

        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_Stat " & ex.Message

            HanyoRI_Pop_Stat = False
        End Try

    End Function

    ''' <summary>
    ''' Keeps the message UID for the strUidl column and clears any deletion mark on the message. It
    ''' returns False only if reading or setting these properties throws.
    ''' </summary>
    Private Function HanyoRI_Pop_UidlDone(ByVal popMessage As PopMessage) As Boolean
        'メールを削除したかを表すフラグです。 ( Trueの場合はメールは削除済み )

        Const conFncName As String = "HanyoRI_Pop_UidlDone"

        AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strUidl=" & popMessage.Uid & " , intDelete = " & popMessage.Deleted.ToString)

        Try

            'メール情報保持
            m_strUidl = popMessage.Uid

            'UIDLメール削除対象を取消
            popMessage.Deleted = False

            'ハンドシェイク終了
            HanyoRI_Pop_UidlDone = True

        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_UidlDone " & ex.Message

            HanyoRI_Pop_UidlDone = False
        End Try

    End Function

    ''' <summary>
    ''' Blanks all seven header fields before TopNext fills them for the current message.
    ''' </summary>
    Private Function HanyoRI_Pop_TopFirst(ByVal popMessage As PopMessage) As Boolean
        '件名
        '差出人
        '宛先
        'プレーンテキストのコンテンツ
        'ヘッダー フィールドのコレクション

        Const conFncName As String = "HanyoRI_Pop_TopFirst"

        AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString)

        Try

            'メール情報保持
            m_strSubject = ""
            m_strDate = ""
            m_strIFArea = ""
            m_strIFContactType = ""
            m_strIFContactInfo = ""
            m_strIFContactUniNO = ""
            m_strMailHead = ""
            'ハンドシェイク終了
            HanyoRI_Pop_TopFirst = True

        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_TopFirst " & ex.Message

            HanyoRI_Pop_TopFirst = False
        End Try

    End Function

    ''' <summary>
    ''' Copies the subject and the date and x-if header values into the module fields, tracing each
    ''' one, and then works out the mail head line.
    ''' </summary>
    Private Function HanyoRI_Pop_TopNext(ByVal popMessage As PopMessage) As Boolean
        '件名
        '差出人
        '宛先
        'プレーンテキストのコンテンツ
        'ヘッダー フィールドのコレクション

        Const conFncName As String = "HanyoRI_Pop_TopNext"
        Dim strFieldName As String

        AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString)

        Try

            'メール情報保持
            m_strSubject = popMessage.Message.Subject

            strFieldName = "Subject"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strSubject)

            ' Header names are given in lower case.
            m_strDate = popMessage.Message.Headers.GetValue("date")

            strFieldName = "Date"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strDate)

            '業務区分設定のため宛先情報が複数の場合（エリアを連結している）に対応。
            m_strIFArea = popMessage.Message.Headers.GetValue("x-ifarea")

            strFieldName = "x-ifarea"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strIFArea)

            m_strIFContactType = popMessage.Message.Headers.GetValue("x-ifcontacttype")
            strFieldName = "x-ifcontacttype"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strIFContactType)


            m_strIFContactInfo = popMessage.Message.Headers.GetValue("x-ifcontactinfo")
            strFieldName = "x-ifcontactinfo"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strIFContactInfo)

            m_strIFContactUniNO = popMessage.Message.Headers.GetValue("x-ifcontactunino")
            strFieldName = "x-ifcontactunino"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strIFContactUniNO)

            ' The mail head is the first CRLF-delimited line of the text, taken only when the text
            ' is not blank and the content type string contains "--". Otherwise it is "". For
            ' example, text "ABC" CRLF "body" gives "ABC"; text with no CRLF gives the whole text.
            If popMessage.Message.Text.Trim = vbNullString Then
                m_strMailHead = ""
            Else
                If Not popMessage.Message.ContentType Is Nothing AndAlso _
                   popMessage.Message.ContentType.ToString.Contains("--") Then
                    m_strMailHead = Split(popMessage.Message.Text, vbCrLf)(0)
                Else
                    m_strMailHead = ""
                End If
            End If

            strFieldName = "mailhead"
            AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , strFieldName=" & strFieldName & " , strFieldValue=" & m_strMailHead)

            'ハンドシェイク終了
            HanyoRI_Pop_TopNext = True

        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_TopNext " & ex.Message

            HanyoRI_Pop_TopNext = False
        End Try

    End Function

    ''' <summary>
    ''' Turns the current message's fields into one new row. It fills the date, size, numbers taken
    ''' from x-ifarea, message type, type name and box, and adds the row only at the end.
    ''' </summary>
    Private Function HanyoRI_Pop_RetrFirst(ByVal popMessage As PopMessage) As Boolean

        Const conFncName As String = "HanyoRI_Pop_RetrFirst"
        Dim i As Integer
        Dim strWkRslt As String
        Dim boolRet As Boolean
        Dim strDenbnSbtNM As String
        Dim stKakuBox As String

        AddTraceLogMsg(conFncName, "intId=" & popMessage.Id.ToString & " , lngMuch=" & popMessage.Size.ToString)

        Try

            g_lngMailRcv = g_lngMailRcv + 1
            lblRcv.Text = g_lngMailRcv.ToString("#,##0")
            ' DoEvents lets the running count repaint while the loop blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

            '全メールのメール一覧表示（データセットを作る）
            NAAP02.NAAPC1.drwMailRcvList = NAAP02.NAAPC1.dtbMailRcvList.NewRow
            NAAP02.NAAPC1.drwMailRcvList("strUidl") = m_strUidl

            NAAP02.NAAPC1.drwMailRcvList("strMailHead") = m_strMailHead


            Dim tmpDate As String = m_strDate
            Try
                Dim wkList As String() = Nothing
                Dim lngCnt As Integer
                Dim index As Integer
                ' The date header must split into exactly 6 space-separated tokens. The first
                ' token is dropped, and tokens 1 to 5 are rejoined for CDate.
                lngCnt = NAAP02.SplitMoji(tmpDate, " ", wkList, 0)
                If lngCnt = 6 Then
                    ' When the month token starts with a digit, its leading zeros are stripped and
                    ' it is looked up in g_strMonth_CN. A match is replaced by the entry at the
                    ' same index in g_strMonth_EN, so that CDate can parse it.
                    If Char.IsNumber(CChar(wkList(2))) Then
                        index = Array.IndexOf(NAAP02.g_strMonth_CN, wkList(2).TrimStart("0"c))
                        If index >= 0 Then
                            wkList(2) = NAAP02.g_strMonth_EN(index)
                        End If
                    End If
                    tmpDate = wkList(1) & " " & wkList(2) & " " & wkList(3) & " " & wkList(4) & " " & wkList(5)
                    NAAP02.NAAPC1.drwMailRcvList("strDate") = Format(CDate(tmpDate), "yyyy/MM/dd HH:mm:ss")
                Else
                    NAAP02.NAAPC1.drwMailRcvList("strDate") = ""
                End If
            Catch ex As Exception
                ' Any parse failure, such as CDate rejecting the rebuilt text, leaves the date
                ' empty instead of failing the message.
                NAAP02.NAAPC1.drwMailRcvList("strDate") = ""
            End Try
            NAAP02.NAAPC1.drwMailRcvList("lngMailSize") = Convert.ToInt64(popMessage.Size)
            '請求番号退避処理
            Dim strWorkYousgYcd() As String
            Dim strSubjectPart() As String
            ' x-ifarea is split on commas, and at least two parts are needed. The second
            ' space-separated word of the trimmed subject, compared case-insensitively, chooses
            ' which numbers are taken.
            strWorkYousgYcd = Split(m_strIFArea, ",")
            strSubjectPart = Split(Trim(m_strSubject), " ")

            If UBound(strWorkYousgYcd) >= 1 Then

                ' 件名の2つ目から取得する処理に統一する（申込みではCLMID・回答では請求番号）
                If strSubjectPart.Length > 1 Then

                    Select Case strSubjectPart(1).ToLower
                        Case "accept", "regist"
                            ' Takes characters 10 to 19 of the first area part. A 25-character
                            ' part gives its 11th to 20th characters, a 15-character part gives
                            ' its last 5, and a part of 10 characters or fewer gives "".
                            If strWorkYousgYcd(0).Length >= 20 Then
                                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = strWorkYousgYcd(0).Substring(10, 10)
                                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
                            ElseIf strWorkYousgYcd(0).Length > 10 Then
                                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = strWorkYousgYcd(0).Substring(10)
                                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
                            Else
                                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = ""
                                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
                            End If
                        Case "deleteregist"
                            If strWorkYousgYcd(0).Length >= 20 Then
                                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = strWorkYousgYcd(0).Substring(10, 10)
                            ElseIf strWorkYousgYcd(0).Length > 10 Then
                                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = strWorkYousgYcd(0).Substring(10)
                            Else
                                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = ""
                            End If
                            ' For "deleteregist", the same slicing is applied to the second area
                            ' part to give strDeleteNo.
                            If strWorkYousgYcd(1).Length >= 20 Then
                                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = strWorkYousgYcd(1).Substring(10, 10)
                            ElseIf strWorkYousgYcd(1).Length > 10 Then
                                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = strWorkYousgYcd(1).Substring(10)
                            Else
                                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
                            End If
                        Case Else
                            NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = ""
                            NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
                    End Select
                Else
                    NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = ""
                    NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
                End If
            Else
                NAAP02.NAAPC1.drwMailRcvList("strSeirNo") = ""
                NAAP02.NAAPC1.drwMailRcvList("strDeleteNo") = ""
            End If


            i = 0
            strWkRslt = ""
            strDenbnSbtNM = ""
            ' On success, strDenbnSbtNM holds the message type. On failure, i and strWkRslt become
            ' the error code and message. The row is then never added, although the receive
            ' counter has already been raised for this message.
            boolRet = NAAP02.NAAP02_DenbnSbt_Get(m_strSubject, m_strIFContactType, m_strIFContactInfo, m_strIFContactUniNO, m_strMailHead, strDenbnSbtNM, i, strWkRslt)
            If boolRet = True Then
                NAAP02.NAAPC1.drwMailRcvList("strDenbnSbt") = strDenbnSbtNM
            Else
                g_lngErrCD = i
                g_strErrMsg = strWkRslt
                HanyoRI_Pop_RetrFirst = False
                Exit Function
            End If

            Dim strDenbnNm As String = ""
            'データ表示（電文種別）
            '"電文種別名称"取得（データセットを作る）
            boolRet = NAAP02.NAAP02_DenbnSbtNM_get(strDenbnSbtNM, strDenbnNm)
            If boolRet = True Then
                NAAP02.NAAPC1.drwMailRcvList("strDenbnNm") = strDenbnNm
            Else
                ' A missing type name is not fatal; the row shows "？" instead.
                NAAP02.NAAPC1.drwMailRcvList("strDenbnNm") = "？"
            End If

            stKakuBox = ""
            ' The return value is not checked; whatever stKakuBox holds is stored.
            boolRet = NAAP02.NAAP02_MailBox(strDenbnSbtNM, stKakuBox)
            NAAP02.NAAPC1.drwMailRcvList("strKakuBox") = stKakuBox

            ' The row starts unselected and joins the table only here, so any earlier exit leaves
            ' it detached.
            NAAP02.NAAPC1.drwMailRcvList("strSelectSW") = "0"
            NAAP02.NAAPC1.dtbMailRcvList.Rows.Add(NAAP02.NAAPC1.drwMailRcvList)

            'ハンドシェイク終了
            HanyoRI_Pop_RetrFirst = True

        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_RetrFirst " & ex.Message

            HanyoRI_Pop_RetrFirst = False
        End Try
        Exit Function

    End Function

    ''' <summary>
    ''' Writes an error log entry, built from g_strSubject and the current error code and message,
    ''' only when g_lngErrCD is nonzero. A failure inside this routine overwrites that error with
    ''' its own.
    ''' </summary>
    Private Sub HanyoRI_Pop_Done()
        Dim strWork As String

        AddTraceLogMsg("HanyoRI_Pop_Done", "lngCode=" & g_lngErrCD.ToString & " , strMsg=" & g_strErrMsg)

        Try

            If g_lngErrCD <> 0 Then
                'エラーログを更新

                strWork = "Doneでエラーが発生 Subject:" & g_strSubject & " lngCode:" & g_lngErrCD.ToString & " strMsg:" & g_strErrMsg
                AddErrLogMsg(strWork)

            End If

        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRI_Pop_Done " & ex.Message


        End Try

    End Sub
End Class

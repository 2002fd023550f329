' Deletes from a POP3 mailbox the messages whose UIDs are selected in the shared table
' NAAP02.NAAPC1.dtbMailRcvList, and shows progress on this form. Load positions the form, clears
' the counters and applies the connect and receive timeouts. The first Activated event then
' connects, authenticates, walks every server message and marks the matching ones for deletion. It
' then logs any recorded error, closes the connection and closes the form. No error is rethrown:
' each step stores -1 in g_lngErrCD and a text in g_strErrMsg, and Activated skips the mailbox
' work if g_lngErrCD is already nonzero.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Dart.Mail
Imports System.Runtime.InteropServices

Friend Class HanyoRK
    Inherits System.Windows.Forms.Form
	'キャンセルフラグ
	Dim m_strMailRcvSW As String
	''' <summary>
	''' The POP client is created once with the form and disposed after its session, so it serves a
	''' single session.
	''' </summary>
	Dim HanyoRK_Pop As New Pop
    ''' <summary>
    ''' True from just before authentication until the client is closed, so the normal path and the
    ''' exception handler each close it only while it is open, and then reset it.
    ''' </summary>
    Dim g_bPopConnect As Boolean = False
	Private Sub Sleep(ByVal dwMilliseconds As Integer)
	    Win32Api.Sleep(dwMilliseconds)
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub

	'UPGRADE_WARNING: イベント HanyoRK.Load は、フォームが初期化を終了した後に発生します。 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
    Private Sub HanyoRK_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            ' When g_lngTraceLogSW is 0, the height is fixed at 270 before centering, so the
            ' centering below uses that height.
            If g_lngTraceLogSW = 0 Then
                Me.Height = 270
            End If
            ' For example, a 1920-pixel-wide screen and a 400-pixel-wide form give Left = 760.
            Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

            lblRcv.Text = ""
            lblRcvTotal.Text = ""
            g_lngMailRcv = 0
            Me.Refresh()

            '1.送信中件数をクリア　
            m_strMailRcvSW = "OFF"

            'Popタイムアウト値に小データ受信タイムアウト値を設定
            CType(HanyoRK_Pop.Session, TcpSession).ConnectTimeout = s_MailConTime * 1000
            ' The settings are in seconds, so s_MailTransTime of 30 gives a receive timeout of
            ' 30000 ms; the connect timeout above is converted the same way.
            HanyoRK_Pop.Connection.SocketOption.ReceiveTimeout = s_MailTransTime * 1000
        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = ex.Message

            GoTo PRC_EXT         '例外処理へジャンプ
        End Try
        Exit Sub
PRC_EXT:
        '例外発生

    End Sub
    Private Sub HanyoRK_Activated(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Activated
        Try
            If g_lngErrCD = 0 Then

                ' Activated fires whenever the form regains focus, including during DoEvents in
                ' UidlDone; setting the switch to ON below makes the session run only once.
                If m_strMailRcvSW = "OFF" Then

                    '保存された添付ファイルが本文内と同一のファイル名の場合例外）が発生する
                    'コレクションを無効にしたためそれを回避する
                    'UPGRADE_WARNING: DecodeToMemory プロパティに新しい動作が追加されました。 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                    Attachment.DecodeToMemory = True

                    ' "0" in g_strConnInfoChange selects g_strConnIpAddr, any other value selects
                    ' g_strPopServer; both use g_lng_PopPortNo.
                    If String.Equals(g_strConnInfoChange, "0") Then
                        CType(HanyoRK_Pop.Session, Session).RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strConnIpAddr, g_lng_PopPortNo)
                    Else
                        CType(HanyoRK_Pop.Session, Session).RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strPopServer, g_lng_PopPortNo)
                    End If

                    CType(HanyoRK_Pop.Session, AuthenticatedSession).Username = g_strUserID
                    CType(HanyoRK_Pop.Session, AuthenticatedSession).Password = g_strUserPassword
                    HanyoRK_Pop.Connect()
                    ' Set before Authenticate, so a failed login still closes the opened
                    ' connection in the exception handler.
                    g_bPopConnect = True
                    HanyoRK_Pop.Authenticate(True, True)

                    m_strMailRcvSW = "ON"

                    'メール情報確認
                    Call HanyoRK_Pop_RecieveMailInfo()

                    '終了判定
                    Call HanyoRK_Pop_Done()

                    If g_bPopConnect = True Then
                        HanyoRK_Pop.Close()

                        HanyoRK_Pop.Dispose()
                        g_bPopConnect = False
                    End If
                End If
            End If

            ' The form closes on both success and failure; results are left in the globals and in
            ' the table.
            Me.Close()
        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRK_Activatedイベント " & ex.Message

            If g_bPopConnect = True Then
                HanyoRK_Pop.Close()

                HanyoRK_Pop.Dispose()
                g_bPopConnect = False
            End If
            Me.Close()

            GoTo PRC_EXT         '例外処理へジャンプ
        End Try
        Exit Sub
PRC_EXT:
        '例外発生


    End Sub

    Private Sub HanyoRK_Pop_RecieveMailInfo()
		Dim blnRet As Boolean : blnRet = False
        Try
            'メールの総件数を取得する
            blnRet = HanyoRK_Pop_Stat()
            If Not blnRet Then
                Exit Sub
            End If

            'メール情報の件数分処理を行う
            Dim PopMessage As PopMessage
            ' Each message is fetched with Get(0) before its Uid is matched; a False return from
            ' UidlDone stops the loop, leaving later messages unmarked.
            For Each PopMessage In HanyoRK_Pop.Messages
                'メール情報取得
                PopMessage.Get(0)
                'メールUIDL情報収集

                blnRet = HanyoRK_Pop_UidlDone(PopMessage)
                If Not blnRet Then
                    Exit Sub
                End If
            Next PopMessage
        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRK_Pop_RecieveMailInfo " & ex.Message
        End Try
    End Sub

    Private Function HanyoRK_Pop_Stat() As Boolean
        Dim strFuncName As String : strFuncName = "HanyoRK_Pop_Stat"
        'UPGRADE_WARNING: オブジェクト HanyoRK_Pop.Messages.Count に既定のプロパティが設定されました。 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        Dim strMsg As String : strMsg = "intMany=" & HanyoRK_Pop.Messages.Count.ToString
        AddTraceLogMsg(strFuncName, strMsg)
        Try
            Dim intRetCount As Integer : intRetCount = 0
            Dim strSelectSW As String
            Dim intRow As Integer
            ' Counts rows whose strSelectSW is anything but "0". For example, switches "0", "1",
            ' "1" give 2. This total is what lblRcvTotal shows; the server's message count is only
            ' traced.
            For intRow = 0 To NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
                strSelectSW = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRow).Item("strSelectSW"))
                If Not strSelectSW.Equals("0") Then
                    intRetCount = intRetCount + 1
                End If
            Next

            g_lngMailMany = intRetCount

            Me.lblRcvTotal.Text = g_lngMailMany.ToString("#,##0")
            Me.Refresh()

            HanyoRK_Pop_Stat = True
        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRK_Pop_Stat " & ex.Message
            HanyoRK_Pop_Stat = False
        End Try
        Exit Function
    End Function

    Private Function HanyoRK_Pop_UidlDone(ByVal popMessage As PopMessage) As Boolean
        Dim strFuncName As String : strFuncName = "HanyoRK_Pop_UidlDone"
        Dim strMsg As String : strMsg = "intId=" & popMessage.Id.ToString &
                                        " , strUidl=" & popMessage.Uid &
                                        " , intDelete = " & popMessage.Deleted.ToString
        AddTraceLogMsg(strFuncName, strMsg)
        Try
            'メール情報の件数分処理を行う
            Dim boolUidlFound As Boolean : boolUidlFound = False
            Dim strPopUidl As String : strPopUidl = popMessage.Uid
            Dim intRow As Integer : intRow = 0
            Dim strSelectSW As String
            Dim strUidl As String
            For intRow = 0 To NAAP02.NAAPC1.dtbMailRcvList.Rows.Count - 1
                strSelectSW = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRow).Item("strSelectSW"))
                strUidl = CStr(NAAP02.NAAPC1.dtbMailRcvList.Rows(intRow).Item("strUidl"))
                ' Only the first row with the same UID and a non-"0" switch is taken. Rows already
                ' set to "5" still qualify, because "5" is not "0".
                If strPopUidl.Equals(strUidl) And Not strSelectSW.Equals("0") Then
                    boolUidlFound = True
                    ' 選択削除に気づけば、5に更新する
                    NAAP02.NAAPC1.dtbMailRcvList.Rows(intRow).Item("strSelectSW") = "5"
                    Exit For
                End If
            Next

            ' A matched message raises g_lngMailRcv, so lblRcv counts up toward lblRcvTotal. An
            ' unmatched message is explicitly set not to be deleted.
            If boolUidlFound Then
                g_lngMailRcv = g_lngMailRcv + 1
                '件数計算
                lblRcv.Text = g_lngMailRcv.ToString("#,##0")


                '処理継続中であることを表示
                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()

                '削除
                popMessage.Deleted = True


            Else
                '削除対象外
                popMessage.Deleted = False

            End If

            HanyoRK_Pop_UidlDone = True
        Catch ex As Exception

            g_lngErrCD = -1
            g_strErrMsg = "HanyoRK_Pop_UidlDone " & ex.Message
            HanyoRK_Pop_UidlDone = False
        End Try
        Exit Function
    End Function

    Private Sub HanyoRK_Pop_Done()
        Dim strFuncName As String : strFuncName = "HanyoRK_Pop_Done"
        Dim strMsg As String : strMsg = "lngCode=" & g_lngErrCD.ToString & " , strMsg=" & g_strErrMsg
        AddTraceLogMsg(strFuncName, strMsg)
        Try
            Dim strErrLogMsg As String
            ' Done runs after the mailbox walk and writes the error log only when an earlier step
            ' left a nonzero g_lngErrCD. Exceptions from Connect or Authenticate go straight to
            ' the Activated handler and are not logged here.
            If Not g_lngErrCD = 0 Then
                strErrLogMsg = "Doneでエラーが発生 Subject:" & g_strSubject & " lngCode:" & g_lngErrCD.ToString & " strMsg:" & g_strErrMsg
                AddErrLogMsg(strErrLogMsg)
            End If
        Catch ex As Exception
            g_lngErrCD = -1
            g_strErrMsg = "HanyoRK_Pop_Done " & ex.Message

            GoTo PRC_EXT         '例外処理へジャンプ
        End Try


        Exit Sub
PRC_EXT:
        '例外発生

    End Sub


End Class

Option Strict Off
Option Explicit On

Imports Dart.Mail

''' <summary>
''' 送信前のPOP認証。アクティブになるとPOPサーバに接続・認証して切断し、自分は閉じる。
''' resultCode は 0:認証OK、-1:認証エラー（接続後にサーバが拒否）、1:サーバに接続できない。
''' 詳細は g_lngErrCD / g_strErrMsg。
''' </summary>
Friend Class POPAuth
	Inherits System.Windows.Forms.Form

	'認証結果
	Public resultCode As Integer
	'認証済SW（Activated は再表示のたびに来るので一度だけ認証する）
	Private m_blnAuthSW As Boolean

	' HanyoRG と同じく Activated で処理して Close する（Shown の中の Close では閉じない）
	Private Sub POPAuth_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' The flag is set before authenticating so that a later Activated event does not start a
		' second attempt.
		If m_blnAuthSW Then Exit Sub
		m_blnAuthSW = True
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Me.Refresh()
		' The caller reads resultCode after the dialog returns.
		resultCode = POPAuth_Auth()
		Cursor = System.Windows.Forms.Cursors.Default
		Me.Close()
	End Sub

	'==========================================================================================
	'   機能:POP認証
	'   戻値:0:認証OK　-1:認証エラー　1:接続エラー（g_lngErrCD / g_strErrMsg に詳細）
	'   備考:HanyoRK と同じく、Connect が戻ってから接続済フラグを立てる。
	'        フラグが立つ前の例外は接続エラー、立った後の例外は認証エラーとする。
	'==========================================================================================
	Public Shared Function POPAuth_Auth() As Integer

		Dim objPop As New Pop
		Dim bPopConnect As Boolean = False

		g_lngErrCD = 0
		g_strErrMsg = ""

		Try
			'Popタイムアウト値
			CType(objPop.Session, TcpSession).ConnectTimeout = s_MailConTime * 1000
			objPop.Connection.SocketOption.ReceiveTimeout = s_MailTransTime * 1000

			' If g_strConnInfoChange is "0", the connection goes to the configured IP address; any
			' other value uses the POP3 server name. The port is g_lng_PopPortNo either way.
			If String.Equals(g_strConnInfoChange, "0") Then
				CType(objPop.Session, Session).RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strConnIpAddr, g_lng_PopPortNo)
			Else
				CType(objPop.Session, Session).RemoteEndPoint = New Dart.Mail.IPEndPoint(g_strPop3Server, g_lng_PopPortNo)
			End If
			CType(objPop.Session, AuthenticatedSession).Username = g_strUserID
			CType(objPop.Session, AuthenticatedSession).Password = g_strUserPassword

			objPop.Connect()
			' This flag is set only after Connect returns. An exception during connection
			' therefore returns 1, and one during Authenticate returns -1.
			bPopConnect = True
			objPop.Authenticate(True, True)

			objPop.Close()
			objPop.Dispose()
			Return 0

		Catch ex As Exception
			' g_lngErrCD is -1 for both kinds of failure; only the return value tells them apart.
			g_lngErrCD = -1
			g_strErrMsg = "POPAuth " & ex.Message

			' Errors while closing are swallowed so that the first exception's message is kept.
			' Close is skipped when the connection never opened.
			Try
				If bPopConnect = True Then
					objPop.Close()
				End If
				objPop.Dispose()
			Catch ex2 As Exception
			End Try

			If bPopConnect = True Then
				Return -1
			Else
				Return 1
			End If
		End Try

	End Function

End Class

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' ログイン画面。登録済みユーザ(g_UserIdTbl)を選んでパスワードを入力する。
''' 一致すれば g_LoginIn とセッション情報を設定して閉じる。Main はログインするまでこの画面を繰り返し表示する。
''' </summary>
Friend Class NAAGIN
	Inherits System.Windows.Forms.Form

	Private Sub NAAGIN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer

		'ユーザＩＤ一覧の設定
		cmbUserID.Items.Clear()
		' Items are added in table order, so the combo box index equals the g_UserIdTbl index that
		' is passed to NAAGIN_Login.
		For i = 0 To UBound(g_UserIdTbl)
			cmbUserID.Items.Add(g_UserIdTbl(i).strTblUserID)
		Next i
		cmbUserID.SelectedIndex = 0
		txtUserPassword.Text = ""

	End Sub

	Private Sub NAAGIN_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		' Focus is set in Shown rather than in Load because a control can only take focus once the
		' form is visible.
		txtUserPassword.Focus()
	End Sub

	Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click

		'パスワードの照合
		If NAAGIN_Login(cmbUserID.SelectedIndex, txtUserPassword.Text) = False Then
			' On a mismatch the form stays open with the password cleared, so the user can retry
			' without reselecting the ID.
			MsgBox("パスワードが正しくありません。" & vbCrLf & vbCrLf & "正しいパスワードを入力して下さい。", MsgBoxStyle.Exclamation, Me.Text)
			txtUserPassword.Text = ""
			txtUserPassword.Focus()
			Exit Sub
		End If

		' NAAGIN_Login has already set g_LoginIn and the session globals, so closing the form is
		' all that is left.
		Me.Close()

	End Sub

	''' <summary>
	''' End stops the whole application at once; it does not return to the caller of this form.
	''' </summary>
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		'ログインを中止した場合は処理を終了する
		End
	End Sub

	'==========================================================================================
	'   機能:ログイン処理
	'   引数:intIndex    : g_UserIdTbl の添字
	'        strPassword : 入力されたパスワード
	'   戻値:True :ログインOK（g_LoginIn とセッション情報を設定）　False:パスワード不一致
	'   備考:自ユーザ番号 g_strOwnNo は NAAG91 と同じ規則。
	'        ユーザＩＤは12桁で、自ユーザ番号に含まれない12桁目を整理番号の先頭1桁 g_strOwnNoSeq とする。
	'        個人番号ユーザ（A/B/C）は g_IsNumUser = True。
	'==========================================================================================
	Public Shared Function NAAGIN_Login(ByVal intIndex As Integer, ByVal strPassword As String) As Boolean

		Dim strKbn As String

		' An index outside the table, such as -1 when nothing is selected, is treated like a wrong
		' password.
		If intIndex < 0 Or intIndex > UBound(g_UserIdTbl) Then
			Return False
		End If

		If g_UserIdTbl(intIndex).strTblUserPassword <> strPassword Then
			Return False
		End If

		'ログインユーザの情報をセッション情報に設定
		With g_UserIdTbl(intIndex)
			' Every setting of the chosen user is copied into the session globals that later
			' screens and mail processing read. Nothing is copied when the password does not
			' match.
			g_strUserID = .strTblUserID
			g_strUserPassword = .strTblUserPassword
			g_strEntryName = .strTblEntryName
			g_strSmtpServer = .strTblSmtpServer
			g_strPop3Server = .strTblPop3Server
			g_strKUserName = .strTblKUserName
			g_strKDomain = .strTblKDomain
			g_strNUserName = .strTblNUserName
			g_strNDomain = .strTblNDomain
			g_lng_SmtpPortNo = .lngSmtpPortNo
			g_lng_PopPortNo = .lngPopPortNo
			g_lngEncSW = .lngTblEncSW
			g_strEncPassword = .strTblEncPassword
			g_strConnType = .strConnType
			g_lngAutoRcvTerm = .lngAutoRcvTerm
			g_strUseAutoRcv = .strUseAutoRcv
			g_strLogonRcv = .strLogonRcv
			g_strConnInfoChange = .strConnInfoChange
			g_strConnIpAddr = .strConnIpAddr
		End With

		'自ユーザ番号
		strKbn = VB.Left(g_strUserID, 1)
		' For IDs starting with S, T, N, A, B or C, the own number is that letter, then "000",
		' then characters 6-11, so "S1234567890K" gives "S000567890". For any other first letter
		' it is characters 2-11, so "X1234567890K" gives "1234567890". In both examples the 12th
		' character, "K", becomes g_strOwnNoSeq.
		Select Case strKbn
			Case "S", "T", "N", "A", "B", "C"
				g_strOwnNo = strKbn & "000" & Mid(g_strUserID, 6, 6)
			Case Else
				g_strOwnNo = Mid(g_strUserID, 2, 10)
		End Select

		'整理番号の先頭1桁（ユーザＩＤの12桁目）
		g_strOwnNoSeq = Mid(g_strUserID, 12, 1)

		'個人番号ユーザ
		g_IsNumUser = (strKbn = "A" Or strKbn = "B" Or strKbn = "C")

		g_LoginIn = True
		Return True

	End Function

End Class

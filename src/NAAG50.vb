Option Strict Off
Option Explicit On

''' <summary>
''' Web表示。呼出元(g_strFormObjectName)に応じた URL をブラウザで開き、自分は閉じる。
''' NAAG00:適正化Web（[Other Information] UrlAddInfo）、NAAG21/NAAG24/NAAG25:情報公開Web（メールの IF URL）。
''' </summary>
Friend Class NAAG50
	Inherits System.Windows.Forms.Form

	Private Sub NAAG50_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		On Error GoTo NAAG50_Err

		Dim strUrl As String
		Dim objResult As Object

		Me.Refresh()

		' The URL depends on which form opened this one, as recorded in the shared
		' g_strFormObjectName.
		strUrl = NAAG50_Url_Get(g_strFormObjectName)
		If strUrl = "" Then
			MsgBox("表示するURLが設定されていません。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.Close()
			Exit Sub
		End If

		' This is late-bound COM automation, allowed by Option Strict Off. The properties below
		' are set on the new browser before it is made visible.
		objResult = CreateObject("InternetExplorer.application")
		'InternetExplorerのBrowser体裁設定
		objResult.FullScreen = False
		objResult.ToolBar = True
		objResult.MenuBar = False
		objResult.Navigate(strUrl)
		objResult.Visible = True

		'Mono: Close() alone in Shown does not end a ShowDialog opened from another modal form
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		Exit Sub

NAAG50_Err:
		MsgBox("NAAG50(ブラウザ起動)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description, MsgBoxStyle.Critical, NAA_MSG_ID)
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	'==========================================================================================
	'   機能:表示するURLの取得
	'   引数:strFormName : 呼出元フォーム名
	'   戻値:URL（なければ ""）
	'==========================================================================================
	Public Shared Function NAAG50_Url_Get(ByVal strFormName As String) As String

		Select Case strFormName
			Case "NAAG00"
				'適正化Web（接続先はパスワード変更と同じ）
				If String.Equals(g_strConnInfoChange, "0") Then
					Return "https://" & g_strConnIpAddr & g_strUrlAddInfo
				Else
					Return "https://www." & g_strKDomain & g_strUrlAddInfo
				End If
			Case "NAAG21"
				' The IF URL is read from the text box of the calling form's default instance, so
				' that form must still hold the value when this runs.
				Return NAAG21.txtIFURL.Text
			Case "NAAG24"
				Return NAAG24.txtIFURL.Text
			Case "NAAG25"
				Return NAAG25.txtIFURL.Text
			Case Else
				' An unknown caller gives "", which makes the Shown handler show the no-URL
				' message and close.
				Return ""
		End Select

	End Function

End Class

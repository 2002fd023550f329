Option Strict Off
Option Explicit On

''' <summary>
''' AES再復号処理(NAAP01_Aes_ReDecrypt, NAAP01.15.vb)で使用する定数・変数・エラーログ出力。
''' </summary>
Module NAAP00

	'ログID
	Public Const NAAP003 As String = "NAAP003"

	'データ種別（請求書・文書のバイナリファイル .xcp/.pdf）: g_strFileName に控えた文書区分（ファイル名の先頭3桁）。
	'受信時(NAAP01_DensoTbl_Write_Proc)・NAAG02 の復号と同じ値
	Public ReadOnly Property NAA_DEN_DATASBT_BIN As String
		Get
			If g_strFileName IsNot Nothing Then
				For Each strName As String In g_strFileName
					If strName <> "" Then Return strName
				Next
			End If
			Return ""
		End Get
	End Property

	'回答区分
	Public Const NAA_DEN_ANSERKBN_KANRYOU_3 As String = "3"    '正常終了
	Public Const NAA_DEN_ANSERKBN_NG_6 As String = "6"         '異常終了

	'バイナリファイル名（文書区分）の上限添字。
	'アーカイブの件数は PELTANO_SearchArcFile が Short で数えるので Short の最大値まで。
	Public g_intBinFile As Integer = Short.MaxValue
	Public g_strFileName() As String

	'==========================================================================================
	'   機能:エラーログ出力（System\Log\RcvLog_yyyyMMdd.log、エラーログSWが0のときは出力しない）
	'   引数:strID  : ログID
	'        strMsg : メッセージ
	'==========================================================================================
	Public Sub NAAP02_Wriet_ErrMSGLog(ByVal strID As String, ByVal strMsg As String)
		g_lngErrorLogSW_HanyoRB = g_lngActLogSW
		Call AddErrLogMsg(strID & " " & strMsg)
	End Sub

End Module

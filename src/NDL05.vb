Option Strict Off
Option Explicit On

Namespace NDL05

    '**********************************************************************************
    '*   処理概要    ：　メール送信（NAAP01_MailSnd_Proc から呼ばれる）
    '*   　　　      ：　HanyoSB01 のグローバルに送信条件を設定し、送信フォルダを
    '*   　　　      ：　HanyoSB01_Main_Proc（HanyoSG02）に渡してSMTP送信する
    '**********************************************************************************
    Public Class NDLC05

        Public NDL05_SendLog As Integer                     '送信ログSW
        Public NDL05_SendDate As Date                       '送信日時
        Public NDL05_SendErrCD As Integer                   'エラーコード
        Public NDL05_SendErrMsg As String                   'エラーメッセージ

        '**********************************************************************************
        '*   戻り値      ：　０：正常　以外：異常（NDL05_SendErrCD / NDL05_SendErrMsg）
        '*   引数        ：　strServer　SMTPサーバ、strSendMailFolder　送信メールフォルダ
        '**********************************************************************************
        Public Function NDL05_MailSend(ByVal strServer As String, ByVal strSendMailFolder As String) As Integer
            ' The send routine reads its settings from HanyoSB01's globals, so all of them are set
            ' here before the call. g_lSleep and g_lRetrySleep both take the retry sleep time.
            g_sSmtpServer = strServer
            g_lSmtpPortNo = g_lng_SmtpPortNo
            g_lSendLog = NDL05_SendLog
            g_lSleep = g_lngRetrySleepTime
            g_lRetry = g_lngRetryCnt
            g_lRetrySleep = g_lngRetrySleepTime

            ' These are cleared first so that a failure from a previous call is not reported
            ' again.
            NDL05_SendErrCD = 0
            NDL05_SendErrMsg = Nothing
            ' The result of HanyoSB01_Main_Proc becomes this function's result. The send date on
            ' the next line is read from g_dDate after the call returns, whatever the result.
            NDL05_MailSend = HanyoSB01_Main_Proc(strSendMailFolder, NDL05_SendErrCD, NDL05_SendErrMsg)
            NDL05_SendDate = g_dDate
        End Function

    End Class

End Namespace

Option Strict Off
Option Explicit On

Namespace NDL06

    '**********************************************************************************
    '*   処理概要    ：　メール受信（NAAP01_MailRcv_Proc から呼ばれる）
    '*   　　　      ：　HanyoRB のグローバルに受信条件を設定して HanyoRG で受信し、
    '*   　　　      ：　保存したメールの情報（g_InfoTbl）を返す
    '**********************************************************************************
    Public Class NDLC06

        ''' <summary>
        ''' This switch and the trace log switch below are copied into the HanyoRB globals on each
        ''' receive, so set them before calling NDL06_MailReceive.
        ''' </summary>
        Public NDL06_ErrorLogSW As Integer                  'エラーログSW
        Public NDL06_TraceLogSW As Integer                  'トレースログSW
        ''' <summary>
        ''' Set from g_lngMailSeq after the receive. It is also the length of every result array
        ''' below.
        ''' </summary>
        Public NDL06_MailCnt As Integer                     '受信・保存したメール件数
        ''' <summary>
        ''' Set from g_lngMailMany, so it is kept separately from NDL06_MailCnt. Both globals are
        ''' reset to 0 before each receive.
        ''' </summary>
        Public NDL06_AllMailCnt As Integer                  'サーバ上のメール件数
        Public NDL06_ReceiveErrCD As Integer                'エラーコード
        Public NDL06_ReceiveErrMsg As String                'エラーメッセージ

        ''' <summary>
        ''' Holds the management number of each saved mail and is read only through the default Item
        ''' property.
        ''' </summary>
        Private m_strKakuNo() As String                     '管理番号
        ''' <summary>
        ''' This array and the ones below are parallel: index i of each holds a field of the same
        ''' mail, copied from g_InfoTbl(i). Every call of NDL06_MailReceive replaces all of them.
        ''' </summary>
        Public NDL06_dteNow() As Date                       '受信時間
        Public NDL06_Subject() As String
        Public NDL06_From() As String
        Public NDL06_To() As String
        Public NDL06_Date() As String
        Public NDL06_IFArea() As String
        Public NDL06_Ex1Area() As String
        Public NDL06_Ex2Area() As String
        Public NDL06_Ex3Area() As String
        Public NDL06_IFContactType() As String
        Public NDL06_IFContactSubType() As String
        Public NDL06_IFContactInfo() As String
        Public NDL06_IFContactDetail() As String
        Public NDL06_IFContactCreateDate() As String
        Public NDL06_IFContactSize() As String
        Public NDL06_IFContactDeleteDate() As String
        Public NDL06_IFContactURL() As String
        Public NDL06_IFContactSeqNO() As String
        Public NDL06_IFContactSysName() As String
        Public NDL06_IFContactParam() As String
        Public NDL06_IFContactUniNO() As String
        Public NDL06_IFContactFileCount() As String
        Public NDL06_IFContactReceiveDate() As String
        Public NDL06_IFContactResult() As String
        Public NDL06_IFContactResultCode() As String

        '管理番号（既定のメンバ）
        Default Public ReadOnly Property Item(ByVal i As Integer) As String
            Get
                ' Valid indexes run from 0 to NDL06_MailCnt - 1. Before the first receive the
                ' array is Nothing, so any access throws.
                Return m_strKakuNo(i)
            End Get
        End Property

        '**********************************************************************************
        '*   戻り値      ：　０：正常　以外：異常（NDL06_ReceiveErrCD / NDL06_ReceiveErrMsg）
        '*   引数        ：　strServer　POPサーバ、strReceiveFolder　受信フォルダ、
        '*   　　　      ：　strKakuDay　管理番号（日付部）、lngKakuSeq　管理番号（連番）、
        '*   　　　      ：　strUserID　ユーザID、strPassword　パスワード
        '**********************************************************************************
        Public Function NDL06_MailReceive(ByVal strServer As String, ByVal strReceiveFolder As String, ByVal strKakuDay As String,
                                          ByVal lngKakuSeq As Integer, ByVal strUserID As String, ByVal strPassword As String) As Integer
            Dim i As Integer

            ' The error globals are cleared first so that an error from a previous receive cannot
            ' be reported again.
            HanyoRB.g_lngErrCD = 0
            HanyoRB.g_strErrMsg = Nothing
            ' HanyoRG reads everything it needs from these HanyoRB globals while its dialog runs,
            ' so they must all be set before ShowDialog.
            g_strPopServer = strServer
            g_strReceiveMailFolder = strReceiveFolder
            g_strKakuDay = strKakuDay
            g_lngKakuSeq = lngKakuSeq
            g_strUserId_HanyoRB = strUserID
            g_strPassword = strPassword
            g_lngPopPortNo_HanyoRB = g_lng_PopPortNo
            g_lngRetryCnt_HanyoRB = g_lngRetryCnt
            g_lngRetrySleepTime_HanyoRB = g_lngRetrySleepTime
            g_lngErrorLogSW_HanyoRB = NDL06_ErrorLogSW
            g_lngTraceLogSW_HanyoRB = NDL06_TraceLogSW
            ' The counters and g_InfoTbl are cleared so that a run which saves nothing cannot hand
            ' back the previous run's mails.
            g_lngMailMany = 0
            g_lngMailSeq = 0
            Erase g_InfoTbl

            ' ShowDialog blocks until HanyoRG closes, and the receive happens inside that dialog.
            ' Disposing it afterwards lets the next call start from a fresh default instance.
            HanyoRG.ShowDialog()
            HanyoRG.Dispose()

            ' The results are read back only after the dialog has closed.
            NDL06_ReceiveErrCD = HanyoRB.g_lngErrCD
            NDL06_ReceiveErrMsg = HanyoRB.g_strErrMsg
            NDL06_AllMailCnt = g_lngMailMany
            NDL06_MailCnt = g_lngMailSeq

            ' ReDim to NDL06_MailCnt - 1 gives exactly MailCnt elements. With 0 mails it gives
            ' empty arrays, and the copy loop below does not run.
            ReDim m_strKakuNo(NDL06_MailCnt - 1)
            ReDim NDL06_dteNow(NDL06_MailCnt - 1)
            ReDim NDL06_Subject(NDL06_MailCnt - 1)
            ReDim NDL06_From(NDL06_MailCnt - 1)
            ReDim NDL06_To(NDL06_MailCnt - 1)
            ReDim NDL06_Date(NDL06_MailCnt - 1)
            ReDim NDL06_IFArea(NDL06_MailCnt - 1)
            ReDim NDL06_Ex1Area(NDL06_MailCnt - 1)
            ReDim NDL06_Ex2Area(NDL06_MailCnt - 1)
            ReDim NDL06_Ex3Area(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactType(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactSubType(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactInfo(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactDetail(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactCreateDate(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactSize(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactDeleteDate(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactURL(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactSeqNO(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactSysName(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactParam(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactUniNO(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactFileCount(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactReceiveDate(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactResult(NDL06_MailCnt - 1)
            ReDim NDL06_IFContactResultCode(NDL06_MailCnt - 1)
            ' Rows 0 to NDL06_MailCnt - 1 of g_InfoTbl are copied, so g_InfoTbl must hold at least
            ' g_lngMailSeq entries when the dialog returns.
            For i = 0 To NDL06_MailCnt - 1
                m_strKakuNo(i) = g_InfoTbl(i).strTbl_KakuNo
                NDL06_dteNow(i) = g_InfoTbl(i).dteTbl_Now
                NDL06_Subject(i) = g_InfoTbl(i).strTbl_Subject
                NDL06_From(i) = g_InfoTbl(i).strTbl_From
                NDL06_To(i) = g_InfoTbl(i).strTbl_To
                NDL06_Date(i) = g_InfoTbl(i).strTbl_Date
                NDL06_IFArea(i) = g_InfoTbl(i).strTbl_IFArea
                NDL06_Ex1Area(i) = g_InfoTbl(i).strTbl_Ex1Area
                NDL06_Ex2Area(i) = g_InfoTbl(i).strTbl_Ex2Area
                NDL06_Ex3Area(i) = g_InfoTbl(i).strTbl_Ex3Area
                NDL06_IFContactType(i) = g_InfoTbl(i).strTbl_IFContactType
                NDL06_IFContactSubType(i) = g_InfoTbl(i).strTbl_IFContactSubType
                NDL06_IFContactInfo(i) = g_InfoTbl(i).strTbl_IFContactInfo
                NDL06_IFContactDetail(i) = g_InfoTbl(i).strTbl_IFContactDetail
                NDL06_IFContactCreateDate(i) = g_InfoTbl(i).strTbl_IFContactCreateDate
                NDL06_IFContactSize(i) = g_InfoTbl(i).strTbl_IFContactSize
                NDL06_IFContactDeleteDate(i) = g_InfoTbl(i).strTbl_IFContactDeleteDate
                NDL06_IFContactURL(i) = g_InfoTbl(i).strTbl_IFContactURL
                NDL06_IFContactSeqNO(i) = g_InfoTbl(i).strTbl_IFContactSeqNO
                NDL06_IFContactSysName(i) = g_InfoTbl(i).strTbl_IFContactSysName
                NDL06_IFContactParam(i) = g_InfoTbl(i).strTbl_IFContactParam
                NDL06_IFContactUniNO(i) = g_InfoTbl(i).strTbl_IFContactUniNO
                NDL06_IFContactFileCount(i) = g_InfoTbl(i).strTbl_IFContactFileCount
                NDL06_IFContactReceiveDate(i) = g_InfoTbl(i).strTbl_IFContactReceiveDate
                NDL06_IFContactResult(i) = g_InfoTbl(i).strTbl_IFContactResult
                NDL06_IFContactResultCode(i) = g_InfoTbl(i).strTbl_IFContactResultCode
            Next

            ' The arrays are filled even when an error code is returned, so a partial receive
            ' still exposes the mails that were already saved.
            Return NDL06_ReceiveErrCD
        End Function

    End Class

End Namespace

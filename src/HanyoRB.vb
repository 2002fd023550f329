''' <summary>
''' Holds the shared state of a mail-receiving process as module-level globals, together with
''' logging and cleanup routines that work on that state. String constants give the lowercase header
''' names, including the custom "x-if..." headers. A matching set of globals holds the current
''' mail's header values, and the InfoTbl array can collect them per mail. INI-loaded settings such
''' as retry counts, log switches, POP connection values and the receive path steer the routines.
''' AddErrLogMsg and AddTraceLogMsg append timestamped lines to daily files only when their switches
''' are non-zero. ClearRcvFolder needs g_strRcvPath set before it runs.
''' </summary>
Module HanyoRB

    'UPD H29.03.30 ｼｽﾃﾑ日付をtraLog(ﾌｧｲﾙ名)に表示する

    Public Const NTR_TRACELOG_OFF As Integer = 0                   'TRACELOG 0:OFF,1:ON
    ''' <summary>
    ''' AddErrLogMsg compares g_lngErrorLogSW_HanyoRB only against this value, so 0 disables error
    ''' logging and any other value, not just 1, enables it.
    ''' </summary>
    Public Const NTR_ERRORLOG_OFF As Integer = 0                   'ERRORLOG 0:OFF,1:ON
    Public Const NTR_FILE_IO_NORMAL As Integer = 0                 'FILE-IO-NORMAL

    'Mail Head
    Public Const NTR_HEAD_SUBJECT As String = "subject"
    Public Const NTR_HEAD_FROM As String = "from"
    Public Const NTR_HEAD_TO As String = "to"
    Public Const NTR_HEAD_DATE As String = "date"
    Public Const NTR_HEAD_IFAREA As String = "x-ifarea"
    Public Const NTR_HEAD_EX1AREA As String = "x-ex1-ifarea"
    Public Const NTR_HEAD_EX2AREA As String = "x-ex2-ifarea"
    Public Const NTR_HEAD_EX3AREA As String = "x-ex3-ifarea"
    Public Const NTR_HEAD_IFCONTACTTYPE As String = "x-ifcontacttype"
    Public Const NTR_HEAD_IFCONTACTSUBTYPE As String = "x-ifcontactsubtype"
    Public Const NTR_HEAD_IFCONTACTINFO As String = "x-ifcontactinfo"
    Public Const NTR_HEAD_IFCONTACTDETAIL As String = "x-ifcontactdetail"
    Public Const NTR_HEAD_IFCONTACTCREATEDATE As String = "x-ifcontactcreatedate"
    Public Const NTR_HEAD_IFCONTACTSIZE As String = "x-ifcontactsize"
    Public Const NTR_HEAD_IFCONTACTDELETEDATE As String = "x-ifcontactdeletedate"
    Public Const NTR_HEAD_IFCONTACTURL As String = "x-ifcontacturl"
    Public Const NTR_HEAD_IFCONTACTSEQNO As String = "x-ifcontactseqno"
    Public Const NTR_HEAD_IFCONTACTSYSNAME As String = "x-ifcontactsysname"
    Public Const NTR_HEAD_IFCONTACTPARAM As String = "x-ifcontactparam"
    Public Const NTR_HEAD_IFCONTACTUNINO As String = "x-ifcontactunino"
    Public Const NTR_HEAD_IFCONTACTFILECOUNT As String = "x-ifcontactfilecount"
    Public Const NTR_HEAD_IFCONTACTRECEIVEDATE As String = "x-ifcontactreceivedate"
    Public Const NTR_HEAD_IFCONTACTRESULT As String = "x-ifcontactresult"
    Public Const NTR_HEAD_IFCONTACTRESULTCODE As String = "x-ifcontactresultcode"

    Public Const NTR_BASE64 As String = "base64"

    ''' <summary>
    ''' Count of mails expected in the requested period, kept globally so any routine in the program
    ''' can read it.
    ''' </summary>
    Public g_lngMailMany As Integer                              '求めた期間内に何通くるか
    Public g_blnMailErrSW As Boolean                             'メールエラーSW
    Public g_blnMailHeadDoneSW As Boolean                        'メールヘッダ終了SW

    Public g_lngErrCD As Integer                                 'エラーコード
    Public g_strErrMsg As String                                 'エラーメッセージ

    'Mail Head
    Public g_strSubject As String                                'Subjectは必須だからnull可
    ''' <summary>
    ''' Each header global is a String that stays Nothing until assigned, so code reading it before
    ''' a mail is parsed gets Nothing, not an empty string.
    ''' </summary>
    Public g_strFrom As String
    Public g_strTo As String
    Public g_strDate As String
    Public g_strIFArea As String                                 'IFエリアは必須だからnull可
    Public g_strEx1Area As String                                'Ex1エリアは必須だからnull可
    Public g_strEx2Area As String                                'Ex2エリアは必須だからnull可
    Public g_strEx3Area As String                                'Ex3エリアは必須だからnull可
    Public g_strIFContactType As String                          'IFContactTypeは必須だからnull可
    Public g_strIFContactSubType As String                       'IFContactSubTypeは必須だからnull可
    Public g_strIFContactInfo As String                          'IFContactInfoは必須だからnull可
    Public g_strIFContactDetail As String                        'IFContactDetailは必須だからnull可
    Public g_strIFContactCreateDate As String                    'IFContactCreateDateは必須だからnull可
    Public g_strIFContactSize As String                          'IFContactSizeは必須だからnull可
    Public g_strIFContactDeleteDate As String                    'IFContactDeleteDateは必須だからnull可
    Public g_strIFContactURL As String                           'IFContactURLは必須だからnull可
    Public g_strIFContactSeqNO As String                         'IFContactSeqNOは必須だからnull可
    Public g_strIFContactSysName As String                       'IFContactSysNameは必須だからnull可
    Public g_strIFContactParam As String                         'IFContactParamは必須だからnull可
    Public g_strIFContactUniNO As String                         'IFContacUniNOは必須だからnull可
    Public g_strIFContactFileCount As String                     'IFContactFileCountは必須だからnull可
    Public g_strIFContactReceiveDate As String                   'IFContactReceiveDateは必須だからnull可
    Public g_strIFContactResult As String                        'IFContactResultは必須だからnull可
    Public g_strIFContactResultCode As String                    'IFContactResultCodeは必須だからnull可
    ''' <summary>
    ''' Date companion of the header strings, mirrored by dteTbl_Now in InfoTbl.
    ''' </summary>
    Public g_dteNow As Date


    ''' <summary>
    ''' Two module-wide string buffers, shared by every caller, so one routine's contents stay until
    ''' another overwrites them.
    ''' </summary>
    Public g_strTempBuff As String
    Public g_strBodyBuff As String

    'INI情報保存域
    Public g_lngRetryCnt_HanyoRB As Integer                      '再試行回数
    ''' <summary>
    ''' Milliseconds to pause between retries, paired with g_lngRetryCnt_HanyoRB.
    ''' </summary>
    Public g_lngRetrySleepTime_HanyoRB As Integer                '再試行時Sleep(ms)
    ''' <summary>
    ''' Compared with NTR_TRACELOG_OFF in AddTraceLogMsg: zero turns trace logging off, anything
    ''' else turns it on.
    ''' </summary>
    Public g_lngTraceLogSW_HanyoRB As Integer                    'トレースログSW
    Public g_lngErrorLogSW_HanyoRB As Integer                    'エラーログSW
    Public g_lngPopPortNo_HanyoRB As Integer                     'wosessenPOP用ポート番号
    Public g_strPopServer As String                              'wosessenPOP用サーバー名
    Public g_strUserId_HanyoRB As String                         'wosessenPOP用ユーザーID
    Public g_strPassword As String                               'wosessenPOP用パスワード
    Public g_strReceiveMailFolder As String                      '返信メールフォルダ
    Public g_strKakuDay As String
    Public g_lngKakuSeq As Integer
    Public g_strRcvPath As String
    ''' <summary>
    ''' File numbers are kept as Short, the same type the log routines use for their own FreeFile
    ''' handles.
    ''' </summary>
    Public g_intBodyFfn As Short                                 '本文ファイル
    Public g_intTempFfn As Short                                 'テンポラリファイル
    Public s_TextFlag As String
    Public s_FileFlag As String

    Public g_lngMailSeq As Integer

    'Info用構造体
    Public Structure InfoTbl
        ''' <summary>
        ''' Each InfoTbl record carries the same fields as the header globals plus strTbl_KakuNo, so
        ''' one record can keep one mail's values after the globals are overwritten by the next
        ''' mail.
        ''' </summary>
        Dim strTbl_KakuNo As String
        Dim strTbl_Subject As String                                 'Subjectは必須だからnull可
        Dim strTbl_From As String
        Dim strTbl_To As String
        Dim strTbl_Date As String
        Dim strTbl_IFArea As String                                 'IFエリアは必須だからnull可
        Dim strTbl_Ex1Area As String                                'Ex1エリアは必須だからnull可
        Dim strTbl_Ex2Area As String                                'Ex2エリアは必須だからnull可
        Dim strTbl_Ex3Area As String                                'Ex3エリアは必須だからnull可
        Dim strTbl_IFContactType As String                          'IFContactTypeは必須だからnull可
        Dim strTbl_IFContactSubType As String                       'IFContactSubTypeは必須だからnull可
        Dim strTbl_IFContactInfo As String                          'IFContactInfoは必須だからnull可
        Dim strTbl_IFContactDetail As String                        'IFContactDetailは必須だからnull可
        Dim strTbl_IFContactCreateDate As String                    'IFContactCreateDateは必須だからnull可
        Dim strTbl_IFContactSize As String                          'IFContactSizeは必須だからnull可
        Dim strTbl_IFContactDeleteDate As String                    'IFContactDeleteDateは必須だからnull可
        Dim strTbl_IFContactURL As String                           'IFContactURLは必須だからnull可
        Dim strTbl_IFContactSeqNO As String                         'IFContactSeqNOは必須だからnull可
        Dim strTbl_IFContactSysName As String                       'IFContactSysNameは必須だからnull可
        Dim strTbl_IFContactParam As String                         'IFContactParamは必須だからnull可
        Dim strTbl_IFContactUniNO As String                         'IFContacUniNOは必須だからnull可
        Dim strTbl_IFContactFileCount As String                     'IFContactFileCountは必須だからnull可
        Dim strTbl_IFContactReceiveDate As String                   'IFContactReceiveDateは必須だからnull可
        Dim strTbl_IFContactResult As String                        'IFContactResultは必須だからnull可
        Dim strTbl_IFContactResultCode As String                    'IFContactResultCodeは必須だからnull可
        Dim dteTbl_Now As Date
    End Structure

    ''' <summary>
    ''' Declared without bounds, so it is Nothing until ReDim sizes it, and indexing it before then
    ''' fails.
    ''' </summary>
    Public g_InfoTbl() As InfoTbl

    '2020.10.29 Modify Start
    'エラーログ書き込み処理
    Public Sub AddErrLogMsg(ByRef strErrMsg As String)

        ' Every failure is swallowed, for example a missing System\Log folder or a locked file; if
        ' FileOpen fails, PrintLine and FileClose fail silently too, and the caller never sees an
        ' error.
        On Error Resume Next

        ' Only the value 0 skips logging; any other switch value reaches the write below.
        If g_lngErrorLogSW_HanyoRB = NTR_ERRORLOG_OFF Then
            Exit Sub
        Else

            Dim objFileName As String
            Dim objF As Short
            Dim strWriteText As String


            ' The file name is built at every call, so messages after midnight go to a new
            ' RcvLog_yyyyMMdd.log; Now is read again for the stamp below, so an entry written at
            ' midnight can carry a date different from its file's.
            objFileName = My.Application.Info.DirectoryPath & "\System\Log\" & "RcvLog_" & DateTime.Now.ToString("yyyyMMdd") & ".log"
            ' Each call takes a fresh number and closes it before returning, so no handle stays
            ' open between calls.
            objF = FreeFile()

            ' Append mode creates the file when it is absent but does not create the System\Log
            ' folder.
            FileOpen(objF, objFileName, OpenMode.Append, OpenAccess.Write)

            ' Each line has the form "yyyy/MM/dd HH:mm:ss | message".
            strWriteText = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " | " & strErrMsg
            PrintLine(objF, strWriteText)

            FileClose(objF)

        End If

    End Sub
    '2020.10.29 Modify End

    '2020.10.29 Modify Start
    'トレースログ書き込み処理
    Public Sub AddTraceLogMsg(ByRef strCmd As String, ByRef strLog As String)

        ' Same silent-failure rule as the error log: nothing raised here reaches the caller.
        On Error Resume Next

        If g_lngTraceLogSW_HanyoRB = NTR_TRACELOG_OFF Then
            Exit Sub
        Else
            Dim objFileName As String
            Dim objF As Short
            Dim strWriteText As String

            ' Trace entries go to their own daily file, TraLog_yyyyMMdd.log, kept apart from the
            ' error log.
            objFileName = My.Application.Info.DirectoryPath & "\System\Log\" & "TraLog_" & DateTime.Now.ToString("yyyyMMdd") & ".log"
            objF = FreeFile()

            FileOpen(objF, objFileName, OpenMode.Append, OpenAccess.Write)

            ' Left of the command padded with 30 spaces fixes the column at 30 characters: "ABC"
            ' becomes ABC plus 27 spaces, and a 40-character command keeps only its first 30, so
            ' the " | " separators line up.
            strWriteText = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " | " & Left(strCmd & Space(30), 30) & " | " & strLog
            PrintLine(objF, strWriteText)

            FileClose(objF)

        End If

    End Sub
    '2020.10.29 Modify End

    ''' <summary>
    ''' The folder number may have been used by a mail that was not stored, so its body and
    ''' attachments are removed before the next mail is written to g_strRcvPath.
    ''' </summary>
    Public Sub ClearRcvFolder()
        ' File.Delete does nothing when body.txt is absent, so an unused folder passes. There is
        ' no error trap here, so other failures, such as a locked file, raise to the caller.
        System.IO.File.Delete(g_strRcvPath & "\body.txt")
        ' GetFiles returns full paths of the top-level files only, so subfolders of Files are left
        ' alone, and it throws if Files does not exist.
        For Each strOldFile As String In System.IO.Directory.GetFiles(g_strRcvPath & "\Files\")
            System.IO.File.Delete(strOldFile)
        Next strOldFile
    End Sub

End Module

' Sends pending outgoing mails recorded in N0010_DENSOTBL and receives incoming mails into the
' same table, using ADO on the shared connection g_objADOCn. Sending walks the owner's pending
' N0010 records and passes each mail file to NDL05. After each successful send it marks that N0010
' record and updates the matching N0005_SENDTBL record. Receiving reads a start number and size
' with NAAP01_KakuNo_Get, has NDL06 fetch mails, stores each one through
' NAAP01_DensoTbl_Write_Proc, and then advances the counter with NAAP01_KakuNo_Let. Both functions
' append timestamped lines to g_strTxtStatus, write progress through NAAP01_AddLogMsg when
' g_IsNumUser is set, and report failures through return codes and the ByRef error pair.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO

Partial Module NAAP01

    '   end 共通宣言 *******************************************************************************
    Public Const NAA_SYS_MAILDATA As String = "\System\MailData\"


    '**********************************************************************************
    '*   処理概要    ：　送信待ちのデータをメール送信し、送信履歴を更新する
    '*   関数名      ：　NAAP01_MailSnd_Proc
    '*
    '*   戻り値      ：　　０：　正常
    '*   　　 　      －１：　異常（エラー発生）
    '*   　　 　      －２：　異常（添付ファイルの削除エラー）
    '*
    '*   引数        ：　ByRef lngErrCode As Integer   エラーコード
    '*   　　　      ：　ByRef strErrMsg As String    エラーメッセージ
    '*
    '**********************************************************************************
    Public Function NAAP01_MailSnd_Proc(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Integer

        ' Holds the NDL05 result for the current mail; 0 means the mail went out and its records
        ' may be updated.
        Dim lngRtn As Integer '戻り値

        ' This recordset is opened twice: first read-only, only to count records, and then with
        ' pessimistic locks for the updates made during the send loop.
        Dim rsN0010_DensoTbl As New Recordset
        Dim rsN0005_SendTbl As New Recordset
        Dim rsN1020 As New Recordset
        Dim strSQL As String
        Dim strSendTblSQL As String
        Dim NDL05_MailSend As New NDL05.NDLC05
        Dim strFileName As String
        ' lngMailSndCnt counts every attempt and lngMailSndErrCnt counts failed sends plus missing
        ' N0005 rows, so the success count shown is their difference.
        Dim lngMailSndCnt As Integer
        Dim lngMailSndErrCnt As Integer

        ' Any runtime error from here on jumps to ProcErr, which rolls back and closes whatever is
        ' open.
        On Error GoTo ProcErr

        '戻りコードの初期化
        lngErrCode = 0
        strErrMsg = Nothing

        If g_IsNumUser Then
            NAAP01_AddLogMsg("メール送信：開始")
        End If

        '送信件数の取得
        strSQL = "SELECT * FROM Q_N0010_DENSOTBL WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") _
                 & "' AND (N0010_DENBNSBT='21' OR N0010_DENBNSBT='25' OR N0010_DENBNSBT='26' OR N0010_DENBNSBT='22' " _
                 & "OR N0010_DENBNSBT LIKE 'A%' OR N0010_DENBNSBT LIKE 'C%' OR N0010_DENBNSBT LIKE 'E%' " _
                 & "OR N0010_DENBNSBT LIKE 'G%' OR N0010_DENBNSBT LIKE 'I%' OR N0010_DENBNSBT LIKE 'K%' " _
                 & "OR N0010_DENBNSBT LIKE 'M%' OR N0010_DENBNSBT LIKE 'O%' OR N0010_DENBNSBT LIKE 'Q%' " _
                 & "OR N0010_DENBNSBT LIKE 'S%' OR N0010_DENBNSBT LIKE 'U%' OR N0010_DENBNSBT LIKE 'W%' " _
                 & "OR N0010_DENBNSBT LIKE 'Y%') AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0' ORDER BY N0010_SRDATE DESC;"
        ' A keyset cursor is used so that RecordCount returns a real count; a forward-only cursor
        ' would report -1.
        rsN0010_DensoTbl.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        ' g_lngMailSndTotal comes from the message-type-filtered query, while the loop below walks
        ' every pending record of the owner without that filter, so the two counts need not match.
        g_lngMailSndTotal = rsN0010_DensoTbl.RecordCount
        rsN0010_DensoTbl.Close()

        '送信履歴を読み込む（更新モード）
        strSQL = "SELECT * FROM N0010_DENSOTBL WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0' ORDER BY N0010_SRDATE;"

        ' All N0010 and N0005 updates of this run share one transaction, which is committed at the
        ' end or on an attachment delete error, or rolled back in ProcErr. If a later step raises an
        ' error, the ANSERKBN='2' marks of mails already sent are undone, so those records are
        ' picked up again on the next run.
        g_objADOCn.BeginTrans()
        ' Pending records have ANSERKBN='1' and RECYCLEKBN='0'; they are sent oldest first by
        ' SRDATE.
        rsN0010_DensoTbl.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        '実データがない場合の処理
        If rsN0010_DensoTbl.EOF = True Then
            ' With nothing to send, both counters are still 0, so the status line reads
            ' "0件(正常=0件,エラー=0件)"; the commit then closes the empty transaction.
            NAAP01_MailSnd_Proc = 0
            g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString("yyyy/MM/dd HH:mm:ss")} {lngMailSndCnt}件(正常={lngMailSndCnt - lngMailSndErrCnt}件,エラー={lngMailSndErrCnt}件)のメールを送信しました。{vbCrLf}"
            If g_IsNumUser Then
                NAAP01_AddLogMsg($"メール送信：終了（送信対象件数：{lngMailSndCnt}件、成功件数：{lngMailSndCnt - lngMailSndErrCnt}件、失敗件数：{lngMailSndErrCnt}件）")
            End If
            g_objADOCn.CommitTrans()
            rsN0010_DensoTbl.Close()
            Exit Function
        End If

        'メールを順次送信する
        Do Until rsN0010_DensoTbl.EOF
            'メールファイル名
            strFileName = CStr(My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\S_Mail\S_" & rsN0010_DensoTbl.Fields("N0010_KAKUNO").Value)
            ' The counter is raised before sending so that failed attempts are included in the
            ' total.
            lngMailSndCnt += 1
            ' 送信件数
            g_lngMailSnd = lngMailSndCnt

            ' The log switch is copied onto the component before every send.
            NDL05_MailSend.NDL05_SendLog = g_lngActLogSW

            ' A value of "0" in g_strConnInfoChange sends through g_strConnIpAddr; any other value
            ' uses g_strSmtpServer.
            If String.Equals(g_strConnInfoChange, "0") Then
                lngRtn = NDL05_MailSend.NDL05_MailSend(g_strConnIpAddr, strFileName)
            Else
                lngRtn = NDL05_MailSend.NDL05_MailSend(g_strSmtpServer, strFileName)
            End If

            ' A failed mail keeps ANSERKBN='1' and so stays pending for the next run; the MoveNext
            ' here is what keeps the loop from retrying the same record forever.
            If Not lngRtn = 0 Then
                g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} 送信処理でエラーが発生しました。(管理番号='{rsN0010_DensoTbl.Fields($"N0010_KAKUNO").Value}') " _
                                & $" Code={NDL05_MailSend.NDL05_SendErrCD} Reason={NDL05_MailSend.NDL05_SendErrMsg} 再度、送信して下さい。{vbCrLf}"
                If g_IsNumUser Then
                    NAAP01_AddLogMsg($"　整理番号：{rsN0010_DensoTbl.Fields($"N0010_KAKUNO").Value}　失敗")
                End If
                lngMailSndErrCnt += 1
                rsN0010_DensoTbl.MoveNext()
            Else

                '1ﾚｺｰﾄﾞのメールが送信できた場合はレコードを更新する

                rsN0010_DensoTbl.Fields($"N0010_SRDATE").Value = Now
                ' N0010_DATE takes the date reported by NDL05, while SRDATE and SYSUPDDATE use the
                ' local clock.
                rsN0010_DensoTbl.Fields($"N0010_DATE").Value = NDL05_MailSend.NDL05_SendDate
                rsN0010_DensoTbl.Fields($"N0010_NEWMAILKBN").Value = "●"
                ' Setting ANSERKBN to '2' removes the record from the pending query, so it is not
                ' sent again once committed.
                rsN0010_DensoTbl.Fields($"N0010_ANSERKBN").Value = "2"
                rsN0010_DensoTbl.Fields($"N0010_SYSUPDDATE").Value = Now
                rsN0010_DensoTbl.Update()

                '****************** ↓市町村使用　（主目録削除データ返信）↓******************
                If rsN0010_DensoTbl.Fields($"N0010_DENBNSBT").Value = NAA_DEN_DATADELETE Then
                    '成功　->　作成待ちレコード(整理番号（削除）=N0010_DELETENOである)レコードを更新
                    strSendTblSQL = $"SELECT * FROM N0005_SENDTBL WHERE N0005_OWNNO='{Replace(g_strOwnNo, "'", "''")}' AND N0005_SEIRNO='{Replace(Convert.ToString(rsN0010_DensoTbl.Fields($"N0010_DELETENO").Value), "'", "''")}';"
                Else
                    strSendTblSQL = $"SELECT * FROM N0005_SENDTBL WHERE N0005_OWNNO='{Replace(g_strOwnNo, "'", "''")}' AND N0005_SEIRNO='{Replace(Convert.ToString(rsN0010_DensoTbl.Fields($"N0010_SEIRNO").Value), "'", "''")}';"
                End If

                ' For a deletion reply (NAA_DEN_DATADELETE), the N0005 row is looked up by
                ' N0010_DELETENO; otherwise it is looked up by N0010_SEIRNO. Single quotes in the
                ' values are doubled before they go into the SQL.
                rsN0005_SendTbl.Open(strSendTblSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

                'N0005_SENDTBLへ更新
                If Not rsN0005_SendTbl.EOF Then

                    rsN0005_SendTbl.Fields($"N0005_UPDDATE").Value = Now
                    rsN0005_SendTbl.Fields($"N0005_UPDMAILKBN").Value = "●"
                    rsN0005_SendTbl.Fields($"N0005_SYSUPDDATE").Value = Now

                    ' For a deletion reply, the N0005 row found by DELETENO receives the N0010
                    ' SEIRNO in N0005_DELETENO, and its JOUTAIKBN is left unchanged.
                    If rsN0010_DensoTbl.Fields($"N0010_DENBNSBT").Value = NAA_DEN_DATADELETE Then
                        rsN0005_SendTbl.Fields($"N0005_DELETENO").Value = rsN0010_DensoTbl.Fields($"N0010_SEIRNO").Value
                    Else
                        '作成待ちレコードが削除されていなければ、進捗状況を変更する。
                        '  電文種別が数字ではじまらないときは、電文種別テーブルの返信区分により進捗状況を決める。

                        If Not IsNumeric(Mid(CStr(rsN0010_DensoTbl.Fields($"N0010_DENBNSBT").Value), 1, 1)) Then

                            ' Only reached when the first character of DENBNSBT is not a digit: a
                            ' type such as 'A1' is looked up in N1020, while '21' sets JOUTAIKBN
                            ' to "2" directly. A RETURNKBN of "0" gives "3" and "1" gives "2"; any
                            ' other value, or no N1020 row, leaves JOUTAIKBN as it was.
                            strSQL = "SELECT * FROM N1020_DENBSBTTBL WHERE N1020_DENBNSBT='" & Replace(Convert.ToString(rsN0010_DensoTbl.Fields($"N0010_DENBNSBT").Value), "'", "''") & "';"

                            rsN1020.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

                            If Not rsN1020.EOF Then
                                If rsN1020.Fields($"N1020_RETURNKBN").Value = "0" Then
                                    '（帳票区分が帳票用でない時）
                                    rsN0005_SendTbl.Fields($"N0005_JOUTAIKBN").Value = "3"
                                ElseIf rsN1020.Fields($"N1020_RETURNKBN").Value = "1" Then
                                    '（帳票区分が帳票用の時）
                                    rsN0005_SendTbl.Fields($"N0005_JOUTAIKBN").Value = "2"
                                End If
                            End If
                            ' The same Recordset object is reopened for the next mail, so it must
                            ' be closed here, because opening an already-open ADO Recordset raises
                            ' an error.
                            rsN1020.Close()
                        Else

                            '数字ではじまるとき

                            rsN0005_SendTbl.Fields($"N0005_JOUTAIKBN").Value = "2"
                        End If

                    End If

                    rsN0005_SendTbl.Update()

                    If g_IsNumUser Then
                        ' Attachments are taken from a "Files" subfolder under the mail path, for
                        ' example ...\S_Mail\S_<KAKUNO>\Files.
                        Dim attachmentsFolder As String = Path.Combine(strFileName, "Files")
                        '送信終了後、フォルダ内の添付ファイルを削除
                        If Not NAAP01_FileDeleteAll(attachmentsFolder, lngErrCode, strErrMsg) Then
                            ' When attachment deletion fails, everything done so far is committed,
                            ' including this mail's record updates. The function then returns -2
                            ' with the error filled in by NAAP01_FileDeleteAll. Remaining records
                            ' stay pending, and the closing status and log lines are skipped.
                            g_objADOCn.CommitTrans()
                            rsN0005_SendTbl.Close()
                            rsN0010_DensoTbl.Close()
                            If g_bSmtpConnect Then
                                'Smtpログアウトを行う
                                HanyoSG02_SmtpContact.Close()
                                g_bSmtpConnect = False
                            End If
                            Return -2
                        End If
                    End If

                    ' For a deletion reply, IFArea lists the user ID from its 2nd character (up to
                    ' 10 characters), joined first with KAKUNO and then with DELETENO. Otherwise
                    ' IFArea is taken from HanyoSB01.g_sHeaderAd after dropping its last two
                    ' characters and the text up to two past the first ':'; for example, "Key:
                    ' VALUE" & vbCrLf yields "VALUE".
                    If rsN0010_DensoTbl.Fields($"N0010_DENBNSBT").Value = NAA_DEN_DATADELETE Then
                        g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                            & $"データを送信しました。 Subject='{rsN0010_DensoTbl.Fields($"N0010_SUBJECT").Value}',IFArea='{Mid(g_strUserID, 2, 10)}{rsN0010_DensoTbl.Fields($"N0010_KAKUNO").Value}," _
                            & $"{Mid(g_strUserID, 2, 10)}{rsN0010_DensoTbl.Fields($"N0010_DELETENO").Value}'{vbCrLf}"
                    Else
                        'データの送信に成功した場合
                        g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                            & $"データを送信しました。 Subject='{rsN0010_DensoTbl.Fields($"N0010_SUBJECT").Value}',IFArea='{Mid(Mid(HanyoSB01.g_sHeaderAd, 1, Len(HanyoSB01.g_sHeaderAd) - 2), InStr(Mid(HanyoSB01.g_sHeaderAd, 1, Len(HanyoSB01.g_sHeaderAd) - 2), ":") + 2)}'{vbCrLf}"
                    End If

                    If g_IsNumUser Then
                        NAAP01_AddLogMsg($"　整理番号：{rsN0010_DensoTbl.Fields($"N0010_KAKUNO").Value}　成功")
                    End If
                Else
                    '注）N0005_SENDTBL
                    '　の更新処理でレコードが見つからなかった場合にエラーとする。

                    g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                        & $"N0005テーブルの該当レコードが削除されています。データベースへ登録できません。(管理番号='{rsN0010_DensoTbl.Fields($"N0010_KAKUNO").Value}') " _
                        & $"送信は正常に実行しました。{vbCrLf}"
                    ' Reached when no N0005 row matched: the mail was already sent and its N0010
                    ' record marked '2', so it counts as an error but will not be sent again.
                    If g_IsNumUser Then
                        NAAP01_AddLogMsg($"　整理番号：{rsN0010_DensoTbl.Fields($"N0010_KAKUNO").Value}　失敗")
                    End If
                    lngMailSndErrCnt = lngMailSndErrCnt + 1
                End If

                ' Closed on both the found and not-found paths so that it can be reopened for the
                ' next mail.
                rsN0005_SendTbl.Close()

                rsN0010_DensoTbl.MoveNext()
            End If

        Loop

        ' Closes the SMTP session held in HanyoSG02_SmtpContact if it is marked open, and clears
        ' the flag.
        If g_bSmtpConnect Then
            'Smtpログアウトを行う
            HanyoSG02_SmtpContact.Close()
            g_bSmtpConnect = False
        End If

        ' For example, 5 attempts with 1 failure give "5件(正常=4件,エラー=1件)".
        g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} {lngMailSndCnt}件(正常={lngMailSndCnt - lngMailSndErrCnt}件,エラー={lngMailSndErrCnt}件)のメールを送信しました。{vbCrLf}"
        If g_IsNumUser Then
            NAAP01_AddLogMsg($"メール送信：終了（送信対象件数：{lngMailSndCnt}件、成功件数：{lngMailSndCnt - lngMailSndErrCnt}件、失敗件数：{lngMailSndErrCnt}件）")
        End If
        g_objADOCn.CommitTrans()

        rsN0010_DensoTbl.Close()

        '戻り値の設定
        NAAP01_MailSnd_Proc = 0

        Exit Function

        'エラー時の処理

ProcErr:
        '戻り値に-1を設定する
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_MailSnd_Proc = -1

        ' Cleanup continues even if a step fails, for example RollbackTrans when the error came
        ' from the count query before BeginTrans.
        On Error Resume Next
        g_objADOCn.RollbackTrans()

        ' The error may occur with any of the three recordsets either open or closed, so each one
        ' is closed only if its State shows it open.
        If rsN0010_DensoTbl.State <> ObjectStateEnum.adStateClosed Then
            rsN0010_DensoTbl.Close()
        End If

        If rsN0005_SendTbl.State <> ObjectStateEnum.adStateClosed Then
            rsN0005_SendTbl.Close()
        End If

        If rsN1020.State <> ObjectStateEnum.adStateClosed Then
            rsN1020.Close()
        End If

        ' The SMTP session is released on the error path too, so the flag does not stay set after
        ' a failed run.
        If g_bSmtpConnect Then
            'Smtpログアウトを行う
            HanyoSG02_SmtpContact.Close()
            g_bSmtpConnect = False
        End If

    End Function

    '**********************************************************************************
    '*   処理概要    ：　メールを受信し、受信データを登録する
    '*   関数名      ：　NAAP01_MailRcv_Proc
    '*
    '*   戻り値      ：　　０：　正常
    '*   　　 　      －１：　異常（エラー発生）
    '*
    '*   引数        ：　ByRef lngErrCode As Integer   エラーコード
    '*   　　　      ：　ByRef strErrMsg As String    エラーメッセージ
    '*
    '**********************************************************************************
    Public Function NAAP01_MailRcv_Proc(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Integer

        ' Helper errors go into these work variables first; the caller's ByRef pair is set only
        ' once the outcome is decided.
        Dim lngErrCodeWk As Integer
        Dim objNDL06 As New NDL06.NDLC06

        ' An error jumps to ProcErr, which only sets the return code and error pair; it writes no
        ' status or log line.
        On Error GoTo ProcErr

        Dim strKakuNo As String = ""
        Dim strReadKakuNo As String
        Dim lngReadSize As Integer
        Dim lngMailCnt As Integer

        Dim strSbj As String = ""
        Dim strFrom As String = ""
        Dim strTo As String = ""
        Dim strDate As String = ""
        Dim dteNow As Date = Nothing
        Dim strIFArea As String = ""
        Dim strEX1Area As String = ""
        Dim strEX2Area As String = ""
        Dim strEX3Area As String = ""
        Dim strIFContactType As String = ""
        Dim strIFContactSubType As String = ""
        Dim strIFContactInfo As String = ""
        Dim strIFContactDetail As String = ""
        Dim strIFContactCreateDate As String = ""
        Dim strIFContactSize As String = ""
        Dim strIFContactDeleteDate As String = ""
        Dim strIFContactURL As String = ""
        Dim strIFContactSeqNO As String = ""
        Dim strIFContactSysName As String = ""
        Dim strIFContactParam As String = ""
        Dim strIFContactUniNO As String = ""
        Dim strIFContactFileCount As String = ""
        Dim strIFContactReceiveDate As String = ""
        Dim strIFContactResult As String = ""
        Dim strIFContactResultCode As String = ""

        Dim blnRet As Boolean
        Dim strReceiveFolder As String
        Dim lngRtn As Integer
        Dim i As Integer
        Dim dteSend As Date

        Dim strErrMsgWk As String = ""
        ' Counts mails whose write into the table failed; the loop does not stop on such failures.
        Dim lngErrorCnt As Integer

        If g_IsNumUser Then
            NAAP01_AddLogMsg("メール受信：開始")
        End If

        '管理番号テーブル読み込み
        blnRet = NAAP01_KakuNo_Get(strKakuNo, lngErrCodeWk, strErrMsgWk)
        ' If the management number cannot be read, nothing is received: the function logs zero
        ' counts and returns -1.
        If Not blnRet Then

            'ログに追加
            g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")}" _
                & $" 管理番号テーブルの読み込みでエラーが発生しました。再度、ﾒｰﾙ受信を実行して下さい。" _
                & $"  Code={lngErrCodeWk}" _
                & $" Reason={strErrMsgWk}{vbCrLf}"

            lngErrCode = lngErrCodeWk
            strErrMsg = "管理番号の取得エラー " & strErrMsgWk

            If g_IsNumUser Then
                NAAP01_AddLogMsg("メール受信：終了（受信対象件数：0件、成功件数：0件、失敗件数：0件）")
            End If

            NAAP01_MailRcv_Proc = -1

            Exit Function
        End If

        ' The value read from the table carries a 6-character start number followed by a 4-digit
        ' size; for example, "0001230050" gives "000123" and 50. A non-numeric size makes CInt
        ' raise an error, which goes to ProcErr.
        strReadKakuNo = Mid(strKakuNo, 1, 6)
        lngReadSize = CInt(Mid(strKakuNo, 7, 4))

        'NDLCのパラメータに設定する受信ファイルパス
        strReceiveFolder = My.Application.Info.DirectoryPath _
                            & NAA_SYS_MAILDATA & g_strOwnNo & "\R_Mail"

        ' The component's error and trace log switches follow the global settings.
        objNDL06.NDL06_ErrorLogSW = g_lngActLogSW
        objNDL06.NDL06_TraceLogSW = g_lngTraceLogSW

        ' The server is chosen the same way as for sending: "0" uses g_strConnIpAddr, and any
        ' other value uses g_strPop3Server.
        If String.Equals(g_strConnInfoChange, "0") Then
            lngRtn = objNDL06.NDL06_MailReceive(g_strConnIpAddr, strReceiveFolder, strReadKakuNo,
                lngReadSize, g_strUserID, g_strUserPassword)
        Else
            lngRtn = objNDL06.NDL06_MailReceive(g_strPop3Server, strReceiveFolder, strReadKakuNo,
                lngReadSize, g_strUserID, g_strUserPassword)
        End If


        'ＱＣＢメールエラーの場合
        If Not lngRtn = 0 Then

            ' On a receive failure, the receive folder is cleared using the same start number and
            ' size. The NDL06 error code is returned either way; the message gets an extra note if
            ' the folder could not be deleted, and the management number table is not advanced.
            If g_IsNumUser Then
                NAAP01_AddLogMsg("メール受信：終了（受信対象件数：0件、成功件数：0件、失敗件数：0件）")
            End If

            blnRet = NAAP01_ReceiveFolder_Delete(strReceiveFolder, strReadKakuNo, lngReadSize, lngErrCodeWk, strErrMsgWk)

            If blnRet Then

                lngErrCode = objNDL06.NDL06_ReceiveErrCD
                strErrMsg = objNDL06.NDL06_ReceiveErrMsg

            Else

                lngErrCode = objNDL06.NDL06_ReceiveErrCD
                strErrMsg = objNDL06.NDL06_ReceiveErrMsg & " 受信ﾌｫﾙﾀﾞも削除できません。"

            End If

            NAAP01_MailRcv_Proc = -1
            Exit Function
        End If

        ' With NDL06_MailCnt equal to 0 the loop body is skipped and only the counter update and
        ' summary below run.
        For i = 0 To objNDL06.NDL06_MailCnt - 1

            ' The indexed default property of the component gives the management number of mail i.
            strKakuNo = objNDL06(i)

            strSbj = objNDL06.NDL06_Subject(i) '件名
            strFrom = objNDL06.NDL06_From(i) 'From
            strTo = objNDL06.NDL06_To(i) 'To
            strDate = objNDL06.NDL06_Date(i) '送信日付
            dteNow = objNDL06.NDL06_dteNow(i) '送信時間
            strIFArea = objNDL06.NDL06_IFArea(i) 'データ管理部分
            strEX1Area = objNDL06.NDL06_Ex1Area(i) '共通ヘッダー第1拡張部
            strEX2Area = objNDL06.NDL06_Ex2Area(i) '共通ヘッダー第2拡張部
            strEX3Area = objNDL06.NDL06_Ex3Area(i) '共通ヘッダー第3拡張部
            strIFContactType = objNDL06.NDL06_IFContactType(i) 'データ種別
            strIFContactSubType = objNDL06.NDL06_IFContactSubType(i) 'ファイル種別
            strIFContactInfo = objNDL06.NDL06_IFContactInfo(i) 'ファイル件数
            strIFContactDetail = objNDL06.NDL06_IFContactDetail(i) 'ファイル摘要
            strIFContactCreateDate = objNDL06.NDL06_IFContactCreateDate(i) 'ファイル作成日
            strIFContactSize = objNDL06.NDL06_IFContactSize(i) 'ファイルサイズ
            strIFContactDeleteDate = objNDL06.NDL06_IFContactDeleteDate(i) 'ファイル削除日
            strIFContactURL = objNDL06.NDL06_IFContactURL(i) 'ファイル参照URL
            strIFContactSeqNO = objNDL06.NDL06_IFContactSeqNO(i) 'ファイルSEQNO
            strIFContactSysName = objNDL06.NDL06_IFContactSysName(i) 'ファイル登録システム
            strIFContactParam = objNDL06.NDL06_IFContactParam(i) '呼出しパラメータ
            strIFContactUniNO = objNDL06.NDL06_IFContactUniNO(i) '一意キー
            strIFContactFileCount = objNDL06.NDL06_IFContactFileCount(i) 'ファイル数
            strIFContactReceiveDate = objNDL06.NDL06_IFContactReceiveDate(i) 'ファイル受信日
            strIFContactResult = objNDL06.NDL06_IFContactResult(i) 'ファイル処理結果
            strIFContactResultCode = objNDL06.NDL06_IFContactResultCode(i) 'ファイル処理結果コード

            '受信データを電送テーブルへ登録
            lngRtn = NAAP01_DensoTbl_Write_Proc(strKakuNo, strSbj, strFrom, strTo, strDate, dteNow, strIFArea,
                   strEX1Area, strEX2Area, strEX3Area, strIFContactType, strIFContactSubType, strIFContactInfo,
                   strIFContactDetail, strIFContactCreateDate, strIFContactSize, strIFContactDeleteDate,
                   strIFContactURL, strIFContactSeqNO, strIFContactSysName, strIFContactParam,
                   strIFContactUniNO, strIFContactFileCount, strIFContactReceiveDate, strIFContactResult,
                   strIFContactResultCode, lngErrCodeWk, strErrMsgWk)
            ' dteSend is used only in the log lines; if strDate cannot be parsed, TryParse leaves
            ' it at DateTime.MinValue.
            DateTime.TryParse(strDate, dteSend)
            ' A failed write is counted and reported, and the loop moves on to the next mail.
            If Not lngRtn = 0 Then

                lngErrorCnt += 1
                g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                    & $"受信処理でエラーが発生しました。 Subject='{objNDL06.NDL06_Subject(i)}',IFArea='{strIFArea}' 管理番号='{strKakuNo}'" _
                    & $" Code={lngErrCodeWk}" _
                    & $" Reason={strErrMsgWk}{vbCrLf}"

                If g_IsNumUser Then
                    NAAP01_AddLogMsg($"　管理番号：{strKakuNo}、送信日時：{dteSend}　失敗")
                End If

            Else

                g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                    & $"データを受信しました。 Subject='{objNDL06.NDL06_Subject(i)}',IFArea='{strIFArea}'{vbCrLf}"
                If g_IsNumUser Then
                    NAAP01_AddLogMsg($"　管理番号：{strKakuNo}、送信日時：{dteSend}　成功")
                End If

            End If

        Next

        '管理番号テーブルの更新
        lngMailCnt = objNDL06.NDL06_MailCnt
        ' The count passed on includes mails whose write failed, so the counter advances past them
        ' as well.
        blnRet = NAAP01_KakuNo_Let(lngMailCnt, lngErrCodeWk, strErrMsgWk)

        ' This failure returns -1 after the mails have already been written, and the closing
        ' receive log line is not written.
        If Not blnRet Then

            'ログに追加

            g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                    & $"管理番号テーブルの更新でエラーが発生しました。" _
                    & $"  Code={lngErrCodeWk}" _
                    & $" Reason={strErrMsgWk}{vbCrLf}"

            lngErrCode = lngErrCodeWk
            strErrMsg = "管理番号の更新エラー " & strErrMsgWk

            NAAP01_MailRcv_Proc = -1

            Exit Function

        End If

        ' When NDL06_AllMailCnt differs from NDL06_MailCnt, only a retry message is added.
        ' Otherwise the counts are shown; for example, 3 mails with 1 error give
        ' "3件(正常=2件,エラー=1件)".
        If objNDL06.NDL06_AllMailCnt <> objNDL06.NDL06_MailCnt Then

            g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                & $"一部受信できていないメールがあります。 再度、受信処理を行って下さい。{vbCrLf}"
        Else
            g_strTxtStatus = $"{g_strTxtStatus}{Now.ToString($"yyyy/MM/dd HH:mm:ss")} " _
                & $"{objNDL06.NDL06_MailCnt}件(正常={objNDL06.NDL06_MailCnt - lngErrorCnt}件,エラー={lngErrorCnt}件)のメールを受信しました。{vbCrLf}"
        End If
        If g_IsNumUser Then
            NAAP01_AddLogMsg($"メール受信：終了（受信対象件数：{objNDL06.NDL06_MailCnt}件、成功件数：{objNDL06.NDL06_MailCnt - lngErrorCnt}件、失敗件数：{lngErrorCnt}件）")
        End If
        ' The received count is kept in g_lngMailRcvCnt, and the ByRef pair is reset to no error.
        g_lngMailRcvCnt = objNDL06.NDL06_MailCnt
        lngErrCode = 0
        strErrMsg = ""
        NAAP01_MailRcv_Proc = 0

        Exit Function

ProcErr:

        ' Neither the receive folder nor the management number table is touched on this path.
        NAAP01_MailRcv_Proc = -1

        lngErrCode = Err.Number
        strErrMsg = Err.Description

        Exit Function

    End Function

End Module

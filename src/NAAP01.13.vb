' Hands out per-owner confirmation numbers from a single N1010_KAKUNOTBL row and reads mail
' records from Q_N0010_DENSOTBL into Q0010MAILTBL structures. NAAP01_KakuNo_Get returns the
' current number, which is a day key followed by a four-digit sequence. It does this inside a
' transaction, and it resets the sequence to 0001 when the day changes or creates the row on first
' use. NAAP01_KakuNo_Let then advances the stored sequence and stops once it reaches 9999. Every
' query runs on the shared g_objADOCn connection through NAAP01_Command_Create, and each public
' function reports failure through its Boolean result plus error-code and message out parameters
' instead of raising.
Option Strict Off
Option Explicit On
Imports ADODB

Partial Module NAAP01

    ''' <summary>
    ''' Returned in strErrMsg with code -1 by NAAP01_KakuNo_Let when today's sequence already stands
    ''' at 9999.
    ''' </summary>
    Public Const NAA_MSG_SEIRNO_MAXERR As String = "一日で使用できるメール件数を超えました。" & vbCrLf & "強制終了します。 翌日に登録及び送受信を実行して下さい。"
    ''' <summary>
    ''' Returned in strErrMsg with code -1 by NAAP01_KakuNo_Let when no N1010 row exists for the
    ''' owner, meaning NAAP01_KakuNo_Get has not yet created it.
    ''' </summary>
    Public Const NAA_MSG_SEIRNO_INTERR As String = "整理番号テーブルの更新エラーが発生しました。" & vbCrLf & "強制終了します。 再度、起動し処理を実施して下さい。"

    '---------------------------------------------------------------------------------
    '   機能：確定番号採番　Ｇｅｔ　処理
    '
    '   引数：strKakuNo     :(OUT)作成した確定番号
    '       ：lngErrCode   :(OUT)Err.Number
    '       ：strErrMsg    :(OUT)Err.Description
    '
    '   戻値：True          ：確定番号のＧｅｔに成功
    '       ：False         ：確定番号のＧｅｔに失敗
    '
    '   機能説明：確定番号を採番し取得する。
    '
    '   備考：
    '---------------------------------------------------------------------------------
    Public Function NAAP01_KakuNo_Get(ByRef strKakuNo As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Opened with a keyset cursor and pessimistic locking inside the transaction, so the row
        ' is locked while this call edits it.
        Dim adoRs As New ADODB.Recordset
        Dim strSQL As String
        Dim strDateSeq As String

        'エラーが発生した場合の処理
        On Error GoTo NAAP01_KakuNo_Get_Err

        'エラー情報の初期化
        lngErrCode = 0
        ' Resetting the outputs first means a successful return always leaves code 0 and an empty
        ' message.
        strErrMsg = vbNullString

        'SQL文の作成
        strSQL = "SELECT * FROM N1010_KAKUNOTBL " & _
                 "WHERE N1010_OWNNO=?;"

        'トランザクション開始
        g_objADOCn.BeginTrans()

        'レコードセットの取得
        adoRs.Open(NAAP01_Command_Create(strSQL, g_strOwnNo), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
        ' Now is read once, so the year and the day of year come from the same instant even around
        ' midnight.
        Dim datNow As Date = Now
        ' The day of year is padded to three digits, so day 36 becomes "036" and every day key has
        ' the same length.
        Dim strDateOfYear As String = datNow.DayOfYear.ToString("000")
        ' Day key = g_strOwnNoSeq & two-digit year & day of year; for example, year digits "25"
        ' and day 36 give the prefix followed by "25036". NAAP01_KakuNo_Let builds the key the
        ' same way, so the two functions agree within a day.
        strDateSeq = g_strOwnNoSeq & datNow.ToString("yy") & strDateOfYear
        If adoRs.EOF = False Then
            ' Same day: the stored number is returned without changing it, because only
            ' NAAP01_KakuNo_Let moves the sequence forward.
            If adoRs.Fields("N1010_KAKUDAY").Value = strDateSeq Then
                ' Result is day key plus sequence; for example, key "X25036" with sequence "0007"
                ' gives "X250360007".
                strKakuNo = adoRs.Fields("N1010_KAKUDAY").Value & adoRs.Fields("N1010_KAKUSEQ").Value
            Else
                ' A new day has started since the last use, so the sequence restarts at 0001 and
                ' is saved before the number is built.
                adoRs.Fields("N1010_KAKUDAY").Value = strDateSeq
                adoRs.Fields("N1010_KAKUSEQ").Value = "0001"
                adoRs.Update()
                strKakuNo = adoRs.Fields("N1010_KAKUDAY").Value & adoRs.Fields("N1010_KAKUSEQ").Value
            End If
        Else
            '初期登録
            adoRs.AddNew()
            adoRs.Fields("N1010_OWNNO").Value = g_strOwnNo
            adoRs.Fields("N1010_KAKUDAY").Value = strDateSeq
            adoRs.Fields("N1010_KAKUSEQ").Value = "0001"
            adoRs.Fields("N1010_SYSUSERID").Value = NAA_SYSUSERID
            adoRs.Fields("N1010_SYSREGDATE").Value = Now
            adoRs.Fields("N1010_SYSUPDDATE").Value = Now
            adoRs.Fields("N1010_DUMMY").Value = ""
            adoRs.Update()
            strKakuNo = adoRs.Fields("N1010_KAKUDAY").Value & adoRs.Fields("N1010_KAKUSEQ").Value
        End If

        'トランザクション(コミット)
        g_objADOCn.CommitTrans()

        '正常終了
        adoRs.Close()
        ' True is set only after the commit and close have succeeded; any earlier error jumps to
        ' the handler instead.
        NAAP01_KakuNo_Get = True
        Exit Function

' Err is copied before the On Error statement below, because any On Error statement clears the Err
' object.
NAAP01_KakuNo_Get_Err:
        'エラー情報の退避
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        'トランザクション(ロールバック)
        NAAP01_KakuNo_Get = False
        ' Errors are ignored from here on, so a failing rollback (for example when BeginTrans
        ' itself failed) or close cannot re-enter the handler.
        On Error Resume Next
        g_objADOCn.RollbackTrans()

        '開かれている場合
        If adoRs.State <> 0 Then
            adoRs.Close()
        End If
    End Function

    '---------------------------------------------------------------------------------
    '   機能：確定番号採番　Ｓｅｔ　処理
    '
    '   引数：lngUpCount    :(IN)更新数
    '       ：lngErrCode   :(OUT)Err.Number
    '       ：strErrMsg    :(OUT)Err.Description
    '
    '   戻値：True          ：番号の更新成功
    '       ：False         ：番号の更新失敗
    '
    '   機能説明：確定番号を更新する。
    '
    '   備考：
    '---------------------------------------------------------------------------------
    Public Function NAAP01_KakuNo_Let(ByRef lngUpCount As Integer, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Locked the same way as in NAAP01_KakuNo_Get, so the read, the increment and the update
        ' happen under one transaction.
        Dim adoRs As New ADODB.Recordset
        Dim strSQL As String
        Dim strDateSeq As String

        'エラーが発生した場合の処理
        On Error GoTo NAAP01_KakuNo_Let_Err

        'エラー情報の初期化
        lngErrCode = 0
        strErrMsg = vbNullString

        'トランザクション開始
        g_objADOCn.BeginTrans()

        'SQL文の作成 
        strSQL = "SELECT * FROM N1010_KAKUNOTBL " & _
                  " WHERE N1010_OWNNO=?"

        'レコードセットの取得
        adoRs.Open(NAAP01_Command_Create(strSQL, g_strOwnNo), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

        ' The key must be built exactly as in NAAP01_KakuNo_Get, otherwise the same-day comparison
        ' below would never match.
        Dim datNow As Date = Now
        Dim strDateOfYear As String = datNow.DayOfYear.ToString("000")
        strDateSeq = g_strOwnNoSeq & datNow.ToString("yy") & strDateOfYear
        If adoRs.EOF = False Then
            If adoRs.Fields("N1010_KAKUDAY").Value = strDateSeq Then

                ' The string comparison against "9999" means the day's numbers are used up. The
                ' call rolls back and returns -1 with the limit message.
                If adoRs.Fields("N1010_KAKUSEQ").Value = "9999" Then
                    lngErrCode = -1
                    strErrMsg = NAA_MSG_SEIRNO_MAXERR
                    'トランザクション(ロールバック)
                    NAAP01_KakuNo_Let = False
                    ' Cleanup errors are suppressed here because the failure result and message
                    ' are already set.
                    On Error Resume Next
                    g_objADOCn.RollbackTrans()

                    '開かれている場合
                    adoRs.Close()
                    Exit Function
                Else
                    ' The stored text is converted to an integer, lngUpCount is added, and the
                    ' result is padded back to four digits; for example, "0007" plus 1 gives
                    ' "0008". lngUpCount is read but never changed.
                    adoRs.Fields("N1010_KAKUSEQ").Value = (CInt(adoRs.Fields("N1010_KAKUSEQ").Value) + lngUpCount).ToString("0000")
                    adoRs.Update()

                End If
            Else
                ' The stored key is from an earlier day, so the sequence restarts at 0001 for
                ' today and lngUpCount is not applied.
                adoRs.Fields("N1010_KAKUDAY").Value = strDateSeq
                adoRs.Fields("N1010_KAKUSEQ").Value = "0001"
                adoRs.Update()
            End If
        Else
            ' No row for the owner, so there is nothing to advance. The call rolls back and
            ' returns -1 with the table-update message.
            lngErrCode = -1
            strErrMsg = NAA_MSG_SEIRNO_INTERR
            'トランザクション(ロールバック)
            NAAP01_KakuNo_Let = False
            On Error Resume Next
            g_objADOCn.RollbackTrans()

            '開かれている場合
            adoRs.Close()
            Exit Function

        End If

        'トランザクション(コミット)
        g_objADOCn.CommitTrans()

        '正常終了
        adoRs.Close()
        ' Success is reported only after the commit.
        NAAP01_KakuNo_Let = True
        Exit Function

' Same cleanup pattern as NAAP01_KakuNo_Get: Err is saved first, then the rollback and close run
' with errors suppressed.
NAAP01_KakuNo_Let_Err:
        'エラー情報の退避
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        'トランザクション(ロールバック)
        NAAP01_KakuNo_Let = False
        On Error Resume Next
        g_objADOCn.RollbackTrans()

        '開かれている場合
        If adoRs.State <> 0 Then
            adoRs.Close()
        End If

    End Function

    '---------------------------------------------------------------------------------
    '   機能：テキスト取得処理
    '
    '   引数：strOwnNo     :(IN)  自者番号
    '        ：strKakuNo   :(IN)  確定番号
    '       ：typConMailTbl :(OUT) メール情報レコード
    '       ：strText     :(OUT) テキスト情報
    '       ：lngErrCode  :(OUT) Err.Number
    '       ：strErrMsg   :(OUT) Err.Description
    '
    '   戻値：True          ：テキスト情報の取得成功
    '       ：False         ：テキスト情報の取得失敗
    '
    '   機能説明：メール内容を表すテキスト情報の取得
    '
    '   備考：
    '--------------------------------------------------------------------------------
    Public Function NAAP01_N0010_Text_Get(ByRef strOwnNo As String, _
                                    ByRef strKakuNo As String, _
                                    ByRef typConMailTbl As Q0010MAILTBL, _
                                    ByRef strText As String, _
                                    ByRef lngErrCode As Integer, _
                                    ByRef strErrMsg As String) As Boolean

        ' Read-only keyset cursor; this function never writes.
        Dim adoRs As New ADODB.Recordset
        Dim strSQL As String

        'エラートラップの設定
        On Error GoTo NAAP01_N0010_Text_Get_Err

        'エラー情報の初期化
        lngErrCode = 0
        strErrMsg = vbNullString

        '確定番号がNULLの場合
        If strKakuNo = vbNullString Then
            ' An empty or Nothing confirmation number counts as success without a query, so
            ' typConMailTbl and strText keep whatever the caller passed in.
            NAAP01_N0010_Text_Get = True
            Exit Function
        End If

        'レコードセットのオープン
        strSQL = "SELECT * " & _
                 "FROM Q_N0010_DENSOTBL " & _
                 "WHERE N0010_OWNNO=? AND " & _
                       "N0010_KAKUNO=?"

        '確定番号より該当するレコードを取得する
        adoRs.Open(NAAP01_Command_Create(strSQL, strOwnNo, strKakuNo), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

        ' Only the first matching row is copied. Each IIf maps a DBNull column to "", and IIf
        ' evaluates both of its branches every time.
        If adoRs.EOF = False Then

            '伝票区分名称　セット
            typConMailTbl.strTblDenbnNm = IIf(IsDBNull(adoRs.Fields("N1020_DENBNNM").Value), "", adoRs.Fields("N1020_DENBNNM").Value)

            '整理番号　セット
            typConMailTbl.strTblSeirNo = IIf(IsDBNull(adoRs.Fields("N0010_SEIRNO").Value), "", adoRs.Fields("N0010_SEIRNO").Value)

            '削除番号　セット
            typConMailTbl.strTblDeleteNo = IIf(IsDBNull(adoRs.Fields("N0010_DELETENO").Value), "", adoRs.Fields("N0010_DELETENO").Value)

            '送受信日時　セット
            typConMailTbl.strTblSrDate = ConvertDate_yyyy_MM_dd_HH_mm_ss(adoRs.Fields("N0010_SRDATE").Value.ToString)

            '状態情報　セット
            typConMailTbl.strTblAnserInf = IIf(IsDBNull(adoRs.Fields("N1090_ANSERINF").Value), "", adoRs.Fields("N1090_ANSERINF").Value)

            '確定番号　セット
            typConMailTbl.strTblKakuNo = adoRs.Fields("N0010_KAKUNO").Value

            '伝票区分　セット
            typConMailTbl.strTblDenbnSbt = adoRs.Fields("N0010_DENBNSBT").Value

            '件名　セット
            typConMailTbl.strTblSubject = IIf(IsDBNull(adoRs.Fields("N0010_SUBJECT").Value), "", adoRs.Fields("N0010_SUBJECT").Value)

            'From　セット
            typConMailTbl.strTblFrom = IIf(IsDBNull(adoRs.Fields("N0010_FROM").Value), "", adoRs.Fields("N0010_FROM").Value)

            'To　セット
            typConMailTbl.strTblTo = IIf(IsDBNull(adoRs.Fields("N0010_TO").Value), "", adoRs.Fields("N0010_TO").Value)

            '異常エラーコード　セット
            typConMailTbl.strTblNGErrorCD = IIf(IsDBNull(adoRs.Fields("N0010_NGERRORCD").Value), "", adoRs.Fields("N0010_NGERRORCD").Value)

            '異常エラー情報　セット
            typConMailTbl.strTblNGErrorIF = IIf(IsDBNull(adoRs.Fields("N1040_NGERRORIF").Value), "", adoRs.Fields("N1040_NGERRORIF").Value)

            'URL　セット
            typConMailTbl.strTblIFContactURL = IIf(IsDBNull(adoRs.Fields("N0010_IFURL").Value), "", adoRs.Fields("N0010_IFURL").Value)

            '本文　セット
            strText = IIf(IsDBNull(adoRs.Fields("N0010_TEXTSUBJECT").Value), "", adoRs.Fields("N0010_TEXTSUBJECT").Value) & vbCrLf
            ' The body is the TEXTSUBJECT line, a CRLF, and then N0010_TEXT.
            strText = strText & adoRs.Fields("N0010_TEXT").Value

            '正常終了
            NAAP01_N0010_Text_Get = True
        Else

            ' No matching row: strText is cleared, and code -1 is returned with a message naming
            ' the confirmation number searched for.
            strText = Nothing

            'エラー情報
            lngErrCode = -1
            strErrMsg = "N0010テーブルにレコードが存在しない。" & _
                        " N0010_KAKUNO=" & strKakuNo

            NAAP01_N0010_Text_Get = False

        End If

        'クローズ処理　　　　
        adoRs.Close()

        ' The normal path exits here so it does not fall into the error handler below.
        Exit Function

' Err is saved before On Error Resume Next clears it; the recordset is then closed only if it is
' open.
NAAP01_N0010_Text_Get_Err:
        'エラー情報の退避
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        NAAP01_N0010_Text_Get = False

        'レコードセットの状態を調べる
        On Error Resume Next

        '開かれている場合
        If adoRs.State <> 0 Then
            adoRs.Close()
        End If

    End Function

    '---------------------------------------------------------------------------------
    '   機能：メール送信対応状況　取得処理
    '
    '   引数：strOwnNo      :(IN)   自者番号
    '       ：strSeirNo    :(IN)   整理番号
    '       ：i                :(OUT)     　処理件数
    '       ：typConMailTbl    :(IN/OUT)  共通メール情報レコード
    '       ：lngErrCode    :(OUT)  Err.Number
    '       ：strErrMsg     :(OUT)  Err.Description
    '
    '   戻値：True          ：最終処理状況の取得成功
    '       ：False         ：最終処理状況の取得失敗
    '
    '   機能説明：対象のメールに対するパラメータの送信対応情報を取得する。
    '
    '   備考：
    '---------------------------------------------------------------------------------
    Public Function NAAP01_MatchiSeirno_Get(ByRef strOwnNo As String, _
                                      ByRef strSeirNo As String, _
                                      ByRef i As Integer, _
                                      ByRef typConMailTbl() As Q0010MAILTBL, _
                                      ByRef lngErrCode As Integer, _
                                      ByRef strErrMsg As String _
                                      ) As Boolean

        ' One recordset object is reused for both queries below and must be closed between them.
        Dim adoRs As New ADODB.Recordset
        Dim strSQL As String


        'エラートラップの設定
        On Error GoTo NAAP01_MatchiSeirno_Get_Err

        'エラー情報の初期化
        lngErrCode = 0
        strErrMsg = vbNullString

        'SQL文の作成

        strSQL = "SELECT * FROM Q_N0010_DENSOTBL " & _
                 " WHERE N0010_OWNNO=? AND " & _
                       "N0010_SEIRNO=? ORDER BY N0010_SRDATE, N0010_KAKUNO ;"

        'レコードセットの取得

        adoRs.Open(NAAP01_Command_Create(strSQL, strOwnNo, strSeirNo), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)


        ' i is both the row count and the next free index. The array starts with one empty
        ' element, so after no matches its length is 1 while i is 0, and callers must use i.
        i = 0
        ReDim typConMailTbl(i)

        If adoRs.EOF = False Then

            Do Until adoRs.EOF
                ' The array grows by one element per row; Preserve keeps the entries already
                ' filled.
                ReDim Preserve typConMailTbl(i)

                '伝票区分名称　セット
                typConMailTbl(i).strTblDenbnNm = IIf(IsDBNull(adoRs.Fields("N1020_DENBNNM").Value), "", adoRs.Fields("N1020_DENBNNM").Value)

                '整理番号　セット
                typConMailTbl(i).strTblSeirNo = IIf(IsDBNull(adoRs.Fields("N0010_SEIRNO").Value), "", adoRs.Fields("N0010_SEIRNO").Value)

                '削除番号　セット
                typConMailTbl(i).strTblDeleteNo = IIf(IsDBNull(adoRs.Fields("N0010_DELETENO").Value), "", adoRs.Fields("N0010_DELETENO").Value)

                '送受信日時　セット
                typConMailTbl(i).strTblSrDate = ConvertDate_yyyy_MM_dd_HH_mm_ss(adoRs.Fields("N0010_SRDATE").Value.ToString)

                '状態情報　セット
                typConMailTbl(i).strTblAnserInf = IIf(IsDBNull(adoRs.Fields("N1090_ANSERINF").Value), "", adoRs.Fields("N1090_ANSERINF").Value)

                '確定番号　セット
                typConMailTbl(i).strTblKakuNo = adoRs.Fields("N0010_KAKUNO").Value

                '伝票区分　セット
                typConMailTbl(i).strTblDenbnSbt = adoRs.Fields("N0010_DENBNSBT").Value

                '件名　セット
                typConMailTbl(i).strTblSubject = IIf(IsDBNull(adoRs.Fields("N0010_SUBJECT").Value), "", adoRs.Fields("N0010_SUBJECT").Value)

                '異常エラーコード　セット
                typConMailTbl(i).strTblNGErrorCD = IIf(IsDBNull(adoRs.Fields("N0010_NGERRORCD").Value), "", adoRs.Fields("N0010_NGERRORCD").Value)

                '異常エラー情報　セット
                typConMailTbl(i).strTblNGErrorIF = IIf(IsDBNull(adoRs.Fields("N1040_NGERRORIF").Value), "", adoRs.Fields("N1040_NGERRORIF").Value)

                ' MoveNext comes before the index step, so a row that fails to copy raises an
                ' error before i counts it.
                adoRs.MoveNext()

                i = i + 1
            Loop

        Else


        End If
        'クローズ処理　　　　
        adoRs.Close()

        ' Second pass: rows whose N0010_DELETENO equals the same strSeirNo are appended after the
        ' first set, continuing from the current i.
        strSQL = "SELECT * FROM Q_N0010_DENSOTBL " & _
                 " WHERE N0010_OWNNO=? AND " & _
                       "N0010_DELETENO=? ORDER BY N0010_SRDATE, N0010_KAKUNO ;"

        'レコードセットの取得
        adoRs.Open(NAAP01_Command_Create(strSQL, strOwnNo, strSeirNo), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

        ' Rows from this pass leave the NG error code and error information fields unset, unlike
        ' rows from the first pass.
        If adoRs.EOF = False Then

            Do Until adoRs.EOF
                ' Extends the array from wherever the first pass stopped; for example, 3
                ' first-pass rows put the first row here at index 3.
                ReDim Preserve typConMailTbl(i)

                '伝票区分名称　セット
                typConMailTbl(i).strTblDenbnNm = IIf(IsDBNull(adoRs.Fields("N1020_DENBNNM").Value), "", adoRs.Fields("N1020_DENBNNM").Value)

                '整理番号　セット
                typConMailTbl(i).strTblSeirNo = IIf(IsDBNull(adoRs.Fields("N0010_SEIRNO").Value), "", adoRs.Fields("N0010_SEIRNO").Value)

                '削除番号　セット
                typConMailTbl(i).strTblDeleteNo = IIf(IsDBNull(adoRs.Fields("N0010_DELETENO").Value), "", adoRs.Fields("N0010_DELETENO").Value)

                '送受信日時　セット
                typConMailTbl(i).strTblSrDate = ConvertDate_yyyy_MM_dd_HH_mm_ss(adoRs.Fields("N0010_SRDATE").Value.ToString)

                '状態情報　セット
                typConMailTbl(i).strTblAnserInf = IIf(IsDBNull(adoRs.Fields("N1090_ANSERINF").Value), "", adoRs.Fields("N1090_ANSERINF").Value)

                '確定番号　セット
                typConMailTbl(i).strTblKakuNo = adoRs.Fields("N0010_KAKUNO").Value

                '伝票区分　セット
                typConMailTbl(i).strTblDenbnSbt = adoRs.Fields("N0010_DENBNSBT").Value

                '件名　セット
                typConMailTbl(i).strTblSubject = IIf(IsDBNull(adoRs.Fields("N0010_SUBJECT").Value), "", adoRs.Fields("N0010_SUBJECT").Value)

                adoRs.MoveNext()

                ' After both loops, i holds the combined count of rows from both passes.
                i = i + 1
            Loop

        Else

        End If
        'クローズ処理　　　　
        adoRs.Close()

        '正常終了
        NAAP01_MatchiSeirno_Get = True
        ' True is returned even when neither query matched; i = 0 signals that case.
        Exit Function

' On error, i and the array keep whatever rows had been copied before the failure.
NAAP01_MatchiSeirno_Get_Err:
        'エラー情報の退避
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        NAAP01_MatchiSeirno_Get = False

        'レコードセットの状態を調べる
        On Error Resume Next

        '開かれている場合
        If adoRs.State <> 0 Then
            adoRs.Close()
        End If

    End Function

    '---------------------------------------------------------------------------------
    '   機能：パラメータ付きコマンド作成処理
    '
    '   引数：strSQL       :(IN)  SQL文（?でパラメータを指定）
    '       ：strValues    :(IN)  パラメータ値
    '
    '   戻値：作成したコマンド
    '---------------------------------------------------------------------------------
    Private Function NAAP01_Command_Create(ByVal strSQL As String, ByVal ParamArray strValues() As String) As ADODB.Command

        ' The command uses the shared connection. Parameters are appended in argument order and
        ' bind to the "?" placeholders from left to right.
        Dim adoCmd As New ADODB.Command
        Dim strValue As String

        adoCmd.ActiveConnection = g_objADOCn
        adoCmd.CommandText = strSQL
        adoCmd.CommandType = CommandTypeEnum.adCmdText

        For Each strParam As String In strValues
            ' Appending "" turns a Nothing argument into an empty string, so Len and the parameter
            ' value both get a string.
            strValue = strParam & ""
            ' Each value is sent as an unnamed Unicode input parameter. Its size is the value's
            ' length but at least 1, so an empty value still gets a positive size.
            adoCmd.Parameters.Append(adoCmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(Len(strValue), 1), strValue))
        Next

        ' The caller passes the returned command straight to Recordset.Open, which runs it on
        ' g_objADOCn.
        NAAP01_Command_Create = adoCmd

    End Function

End Module

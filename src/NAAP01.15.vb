' Records the outcome of processing a received transmission in the N0010_DENSOTBL row for the
' current owner and a given key number, and re-decrypts that key's AES-encrypted mail files. The
' three update functions follow one pattern on the shared connection g_objADOCn: begin a
' transaction, open an updatable recordset on the matching row, set columns, and commit; when no
' row matches they roll back and report -1, and when a runtime error occurs they roll back and
' report Err. NAAP01_Aes_ReDecrypt loops over every .aes file in the key's Files folder. For each
' file it decrypts into WorkFiles, derives a period and a file count from the archive contents,
' and stores them through Update or Update2; then it copies the decrypted file into Files and
' deletes the encrypted one. The re-decryption shares state with the rest of the module through
' g_strCsvFile, which Update reads, and through g_strFileName. NAAP01_AesExist_Check only tells
' whether such .aes files exist.
Option Strict Off
Option Explicit On

Imports ADODB
Imports QCB01.QCB01COM
Imports ENCS01.ENCS01COM
Imports PELTANO.NAAP00
Imports PELTANO.NAAP02
Imports PUC73.PUC73COM
Imports PUC71.PUC71COM

Partial Module NAAP01

    '   MessageBox(OK)のタイトルに使用する文字列

    '   システムフォルダ名
    '伝送区分

    '   AES復号化処理で使用（AESフラグが１の場合のみ）

    '-------------------------------------------------------------------------------
    '   機能      :   伝送メール情報(N0010_DENSOTBL)テーブル更新（回答区分）
    '
    '   返り値    :   True  --> 正常   False --> エラー
    '
    '   機能説明  :
    '
    '   備考      :
    '       更新日      内容
    '       2020/08/17  新規作成
    '-------------------------------------------------------------------------------
    Public Function NAAP01_DensoTbl_AnserKbn_Update(ByVal strKakuNo As String, ByVal strAnserKbn As String, _
                                                    ByVal strSinsaYM As String, ByVal lngSinsaFileNum As Integer, _
                                                    ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' The recordset is opened inside the transaction and is closed on both the normal path and
        ' the error path before the function returns.
        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        ' Holds the transmission category read from the row; it is only used when the user ID
        ' starts with "A".
        Dim strDenbnsbt As String
        Dim i As Integer


        ' エラー時ジャンプ
        On Error GoTo DB_ERROR

        ' トランザクションの開始
        g_objADOCn.BeginTrans()

        ' レコード検索
        strSQL = "SELECT * FROM N0010_DENSOTBL" _
                    & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" _
                        & " AND N0010_KAKUNO='" & Replace(strKakuNo, "'", "''") & "';"
        ' A dynamic cursor with optimistic locking makes the row editable; ADO locks the record
        ' only when Update is called.
        rs.Open(strSQL, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' Only the current (first) matching row is edited; any further rows with the same key are
        ' left as they are.
        If rs.EOF = False Then

            '20240122 SERVER RNA方式対応
            'UserID先頭1文字がAの場合は、N0010_DENSOTBLのN0010_DENBNSBT項目の値がチェックされない為以下追加
            'SERVER RNA方式でテスト環境で商用の請求書データが伝送された場合に備えて
            'N0010_DENBNSBT項目の値に66（テスト版請求書）をセットする
            'SERVER RNAファイル名では区分判明不可のため、g_strCsvFileにて判定
            If Left(g_strUserID, 1) = "A" Then
                '伝送区分による判定
                strDenbnsbt = CStr(rs.Fields("N0010_DENBNSBT").Value)

                ' Iterates g_strCsvFile, which NAAP01_Aes_ReDecrypt fills; an empty array skips
                ' the loop, while a Nothing array makes .Length raise an error that lands in
                ' DB_ERROR and rolls back.
                For i = 0 To g_strCsvFile.Length - 1
                    ' In VB a string compared with Nothing is compared with "", so both Nothing
                    ' and empty entries are skipped; e.g. "ABCt.csv" gives Mid = "t", UCase "T",
                    ' and a match.
                    If g_strCsvFile(i) <> Nothing And UCase(Mid(g_strCsvFile(i), 4, 1)) = "T" Then
                        '伝送区分「66」テスト版請求書の場合
                        strDenbnsbt = NAA_DEN_RESULT_TEST
                        ' The first matching entry decides; the remaining entries are not
                        ' examined.
                        Exit For
                    End If
                Next

                ' The column is written back even when nothing matched, in which case it just
                ' receives the value it already had.
                rs.Fields("N0010_DENBNSBT").Value = strDenbnsbt
            End If

            ' 既存レコードの編集
            rs.Fields("N0010_ANSERKBN").Value = strAnserKbn
            ' The period and the file count are overwritten unconditionally, so whatever the
            ' caller derived, including Nothing or zero, replaces the stored values.
            rs.Fields("N0010_SINSAYM").Value = strSinsaYM
            rs.Fields("N0010_SINSAFILENUM").Value = lngSinsaFileNum
            ' The change is written inside the open transaction and only becomes permanent at
            ' CommitTrans.
            rs.Update()

            ' A zero code and a Nothing message mark success for the caller, which tests only the
            ' Boolean result.
            lngErrCode = 0
            strErrMsg = Nothing
            NAAP01_DensoTbl_AnserKbn_Update = True

            ' トランザクションのコミット
            g_objADOCn.CommitTrans()

        Else
            ' -1 separates "key not found" from the runtime error numbers that DB_ERROR returns.
            lngErrCode = -1
            strErrMsg = "伝送メール情報(N0010_DENSOTBL)テーブルにキーが存在しません。"
            NAAP01_DensoTbl_AnserKbn_Update = False

            ' ＲＯＬＬＢＡＣＫ
            g_objADOCn.RollbackTrans()

        End If

        ' Reached only after commit or rollback; the return value was set in the branch above.
        rs.Close()
        Return (NAAP01_DensoTbl_AnserKbn_Update)

DB_ERROR:

        ' Err is copied first because the On Error statement below resets the Err object.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_DensoTbl_AnserKbn_Update = False
        ' Lets rollback and close run without jumping again, for example when the error came from
        ' BeginTrans or rs.Open and there is no transaction or open recordset.
        On Error Resume Next

        'ＲＯＬＬＢＡＣＫ
        g_objADOCn.RollbackTrans()

        ' The error may have occurred before or during rs.Open, so Close is only called on an open
        ' recordset.
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rs.Close()
        End If

        Return (NAAP01_DensoTbl_AnserKbn_Update)

    End Function

    '-------------------------------------------------------------------------------
    '   機能      :   伝送メール情報(N0010_DENSOTBL)テーブル更新（回答区分）
    '                                                     データ種別:strDataSbt追加
    '
    '   返り値    :   True  --> 正常   False --> エラー
    '
    '   機能説明  :
    '
    '   備考      :
    '       更新日      内容
    '       2023/11/10  新規作成
    '-------------------------------------------------------------------------------
    Public Function NAAP01_DensoTbl_AnserKbn_Update2(ByVal strKakuNo As String, ByVal strAnserKbn As String, _
                                                         ByVal strSinsaYM As String, ByVal lngSinsaFileNum As Integer, _
                                                         ByVal strDataSbt As String, _
                                                         ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Same flow as NAAP01_DensoTbl_AnserKbn_Update, but it does not touch N0010_DENBNSBT and
        ' it also stores the data type passed in.
        Dim rs As New ADODB.Recordset
        Dim strSQL As String


        ' エラー時ジャンプ
        On Error GoTo DB_ERROR

        ' トランザクションの開始
        g_objADOCn.BeginTrans()

        ' レコード検索
        strSQL = "SELECT * FROM N0010_DENSOTBL" _
                    & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" _
                        & " AND N0010_KAKUNO='" & Replace(strKakuNo, "'", "''") & "';"
        rs.Open(strSQL, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If rs.EOF = False Then

            ' 既存レコードの編集
            rs.Fields("N0010_ANSERKBN").Value = strAnserKbn
            rs.Fields("N0010_SINSAYM").Value = strSinsaYM
            rs.Fields("N0010_SINSAFILENUM").Value = lngSinsaFileNum
            ' Set together with the other three columns so that a single Update writes all four.
            rs.Fields("N0010_DATASBT").Value = strDataSbt

            rs.Update()

            lngErrCode = 0
            strErrMsg = Nothing
            NAAP01_DensoTbl_AnserKbn_Update2 = True

            ' トランザクションのコミット
            g_objADOCn.CommitTrans()

        Else
            ' Not finding the key is reported as -1 with a fixed message, with no runtime error.
            lngErrCode = -1
            strErrMsg = "伝送メール情報(N0010_DENSOTBL)テーブルにキーが存在しません。"
            NAAP01_DensoTbl_AnserKbn_Update2 = False

            ' ＲＯＬＬＢＡＣＫ
            g_objADOCn.RollbackTrans()

        End If

        rs.Close()
        Return (NAAP01_DensoTbl_AnserKbn_Update2)

DB_ERROR:

        ' Captured before On Error Resume Next clears Err.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_DensoTbl_AnserKbn_Update2 = False
        On Error Resume Next

        'ＲＯＬＬＢＡＣＫ
        g_objADOCn.RollbackTrans()

        ' The error may have come from rs.Open, leaving the recordset closed.
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rs.Close()
        End If

        Return (NAAP01_DensoTbl_AnserKbn_Update2)

    End Function


    '-------------------------------------------------------------------------------
    '   機能      :   伝送メール情報(N0010_DENSOTBL)テーブル更新（回答区分）
    '
    '   返り値    :   True  --> 正常   False --> エラー
    '
    '   機能説明  :
    '
    '   備考      :
    '       更新日      内容
    '       2020/08/17  新規作成
    '-------------------------------------------------------------------------------
    Public Function NAAP01_DensoTbl_AnserKbn_Update3(ByVal strKakuNo As String, ByVal strAnserKbn As String, _
                                                         ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Sets only the answer column; NAAP01_Aes_ReDecrypt uses it when decryption fails, so the
        ' period, count and type stay as they were.
        Dim rs As New ADODB.Recordset
        Dim strSQL As String


        ' エラー時ジャンプ
        On Error GoTo DB_ERROR

        ' トランザクションの開始
        g_objADOCn.BeginTrans()

        ' レコード検索
        strSQL = "SELECT * FROM N0010_DENSOTBL" _
                    & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" _
                        & " AND N0010_KAKUNO='" & Replace(strKakuNo, "'", "''") & "';"
        rs.Open(strSQL, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If rs.EOF = False Then

            ' 既存レコードの編集
            rs.Fields("N0010_ANSERKBN").Value = strAnserKbn
            rs.Update()

            lngErrCode = 0
            strErrMsg = Nothing
            NAAP01_DensoTbl_AnserKbn_Update3 = True

            ' トランザクションのコミット
            g_objADOCn.CommitTrans()

        Else
            ' Missing key gives -1 and rolls back, as in the other two update functions.
            lngErrCode = -1
            strErrMsg = "伝送メール情報(N0010_DENSOTBL)テーブルにキーが存在しません。"
            NAAP01_DensoTbl_AnserKbn_Update3 = False

            ' ＲＯＬＬＢＡＣＫ
            g_objADOCn.RollbackTrans()

        End If

        rs.Close()
        Return (NAAP01_DensoTbl_AnserKbn_Update3)

DB_ERROR:

        ' Captured before the next On Error statement resets Err.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_DensoTbl_AnserKbn_Update3 = False
        On Error Resume Next

        'ＲＯＬＬＢＡＣＫ
        g_objADOCn.RollbackTrans()

        ' Close is guarded because Open itself may have raised the error.
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rs.Close()
        End If

        Return (NAAP01_DensoTbl_AnserKbn_Update3)

    End Function

    '-------------------------------------------------------------------------------
    '   機能      :   AES拡張子ファイルの存在チェック
    '
    '   返り値    :   True  --> あり   False --> なし
    '
    '   機能説明  : 
    '
    '   備考      :
    '       更新日      内容
    '       2022/02/15  新規作成
    '-------------------------------------------------------------------------------
    Public Function NAAP01_AesExist_Check(ByVal strKakuNo As String) As Boolean

        Dim strFilePathAES As String
        Dim strFileNameAES As String

        ' When the flag is not "1" nothing is assigned, so the function returns its default,
        ' False.
        If g_strAESFlag.Equals("1") Then
            ' Builds the path from the application directory, NAA_SYS_MAILDATA, the owner number
            ' and the key number, and ends in the Files subfolder that NAAP01_Aes_ReDecrypt also
            ' scans.
            strFilePathAES = My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\R_Mail\R_" & strKakuNo & "\Files"

            ' Dir returns the first matching file name or "", and it restarts Dir's single shared
            ' enumeration.
            strFileNameAES = Dir(strFilePathAES & "\*.aes")
            ' Comparing with Nothing is a comparison with "", so any returned name counts as
            ' found.
            If strFileNameAES <> Nothing Then
                NAAP01_AesExist_Check = True
            Else
                NAAP01_AesExist_Check = False
            End If

        End If

    End Function
    
    '-------------------------------------------------------------------------------
    '   機能      :   AESファイル再復号処理
    '
    '   返り値    :   'True  --> 正常   'False --> エラー
    '
    '   機能説明  :
    '
    '   備考      :
    '       更新日      内容
    '       2021/02/10  新規作成
    '       2022/02/15  Aes復号保存
    '       2024/02/1   Aes再復号を追加
    '-------------------------------------------------------------------------------
    Public Function NAAP01_Aes_ReDecrypt(ByVal strKakuNo As String, ByVal strDenbnsbt As String) As Boolean
        ' Used for the copy and delete steps after each file has been recorded in the table.
        Dim objFs As New Scripting.FileSystemObject
        Dim lngErrCode As Integer
        Dim strErrMsg As String

        '2023/11/10
        'テーブル項目「データ種別（N0010_DATASBT）」の用意
        Dim strDataSbt As String

        '拡張子ファイル関連
        Dim strFilePath As String
        Dim strFileName As String
        Dim strFile As String
        Dim strDecFile As String
        Dim strEncFile As String
        Dim iRet As Integer
        Dim bResult As Boolean

        ' These three, plus the count, are output parameters filled by PELTANO_SearchArcFile from
        ' the decrypted file.
        Dim strExeCSV() As String
        Dim lngArchiveCnt As Integer
        Dim strArchiveCsvFile() As String

        '20240116 SERVER RNA方式対応にて追加
        Dim strArray() As String          '2つ目の"\"で分割
        Dim strSinsaYMArea As String
        Dim lngSinsaFileNumArea As Integer
        Dim strArchiveCsvFileName() As String
        Dim lngSinsaFileNumArea2 As Integer
        Dim intLoopCount As Short

        '20240221 SERVER RNA方式対応 請求書と文書組合せ伝送ケースで
        'AES復号した時に、文書受信データ区分に請求書が1件でもあればＰＤＦファイル名を採用するよう修正

        'エラー時ジャンプ先
        On Error GoTo CTL_ERR

        'Aes復号化失敗時は中断する
        bResult = False
        ' Starts as Nothing so that a failed archive search stores Nothing as the period.
        strSinsaYMArea = Nothing

        'ファイルパスとファイル名の合成
        strFilePath = My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\R_Mail\R_" & strKakuNo

        '暗号ファイル検索
        strFileName = Dir(strFilePath & "\Files\*.aes")
        ' Dir returns "" when no files are left; each iteration handles one .aes file and later
        ' calls Dir() to get the next.
        Do While Not strFileName = Nothing

            '暗号ファイル
            strEncFile = strFilePath & "\Files\" & strFileName

            '処理済みファイル
            strDecFile = strFilePath & "\WorkFiles\" & Mid(strFileName, 1, Len(strFileName) - 4)

            '復号後ファイル
            strFile = strFilePath & "\Files\" & Mid(strFileName, 1, Len(strFileName) - 4)

            ' A return of 0 is taken as success; any other value goes to the failure branch below.
            iRet = DecryptProc(strEncFile, strDecFile, g_strEncPassword)
            If iRet = 0 Then
                ' These two categories take the invoice path, which stores the values through
                ' Update2; every other category goes to the document path, which uses Update.
                If strDenbnsbt = NAA_DEN_CONTACT_PRT Or strDenbnsbt = NAA_DEN_CONTACT_PRT_TEST Then
                    '請求書（または）請求書、文書を複合したものの場合

                    '処理済みフォルダ内にあるデンソ拡張子ファイルをコピーする
                    If PELTANO_SearchArcFile(strDecFile, lngArchiveCnt, strExeCSV, strArchiveCsvFile, strErrMsg) = False Then
                        strSinsaYMArea = Nothing
                        lngSinsaFileNumArea2 = Nothing
                    Else
                        '年月補正保持用初期化
                        strSinsaYMArea = Nothing
                        lngSinsaFileNumArea2 = Nothing

                        'バイナリファイル要素数初期化
                        ReDim g_strFileName(g_intBinFile)

                        ' Stops at the first .xcp or .pdf entry; other entries are logged, their
                        ' slot is cleared, and the search goes on.
                        For intLoopCount = 0 To lngArchiveCnt - 1

                            '2024/02/21 SERVER RNA方式対応
                            If Right(strArchiveCsvFile(intLoopCount), 4).ToLower = ".xcp" Then

                                '文書区分名称（文書コード）セット
                                g_strFileName(intLoopCount) = Mid(strArchiveCsvFile(intLoopCount), 1, 3)

                                '請求年月、一連番号
                                strSinsaYMArea = Mid(strArchiveCsvFile(intLoopCount), 16, 6)

                                '一連番号合算
                                lngSinsaFileNumArea2 = lngArchiveCnt
                                Exit For

                            ElseIf Right(strArchiveCsvFile(intLoopCount), 4).ToLower = ".pdf" Then
                                '文書区分名称（請求書コード）セット
                                g_strFileName(intLoopCount) = Mid(strArchiveCsvFile(intLoopCount), 1, 3)

                                '請求年月、一連番号
                                strSinsaYMArea = Mid(strArchiveCsvFile(intLoopCount), 5, 6)

                                '一連番号合算
                                lngSinsaFileNumArea2 = lngArchiveCnt
                                Exit For

                            Else
                                ' With no .xcp or .pdf entry the period ends as Nothing while the
                                ' count still equals lngArchiveCnt.
                                Call NAAP02_Wriet_ErrMSGLog(NAAP003, "【NAAP01_Aes_ReDecrypt】" & "請求書ファイル以外" & "\" & vbNewLine & lngErrCode)
                                g_strFileName(intLoopCount) = Nothing
                                strSinsaYMArea = Nothing
                                lngSinsaFileNumArea2 = lngArchiveCnt
                                Continue For
                            End If

                        Next

                    End If

                    '2023/11/10 
                    '○データ種別
                    strDataSbt = NAA_DEN_DATASBT_BIN

                    '回答区分を「正常終了/AES復号化済」に更新
                    bResult = NAAP01_DensoTbl_AnserKbn_Update2(strKakuNo, NAA_DEN_ANSERKBN_KANRYOU_3, strSinsaYMArea, lngSinsaFileNumArea2, strDataSbt, lngErrCode, strErrMsg)

                    ' Files are moved only after the table update has committed; the copy
                    ' overwrites any existing file of the same name.
                    If bResult = True Then
                        '再復号されたファイルはコピーする
                        objFs.CopyFile(strDecFile, strFile, True)

                        '暗号ファイルは消す
                        objFs.DeleteFile(strEncFile, True)

                        'ユーザID数値の場合は処理済みファイルを削除する
                        If g_IsNumUser Then
                            '処理済みファイルを削除する共通処理をコール
                            If NAAP01_FileDelete(strDecFile, lngErrCode, strErrMsg) = False Then
                                ' bResult is True here, so the function returns True while any
                                ' later .aes files are left unprocessed.
                                MsgBox("ファイル削除処理でエラーが発生しました。" & vbNewLine & vbNewLine & " File=" & strDecFile & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation, NAA_MSG_ID)
                                NAAP01_Aes_ReDecrypt = bResult
                                Exit Function
                            End If
                        End If
                    Else
                        'ユーザID数値の場合はファイルを削除しない
                        If g_IsNumUser = False Then
                            '処理済みファイルを削除する共通処理をコール
                            If NAAP01_FileDelete(strDecFile, lngErrCode, strErrMsg) = False Then
                                ' bResult is False here, so the table failure returns False even
                                ' when this delete fails.
                                MsgBox("ファイル削除処理でエラーが発生しました。" & vbNewLine & vbNewLine & " File=" & strDecFile & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation, NAA_MSG_ID)
                                NAAP01_Aes_ReDecrypt = bResult
                                Exit Function
                            End If
                        End If

                        'エラー時はメッセージを表示し中断する
                        MsgBox("N0010テーブルの［状況/結果区分]の変更ができません。" & vbNewLine & vbNewLine & " Code=" & lngErrCode & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
                        ' Stops at the first file whose table update fails; the files already
                        ' handled stay as they are.
                        Return False
                    End If

                Else
                    '文書の場合

                    '処理済みフォルダ内にあるデンソアーカイブファイルをコピーする
                    If PELTANO_SearchArcFile(strDecFile, lngArchiveCnt, strExeCSV, strArchiveCsvFile, strErrMsg) = False Then
                        strSinsaYMArea = Nothing
                        lngSinsaFileNumArea = Nothing
                        ' An empty array, rather than Nothing, lets Update's loop over
                        ' g_strCsvFile run zero times.
                        g_strCsvFile = New String() {}

                    Else
                        '請求年月、一連番号を編集するためにセットしなおす
                        strArray = Split(Trim(strExeCSV(0)), "\")

                        '2つ目の"\"が格納されているサイズまでにあるか？
                        If UBound(strArray) < 3 Then
                            '1個しかなければ確認ファイルなし
                            strSinsaYMArea = Nothing
                            lngSinsaFileNumArea = lngArchiveCnt

                        Else
                            'ファイル名取得
                            strSinsaYMArea = strArray(1)
                            lngSinsaFileNumArea = lngArchiveCnt
                        End If

                        'ヘッダー部データからの結果CSVファイル名
                        ReDim strArchiveCsvFileName(UBound(strArchiveCsvFile))
                        ' The assignment replaces the array just ReDim'd, so this name now refers
                        ' to the array returned by the archive search.
                        strArchiveCsvFileName = strArchiveCsvFile

                        'ヘッダー部データからの結果CSVファイル名
                        ReDim g_strCsvFile(UBound(strArchiveCsvFileName))
                        ' g_strCsvFile must be set before NAAP01_DensoTbl_AnserKbn_Update runs,
                        ' because that function reads it for user IDs starting with "A". After
                        ' this assignment it is the same array object as strArchiveCsvFile. When
                        ' the archive search fails, it is set to an empty array.
                        g_strCsvFile = strArchiveCsvFileName

                    End If

                    '回答区分を「正常終了/AES復号化済」に更新
                    bResult = NAAP01_DensoTbl_AnserKbn_Update(strKakuNo, NAA_DEN_ANSERKBN_KANRYOU_3, strSinsaYMArea, lngSinsaFileNumArea, lngErrCode, strErrMsg)

                    ' The WorkFiles copy is deleted directly rather than through
                    ' NAAP01_FileDelete, so a delete failure here goes to CTL_ERR instead of
                    ' showing its own message.
                    If bResult = True Then
                        '再復号されたファイルはコピーする
                        objFs.CopyFile(strDecFile, strFile, True)

                        '暗号ファイルは消す
                        objFs.DeleteFile(strEncFile, True)

                        'ユーザID数値の場合は処理済みファイルを削除する
                        If g_IsNumUser Then
                            '処理済みファイルを消す
                            objFs.DeleteFile(strDecFile, True)
                        End If

                    Else
                        'ユーザID数値の場合はファイルを削除しない
                        If g_IsNumUser = False Then
                            ' Non-numeric user IDs lose the WorkFiles copy on failure; numeric
                            ' ones keep it, the reverse of the success path.
                            objFs.DeleteFile(strDecFile, True)
                        End If

                        '2023/12/05
                        'エラー時はメッセージを表示し中断する
                        MsgBox("N0010テーブルの［状況/結果区分]の変更ができません。" & vbNewLine & vbNewLine & " Code=" & lngErrCode & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
                        ' The function value was never assigned on this path, so Exit Function
                        ' returns False.
                        Exit Function
                    End If

                End If
            Else
                '----- AES復号化失敗

                '回答区分を「異常終了」に更新
                '2024/05/29
                bResult = NAAP01_DensoTbl_AnserKbn_Update3(strKakuNo, NAA_DEN_ANSERKBN_NG_6, lngErrCode, strErrMsg)

                If bResult = False Then
                    MsgBox("N0010テーブルの［状況/結果区分]の変更ができません。" & vbNewLine & vbNewLine & " Code=" & lngErrCode & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
                    Return False
                End If

                'プログラム内は中断する
                Return False

            End If

            ' Continues the enumeration that Dir started above; any Dir call with a pattern in the
            ' meantime would restart it.
            strFileName = Dir()
        Loop

        ' Reached when every .aes file was decrypted and recorded, or when none were found.
        Return True

CTL_ERR:
        ' No rollback here: table updates already committed by the update functions for earlier
        ' files remain.
        Dim strMsg As String

        strMsg = _
            "AESファイル再復号処理(NAAP01_Aes_ReDecrypt)でエラーが発生しました。" & vbNewLine & vbNewLine & _
            " Code=" & Err.Number & vbNewLine & " Reason=" & Err.Description

        '異常終了メッセージ表示
        MsgBox(strMsg, MsgBoxStyle.Critical, NAA_MSG_ID)

        ' Any error raised here, even after a successful table update, for example in CopyFile,
        ' returns False.
        Return False

    End Function

End Module

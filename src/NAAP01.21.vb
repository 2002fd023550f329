' Validates and routes the files and settings this program exchanges. The first line of a CSV is
' checked as a control record: processing date, data type and, only for a user ID that starts with
' "H", a registration match. A version row is added to N9010_VERSIONTBL inside a transaction on
' the shared connection g_objADOCn. CSV output folders are found by reading a database path from a
' DSN, taking that path's parent folder, then checking an exe, an ini and the folder the ini
' names. Each g_tblDownloadSoft entry 0–6 gets version data from the registry, and
' NAAP01_Registry_Set must run before NAAP01_DownloadTbl_Set, which refills only the entries the
' first one flagged "1".
Option Strict Off
Option Explicit On

Imports System.Text
Imports Microsoft.Win32
Imports NDL10.NDLA01
Imports NDL20.NDLA01

Partial Module NAAP01


    '------------------------------------------------
    ' マスディスクファイルの１Ｈレコードから
    ' 処理年月日、データ種別を取得する
    '------------------------------------------------
    Public Function ControlRecordReadCsvH(ByVal strFilePath As String, _
                                          ByRef strSyoriDate As String, _
                                          ByRef strDataSbt As String, _
                                          ByRef strDataSbtNm As String) As Boolean

        ' Declared with no value so the ErrProc handler can test it for Nothing when the
        ' constructor itself failed, for example on a missing file.
        Dim objStreamReader As System.IO.StreamReader
        Dim strRec As String = ""               ' １行文字列
        Dim strField1() As String               ' 一次元データ
        Dim strCsvControlRecordTourk As String = ""             ' ヘッダ１Ｈの処理状態
        Dim strCsvProcKbn As String = ""
        Dim strAutoSyoriFlag As String = "0"
        ' The ByRef data type becomes "???" before any check, so a caller sees that marker after
        ' every early exit that happens before field 4 is read.
        strDataSbt = "???"
        Dim blnTourkFlg As Boolean = False
        Dim blnDataSbtSearch As Boolean = False
        Dim strCsvHRecord As String = ""

        ' False is the default result, and only the registration match further down turns it into
        ' True.
        ControlRecordReadCsvH = False

        ' Every runtime error jumps to ErrProc and returns False: a missing file, or an empty file
        ' whose ReadLine gives Nothing so Split fails.
        On Error GoTo ErrProc

        ' CSVを読み込み
        objStreamReader = New System.IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))

        ' 1行目をコントロールレコードとする
        strRec = objStreamReader.ReadLine()
        ' Splits on every comma and does not honour quotes, so the fixed indices 0, 4, 6, 9 and 10
        ' assume no quoted value contains a comma.
        strField1 = strRec.Split(",")

        ' 閉じる
        objStreamReader.Close()

        'データの項目数チェック
        If strField1.Length < 11 Then
            ' Index 10 is the highest field read, so at least 11 fields are required.
            Exit Function
        End If

        ' 処理年月日
        strSyoriDate = strField1(10).ToString()

        ' 数値チェック
        If strSyoriDate.Length <> 6 Or Not strSyoriDate.All(AddressOf Char.IsNumber) Then
            ' Char.IsNumber also accepts non-ASCII numerals such as full-width digits, so only the
            ' length of 6 limits the value.
            Exit Function
        End If

        ' 処理状態をコントロールレコードより取得
        strCsvProcKbn = strField1(9).ToString()
        ' Removes one pair of surrounding quotes. A field that is a single quote character matches
        ' both tests, and Mid is then called with a length of -1, which raises an error and leads
        ' to ErrProc.
        If Left$(strCsvProcKbn, 1) = ControlChars.Quote And Right$(strCsvProcKbn, 1) = ControlChars.Quote Then
            strCsvProcKbn = Mid(strCsvProcKbn, 2, Len(strCsvProcKbn) - 2)
        End If

        ' データ種別
        'データ種別桁数チェック
        strDataSbt = Trim(strField1(4).ToString())
        ' Length is measured on the trimmed raw field, with any quotes still in it. Under 3
        ' characters is rejected with a message in strDataSbtNm.
        If Len(strDataSbt) < 3 Then
            strDataSbt = "???"
            strDataSbtNm = "データ種別の桁数に誤りがあります。"
            Exit Function
        End If

        ' データ種別が全角文字の場合はエラー
        If Left$(strDataSbt, 1) = ControlChars.Quote And Right$(strDataSbt, 1) = ControlChars.Quote Then
            ' Quotes are removed before the byte check, so the quote characters themselves never
            ' count as text.
            strDataSbt = Mid(strDataSbt, 2, Len(strDataSbt) - 2)
        End If

        ' A character that needs more than one byte in Encoding.Default makes the byte count
        ' exceed the character count. For example, one full-width letter is 1 character but 2
        ' bytes under Shift_JIS.
        If Len(strDataSbt) <> System.Text.Encoding.Default.GetByteCount(strDataSbt) Then
            strDataSbt = "???"
            strDataSbtNm = "データ種別に全角文字が設定されています。"
            Exit Function
        End If


        ' 種別が不明でない場合、データ種別名称マスタ読込処理実施
        If Len(strDataSbt) > 3 Then
            strDataSbt = "???"
            strDataSbtNm = "データ種別の桁数に誤りがあります。"
            Exit Function
        ElseIf strDataSbt <> "???" Then
            ' Fills the ByRef name for the caller. The value also stays set when the function
            ' later returns False.
            NAAP01_DataSbtNm_Get(strDataSbt, strDataSbtNm, strAutoSyoriFlag)
        End If
        '　ファイルから取得した処理年月日、データ種別がデータ種別マスタに存在するか検索処理
        If NAAP01_DataSbt_Search(strDataSbt) Then
            ' A type missing from the data type master ends the function with False, while
            ' strDataSbt and strDataSbtNm keep their values for the caller.
            blnDataSbtSearch = True
        End If

        ' 未登録の場合は処理終了
        If Not blnDataSbtSearch Then
            Exit Function
        End If

        ' データの未登録チェック
        If Mid(g_strUserID, 1, 1) = "H" Then

            '「処理状態」の取得
            strCsvControlRecordTourk = strField1(6).ToString()
            ' Field 6 is unquoted the same way as fields 4 and 9 before it is compared.
            If Left$(strCsvControlRecordTourk, 1) = ControlChars.Quote And Right$(strCsvControlRecordTourk, 1) = ControlChars.Quote Then
                strCsvControlRecordTourk = Mid(strCsvControlRecordTourk, 2, Len(strCsvControlRecordTourk) - 2)
            End If

            ' All four conditions must hold. Characters 6–11 of the user ID must equal field 6:
            ' for ID H0001123456 that is 123456. Field 9 must be "1", and raw field 0 must be "1",
            ' which is not unquoted, so a quoted 1 fails.
            If Mid(g_strUserID, 6, 6) = strCsvControlRecordTourk And _
                strCsvProcKbn = "1" And blnDataSbtSearch = True And _
                strField1(0).ToString() = "1" Then
                ControlRecordReadCsvH = True
                blnTourkFlg = True
            End If
        End If

        ' A user ID not starting with "H" always ends here with False, even when every earlier
        ' check passed.
        If Not blnTourkFlg Then
            Exit Function
        End If

        ' Without this Return, execution would fall into ErrProc and reset the result to False.
        Return True

ErrProc:
        ' On the normal path the reader was already closed. StreamReader.Close can be called again
        ' without raising an error.
        If Not objStreamReader Is Nothing Then
            objStreamReader.Close()
        End If

        ControlRecordReadCsvH = False

    End Function

    '------------------------------------------------
    ' 伝送通信実行テーブルへ登録
    '------------------------------------------------
    Public Function VersionTableUpdate(ByVal strExeName As String, _
                                       ByVal strReleaseDate As String, _
                                       ByVal strAppName As String, _
                                       ByVal strChangSeq As String, _
                                       ByVal strVersion As String, _
                                       ByVal strChangText As String, _
                                       ByRef intErrorCode As Integer, _
                                       ByRef strErrMsg As String) As Boolean

        ' Created before the error handler is armed so that ErrProc can always call CancelUpdate
        ' and Close on it.
        Dim objRs As New ADODB.Recordset
        Dim strSql As String
        Dim blnTrans As Boolean = False

        On Error GoTo ErrProc

        ' The transaction opens before the SELECT so the pessimistic lock and the insert both sit
        ' inside it. blnTrans tells ErrProc whether a rollback is still owed.
        g_objADOCn.BeginTrans()
        blnTrans = True

        ' Name, release date and sequence identify a row. Single quotes in the name are doubled.
        ' The escaped / and : in the format keep those separators literal whatever the culture,
        ' inside #...# date delimiters. CDate or CLng on bad text raises an error and leads to
        ' ErrProc.
        strSql = "SELECT * FROM N9010_VERSIONTBL" & _
                 " WHERE N9010_EXEDLLNAME = '" & Replace(strExeName, "'", "''") & "'" & _
                 " AND N9010_RELEASEDATE = #" & CDate(strReleaseDate).ToString("yyyy\/MM\/dd HH\:mm\:ss") & "#" & _
                 " AND N9010_SEQ = " & CLng(strChangSeq)

        ' A keyset cursor with pessimistic locking is used so that AddNew and Update work on the
        ' open recordset.
        objRs.Open(strSql, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        ' Inserts only when no matching row exists. An existing row is rolled back and the
        ' function still returns True, so a repeat registration counts as success.
        If objRs.EOF Then
            objRs.AddNew()

            objRs.Fields("N9010_EXEDLLNAME").Value = strExeName
            objRs.Fields("N9010_VERSION").Value = strVersion
            objRs.Fields("N9010_SEQ").Value = strChangSeq
            objRs.Fields("N9010_APPNAME").Value = strAppName
            objRs.Fields("N9010_RELEASEDATE").Value = CDate(strReleaseDate)
            ' The three date columns get today's date as a yyyy/MM/dd string with no time. Only
            ' RELEASEDATE keeps the parsed date and time.
            objRs.Fields("N9010_INTRODATE").Value = Now.ToString("yyyy/MM/dd")
            objRs.Fields("N9010_TEXT").Value = strChangText
            objRs.Fields("N9010_SYSUSERID").Value = NAA_SYSUSERID
            objRs.Fields("N9010_SYSREGDATE").Value = Now.ToString("yyyy/MM/dd")
            objRs.Fields("N9010_SYSUPDDATE").Value = Now.ToString("yyyy/MM/dd")

            objRs.Update()
            g_objADOCn.CommitTrans()
        Else
            g_objADOCn.RollbackTrans()
        End If
        ' Cleared once the commit or rollback is done, so ErrProc never rolls back a transaction
        ' that is already closed.
        blnTrans = False

        objRs.Close()
        objRs = Nothing

        VersionTableUpdate = True

        Exit Function

ErrProc:
        ' The result stays False on this path, and the caller gets the error number and text
        ' through the ByRef arguments.
        intErrorCode = Err.Number
        strErrMsg = Err.Description
        ' Resume Next lets the cleanup go on when CancelUpdate or Close fails, for example because
        ' the recordset never opened or no edit was pending.
        On Error Resume Next
        objRs.CancelUpdate()
        objRs.Close()
        If blnTrans Then g_objADOCn.RollbackTrans()
        Exit Function

    End Function

    '********************************************************************************
    '*  関連資料      :  外部定義メモA.0.0 OUT CSV
    '*  機能　　　　　：  伝送通信ソフト
    '********************************************************************************
    Public Function OutCsvReadIni(ByRef strOutpPath As String) As Integer

        ' Return codes: 0 success; -1 on error, when no parent folder can be taken from the
        ' database path, or when NSA01.exe is missing; -2 when the ini is missing, the setting is
        ' one character long or the folder does not exist; -3 when the setting is empty.
        Dim strIniPath As String
        Dim strTargetPath As String
        Dim strDbPath As String
        Dim strResult As StringBuilder = New StringBuilder(512)
        Dim llngValue As Integer = 0
        Dim objCn As Object

        strIniPath = ""
        strTargetPath = ""
        strDbPath = ""

        strOutpPath = ""

        OutCsvReadIni = 0

        On Error GoTo ErrProc

        objCn = New ADODB.Connection
        ' The DSN connection is opened only to read its DefaultDatabase path. Gfnc_strFilePath
        ' then turns that path into its parent folder.
        objCn.Open("DSN=N_SEntryDB")
        strDbPath = objCn.DefaultDatabase.ToString()

        objCn.Close()
        objCn = Nothing

        '(1)	外部定義ファイルの取得
        If Gfnc_strFilePath(strDbPath, strTargetPath) = False Then
            OutCsvReadIni = -1
            Exit Function

        End If

        ' NSA01の確認
        strIniPath = strTargetPath & "\NSA01.exe"
        ' The folder must hold NSA01.exe before its ini file is read.
        If Not System.IO.File.Exists(strIniPath) Then
            OutCsvReadIni = -1
            Exit Function
        End If

        strIniPath = strTargetPath & "\" & "N_SEntry.ini"

        ' ファイル存在チェック
        If Not System.IO.File.Exists(strIniPath) Then
            OutCsvReadIni = -2
            Exit Function

        End If

        'CsvFile Information(PathList)
        llngValue = GetPrivateProfileString("CsvFile Information", "UseOutCsvFolder", "0", strResult, 512, strIniPath.Clone())

        If llngValue = 1 Then
            OutCsvReadIni = -2
            Exit Function
        Else
            strOutpPath = NullTrim(strResult.ToString)
            ' With Option Strict Off, a string compared to Nothing matches the empty string, so an
            ' empty setting returns -3.
            If strOutpPath = Nothing Then

                OutCsvReadIni = -3
                Exit Function

            ElseIf Not System.IO.Directory.Exists(strOutpPath) Then
                OutCsvReadIni = -2
                Exit Function
            End If

        End If

        OutCsvReadIni = 0
        Exit Function

        '******************************

ErrProc:
        OutCsvReadIni = -1

    End Function

    '------------------------------------------------
    ' H時スライドCSV出力パス取得。
    ' Str : strOutpPath  : (OUT)CSV出力パス
    '     : strNkaExepPath : (OUT)ソフト起動パス
    '------------------------------------------------
    Public Function OutCsvReadIniH(ByRef strOutpPath As String,
                                   ByRef strNkaExepPath As String) As Integer

        ' Same steps and return codes as OutCsvReadIni, but it uses DSN N_KEntryDB, NKA01.exe,
        ' N_KEntry.ini and the section "CsvFile InformationH".
        Dim strIniPath As String
        Dim strTargetPath As String
        Dim strDbPath As String
        Dim strResult As StringBuilder = New StringBuilder(512)
        Dim llngValue As Integer = 0
        Dim objCn As Object

        strIniPath = ""
        strTargetPath = ""
        strDbPath = ""

        strOutpPath = ""

        OutCsvReadIniH = 0

        On Error GoTo ErrProc

        objCn = New ADODB.Connection
        objCn.Open("DSN=N_KEntryDB")
        strDbPath = objCn.DefaultDatabase.ToString()

        objCn.Close()
        objCn = Nothing

        '(1)	外部定義ファイルの取得
        If Gfnc_strFilePath(strDbPath, strTargetPath) = False Then
            OutCsvReadIniH = -1
            Exit Function

        End If

        ' Set before the exe check, so the caller gets the folder even when a later step returns
        ' -2 or -3. strNkaExepPath is not cleared on entry, so an early exit leaves the caller's
        ' old value.
        strNkaExepPath = NullTrim(strTargetPath)

        ' NKA01の確認
        strIniPath = strTargetPath & "\NKA01.exe"
        If Not System.IO.File.Exists(strIniPath) Then
            OutCsvReadIniH = -1
            Exit Function
        End If

        strIniPath = strTargetPath & "\" & "N_KEntry.ini"

        ' ファイル存在チェック
        If Not System.IO.File.Exists(strIniPath) Then
            OutCsvReadIniH = -2
            Exit Function
        End If

        'CsvFile Information(PathList)
        llngValue = GetPrivateProfileString("CsvFile InformationH", "UseOutCsvFolder", "0", strResult, 512, strIniPath.Clone())

        If llngValue = 1 Then
            OutCsvReadIniH = -2
            Exit Function
        Else
            strOutpPath = NullTrim(strResult.ToString)
            ' An empty result from the ini returns -3, the same as in OutCsvReadIni.
            If strOutpPath = Nothing Then
                OutCsvReadIniH = -3
                Exit Function
            ElseIf Not System.IO.Directory.Exists(strOutpPath) Then
                OutCsvReadIniH = -2
                Exit Function
            End If
        End If

        OutCsvReadIniH = 0
        Exit Function

        '******************************

ErrProc:
        OutCsvReadIniH = -1

    End Function

    ' ===============================================================================
    '   機能      :ＩＮＩファイルの読込み
    '   返り値    :True   = 正常
    '             :False  = 異常
    ' ===============================================================================
    Public Function VersionIniRead(ByVal strPath As String, _
                               ByRef strExeName As String, _
                               ByRef strReleaseDate As String, _
                               ByRef strAppName As String, _
                               ByRef strVersion As String, _
                               ByRef strChangText As String) As Boolean

        ' One buffer serves every key, and each call overwrites it. A missing key gives an empty
        ' string.
        Dim strResult As StringBuilder = New StringBuilder(512)

        ' A missing file, or any error, returns False and leaves the ByRef outputs as they were.
        On Error GoTo ErrProc

        ' ファイル存在チェック
        If Not System.IO.File.Exists(strPath) Then Exit Function

        'バージョンテーブル
        GetPrivateProfileString("VersionTBL Information", "Name", "", strResult, 512, strPath.Clone())
        strExeName = NullTrim(strResult.ToString)

        'バージョン
        GetPrivateProfileString("VersionTBL Information", "Version", "", strResult, 512, strPath.Clone())
        strVersion = NullTrim(strResult.ToString)

        'アプリケーション名
        GetPrivateProfileString("VersionTBL Information", "AppName", "", strResult, 512, strPath.Clone())
        strAppName = NullTrim(strResult.ToString)

        'リリース日付
        GetPrivateProfileString("VersionTBL Information", "ReleaseDate", "", strResult, 512, strPath.Clone())
        strReleaseDate = NullTrim(strResult.ToString)

        '変更点
        GetPrivateProfileString("VersionTBL Information", "Text", "", strResult, 512, strPath.Clone())
        ' Text is the only value not passed through NullTrim, so the raw buffer contents are
        ' returned.
        strChangText = strResult.ToString

        ' Returns True even when keys are missing and the outputs are empty, so callers must check
        ' the values themselves.
        VersionIniRead = True

        Exit Function

ErrProc:
        VersionIniRead = False

    End Function

    '********************************************************************************
    '*  機能      :(1)	外部定義ファイルの取得
    '*  返り値    :True   = 正常
    '*            :False  = 異常
    '********************************************************************************
    Public Function Gfnc_strFilePath(ByRef Word As String, ByRef rPath As String) As Boolean

        ' Returns the part of Word before its last backslash. For C:\data\db.mdb, InStr first
        ' returns 0 when the scan starts at 9, so ln_ans is 8 and rPath is C:\data.
        Dim ln_cnt As Integer
        Dim ln_len As Integer
        Dim ln_ans As Integer

        rPath = ""
        Gfnc_strFilePath = False

        On Error GoTo ErrProc

        ln_len = Len(Word)
        ' An empty path or one without any backslash has no parent folder, so the result is False.
        If ln_len = 0 Then
            Exit Function
        End If
        ln_ans = InStr(1, Word, "\")
        If ln_ans = 0 Then
            Exit Function
        End If
        ' Each pass searches from ln_cnt onward. The first start position past the last backslash
        ' gives 0, and the position just before it is the last backslash.
        For ln_cnt = 1 To ln_len
            ln_ans = InStr(ln_cnt, Word, "\")
            If ln_ans = 0 Then
                ln_ans = ln_cnt - 1
                Exit For
            End If
        Next
        ' When the loop never breaks, the path ends in a backslash and ln_ans equals the length.
        ' That case is rejected because there is no file name after the folder.
        If ln_len = ln_ans Then
            Exit Function
        End If
        ' Left drops the last backslash and everything after it. Word is ByRef but is never
        ' changed.
        rPath = Left(Word, ln_ans - 1)
        Gfnc_strFilePath = True

        Exit Function

ErrProc:
        Gfnc_strFilePath = False

    End Function

    '-----------------------------------------------------------------------------------
    ' 機能：メールファイル移動処理
    ' 引数：strFilepath As String　移動元フォルダパス
    '   ：strFileName As String　移動ファイル名
    ' 戻値：True(または非0)：正常
    '   ：False(または0)：異常
    '-----------------------------------------------------------------------------------
    Public Function FileMove(ByVal strFilepath As String, ByVal strFileName As String) As Boolean

        ' A yyyyMMddHHmmss_ prefix is added so repeated arrivals of the same file name do not
        ' clash. Two moves of the same name within one second still collide, File.Move raises an
        ' error and the result is False.
        Dim strMakeFileName As String = Now.ToString("yyyyMMddHHmmss") & "_" & strFileName
        Dim strMoveFrom As String = strFilepath & "\" & strFileName
        ' The destination is a fixed subfolder of the source folder, created on first use.
        Dim strMoveFileDir As String = strFilepath & "\ﾒｰﾙ登録済"
        Dim strMoveTo As String = strMoveFileDir & "\" & strMakeFileName

        On Error GoTo ErrProc

        '移動先ディレクトリ作成
        If System.IO.Directory.Exists(strMoveFileDir) = False Then
            System.IO.Directory.CreateDirectory(strMoveFileDir) 'フォルダが存在しない場合作成
        End If

        '新規ファイル名に置き換えて移動
        System.IO.File.Move(strMoveFrom, strMoveTo)

        ' Returns before the ErrProc label, so False is returned only after an error.
        Return True

ErrProc:
        Return False

    End Function

    '-----------------------------------------------------------------------------------
    ' 機能：ファイル削除処理
    ' 引数：strFileName As String ファイル名
    ' 戻値：True(または非0)：正常
    '   ：False(または0)：異常
    '-----------------------------------------------------------------------------------
    Public Function FileDelete(ByVal strFileName As String) As Boolean

        On Error GoTo ErrProc

        ' File.Delete raises no error for a file that does not exist, so a missing file still
        ' returns True.
        System.IO.File.Delete(strFileName)
        Return True

ErrProc:
        Return False
    End Function

    '-----------------------------------------------------------------------------------
    ' 機能：ファイル削除処理（エラー情報返却あり）
    ' 引数：strFileName As String ファイル名
    '   ：ByRef IngDeleteErrCode As Integer         エラーコード
    '   ：ByRef strDeleteErrReason As String        エラー内容
    ' 戻値：True(または非0)：正常
    '   ：False(または0)：異常
    '-----------------------------------------------------------------------------------
    Public Function FileDelete(ByVal strFileName As String, ByRef IngDeleteErrCode As Integer, ByRef strDeleteErrReason As String) As Boolean

        ' Same as the one-argument FileDelete, but it passes the error number and text back
        ' through the ByRef arguments.
        On Error GoTo ErrProc

        System.IO.File.Delete(strFileName)
        Return True

ErrProc:
        IngDeleteErrCode = Err.Number
        strDeleteErrReason = Err.Description

        Return False
    End Function

    ''' <summary>
    ''' Fills entries 0–6 of g_tblDownloadSoft from HKEY_CLASSES_ROOT. A missing key sets
    ''' strInstallPC to "1". A present key sets it to "0" and turns its DWORD Version value into an
    ''' 8-digit hex string and a decimal version string.
    ''' </summary>
    Public Function NAAP01_Registry_Set(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim strPath As String
        Dim objBase As RegistryKey
        Dim strValueName As String
        Dim intValue As Integer
        Dim strParam As String

        strValueName = "Version"

        Try
            strPath = g_tblDownloadSoft(0).strRegistryPath
            ' OpenSubKey returns Nothing when the key does not exist, and that case is handled by
            ' the If. A Nothing path raises an exception and goes to Catch.
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(0).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(0).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                ' A missing Version value gives Nothing, which converts to 0 under Option Strict
                ' Off, so the version becomes 00000000. A non-numeric string value raises an
                ' exception and goes to Catch.
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                ' Left-pads the hex text to 8 digits. For example, 16909060 becomes "1020304",
                ' then after padding and taking the last 8 characters "01020304". A negative value
                ' such as -1 already gives the 8 digits FFFFFFFF.
                strParam = "00000000" & strParam
                g_tblDownloadSoft(0).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(0).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(0).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            ' Entries 1–6 repeat the same steps with their own registry paths. An exception in one
            ' entry skips the remaining entries and leaves the opened key unclosed.
            strPath = g_tblDownloadSoft(1).strRegistryPath
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(1).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(1).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                strParam = "00000000" & strParam
                g_tblDownloadSoft(1).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(1).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(1).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            strPath = g_tblDownloadSoft(2).strRegistryPath
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(2).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(2).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                strParam = "00000000" & strParam
                g_tblDownloadSoft(2).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(2).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(2).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            strPath = g_tblDownloadSoft(3).strRegistryPath
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(3).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(3).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                strParam = "00000000" & strParam
                g_tblDownloadSoft(3).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(3).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(3).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            strPath = g_tblDownloadSoft(4).strRegistryPath
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(4).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(4).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                strParam = "00000000" & strParam
                g_tblDownloadSoft(4).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(4).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(4).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            strPath = g_tblDownloadSoft(5).strRegistryPath
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(5).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(5).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                strParam = "00000000" & strParam
                g_tblDownloadSoft(5).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(5).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(5).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            strPath = g_tblDownloadSoft(6).strRegistryPath
            objBase = Registry.ClassesRoot.OpenSubKey(strPath)

            If objBase Is Nothing Then
                '取得失敗時
                g_tblDownloadSoft(6).strInstallPC = "1"        ' レジストリ未登録フラグ
            Else
                g_tblDownloadSoft(6).strInstallPC = "0"        ' インストール対象PCフラグ（１：入力対象、０：入力対象外）
                intValue = objBase.GetValue(strValueName)
                strParam = intValue.ToString("X")           '10進数を16進数(大文字）へ
                strParam = "00000000" & strParam
                g_tblDownloadSoft(6).strHexVersion = strParam.Substring(strParam.Length - 8) ' 16進バージョン
                g_tblDownloadSoft(6).strDecVersion = NAAP01_HexVer_To_DecVer(g_tblDownloadSoft(6).strHexVersion) '10進バージョン
                objBase.Close()
            End If

            lngErrCode = 0
            strErrMsg = ""

            Return True

        Catch ex As Exception

            ' Err.Number and Err.Description reflect the caught exception in VB, so the caller
            ' gets its code and text.
            lngErrCode = Err.Number
            strErrMsg = Err.Description

            Return False
        End Try

    End Function

#Region "N9020ダウンロード履歴テーブル関連"


    ''' <summary>
    ''' Only entries that NAAP01_Registry_Set flagged "1" are handled. Each gets its latest version
    ''' from the download history table by a one-letter code: D, F, G, H, I, J and P for entries
    ''' 0–6. NAAP01_DecVer_To_HexVer then derives the hex form from the decimal text.
    ''' </summary>
    Public Function NAAP01_DownloadTbl_Set(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim strVersion As String

        Try
            'DOWNLAODSOFT(0):ﾏｽｷ併通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(0).strInstallPC = "1" Then
                'download check
                strVersion = ""

                ' The error code and message are shared ByRef outputs, so each call overwrites
                ' them. They are cleared before the function returns True, so a per-entry failure
                ' shows only in the message box.
                If NAAP01_N9020_New_Version_Get("D", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    ' On a read failure the entry is reset to version 0.0.0 and hex 00000000, and
                    ' the next entries are still processed.
                    g_tblDownloadSoft(0).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(0).strHexVersion = "00000000"

                Else
                    g_tblDownloadSoft(0).strDecVersion = strVersion
                    ' The hex form is derived from the decimal text here, which is the reverse of
                    ' the registry path, where the hex value comes first.
                    g_tblDownloadSoft(0).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(0).strDecVersion)
                End If

            End If

            'DOWNLAODSOFT(1):ﾏｽｷ通通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(1).strInstallPC = "1" Then
                'download check
                strVersion = ""

                ' The code letter decides which software's history row is read. Changing the order
                ' of the entries requires changing these letters as well.
                If NAAP01_N9020_New_Version_Get("F", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    g_tblDownloadSoft(1).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(1).strHexVersion = "00000000"

                Else

                    g_tblDownloadSoft(1).strDecVersion = strVersion
                    g_tblDownloadSoft(1).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(1).strDecVersion)
                End If

            End If

            'DOWNLAODSOFT(2):制度コート通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(2).strInstallPC = "1" Then
                'download check
                strVersion = ""

                If NAAP01_N9020_New_Version_Get("G", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    g_tblDownloadSoft(2).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(2).strHexVersion = "00000000"

                Else
                    g_tblDownloadSoft(2).strDecVersion = strVersion
                    g_tblDownloadSoft(2).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(2).strDecVersion)
                End If

            End If

            'DOWNLAODSOFT(3):取次所通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(3).strInstallPC = "1" Then
                'download check
                strVersion = ""

                If NAAP01_N9020_New_Version_Get("H", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    g_tblDownloadSoft(3).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(3).strHexVersion = "00000000"

                Else
                    g_tblDownloadSoft(3).strDecVersion = strVersion
                    g_tblDownloadSoft(3).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(3).strDecVersion)
                End If

            End If

            'DOWNLAODSOFT(4):制度システム通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(4).strInstallPC = "1" Then
                'download check
                strVersion = ""

                If NAAP01_N9020_New_Version_Get("I", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    g_tblDownloadSoft(4).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(4).strHexVersion = "00000000"

                Else
                    g_tblDownloadSoft(4).strDecVersion = strVersion
                    g_tblDownloadSoft(4).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(4).strDecVersion)
                End If

            End If

            'DOWNLAODSOFT(5):社会システム通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(5).strInstallPC = "1" Then
                'download check
                strVersion = ""

                If NAAP01_N9020_New_Version_Get("J", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    g_tblDownloadSoft(5).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(5).strHexVersion = "00000000"

                Else
                    g_tblDownloadSoft(5).strDecVersion = strVersion
                    g_tblDownloadSoft(5).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(5).strDecVersion)
                End If

            End If

            'DOWNLAODSOFT(6):PDP通ソフト
            '-----------------------------------
            If g_tblDownloadSoft(6).strInstallPC = "1" Then
                'download check
                strVersion = ""

                If NAAP01_N9020_New_Version_Get("P", strVersion, lngErrCode, strErrMsg) = False Then

                    MsgBox("ダウンロード履歴テーブルの読み出しでエラーが発生しました。" + vbCrLf + vbCrLf & _
                           " Code=" + CStr(lngErrCode) & vbCrLf & _
                           " Reason=" + strErrMsg & vbCrLf + _
                           "バージョン情報を初期化した状態で続行します。", MsgBoxStyle.Exclamation, NAA_MSG_ID)
                    g_tblDownloadSoft(6).strDecVersion = "0.0.0"
                    g_tblDownloadSoft(6).strHexVersion = "00000000"

                Else
                    g_tblDownloadSoft(6).strDecVersion = strVersion
                    g_tblDownloadSoft(6).strHexVersion = NAAP01_DecVer_To_HexVer(g_tblDownloadSoft(6).strDecVersion)
                End If

            End If


            ' Reached even when some entries failed and were reset, so True means only that no
            ' exception was raised.
            lngErrCode = 0
            strErrMsg = ""

            Return True

        Catch ex As Exception

            ' Only an exception raised in this function, not a False returned by
            ' NAAP01_N9020_New_Version_Get, leads here and returns False.
            lngErrCode = Err.Number
            strErrMsg = Err.Description

            Return False

        End Try

    End Function

#End Region


End Module

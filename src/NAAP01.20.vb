' Holds shared helpers for the module. They read the version table into a global array, insert or
' overwrite a download-history row, and offer a pending update installer. They also select list
' view rows, route encryption and decryption by a global flag, and reformat dates. Other helpers
' read INI values, check whether a registration may go ahead against sent records, and validate a
' CSV control record. The database routines all use the shared connection g_objADOCn, which must
' be open beforehand. They report failures through ByRef error code and message arguments, not
' through exceptions. NAAP01_UpDateProgramInstaller branches on the shared stuVersionHistory after
' NAAP01_N9020_DLHISTORYTBL_Get has filled it.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO
Imports Scripting
Imports NDL20.NDL210
Imports Nden
Imports ADODB
Imports System.Windows.Forms
#Disable Warning IDE1006 ' 命名スタイル
Partial Module NAAP01



    ' ユーザーＩＤ
    '-----------------------------------------------------------------------------

    ''暗号化フラグ


    '機能：バージョン管理テーブル（Ｎ9010）の読込を行う
    Public Function NAAP01_N9010_VERSION_Get(ByRef lngCounte As Integer, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim RS As New ADODB.Recordset
        Dim strSQL As String
        Dim lngCnt As Integer

        ' Any ADO failure from here jumps to the handler, which returns False with Err's number
        ' and text; the normal path leaves through Return True before reaching it.
        On Error GoTo NAAP01_N9010_VERSION_GET_ERR

        strSQL = ""
        strSQL = "SELECT * FROM N9010_VERSIONTBL"
        ' Only rows for that one executable are read, and sorting by release date then sequence
        ' keeps g_VersionTbl in the order its entries are meant to be checked.
        strSQL = strSQL & " WHERE N9010_EXEDLLNAME = 'PELTANO.exe'"  ' NAA01のVerのみ取得
        strSQL = strSQL & " ORDER BY N9010_RELEASEDATE,N9010_SEQ "   ' チェック順を確保
        RS = g_objADOCn.Execute(strSQL)

        lngCnt = 0
        ' Sizing to index 0 leaves one blank element even when no row matches, so callers must
        ' rely on lngCounte, not the array length, to know how many entries are valid.
        ReDim g_VersionTbl(lngCnt)
        Do Until RS.EOF
            ' Grows the global array by one element per row while keeping earlier entries, so row
            ' n lands at index n.
            ReDim Preserve g_VersionTbl(lngCnt)
            g_VersionTbl(lngCnt).strTblVersion = IIf(IsDBNull(RS.Fields("N9010_VERSION").Value) = True, "", RS.Fields("N9010_VERSION").Value)
            ' Null version and text become empty strings, but release date and sequence are copied
            ' without a null check, so a null in either column raises an error that sends control
            ' to the handler.
            g_VersionTbl(lngCnt).dtTblReleaseDate = RS.Fields("N9010_RELEASEDATE").Value
            g_VersionTbl(lngCnt).strTblText = IIf(IsDBNull(RS.Fields("N9010_TEXT").Value) = True, "", RS.Fields("N9010_TEXT").Value)
            g_VersionTbl(lngCnt).lSeq = RS.Fields("N9010_SEQ").Value
            lngCnt = lngCnt + 1
            RS.MoveNext()

        Loop
        ' lngCounte is the number of rows read, which is zero when the query returns nothing.
        lngCounte = lngCnt
        RS.Close()

        lngErrCode = 0
        strErrMsg = Nothing

        Return True

NAAP01_N9010_VERSION_GET_ERR:
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        NAAP01_N9010_VERSION_Get = False
        On Error Resume Next
        ' Resume Next lets the close be attempted without replacing the error number and text
        ' already captured.
        If RS.State <> Nothing Then RS.Close()

        Exit Function

    End Function

    '機能：ダウンロード履歴情報テーブル（Ｎ9020）の入力動作を行う
    Public Function NAAP01_Update_N9020(ByRef stuVersionHistoryNew As DLHISTORYTBL, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Inserts or overwrites the download-history row whose application kind and release date
        ' match the argument, all inside a transaction. Returns True after commit, or False with
        ' the error after rollback.
        On Error GoTo NAAP01_Update_N9020_ERR

        Dim RS As ADODB.Recordset
        Dim cmd As ADODB.Command
        Dim strSQL As String

        RS = New ADODB.Recordset
        cmd = New ADODB.Command

        ' The transaction is opened before the query so the select, the write and the commit form
        ' one unit; every exit through the handler rolls it back.
        g_objADOCn.BeginTrans()

        strSQL = ""
        strSQL = "SELECT * FROM N9020_DLHISTORYTBL" &
                 " WHERE " & _
                 "N9020_APPKBN = ? AND " & _
                 "N9020_RELEASEDATE = ?"

        ' The two ? placeholders are bound by position, so the parameters must be appended as
        ' APPKBN then RELEASEDATE; concatenating an empty string turns a Nothing kind into an
        ' empty string.
        cmd.ActiveConnection = g_objADOCn
        cmd.CommandText = strSQL
        cmd.Parameters.Append(cmd.CreateParameter("APPKBN", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, stuVersionHistoryNew.strTblAppKbn & ""))
        cmd.Parameters.Append(cmd.CreateParameter("RELEASEDATE", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , stuVersionHistoryNew.dtTblReleaseDate))

        ' A keyset cursor with pessimistic locking makes the row updatable and locks it while it
        ' is edited; EOF means no row has this key yet.
        RS.Open(cmd, , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

        If RS.EOF Then
            '行追加
            RS.AddNew()

            RS.Fields("N9020_APPKBN").Value = stuVersionHistoryNew.strTblAppKbn
            RS.Fields("N9020_VERSION").Value = stuVersionHistoryNew.strTblVersion
            RS.Fields("N9020_RELEASEDATE").Value = stuVersionHistoryNew.dtTblReleaseDate
            RS.Fields("N9020_DLDATE").Value = stuVersionHistoryNew.dtDLDate
            RS.Fields("N9020_FILENM").Value = stuVersionHistoryNew.strTblFileNm
            RS.Fields("N9020_INTROKBN").Value = stuVersionHistoryNew.strIntroKbn
            RS.Fields("N9020_YOBI1").Value = stuVersionHistoryNew.strYobi1
            RS.Fields("N9020_YOBI2").Value = stuVersionHistoryNew.strYobi2
            RS.Fields("N9020_YOBI3").Value = stuVersionHistoryNew.strYobi3
            RS.Fields("N9020_YOBI4").Value = stuVersionHistoryNew.strYobi4
            RS.Fields("N9020_YOBI5").Value = stuVersionHistoryNew.strYobi5
            RS.Fields("N9020_SYSREGDATE").Value = stuVersionHistoryNew.strSysRegDate
            ' Stores the user ID with its second to fifth characters removed: for ABCDEFGHIJ the
            ' first character A is joined to FGHIJ from the sixth onward, giving AFGHIJ.
            RS.Fields("N9020_SYSUSERID").Value = Mid(stuVersionHistoryNew.strSysUserID, 1, 1) & Mid(stuVersionHistoryNew.strSysUserID, 6)
            RS.Fields("N9020_SYSUPDDATE").Value = stuVersionHistoryNew.strSysUpdateDate
            RS.Fields("N9020_DUMMY").Value = stuVersionHistoryNew.strDummy
            'UPDATE
            RS.Update()

            'コミット
            g_objADOCn.CommitTrans()

            lngErrCode = 0
            strErrMsg = Nothing

            NAAP01_Update_N9020 = True

        Else
            '行よみこみ
            RS.Fields("N9020_APPKBN").Value = stuVersionHistoryNew.strTblAppKbn
            ' An existing row is overwritten field by field with the same values the insert branch
            ' writes, key columns included, so both branches leave identical content.
            RS.Fields("N9020_VERSION").Value = stuVersionHistoryNew.strTblVersion
            RS.Fields("N9020_RELEASEDATE").Value = stuVersionHistoryNew.dtTblReleaseDate
            RS.Fields("N9020_DLDATE").Value = stuVersionHistoryNew.dtDLDate
            RS.Fields("N9020_FILENM").Value = stuVersionHistoryNew.strTblFileNm
            RS.Fields("N9020_INTROKBN").Value = stuVersionHistoryNew.strIntroKbn
            RS.Fields("N9020_YOBI1").Value = stuVersionHistoryNew.strYobi1
            RS.Fields("N9020_YOBI2").Value = stuVersionHistoryNew.strYobi2
            RS.Fields("N9020_YOBI3").Value = stuVersionHistoryNew.strYobi3
            RS.Fields("N9020_YOBI4").Value = stuVersionHistoryNew.strYobi4
            RS.Fields("N9020_YOBI5").Value = stuVersionHistoryNew.strYobi5
            RS.Fields("N9020_SYSREGDATE").Value = stuVersionHistoryNew.strSysRegDate
            RS.Fields("N9020_SYSUSERID").Value = Mid(stuVersionHistoryNew.strSysUserID, 1, 1) & Mid(stuVersionHistoryNew.strSysUserID, 6)
            RS.Fields("N9020_SYSUPDDATE").Value = stuVersionHistoryNew.strSysUpdateDate
            RS.Fields("N9020_DUMMY").Value = stuVersionHistoryNew.strDummy
            'UPDATE
            RS.Update()

            'コミット
            g_objADOCn.CommitTrans()

            lngErrCode = 0
            strErrMsg = Nothing
            NAAP01_Update_N9020 = True

        End If

        ' Closed here only on the success path; the handler closes it after the rollback.
        RS.Close()

        Exit Function

NAAP01_Update_N9020_ERR:
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_Update_N9020 = False
        On Error Resume Next
        ' Under Resume Next the rollback and the close are both attempted even if one of them
        ' fails.
        g_objADOCn.RollbackTrans()
        If RS.State <> Nothing Then RS.Close()

    End Function



    '######################################################################
    Public Function NAAP01_UpDateProgramInstaller(ByRef enufact As fact) As Object
        Dim fso As FileSystemObject = New FileSystemObjectClass
        Dim stuPrivate_Profile As StringBuilder = New StringBuilder(512)
        Dim blnRet As Boolean
        Dim strPath As String
        Dim strMsg As String = ""
        Dim strPath2 As String = ""

        ' The return value is never assigned anything else, so every path that returns gives
        ' Nothing.
        NAAP01_UpDateProgramInstaller = Nothing

        'バージョンアップ履歴テーブル取得関数呼出
        Dim strErrCode As Integer
        Dim strErrMsg As String = ""
        ' Fills the shared stuVersionHistory; on failure the code and reason are shown and End
        ' then terminates the whole application at once.
        blnRet = NAAP01_N9020_DLHISTORYTBL_Get(strErrCode, strErrMsg, stuVersionHistory)
        'ダウンロード履歴テーブル存在無し（失敗）　エラーMsg出力
        If blnRet = False Then
            MsgBox("ダウンロード履歴テーブルから未適用のプログラム情報の存在チェックでエラーが発生しました。" & vbCrLf _
                 & "処理を終了します。" & vbCrLf & vbCrLf _
                 & " Code=" & strErrCode & vbCrLf _
                 & " Reason=" & strErrMsg _
                 , MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If

        Dim selection As Short

        'ダウンロード履歴テーブルに存在する場合
        If stuVersionHistory.strTblAppKbn <> "" Then
            ' DBから対象プログラムを取得します。
            NAAP01_AppKbn_To_DownloadPath(stuVersionHistory.strTblAppKbn, strMsg, strPath2)

            ' A non-empty application kind means a pending program exists; strMsg and strPath2
            ' come from NAAP01_AppKbn_To_DownloadPath and supply the prompt prefix and the
            ' installer's folder.
            selection = MsgBox(strMsg & NAAP01_MSG_NEW_PROGRAM_EXIST, MsgBoxStyle.YesNo + MsgBoxStyle.Question, NAAP01_MSG_TITLE_CONFIRM)
            If selection = MsgBoxResult.Yes Then

                ' The installer path is the resolved folder joined to the file name recorded in
                ' the history row.
                strPath = strPath2 & "\" & stuVersionHistory.strTblFileNm

                If fso.FileExists(strPath) Then
                    'プログラムの起動
                    Process.Start(strPath)
                    ' Pauses 500 ms after starting the installer; End then stops this application
                    ' without returning to the caller.
                    Sleep(500)

                    ' プログラムを終了します。
                    End
                Else
                    ' When the file is missing only a warning is shown and the function returns
                    ' normally, so the caller continues.
                    MsgBox("更新プログラムが存在しません。" & vbCrLf _
                           & "ファイル名=" & strPath, _
                          MsgBoxStyle.Exclamation, _
                          NAAP01_MSG_TITLE_WARNING)
                End If
            ElseIf selection = MsgBoxResult.No Then
                ' Declining, or having no pending program, shows NAAG60 modally only when the
                ' caller passed fact.Update; any other fact value simply returns.
                If enufact = fact.Update Then ' バージョンアップのみ
                    NAAG60.ShowDialog()
                    NAAG60.Dispose()
                End If
            End If
        Else
            If enufact = fact.Update Then ' バージョンアップのみ
                NAAG60.ShowDialog()
                NAAG60.Dispose()
            End If
        End If

    End Function

    '----------------------------------------------------------------------------------------------------

    Public Sub ListViewVB6(ByVal listView As System.Windows.Forms.ListView)
#Disable Warning IDE0017 ' オブジェクトの初期化を簡素化します
        ' A new handler object is created per call and kept reachable only through the delegate
        ' added to the list view, so calling this twice on one list view attaches two handlers.
        Dim evh As New ListViewForC()
#Enable Warning IDE0017 ' オブジェクトの初期化を簡素化します
        AddHandler listView.SelectedIndexChanged, AddressOf evh.ListView_AddSelectedIndexChanged
    End Sub

    '-----------------------------------------------------------------------------
    ' ListView の最初の項目を選択させる
    '-----------------------------------------------------------------------------
    Public Sub FirstRowSelectedInListView(ByVal listView As ListView)
        ' An empty list view is left unchanged; otherwise item 0 is marked selected.
        If listView.Items.Count > 0 Then
            listView.Items(0).Selected = True
        End If
    End Sub

    '暗号化
    Public Function EncryptProc(ByVal P_orgPath As String,
                                ByVal P_cryPath As String,
                                ByVal P_Password As String,
                                ByRef strErrorMessage As String) As Integer


        ' The job file name filled by the encryption routine is discarded; only success or failure
        ' is reported.
        Dim strFindName As String = ""   '暗号化ジョブファイル名

        Dim blnReturnValue As Boolean

        ' g_strAESFlag must be set before the call, since Equals on Nothing throws; exactly "1"
        ' selects the AES routine and any other value selects the NDLC040 one.
        If (g_strAESFlag.Equals("1")) Then
            blnReturnValue = NDLC050.EncryptProcAES(P_orgPath, P_cryPath, P_Password, strErrorMessage, strFindName)
        Else
            blnReturnValue = NDLC040.EncryptProc(P_orgPath, P_cryPath, P_Password, strErrorMessage, strFindName)
        End If


        ' Maps the Boolean result to 0 for success and -1 for failure, while strErrorMessage
        ' carries the routine's text back to the caller.
        If blnReturnValue = False Then
            Return -1
        End If

        Return 0

    End Function


    '復号化
    Public Function DecryptProc(ByVal P_cryPath As String,
                                ByVal P_orgPath As String,
                                ByVal P_Password As String,
                                ByRef strErrorMessage As String) As Integer


        Dim strFindName As String = ""   '暗号化ジョブファイル名

        Dim blnReturnValue As Boolean


        ' Uses the same g_strAESFlag test as EncryptProc, with the encrypted path first and the
        ' output path second.
        If (g_strAESFlag.Equals("1")) Then
            blnReturnValue = NDLC050.DecryptProcAES(P_cryPath, P_orgPath, P_Password, strErrorMessage, strFindName)
        Else
            blnReturnValue = NDLC040.DecryptProc(P_cryPath, P_orgPath, P_Password, strErrorMessage, strFindName)
        End If


        If blnReturnValue = False Then
            Return -1
        End If

        Return 0

    End Function

    '暗号化
    Public Function EncryptProc(ByVal P_orgPath As String,
                                ByVal P_cryPath As String,
                                ByVal P_Password As String) As Integer

        Dim strJobFile As String = ""              '暗号化ジョブファイル名
        Dim blnReturnValue As Boolean
        ' This overload keeps the error text local, so callers learn only the 0 or -1 result.
        Dim strErrorMessage As String = ""

        If (g_strAESFlag.Equals("1")) Then
            blnReturnValue = NDLC050.EncryptProcAES(P_orgPath, P_cryPath, P_Password, strErrorMessage, strJobFile)
        Else
            blnReturnValue = NDLC040.EncryptProc(P_orgPath, P_cryPath, P_Password, strErrorMessage, strJobFile)
        End If

        If blnReturnValue = False Then
            Return -1
        End If

        Return 0

    End Function

    '復号化
    Public Function DecryptProc(ByVal P_cryPath As String,
                                    ByVal P_orgPath As String,
                                    ByVal P_Password As String) As Integer


        Dim strJobFile As String = ""              '暗号化ジョブファイル名
        Dim blnReturnValue As Boolean
        ' As in the three-argument EncryptProc, the error text stays local and only 0 or -1
        ' reaches the caller.
        Dim strErrorMessage As String = ""

        If (g_strAESFlag.Equals("1")) Then
            blnReturnValue = NDLC050.DecryptProcAES(P_cryPath, P_orgPath, P_Password, strErrorMessage, strJobFile)
        Else
            blnReturnValue = NDLC040.DecryptProc(P_cryPath, P_orgPath, P_Password, strErrorMessage, strJobFile)
        End If


        If blnReturnValue = False Then
            Return -1
        End If

        Return 0

    End Function


    ' 日付を yyyy/mm/dd に変換する (型不明)
    Public Function ConvertDate_yyyy_MM_dd( _
                    ByVal s As String) _
            As String

        Try
            Dim dParam As Date
            Dim cParam As String
            ' CDate parses by the current culture's rules; any input it rejects lands in Catch and
            ' is returned unchanged.
            dParam = CDate(s)
            ' Month and day are zero-padded to two digits, and the slash is rendered as the
            ' current culture's date separator.
            cParam = Format(dParam, "yyyy/MM/dd")
            ConvertDate_yyyy_MM_dd = cParam
        Catch
            ConvertDate_yyyy_MM_dd = s
        End Try

    End Function

    ' 日付を yyyy/mm/dd hh:mm:ss に変換する (型不明)
    Public Function ConvertDate_yyyy_MM_dd_HH_mm_ss( _
                    ByVal s As String) _
            As String
        Try
            Dim dParam As Date
            Dim cParam As String
            dParam = CDate(s)
            ' HH gives a 24-hour clock, so afternoon hours appear as 13 to 23; an input holding
            ' only a date yields 00:00:00.
            cParam = Format(dParam, "yyyy/MM/dd HH:mm:ss")
            ConvertDate_yyyy_MM_dd_HH_mm_ss = cParam
        Catch
            ConvertDate_yyyy_MM_dd_HH_mm_ss = s
        End Try

    End Function


    '--------------------------------------------------------------------------------
    '機能：プロファイル値の取得(String型)
    '引数：lp_SectionName：[セクション名]  lp_KeyName：キー名
    '       lp_DefaultData：[キー名]=の値が見つからない場合に返される値  lp_IniFilename：INIファイル名
    '戻値：[キー名]=値 の値  取得できない場合：""を返す
    '備考："[セクション名]"の下の、キー名=の値（引数のアルファベットの大小は関係なし）を見つけます。
    Public Function subGetProfile(ByRef sp_SectionName As String, _
                                ByRef sp_KeyName As String, _
                                ByRef sp_DefaultData As String, _
                                 ByVal sp_IniFilename As String) As String

        Dim lngRet As Integer
        Dim strRet As String
        ' The 512-character buffer matches the size passed to the API, so longer values come back
        ' cut short.
        Dim stuPrivate_Profile As StringBuilder = New StringBuilder(512)

        ' プロファイル文字列を取得します
        lngRet = GetPrivateProfileString( _
                                      sp_SectionName, _
                                      sp_KeyName, _
                                      sp_DefaultData, _
                                      stuPrivate_Profile, _
                                      512, _
                                      sp_IniFilename.Clone)
        ' The API returns the count of characters copied. Zero means the key was absent and the
        ' default was empty, so an empty string is returned; an absent key with a non-empty
        ' default returns that default through the buffer.
        If lngRet > 0 Then
            strRet = stuPrivate_Profile.ToString
            ' 空文字列のNull は消す
            If InStr(1, strRet, vbNullChar) = 0 Then
                strRet = strRet
            Else
                strRet = Left(strRet, InStr(1, strRet, vbNullChar) - 1)
            End If

            subGetProfile = strRet
        Else
            subGetProfile = ""
        End If

    End Function


    '機能：受付処理を行ってもよいかを、当社システム上の状態を鑑みて判断します
    '引数：strHokenNo 対象保険者番号、strDataSbt 処理対象とするデータ種別、intErrorCode エラーが発生した場合のエラーコード、strErrMsg エラーが発生した場合のエラーメッセージ
    '戻り値：処理を行ってよい場合、0を返す
    '        処理を行ってはいけない場合、0以外を返す：-1該当データ種別は未対応、-2該当データが既に登録されている、-3DB処理関連のエラー発生
    Public Function RegOrderCheck(ByVal strHokenNo As String, ByVal strDataSbt As String, ByVal strZeroData As String, ByVal str31Tuuchi As String, ByRef intErrorCode As Integer, ByRef strErrMsg As String) As Integer

        Dim objRecordSet As New ADODB.Recordset
        Dim objCommand As New ADODB.Command
        '現在年度の始まり（年度始まりの月の１日に書き換え）
        Dim SYShkntDate As Date
        '現在年度の終わり（次年度始まりの年/月/１日-1秒で作成）
        Dim EYShkntDate As Date

        'デフォルトは登録してｋれ
        '(-1) - 該当データ種別は未対応の為、登録してはいけない
        '(-2) - 該当データが既に登録されている為、登録してはいけない
        '( 0) - 上記以外、登録してよい
        RegOrderCheck = 0

        Dim strSql As String = ""
        Try
            '登録されているはずのワークを対象（になるはず）
            '（将来的にリストで複数登録してもよい、とかなるかもしれない）
            Select Case strDataSbt.ToUpper
                ' Upper-casing makes the data type match case-insensitive; a Nothing data type
                ' throws inside Try and yields -3.
                Case "Z22", "Z32"
                    SYShkntDate = Date.Now
                    ' Z22 and Z32 search the year starting April 1. If today is in February of
                    ' year Y, the range runs from April 1 of Y-1 to March 31 of Y at 23:59:59;
                    ' from April onward it runs from this April to next March.
                    If SYShkntDate.CompareTo(New Date(Date.Now.Year, 4, 1, 0, 0, 0)) < 0 Then
                        '本日が４月になっていなかったら、現在年度の始まり=昨年度の始まり
                        SYShkntDate = New Date(Date.Now.Year - 1, 4, 1, 0, 0, 0)
                        EYShkntDate = New Date(Date.Now.Year, 3, 31, 23, 59, 59)
                    Else
                        'それ以外の場合は今年の４月から今年度の始まり
                        SYShkntDate = New Date(Date.Now.Year, 4, 1, 0, 0, 0)
                        EYShkntDate = New Date(Date.Now.Year + 1, 3, 31, 23, 59, 59)

                    End If
                    'データ種別と対象期間が共通の為、まとめてます
                    '登録済みリストの検索がなる（★）部分
                    strSql = "SELECT Q_N0105_SENDTBL.N0005_SEIRNO" & _
                             " FROM Q_N0105_SENDTBL" & _
                             " WHERE" & _
                             " Q_N0105_SENDTBL.N0005_OWNNO=?" & _
                             " AND Q_N0105_SENDTBL.N0005_DENBNSBT='" & "21" & _
                             "' AND Q_N0105_SENDTBL.N0010_DATASBT='" & "Z12" & _
                             "' AND (Q_N0105_SENDTBL.N0005_JOUTAIKBN = '1' OR Q_N0105_SENDTBL.N0005_JOUTAIKBN = '2' OR Q_N0105_SENDTBL.N0005_JOUTAIKBN = '3' OR Q_N0105_SENDTBL.N0005_JOUTAIKBN = '6')" & _
                        " AND Q_N0105_SENDTBL.N0010_SRDATE >= ?" & _
                        " AND Q_N0105_SENDTBL.N0010_SRDATE <= ?" '★
                    '暫定実装
                    '該当データ種別（BS_SNDは全データ種別対応）
                    RegOrderCheck = -1
                ' Z2A and Z3A return 0 at once when both the zero-data and 31-notice flags are
                ' "0"; otherwise they search the current calendar month for Z1A records.
                Case "Z2A", "Z3A"
                    'json2翌月請求の場合、当月1日～末日の間で既に登録されたデータがある場合は-1を返す
                    If strZeroData = "0" And str31Tuuchi = "0" Then
                        '合計データ＝０ かつ 31通知フラグ＝０
                        '翌月請求受付区分が0の場合は同月データと一回目の月末データ合計＝０　二回目の月末データ削除
                        RegOrderCheck = 0 ''上記以外、登録してよい
                        Return RegOrderCheck
                    End If
                    SYShkntDate = New Date(Date.Now.Year, Date.Now.Month, 1, 0, 0, 0)
                    ' The month end comes from DaysInMonth, so February ends on the 28th or 29th
                    ' depending on the year, at 23:59:59.
                    EYShkntDate = New Date(Date.Now.Year, Date.Now.Month, Date.DaysInMonth(Date.Now.Year, Date.Now.Month), 23, 59, 59)
                    'データ種別と対象期間が共通の為、まとめてます
                    '登録済みリストの検索がなる（★）部分
                    strSql = "SELECT Q_N0105_SENDTBL.N0005_SEIRNO" & _
                             " FROM Q_N0105_SENDTBL" & _
                             " WHERE" & _
                             " Q_N0105_SENDTBL.N0005_OWNNO=?" & _
                             " AND Q_N0105_SENDTBL.N0005_DENBNSBT='" & "21" & _
                             "' AND Q_N0105_SENDTBL.N0010_DATASBT='" & "Z1A" & _
                             "' AND (Q_N0105_SENDTBL.N0005_JOUTAIKBN = '1' OR Q_N0105_SENDTBL.N0005_JOUTAIKBN = '2' OR Q_N0105_SENDTBL.N0005_JOUTAIKBN = '3' OR Q_N0105_SENDTBL.N0005_JOUTAIKBN = '6')" & _
                        " AND Q_N0105_SENDTBL.N0010_SRDATE >= ?" & _
                        " AND Q_N0105_SENDTBL.N0010_SRDATE <= ?" '★
                    '暫定実装
                    '該当データ種別（BS_SNDは全データ種別対応）
                    RegOrderCheck = -2
                ' Any other data type is allowed without touching the database.
                Case Else '全データ種別対応
                    '登録可能として戻る
                    RegOrderCheck = 0
                    Return RegOrderCheck
            End Select

            '該当データ種別の場合、同じで登録されたデータがないか探してみます
            '(検索データは月両端の1日～月末時刻、1日0時～末日23:59:59の範囲で検索)
            objCommand.ActiveConnection = g_objADOCn
            objCommand.CommandText = strSql
            ' The three ? placeholders are bound by position as owner number, start and end, so
            ' this append order must match the SQL text.
            objCommand.Parameters.Append(objCommand.CreateParameter("OWNNO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, strHokenNo & ""))
            objCommand.Parameters.Append(objCommand.CreateParameter("SDATE", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , SYShkntDate))
            objCommand.Parameters.Append(objCommand.CreateParameter("EDATE", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , EYShkntDate))
            objRecordSet.Open(objCommand, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            ' When no matching record exists, the code set by the case (-1 or -2) is returned;
            ' when at least one exists, 0 is returned.
            If objRecordSet.EOF = True Then
                objRecordSet.Close()
                RegOrderCheck = RegOrderCheck 'Director指示 2017.09.20
                Return RegOrderCheck
            Else
                RegOrderCheck = 0
                objRecordSet.Close()
                Return RegOrderCheck
            End If


        Catch exp As Exception

            ' Closes the recordset only if it was opened before the failure; the caller then gets
            ' -3 with the exception's HResult and message.
            If objRecordSet.State <> Nothing Then
                objRecordSet.Close()
            End If

            'エラー
            '-3
            RegOrderCheck = -3
            intErrorCode = exp.HResult
            strErrMsg = exp.Message

        End Try

    End Function


    ''' <summary>
    ''' Validates the first line of a Shift_JIS CSV file as a control record, returns its processing
    ''' date and three-character data type, and looks up the data type's name.
    ''' </summary>
    Public Function ControlRecordReadCsv(ByVal strFilePath As String, _
                                         ByRef strSyoriDate As String, _
                                         ByRef strDataSbt As String, _
                                         ByRef strDataSbtNm As String) As Boolean

        Dim sReader As System.IO.StreamReader
        Dim strKOU As String = ""
        Dim STokiArray() As String
        Dim strLoginId As String = ""
        Dim strRecord As String = ""
        Dim strJyoutaiKbn As String = "0"
        Dim blnUser As Boolean = False

        ' strDataSbt starts as ??? so an early exit leaves that marker in place.
        strDataSbt = "???" '初期値設定

        ControlRecordReadCsv = False

        Try
            '制御レコード[KOU]の読み込み開始
            sReader = New System.IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
            ' Only the first line is read before the file is closed; an empty file gives Nothing
            ' here, and Split then throws, which the Catch turns into False.
            strKOU = sReader.ReadLine
            STokiArray = strKOU.Split(CChar(","))

            sReader.Close()

            '制御レコードの項目数チェック
            If STokiArray.Length < 10 Then
                ' At least ten comma-separated fields are needed because indexes up to 9 are read;
                ' a comma inside a quoted field is not treated specially and shifts the later
                ' fields.
                Return False
            End If

            ' Field 9 must be exactly six characters, each of which Char.IsNumber accepts.
            strSyoriDate = STokiArray(9).ToString

            '処理日付の桁数チェック
            If strSyoriDate.Length <> 6 Or _
                strSyoriDate.All(AddressOf Char.IsNumber) = False Then
                Return False
            End If


            strRecord = STokiArray(8).ToString
            ' Field 8 has one pair of surrounding double quotes removed and must then equal 1 for
            ' the user check to pass.
            If Left(strRecord, 1) = Chr(34) And _
                Right(strRecord, 1) = Chr(34) Then
                strRecord = Mid(strRecord, 2, Len(strRecord) - 2)
            End If


            'ユーザーIDの種類判定。「Uの場合、ログインのものと一致しているかどうかも確認する。。
            If Mid(g_strUserID, 1, 1) = "S" Then
                ' For a login ID starting with S, characters 6 to 11 must equal field 5; for any
                ' other ID, characters 10 and 11 must equal field 7. Fields 5 and 7 are compared
                ' exactly as read, quotes and spaces included.
                strLoginId = STokiArray(5).ToString
                If Mid(g_strUserID, 6, 6) = strLoginId And strRecord = "1" Then
                    ControlRecordReadCsv = True
                    blnUser = True
                End If
            Else
                strLoginId = STokiArray(7).ToString
                If Mid(g_strUserID, 10, 2) = strLoginId And strRecord = "1" Then
                    ControlRecordReadCsv = True
                    blnUser = True
                End If
            End If

            ' Once past this check the return value is already True, so the data type exits below
            ' still return True, with strDataSbt reset to ??? and strDataSbtNm holding the reason.
            If blnUser = False Then
                Return False
            End If


            'データ種別の桁数チェック、全角文字チェック
            strDataSbt = Trim(STokiArray(4).ToString)

            ' Quotes are stripped only when at least two characters are present, so a lone quote
            ' is kept and then fails the length check.
            If Len(strDataSbt) >= 2 And Left(strDataSbt, 1) = Chr(34) And _
                Right(strDataSbt, 1) = Chr(34) Then
                strDataSbt = Mid(strDataSbt, 2, Len(strDataSbt) - 2)
            End If

            If Len(strDataSbt) < 3 Then
                strDataSbt = "???"
                strDataSbtNm = "データ種別の桁数に誤りがあります。"
                Exit Function
            End If

            ' A character taking more than one byte in the default encoding makes the byte count
            ' exceed the length, which is how a full-width character is detected; ABC passes with
            ' three characters and three bytes.
            If Len(strDataSbt) <> System.Text.Encoding.Default.GetByteCount(strDataSbt) Then
                strDataSbt = "???"
                strDataSbtNm = "データ種別に全角文字が設定されています。"
                Exit Function
            End If

            If Len(strDataSbt) > 3 Then
                strDataSbt = "???"
                strDataSbtNm = "データ種別の桁数に誤りがあります。"
                Exit Function
            End If

            'データ種別の存在チェック
            'データ種別マスタ検索
            If strDataSbt <> "???" Then
                ' The name and status come from NAAP01_DataSbtNm_Get, and True is returned
                ' whatever the lookup finds.
                Call NAAP01_DataSbtNm_Get(strDataSbt, strDataSbtNm, strJyoutaiKbn)
            End If


            Return True

        Catch PEx As Exception

            If sReader IsNot Nothing Then
                sReader.Close()
            End If

            Return False
        End Try


    End Function

End Module
#Enable Warning IDE1006 ' 命名スタイル

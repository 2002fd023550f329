' Runs a startup check that brings the local install in line with the version records in the
' database. DENSO_START reads an ini file and updates the version table, then loads registry and
' download-history version data. It then looks for an unapplied row in the download-history table
' N9020. Depending on that row, it either asks the user, starts the downloaded installer and ends
' the process, or marks the row as applied. The N9020 helpers share the global ADO connection
' g_objADOCn and report failure through a Boolean return plus a ByRef error code and message, and
' the update and delete helpers each begin and end their own transaction on that connection.
Partial Module NAAP01
#Region "定数定義"

    ''' <summary>
    ''' NAAP01_Message compares its argument with this constant to choose a warning dialog that
    ''' appends caller text on a second line.
    ''' </summary>
    Public Const NAAP01_MSG_FTP_CONNECT_ERROR As String = "サーバ(FTP)と接続中にエラーが発生しました。データの伝送を中断します｡"
    Public Const NAAP01_MSG_TITLE_CONFIRM As String = "確認"
    Public Const NAAP01_MSG_TITLE_WARNING As String = "警告"

    ''' <summary>
    ''' These two constants are both the dialog text and the Case selectors in NAAP01_Message, so
    ''' callers must pass the constants themselves; a different string with the same wording would
    ''' not match a Case.
    ''' </summary>
    Public Const NAAP01_VERSION_NEW As String = "ご利用のプログラムは最新です。"
    Public Const NAAP01_INSTALLSTART As String = "プログラムのインストールを始めます。今すぐ伝送通信ソフトを終了しますか？"
#End Region

#Region "自動バージョンアップ関連"

#End Region

#Region "ENTRY処理"

    ''' <summary>
    ''' Startup entry point, declared without a return type and never assigned a result. Each fatal
    ''' step shows a critical message and calls End, which stops the whole process at once, so later
    ''' steps only run after every earlier step succeeded.
    ''' </summary>
    Public Function DENSO_START()
        ' The ini file is expected in the same folder as the running executable.
        Dim strIniPath As String = My.Application.Info.DirectoryPath & "\VersionTable.ini"

        Dim strNewVersion As String
        Dim strSoftName As String

        ' Sets the global download folder to a Download subfolder of the executable directory
        ' before any of the following calls run.
        g_DownLoadToDir = My.Application.Info.DirectoryPath & "\Download"

        strNewVersion = ""
        strSoftName = ""

        Dim strProgramGatherFullPath As String
        Dim strProgramGatherFolder As String

        Dim strDlMedia As String
        Dim strYobi2 As String = ""
        Dim strYobi3 As String = ""
        Dim strDLFolderPath As String

        Dim vInstallPath As String = ""
        Dim vAppKbn As String = ""
        Dim vDlMedia As String = ""
        Dim vDLFolderPath As String = ""
        Dim vMsg As String = ""

        Dim intErrCode As Integer
        Dim strErrMsg As String = ""
        Dim bytRtn As Boolean

        Dim strErrMsgHead As String
        ' Prefix shown before the code and reason when the version table update fails.
        strErrMsgHead = "バージョン管理テーブルの更新に失敗しました。" & vbCrLf & vbCrLf

        'iniファイルからデータを取得
        bytRtn = VersionIniRead(strIniPath, vAppKbn, vInstallPath, vDlMedia, strYobi2, strYobi3)

        ' The version table is updated only when the ini read returns True; a failed ini read is
        ' passed over without a message and startup continues. A failed update is fatal.
        If bytRtn = True Then
            bytRtn = VersionTableUpdate(vAppKbn, vInstallPath, vDlMedia, 1, strYobi2, strYobi3, intErrCode, strErrMsg)
            If bytRtn = False Then
                MsgBox(strErrMsgHead & "Code=" & intErrCode & vbCrLf & "Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
                End
            End If
        End If

        '処理続行可能時
        strErrMsg = ""
        'レジストリよりバージョン情報を取得する
        bytRtn = NAAP01_Registry_Set(intErrCode, strErrMsg)
        ' A failure here is fatal; the registry step reports through the same code and message
        ' pair as the other steps.
        If bytRtn = False Then
            MsgBox("レジストリよりバージョン情報の取得でエラーが発生しました。" & vbCrLf _
                   & "処理を終了します。" & vbCrLf & vbCrLf _
                   & " Code=" & intErrCode & vbCrLf _
                   & " Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
            End
        End If

        ' Clears the message left by the registry step so that only text from the next call can
        ' appear in its error dialog.
        strErrMsg = ""
        'データベースのダウンロード履歴テーブルよりバージョン情報の取得をする
        bytRtn = NAAP01_DownloadTbl_Set(intErrCode, strErrMsg)
        If bytRtn = False Then
            '回復不可能なエラーが発生したとき
            MsgBox("ダウンロード履歴テーブルよりバージョン情報の取得でエラーが発生しました。" & vbCrLf _
                   & "処理を終了します。" & vbCrLf & vbCrLf _
                   & " Code=" & intErrCode & vbCrLf _
                   & " Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
            End
        End If

        '更新プログラムの存在チェック
        bytRtn = NAAP01_N9020_DLHISTORYTBL_Get(intErrCode, strErrMsg, stuVersionHistory)
        ' On success stuVersionHistory holds either one unapplied row or the empty defaults, and
        ' an empty strTblAppKbn then means there is nothing to apply.
        If bytRtn = False Then
            '回復不可能なエラーが発生したとき
            MsgBox("ダウンロード履歴テーブルから未適用のプログラム情報の存在チェックでエラーが発生しました。" & vbCrLf _
                   & "処理を終了します。" & vbCrLf & vbCrLf _
                   & " Code=" & intErrCode & vbCrLf _
                   & " Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
            End
        End If

        '更新するプログラムが存在する場合
        If stuVersionHistory.strTblAppKbn = "" Then
            '更新プログラム存在せず
        Else
            '更新プログラム存在あり
            If stuVersionHistory.strYobi5 = "" Or stuVersionHistory.strYobi5 = "0" Then
                '警告ダイアログを表示して
                '確認ＯＫ時、ダウンロードフォルダーのプログラムを起動し自身を終了する
                strSoftName = ""

                ' Reached only when strYobi5 is empty or "0"; any other value skips the prompt and
                ' marks the row applied in the Else branch. The app code picks a slot shared by
                ' g_tblDownloadSoft and NAAP01_SOFTNAME: D→0, F→1, G→2, H→3, I→4, P→6, and any
                ' other code, including an unknown one, → 5. For example, "G" compares against
                ' g_tblDownloadSoft(2).
                Select Case stuVersionHistory.strTblAppKbn
                    Case "D"
                        strNewVersion = g_tblDownloadSoft(0).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(0)
                    Case "F"
                        strNewVersion = g_tblDownloadSoft(1).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(1)
                    Case "G"
                        strNewVersion = g_tblDownloadSoft(2).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(2)
                    Case "H"
                        strNewVersion = g_tblDownloadSoft(3).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(3)
                    Case "I"
                        strNewVersion = g_tblDownloadSoft(4).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(4)
                    Case "P"
                        strNewVersion = g_tblDownloadSoft(6).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(6)
                    Case Else
                        strNewVersion = g_tblDownloadSoft(5).strDecVersion
                        strSoftName = NAAP01_SOFTNAME(5)
                End Select

                'プログラムの存在しないとき自身を残し戻り

                bytRtn = NAAP01_NO_Application_Program(strNewVersion, strSoftName, _
                                                       stuVersionHistory, intErrCode, strErrMsg)
                ' This error is not fatal: DENSO_START shows the message and returns normally, so
                ' the transfer software keeps running. On the install path the call does not
                ' return at all, because it ends the process itself.
                If bytRtn = False Then
                    'エラー時、自身を終了せず戻り
                    MsgBox("未適用の更新プログラムが存在する場合の処理でエラーが発生しました。" & vbCrLf & vbCrLf _
                       & " Code=" & intErrCode & vbCrLf _
                       & " Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
                End If
            Else
                '処理履歴テーブルの更新をする
                bytRtn = NAAP01_N9020_INTROKBN_Update(stuVersionHistory, intErrCode, strErrMsg)
                ' A False result from marking the row applied is fatal, as it is inside
                ' NAAP01_NO_Application_Program.
                If bytRtn = False Then
                    '回復不可能なエラーが発生したとき
                    MsgBox("ダウンロード履歴テーブル[適用状態区分]の更新でエラーが発生しました。" & vbCrLf _
                           & "処理を終了します。" & vbCrLf & vbCrLf _
                           & " Code=" & intErrCode & vbCrLf _
                           & " Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
                    End
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Handles one unapplied row. If the local version string equals the row's version, the row is
    ''' marked applied. Otherwise the user is asked. On Yes the installer file is started and the
    ''' process ends. On No, or when the file is missing, the function returns True and leaves the
    ''' row at "0", so the same row is found again on the next start.
    ''' </summary>
    Public Function NAAP01_NO_Application_Program(ByVal strVersion As String, ByVal strSoftName As String, _
    ByRef stuVersionHistory As DLHISTORYTBL, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' The Scripting runtime object is used here only for its FileExists check.
        Dim FsoRead As New Scripting.FileSystemObject
        Dim strMsg As String
        Dim strCpFileNm As String
        Dim FileNm As String
        Dim bytRtn As Boolean

        On Error GoTo ErrorHandle

        ' Plain string equality with no version parsing: "1.2.0" and "1.2" count as different, so
        ' that pair leads to the update prompt.
        If strVersion = stuVersionHistory.strTblVersion Then
            'プログラム適用済みのため処理履歴テーブルの[適用区分]を適用済みに更新

            bytRtn = NAAP01_N9020_INTROKBN_Update(stuVersionHistory, lngErrCode, strErrMsg)
            If bytRtn = False Then
                '回復不可能なエラーが発生したとき
                MsgBox("ダウンロード履歴テーブル[適用状態区分]の更新でエラーが発生しました。" & vbCrLf _
                       & "処理を終了します。" & vbCrLf & vbCrLf _
                       & " Code=" & lngErrCode & vbCrLf _
                       & " Reason=" & strErrMsg, vbCritical, NAA_MSG_ID)
                End
            End If
        Else
            'プログラムの更新を行うかの確認をする
            strMsg = strSoftName & NAAP01_MSG_NEW_PROGRAM_EXIST

            Dim Reply As Short

            Reply = MsgBox(strMsg, vbQuestion + vbYesNo, NAAP01_MSG_TITLE_CONFIRM)

            If Reply = vbYes Then
                '更新プログラムの格納フォルダのパスと名前の取得
                NAAP01_AppKbn_To_DownloadPath(stuVersionHistory.strTblAppKbn, strCpFileNm, FileNm)

                ' strMsg is reused for the full installer path, for example folder "C:\App\DL" and
                ' file "setup.exe" give "C:\App\DL\setup.exe".
                strMsg = FileNm & "\" & stuVersionHistory.strTblFileNm      '更新プログラムのファイル名の定義
                'プログラムの存在をチェック(存在しないとき警告して自身を残し戻り)
                If FsoRead.FileExists(strMsg) Then

                    ' Starts the file through the shell, so a non-executable file opens in
                    ' whatever program is associated with its type.
                    System.Diagnostics.Process.Start(strMsg)

                    ' Waits half a second after starting the installer before End stops this
                    ' process.
                    Sleep(500)

                    End

                Else
                    ' A missing file only produces a warning; the function still falls through to
                    ' the success return, so the caller sees True.
                    MsgBox("更新プログラムが存在しません。" & vbCrLf & "ファイル名=" & strMsg, vbExclamation, NAAP01_MSG_TITLE_WARNING)
                End If
            End If
        End If

        NAAP01_NO_Application_Program = True
        lngErrCode = 0
        strErrMsg = ""
        Exit Function

' Any runtime error in the body, including a failure to start the process, lands here and returns
' False with the VB error number and description.
ErrorHandle:

        NAAP01_NO_Application_Program = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

    End Function

    ''' <summary>
    ''' Maps a known message constant to its buttons, icon and title and returns the MsgBox result
    ''' as a Short, for example vbYes (6) when Yes is chosen in the install-start dialog.
    ''' </summary>
    Public Function NAAP01_Message(ByVal strMsg As String, Optional Opt_Message1 As Object = Nothing, Optional Opt_Message2 As Object = Nothing) As Short

        Dim strMsgBody As String
        Dim strShow_Type As String
        Dim strMsgTitle As String

        strMsgBody = ""
        strShow_Type = ""
        strMsgTitle = ""

        Select Case strMsg
            Case NAAP01_VERSION_NEW
                ' The style is kept in a String and converted back when passed to MsgBox; vbYesNo
                ' + vbCritical below is 4 + 16 = 20, held as "20".
                strShow_Type = vbInformation
                strMsgTitle = NAAP01_MSG_TITLE_CONFIRM
                strMsgBody = strMsg

            Case NAAP01_INSTALLSTART
                strShow_Type = vbYesNo + vbCritical
                strMsgTitle = NAAP01_MSG_TITLE_CONFIRM
                strMsgBody = strMsg

            Case NAAP01_MSG_FTP_CONNECT_ERROR
                ' Only the FTP message uses Opt_Message1, placed on a new line after the fixed
                ' text; Opt_Message2 is not read in any branch.
                strMsgBody = strMsg & vbCrLf & Opt_Message1
                strShow_Type = vbExclamation
                strMsgTitle = NAAP01_MSG_TITLE_WARNING
        End Select

        NAAP01_Message = MsgBox(strMsgBody, strShow_Type, strMsgTitle)
    End Function
#End Region

    ''' <summary>
    ''' Reads the newest row for PELTANO.exe and for Entry.xls from N9010, ordered by release date
    ''' descending, and uses only the first row of each. An output stays at the caller's value when
    ''' no row exists, and a NULL release date makes CDate raise, which sends control to
    ''' ErrorHandle.
    ''' </summary>
    Public Function NAAP01_N9010_VERSIONTBL_Get(ByRef lngErrCode As Integer, ByRef strErrMsg As String, _
                                     Optional ByRef sVersion_D As String = "", _
                                     Optional ByRef sReleaseDate_D As Date = Nothing, _
                                     Optional ByRef sVersion_E As String = "", _
                                     Optional ByRef sReleaseDate_E As Date = Nothing) As Boolean

        'バージョン管理テーブルからEXEファイルとEntry.xlsの最新バージョンとリリース日を取得する

        Dim objRs As New ADODB.Recordset
        Dim strSQL As String

        On Error GoTo ErrorHandle

        'SQL文取得（PELTANO.EXE）
        strSQL = "SELECT * FROM N9010_VERSIONTBL " & _
                  "WHERE N9010_EXEDLLNAME = 'PELTANO.exe'" & _
                  " ORDER BY N9010_RELEASEDATE DESC"

        ' Execute returns a new recordset that replaces the one created by New.
        objRs = g_objADOCn.Execute(strSQL)

        If objRs.EOF = False Then

            sVersion_D = IIf(IsDBNull(objRs.Fields("N9010_VERSION").Value), "", _
                       objRs.Fields("N9010_VERSION").Value)
            sReleaseDate_D = CDate(objRs.Fields("N9010_RELEASEDATE").Value)

        End If

        ' The recordset is closed before the variable is reused for the second query.
        objRs.Close()

        'SQL文取得（Entry.xls）
        strSQL = "SELECT * FROM N9010_VERSIONTBL " & _
                  "WHERE N9010_EXEDLLNAME = 'Entry.xls'" & _
                  " ORDER BY N9010_RELEASEDATE DESC"

        objRs = g_objADOCn.Execute(strSQL)

        If objRs.EOF = False Then

            sVersion_E = IIf(IsDBNull(objRs.Fields("N9010_VERSION").Value), "", _
                       objRs.Fields("N9010_VERSION").Value)
            sReleaseDate_E = CDate(objRs.Fields("N9010_RELEASEDATE").Value)

        End If

        objRs.Close()

        NAAP01_N9010_VERSIONTBL_Get = True
        lngErrCode = 0
        strErrMsg = vbNullString

        Exit Function

ErrorHandle:

        NAAP01_N9010_VERSIONTBL_Get = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        ' Errors are ignored from here on so that a failing Close during cleanup cannot re-enter
        ' the handler.
        On Error Resume Next

        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then objRs.Close()

    End Function

    ''' <summary>
    ''' Takes the first row whose N9020_INTROKBN is '0'; with no ORDER BY, which of several
    ''' unapplied rows comes first depends on the database. With no match, every field is reset,
    ''' with an empty app code and a release date of 1900/01/01.
    ''' </summary>
    Public Function NAAP01_N9020_DLHISTORYTBL_Get(ByRef lngErrCode As Integer, ByRef strErrMsg As String, _
                                                  ByRef stuVersionHistory As DLHISTORYTBL) As Boolean

        'ダウンロード履歴テーブルから未適用(適用区分０)のプログラム情報を取得する

        Dim objRs As New ADODB.Recordset

        Dim strSQL As String

        On Error GoTo ErrorHandle

        'SQL文取得
        strSQL = "SELECT * FROM N9020_DLHISTORYTBL" & _
                 " WHERE N9020_INTROKBN = '0'"

        objRs = g_objADOCn.Execute(strSQL)

        If objRs.EOF = False Then

            ' App code and release date are read without a DBNull check; a NULL in either raises
            ' and the function returns False.
            stuVersionHistory.strTblAppKbn = objRs.Fields("N9020_APPKBN").Value
            stuVersionHistory.strTblVersion = IIf(IsDBNull(objRs.Fields("N9020_VERSION").Value), "", _
                           objRs.Fields("N9020_VERSION").Value)
            stuVersionHistory.dtTblReleaseDate = objRs.Fields("N9020_RELEASEDATE").Value
            stuVersionHistory.strTblFileNm = IIf(IsDBNull(objRs.Fields("N9020_FILENM").Value), "", _
                         objRs.Fields("N9020_FILENM").Value)
            stuVersionHistory.strYobi4 = IIf(IsDBNull(objRs.Fields("N9020_YOBI4").Value), "", _
                         objRs.Fields("N9020_YOBI4").Value)
            stuVersionHistory.strYobi5 = IIf(IsDBNull(objRs.Fields("N9020_YOBI5").Value), "", _
                         objRs.Fields("N9020_YOBI5").Value)
        Else
            stuVersionHistory.strTblAppKbn = ""
            stuVersionHistory.strTblVersion = ""
            stuVersionHistory.dtTblReleaseDate = #1900/01/01#
            stuVersionHistory.strTblFileNm = ""
            stuVersionHistory.strYobi4 = ""
            stuVersionHistory.strYobi5 = ""
        End If

        objRs.Close()

        NAAP01_N9020_DLHISTORYTBL_Get = True
        lngErrCode = 0
        strErrMsg = vbNullString

        Exit Function

ErrorHandle:

        NAAP01_N9020_DLHISTORYTBL_Get = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        On Error Resume Next

        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then objRs.Close()

    End Function

    ''' <summary>
    ''' Returns the version of the newest release for one app code. It gives "0.0.0" when the code
    ''' has no rows and "" when the newest row's version is NULL.
    ''' </summary>
    Public Function NAAP01_N9020_New_Version_Get(ByVal strAppKbn As String, ByRef strVersion As String, _
                                                 ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        'ダウンロード履歴テーブルから引数にセットされた適用区分の中で最新バージョンを取得する

        Dim objRs As New ADODB.Recordset

        Dim strSQL As String

        On Error GoTo ErrorHandle

        'SQL文取得
        strSQL = "SELECT * FROM N9020_DLHISTORYTBL" & _
                 " WHERE N9020_APPKBN = '" & Replace(strAppKbn, "'", "''") & "'" & _
                " ORDER BY N9020_RELEASEDATE DESC;"

        ' Single quotes in the app code were doubled above so the value stays one SQL string
        ' literal.
        objRs = g_objADOCn.Execute(strSQL)

        If objRs.EOF = False Then

            strVersion = IIf(IsDBNull(objRs.Fields("N9020_VERSION").Value), "", _
                       objRs.Fields("N9020_VERSION").Value)

        Else
            strVersion = "0.0.0"
        End If

        objRs.Close()

        NAAP01_N9020_New_Version_Get = True
        lngErrCode = 0
        strErrMsg = vbNullString

        Exit Function

ErrorHandle:

        NAAP01_N9020_New_Version_Get = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        On Error Resume Next

        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then objRs.Close()

    End Function

    ''' <summary>
    ''' Sets N9020_INTROKBN to "1" on the row found by version, app code and release date, so that
    ''' the unapplied query no longer returns it. The edit and its commit happen inside a
    ''' transaction begun at the start.
    ''' </summary>
    Public Function NAAP01_N9020_INTROKBN_Update(ByRef stuVersionHistory As DLHISTORYTBL, _
                             ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        'ダウンロード履歴テーブル(N9020_DLHISTORYTBL)の処理区分を「１」更新をする

        Dim objRs As New ADODB.Recordset

        Dim strSQL As String

        On Error GoTo ErrorHandle

        g_objADOCn.BeginTrans()

        'SQL文取得
        strSQL = "SELECT * FROM N9020_DLHISTORYTBL" & _
                 " WHERE N9020_VERSION = '" & Replace(stuVersionHistory.strTblVersion, "'", "''") & "'" & _
                 " AND N9020_APPKBN = '" & Replace(stuVersionHistory.strTblAppKbn, "'", "''") & "'" & _
                 " AND N9020_RELEASEDATE = #" & stuVersionHistory.dtTblReleaseDate & "#"

        ' A keyset cursor with pessimistic locking lets the row be updated through the recordset.
        ' Only the first matching row is changed.
        objRs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        ' With no matching row, the function returns error code -1 with a key-not-found message
        ' and rolls back; DENSO_START treats this as fatal.
        If objRs.EOF = False Then

            objRs.Fields("N9020_INTROKBN").Value = "1"
            ' The change time is stamped with the local clock of this machine.
            objRs.Fields("N9020_SYSUPDDATE").Value = Now
            objRs.Update()
            g_objADOCn.CommitTrans()

            NAAP01_N9020_INTROKBN_Update = True
            lngErrCode = 0
            strErrMsg = vbNullString

        Else

            '１レコードも更新されなかった場合のエラーハンドリング
            lngErrCode = -1
            strErrMsg = "ダウンロード履歴(N9020_DLHISTORYTBL)テーブルにキーが存在しません。"
            NAAP01_N9020_INTROKBN_Update = False
            g_objADOCn.RollbackTrans()
        End If

        ' Closing happens after the transaction has already been committed or rolled back.
        objRs.Close()

        Exit Function

ErrorHandle:

        NAAP01_N9020_INTROKBN_Update = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        On Error Resume Next

        ' CancelUpdate discards any pending edit before closing, and because errors are ignored
        ' here the rollback is still attempted if either call fails.
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.CancelUpdate()
            objRs.Close()
        End If
        g_objADOCn.RollbackTrans()

    End Function

    ''' <summary>
    ''' Same pattern as the INTROKBN update, but the row is keyed only by app code and release date
    ''' and N9020_YOBI4 is set to "1". When several rows share that pair, only the first one the
    ''' cursor returns is changed.
    ''' </summary>
    Public Function NAAP01_N9020_YOBI4_Update(ByVal strAppKbn As String, ByVal dteRelDate As Date, _
                       ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        'ダウンロード履歴テーブル(N9020_DLHISTORYTBL)の予備4を「１」に更新をする

        Dim objRs As New ADODB.Recordset

        Dim strSQL As String

        On Error GoTo ErrorHandle

        g_objADOCn.BeginTrans()

        'SQL文取得
        strSQL = "SELECT * FROM N9020_DLHISTORYTBL" & _
                " WHERE N9020_APPKBN = '" & Replace(strAppKbn, "'", "''") & "'" & _
                " AND N9020_RELEASEDATE = #" & dteRelDate & "#"

        ' Keyset cursor with pessimistic locking, as in the INTROKBN update, so the field can be
        ' written back through the recordset.
        objRs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        If objRs.EOF = False Then

            objRs.Fields("N9020_YOBI4").Value = "1"
            objRs.Fields("N9020_SYSUPDDATE").Value = Now
            objRs.Update()
            g_objADOCn.CommitTrans()

            NAAP01_N9020_YOBI4_Update = True
            lngErrCode = 0
            strErrMsg = vbNullString

        Else

            '１レコードも更新されなかった場合のエラーハンドリング
            lngErrCode = -1
            strErrMsg = "ダウンロード履歴(N9020_DLHISTORYTBL)テーブルにキーが存在しません。"
            NAAP01_N9020_YOBI4_Update = False
            g_objADOCn.RollbackTrans()
        End If

        objRs.Close()

        Exit Function

ErrorHandle:

        NAAP01_N9020_YOBI4_Update = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        On Error Resume Next

        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.CancelUpdate()
            objRs.Close()
        End If
        g_objADOCn.RollbackTrans()

    End Function
    ''' <summary>
    ''' Deletes every row that matches both app code and release date. Zero matching rows still
    ''' counts as success.
    ''' </summary>
    Public Function NAAP01_N9020_Delete(ByVal strAppKbn As String, ByVal dteRelDate As Date, _
                        ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        'ダウンロード履歴テーブル(N9020_DLHISTORYTBL)から引数のキーを持つレコードを削除を行う

        Dim objRs As New ADODB.Recordset

        Dim strSQL As String

        On Error GoTo ErrorHandle

        g_objADOCn.BeginTrans()

        'SQL文取得
        strSQL = "DELETE FROM N9020_DLHISTORYTBL" & _
                " WHERE N9020_APPKBN = '" & Replace(strAppKbn, "'", "''") & "'" & _
                " AND N9020_RELEASEDATE = #" & dteRelDate & "#"

        ' The DELETE runs inside the transaction begun above and is committed on the next line.
        objRs = g_objADOCn.Execute(strSQL)

        g_objADOCn.CommitTrans()

        NAAP01_N9020_Delete = True
        lngErrCode = 0
        strErrMsg = ""

        Exit Function

' Unlike the other helpers, this handler does not switch to On Error Resume Next before rolling
' back.
ErrorHandle:

        NAAP01_N9020_Delete = False
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        g_objADOCn.RollbackTrans()

    End Function

End Module

' Reads, writes and lists rows of the user table N2010_USERIDTBL through the shared ADO connection
' g_objADOCn, which has to be open before any of these functions runs. The single-row reader
' returns each column through ByRef parameters and substitutes defaults for NULL columns. The full
' reader instead fills the shared array g_UserIdTbl in user-ID order. The writer adds, updates or
' deletes one user's row inside a transaction, choosing the action from the shared switch
' g_lngNAAG91_SW, which the caller sets beforehand. All three functions report problems through
' lngErrCode and strErrMsg, and Option Strict Off lets Object field values be assigned straight to
' String and Integer variables.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module NAAP01

    '共通整数値格納域


    '   機能      : Ｎ番号管理テーブル（N2010_USERIDTBL）からレコードを取得する
    '   引数      : strUserID                 IN      ユーザＩＤ
    '             : strUserPassword           OUT     ユーザパスワード
    '             : strEntryName              OUT     エントリー表示名
    '             : strSmtpServer             OUT     SMTPサーバー
    '             : strPop3Server             OUT     POP3サーバー
    '             : strKUserName              OUT     ユーザー名（K)
    '             : strKDomain                OUT     ドメイン名（K)
    '             : strNUserName              OUT     ユーザー名（N)
    '             : strNDomain                OUT     ドメイン名（N)
    '             : lngUseEncSW               OUT     暗号化使用フラグ
    '             : strEncPassword            OUT     暗号化パスワード
    '             : lngErrCode                OUT     エラーコード
    '             : strErrMsg                 OUT     エラーメッセージ
    '   戻り値    : True:正常終了， False:異常終了

    Public Function NAAP01_N2010_UserName_Get(ByVal strUserID As String, ByRef strUserPassword As String, ByRef strEntryName As String, ByRef strSmtpServer As String, ByRef strPop3Server As String, ByRef strKUserName As String, ByRef strKDomain As String, ByRef strNUserName As String, ByRef strNDomain As String, ByRef lngUseEncSW As Integer, ByRef strEncPassword As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String, ByRef strConnType As String, ByRef strUseAutoRCV As String, ByRef strAutoRcvTerm As Integer, ByRef strLogonRcv As String, ByRef lngSmtpPortNo As Integer, ByRef lngPopPortNo As Integer, ByRef strConnInfoChange As String, ByRef strConnIpAddr As String) As Boolean

        ' Looks up one user row by ID and returns its columns through the ByRef parameters; the
        ' result is True only when a row was found and read without error. The recordset is
        ' created up front so the error trap can test its State and close it.
        Dim objRs As New ADODB.Recordset
        Const THIS_FUNC_NAME As String = "NAAP01_N2010_UserName_Get"

        ' Any ADO or conversion error from here on jumps to Err_Renamed, which fills the error
        ' outputs instead of raising the error to the caller.
        On Error GoTo Err_Renamed

        'Ｎ番号管理テーブルレコード抽出ＳＱＬ作成
        Dim strSQL As String
        ' Single quotes in the ID are doubled so the value stays one SQL literal; for example,
        ' ab'c becomes 'ab''c'.
        strSQL = "SELECT * FROM N2010_USERIDTBL " & "WHERE N2010_USERID='" & Replace(strUserID, "'", "''") & "'"

        'レコードセット取得
        objRs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)


        ' A match exists when the recordset is not at EOF right after opening, and only the
        ' current (first) row is read. Columns wrapped in IIf(IsDBNull(...)) take a default when
        ' NULL: an empty string for text, 0 for the encryption flag and receive interval, 25 for
        ' the SMTP port and 110 for the POP3 port. IIf evaluates both arms, so each of those
        ' fields is read twice. The connection type is not read from the table but is always set
        ' to "1".
        If Not objRs.EOF Then

            'ユーザパスワード取得
            strUserPassword = objRs.Fields("N2010_USERPASSWORD").Value

            'エントリー表示名取得
            strEntryName = VB.IIf(IsDBNull(objRs.Fields("N2010_ENTRYNAME").Value), "", objRs.Fields("N2010_ENTRYNAME").Value)

            'SMTPサーバー取得
            strSmtpServer = objRs.Fields("N2010_SMTPSERVER").Value

            'POP3サーバー取得
            strPop3Server = objRs.Fields("N2010_POP3SERVER").Value

            'ユーザー名（K)取得
            strKUserName = objRs.Fields("N2010_K_USERNAME").Value

            'ドメイン名（K)取得
            strKDomain = objRs.Fields("N2010_K_DOMAIN").Value

            'ユーザー名（N)取得
            strNUserName = VB.IIf(IsDBNull(objRs.Fields("N2010_N_USERNAME").Value), "", objRs.Fields("N2010_N_USERNAME").Value)

            'ドメイン名（N)取得
            strNDomain = VB.IIf(IsDBNull(objRs.Fields("N2010_N_DOMAIN").Value), "", objRs.Fields("N2010_N_DOMAIN").Value)

            '暗号化使用フラグ取得
            lngUseEncSW = VB.IIf(IsDBNull(objRs.Fields("N2010_USEENCSW").Value), 0, objRs.Fields("N2010_USEENCSW").Value)

            '暗号化パスワード取得
            strEncPassword = VB.IIf(IsDBNull(objRs.Fields("N2010_ENCPASSWORD").Value), "", objRs.Fields("N2010_ENCPASSWORD").Value)

            '接続タイプ取得
            strConnType = "1"

            '自動受信利用取得
            strUseAutoRCV = VB.IIf(IsDBNull(objRs.Fields("N2010_USEAUTORCV").Value), "", objRs.Fields("N2010_USEAUTORCV").Value)

            '自動受信間隔取得
            strAutoRcvTerm = VB.IIf(IsDBNull(objRs.Fields("N2010_AUTORCVTERM").Value), 0, objRs.Fields("N2010_AUTORCVTERM").Value)

            '接続時受信取得
            strLogonRcv = VB.IIf(IsDBNull(objRs.Fields("N2010_LOGONRCV").Value), "", objRs.Fields("N2010_LOGONRCV").Value)

            'SMTPポート番号取得
            lngSmtpPortNo = VB.IIf(IsDBNull(objRs.Fields("N2010_SMTPPORTNO").Value), 25, objRs.Fields("N2010_SMTPPORTNO").Value)

            'POP3ポート番号取得
            lngPopPortNo = VB.IIf(IsDBNull(objRs.Fields("N2010_POP3PORTNO").Value), 110, objRs.Fields("N2010_POP3PORTNO").Value)

            '接続情報の変更を取得
            strConnInfoChange = VB.IIf(IsDBNull(objRs.Fields("N2010_CONNINFOCHANGE").Value), "", objRs.Fields("N2010_CONNINFOCHANGE").Value)

            '接続情報ＩＰアドレスを取得
            strConnIpAddr = VB.IIf(IsDBNull(objRs.Fields("N2010_CONNIPADDR").Value), "", objRs.Fields("N2010_CONNIPADDR").Value)


            ' On success the error outputs are reset, so a caller reusing variables from an
            ' earlier failed call sees code 0 and a Nothing message.
            lngErrCode = 0
            strErrMsg = Nothing
            NAAP01_N2010_UserName_Get = True

        Else

            ' A missing user is reported with the code -1 and a fixed message rather than as a
            ' trapped error, and the row outputs are left as the caller passed them.
            lngErrCode = -1
            strErrMsg = "指定ユーザ名のレコードが存在しない"
            NAAP01_N2010_UserName_Get = False
        End If

        'レコードセットを閉じる
        objRs.Close()

        ' Keeps the normal path from falling through into the error trap below.
        Exit Function

        'エラートラップ
Err_Renamed:


        ' Err still holds the failing call's number and text here, so they are copied before the
        ' On Error statement below resets Err.
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        NAAP01_N2010_UserName_Get = False

        ' From here on errors are ignored, so a failure while closing cannot re-enter the trap or
        ' overwrite the recorded error.
        On Error Resume Next

        'レコードセットのクローズ
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ' Closes only if Open succeeded; if the error came from Open itself, the recordset is
            ' still closed and Close would fail.
            objRs.Close()
        End If

    End Function


    '   機能      : Ｎ番号管理テーブル（N2010_USERIDTBL）のレコードを変更する
    '   引数      : strUserID                 IN      ユーザＩＤ
    '             : strUserPassword           IN      ユーザパスワード
    '             : strEntryName              IN      エントリー表示名
    '             : strSmtpServer             IN      SMTPサーバー
    '             : strPop3Server             IN      POP3サーバー
    '             : strKUserName              IN      ユーザー名（K)
    '             : strKDomain                IN      ドメイン名（K)
    '             : strNUserName              IN      ユーザー名（N)
    '             : strNDomain                IN      ドメイン名（N)
    '             : lngUseEncSW               IN      暗号化使用フラグ
    '             : strEncPassword            IN      暗号化パスワード
    '             : lngErrCode                OUT     エラーコード
    '             : strErrMsg                 OUT     エラーメッセージ
    '   戻り値    : True:正常終了， False:異常終了

    Public Function NAAP01_N2010_UserName_Update(ByVal strUserID As String, ByVal strUserPassword As String, ByVal strEntryName As String, ByVal strSmtpServer As String, ByVal strPop3Server As String, ByVal strKUserName As String, ByVal strKDomain As String, ByVal strNUserName As String, ByVal strNDomain As String, ByVal lngUseEncSW As Integer, ByVal strEncPassword As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String, ByRef strConnType As String, ByRef strUseAutoRCV As String, ByRef lngAutoRcvTerm As Integer, ByRef strLogonRcv As String, ByRef strSmtpPortNo As String, ByRef strPopPortNo As String, ByRef strConnInfoChange As String, ByRef strConnIpAddr As String) As Boolean

        ' Adds, updates or deletes the row for strUserID by g_lngNAAG91_SW: 1 adds when no row
        ' exists, 2 overwrites an existing row, and 3 deletes it. Any other switch and row
        ' combination writes nothing and sets lngErrCode to -1 with a message, yet the transaction
        ' is still committed and True is returned. Callers must therefore check lngErrCode as well
        ' as the result; for example, switch 1 for an ID already present yields True with code -1.
        Dim objRs As New ADODB.Recordset
        Const THIS_FUNC_NAME As String = "NAAP01_N2010_UserName_Update"

        On Error GoTo Err_Renamed

        ' The outputs are cleared first because the branches below set them only in the mismatch
        ' cases.
        lngErrCode = 0
        strErrMsg = Nothing

        'Ｎ番号管理テーブルレコード抽出ＳＱＬ作成
        Dim strSQL As String
        ' The row is opened with a keyset cursor and pessimistic lock after BeginTrans, so the
        ' lock and the later Update or Delete belong to the transaction that is committed or
        ' rolled back below.
        strSQL = "SELECT * FROM N2010_USERIDTBL " & "WHERE N2010_USERID='" & Replace(strUserID, "'", "''") & "';"

        'トランザクション開始
        g_objADOCn.BeginTrans()

        'レコードセット取得
        objRs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        ' 取得できたレコードにより、追加・変更・削除を行う
        If Not objRs.EOF Then
            ' Positions on the matching row so that Update or Delete acts on it.
            Call objRs.MoveFirst()

            ' For connection type "1" the entry name stored becomes a full-width space;
            ' strEntryName is ByVal, so the caller's value is unchanged. For any other type the
            ' auto-receive and connection-info values are blanked, and because those parameters
            ' are ByRef, the caller's variables are cleared too.
            If strConnType = "1" Then
                strEntryName = "　"
            Else
                ' These cleared values (Nothing for the strings, 0 for the interval) are what the
                ' update branch stores; the delete branch does not use them.
                strUseAutoRCV = Nothing
                lngAutoRcvTerm = 0
                strLogonRcv = Nothing
                strConnInfoChange = Nothing
                strConnIpAddr = Nothing
            End If

            ' 追加対象のユーザがすでに存在していた場合。
            If g_lngNAAG91_SW = 2 Then

                'パスワード
                objRs.Fields("N2010_USERPASSWORD").Value = strUserPassword
                'エントリ表示名称
                objRs.Fields("N2010_ENTRYNAME").Value = strEntryName
                'SMTPサーバー
                objRs.Fields("N2010_SMTPSERVER").Value = strSmtpServer
                'POP3サーバー
                objRs.Fields("N2010_POP3SERVER").Value = strPop3Server
                'ユーザー名(新)
                objRs.Fields("N2010_K_USERNAME").Value = strKUserName
                'ドメイン名(新)
                objRs.Fields("N2010_K_DOMAIN").Value = strKDomain
                'ユーザー名(アップグレード)
                objRs.Fields("N2010_N_USERNAME").Value = strNUserName
                'ドメイン名(アップグレード)
                objRs.Fields("N2010_N_DOMAIN").Value = strNDomain
                '暗号化使用フラグ
                objRs.Fields("N2010_USEENCSW").Value = lngUseEncSW
                '暗号化パスワード
                objRs.Fields("N2010_ENCPASSWORD").Value = strEncPassword
                'システム更新年月日
                objRs.Fields("N2010_SYSUPDDATE").Value = Now


                'ADD START 2010/3/16
                '接続タイプ
                objRs.Fields("N2010_CONNTYPE").Value = strConnType
                '自動受信利用
                objRs.Fields("N2010_USEAUTORCV").Value = strUseAutoRCV
                '自動受信間隔
                objRs.Fields("N2010_AUTORCVTERM").Value = lngAutoRcvTerm
                '接続時受信
                objRs.Fields("N2010_LOGONRCV").Value = strLogonRcv

                'SMTP PORT 番号
                objRs.Fields("N2010_SMTPPORTNO").Value = strSmtpPortNo
                'POP3 PORT 番号
                objRs.Fields("N2010_POP3PORTNO").Value = strPopPortNo

                '接続情報の変更を取得
                objRs.Fields("N2010_CONNINFOCHANGE").Value = strConnInfoChange

                '接続情報ＩＰアドレスを取得
                objRs.Fields("N2010_CONNIPADDR").Value = strConnIpAddr
                'ADD END 2010/3/16


                Call objRs.Update()

            ElseIf g_lngNAAG91_SW = 3 Then

                ' 対象のユーザがすでに存在していた場合。
                Call objRs.Delete(ADODB.AffectEnum.adAffectCurrent)

            Else

                ' The row exists but the switch is neither 2 nor 3, for example 1 (add) for an ID
                ' already present, so nothing is written.
                lngErrCode = -1
                strErrMsg = "レコードが存在するのに追加しようとしています。"

            End If

        Else

            ' 取得できなかったレコードを追加する場合
            If g_lngNAAG91_SW = 1 Then

                ' Applies the same connection-type adjustment as for an existing row, because this
                ' branch writes the same columns for a new row.
                If strConnType = "1" Then
                    strEntryName = "　"
                Else
                    strUseAutoRCV = Nothing
                    lngAutoRcvTerm = 0
                    strLogonRcv = Nothing
                    strConnInfoChange = Nothing
                    strConnIpAddr = Nothing
                End If

                ' Starts a new row. Unlike the update path, it also sets the user ID, the system
                ' user ID from NAA_SYSUSERID, the registration date and the dummy column, with
                ' each date taken from its own Now call.
                Call objRs.AddNew()

                'ユーザID
                objRs.Fields("N2010_USERID").Value = strUserID
                'パスワード
                objRs.Fields("N2010_USERPASSWORD").Value = strUserPassword
                'エントリ表示名称
                objRs.Fields("N2010_ENTRYNAME").Value = strEntryName
                'SMTPサーバー
                objRs.Fields("N2010_SMTPSERVER").Value = strSmtpServer
                'POP3サーバー
                objRs.Fields("N2010_POP3SERVER").Value = strPop3Server
                'ユーザー名(新)
                objRs.Fields("N2010_K_USERNAME").Value = strKUserName
                'ドメイン名(新)
                objRs.Fields("N2010_K_DOMAIN").Value = strKDomain
                'ユーザー名(アップグレード)
                objRs.Fields("N2010_N_USERNAME").Value = strNUserName
                'ドメイン名(アップグレード)
                objRs.Fields("N2010_N_DOMAIN").Value = strNDomain
                '暗号化使用フラグ
                objRs.Fields("N2010_USEENCSW").Value = lngUseEncSW
                '暗号化パスワード
                objRs.Fields("N2010_ENCPASSWORD").Value = strEncPassword

                'システムユーザID
                objRs.Fields("N2010_SYSUSERID").Value = NAA_SYSUSERID
                'システム登録年月日
                objRs.Fields("N2010_SYSREGDATE").Value = Now
                'システム更新年月日
                objRs.Fields("N2010_SYSUPDDATE").Value = Now
                'ダミー
                objRs.Fields("N2010_DUMMY").Value = ""


                'ADD START 2010/3/16
                '接続タイプ
                objRs.Fields("N2010_CONNTYPE").Value = strConnType
                '自動受信利用
                objRs.Fields("N2010_USEAUTORCV").Value = strUseAutoRCV
                '自動受信間隔
                objRs.Fields("N2010_AUTORCVTERM").Value = lngAutoRcvTerm
                '接続時受信
                objRs.Fields("N2010_LOGONRCV").Value = strLogonRcv

                'SMTP PORT 番号
                objRs.Fields("N2010_SMTPPORTNO").Value = strSmtpPortNo
                'POP3 PORT 番号
                objRs.Fields("N2010_POP3PORTNO").Value = strPopPortNo

                '接続情報の変更を取得
                objRs.Fields("N2010_CONNINFOCHANGE").Value = strConnInfoChange

                '接続情報ＩＰアドレスを取得
                objRs.Fields("N2010_CONNIPADDR").Value = strConnIpAddr
                'ADD END 2010/3/16


                Call objRs.Update()
            Else
                ' No row exists and the switch is not 1, for example 2 or 3 for an unknown ID, so
                ' nothing is changed and code -1 is set.
                lngErrCode = -1
                strErrMsg = "レコードが存在しません。"
            End If
        End If

        'トランザクション終了
        g_objADOCn.CommitTrans()


        'レコードセットを閉じる
        objRs.Close()

        ' Reached after the commit on every path that raised no error, including the -1 cases
        ' above.
        NAAP01_N2010_UserName_Update = True

        Exit Function

        'エラートラップ
Err_Renamed:

        ' Copied before the On Error statement below resets Err.
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        NAAP01_N2010_UserName_Update = False

        ' Errors are ignored from here so that both the rollback and the close run. Because
        ' BeginTrans ran before the recordset was opened, the rollback discards any pending
        ' AddNew, Update or Delete.
        On Error Resume Next

        'ロールバック
        g_objADOCn.RollbackTrans()

        'レコードセットのクローズ
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ' Closes only if Open succeeded, as in the reader.
            objRs.Close()
        End If

    End Function

    '   機能      : Ｎ番号管理テーブル（N2010_USERIDTBL）からレコードを取得する
    '   引数      : lngErrCode        : OUT       エラーコード
    '             : strErrMsg         : OUT       エラーメッセージ
    '   戻り値    : True:正常終了， False:異常終了

    Public Function NAAP01_N2010_UserID_Get(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Loads every row of the table into the shared array g_UserIdTbl, one element per row from
        ' index 0. It uses the same NULL defaults as the single-row reader, with the connection
        ' type fixed at "1".
        Dim objRs As New ADODB.Recordset
        Const THIS_FUNC_NAME As String = "NAAP01_N2010_UserID_Get"

        On Error GoTo Err_Renamed

        'Ｎ番号管理テーブルレコード抽出ＳＱＬ作成
        Dim strSQL As String
        strSQL = "SELECT * FROM N2010_USERIDTBL "
        ' Ordering by user ID makes the array index follow ID order.
        strSQL = strSQL & "ORDER BY N2010_USERID"

        'レコードセット取得
        objRs = g_objADOCn.Execute(strSQL)

        ' Serves as the next index to fill and, after the loop, as the number of rows read.
        Dim lngRecCount As Integer = 0

        ' The shared array is reset only after Execute succeeds, so a failing query leaves the
        ' previous contents intact. With no rows, the array keeps one element with default field
        ' values, so UBound is 0 both for an empty table and for a single row.
        ReDim g_UserIdTbl(lngRecCount)

        Do Until objRs.EOF
            ' Grows the array by one element per row and keeps the earlier ones, so three rows
            ' give bounds 0, 1, 2. The first pass redimensions to 0 again, which changes nothing.
            ReDim Preserve g_UserIdTbl(lngRecCount)

            'ユーザー表示　ユーザーID 取得
            g_UserIdTbl(lngRecCount).strTblUserID = objRs.Fields("N2010_USERID").Value

            'ユーザーパスワード
            g_UserIdTbl(lngRecCount).strTblUserPassword = objRs.Fields("N2010_USERPASSWORD").Value

            'エントリー表示名
            g_UserIdTbl(lngRecCount).strTblEntryName = VB.IIf(IsDBNull(objRs.Fields("N2010_ENTRYNAME").Value), "", objRs.Fields("N2010_ENTRYNAME").Value)

            'SMTPサーバー
            g_UserIdTbl(lngRecCount).strTblSmtpServer = objRs.Fields("N2010_SMTPSERVER").Value

            'POP3サーバー
            g_UserIdTbl(lngRecCount).strTblPop3Server = objRs.Fields("N2010_POP3SERVER").Value

            'ユーザー名（K)
            g_UserIdTbl(lngRecCount).strTblKUserName = objRs.Fields("N2010_K_USERNAME").Value

            'ドメイン名（K)
            g_UserIdTbl(lngRecCount).strTblKDomain = objRs.Fields("N2010_K_DOMAIN").Value

            'ユーザー名（N/アップグレード）
            g_UserIdTbl(lngRecCount).strTblNUserName = VB.IIf(IsDBNull(objRs.Fields("N2010_N_USERNAME").Value), "", objRs.Fields("N2010_N_USERNAME").Value)

            'ドメイン名（N/アップグレード）
            g_UserIdTbl(lngRecCount).strTblNDomain = VB.IIf(IsDBNull(objRs.Fields("N2010_N_DOMAIN").Value), "", objRs.Fields("N2010_N_DOMAIN").Value)

            'ユーザー名（K)
            g_UserIdTbl(lngRecCount).strTblKUserName = objRs.Fields("N2010_K_USERNAME").Value

            'ドメイン名（K)
            g_UserIdTbl(lngRecCount).strTblKDomain = objRs.Fields("N2010_K_DOMAIN").Value

            '暗号化使用フラグ
            g_UserIdTbl(lngRecCount).lngTblEncSW = VB.IIf(IsDBNull(objRs.Fields("N2010_USEENCSW").Value), 0, objRs.Fields("N2010_USEENCSW").Value)

            '暗号化パスワード
            g_UserIdTbl(lngRecCount).strTblEncPassword = VB.IIf(IsDBNull(objRs.Fields("N2010_ENCPASSWORD").Value), "", objRs.Fields("N2010_ENCPASSWORD").Value)

            'Add Start 2010/3/16
            g_UserIdTbl(lngRecCount).strConnType = "1"
            ' NULL text columns become empty strings and a NULL interval becomes 0, matching the
            ' single-row reader.
            g_UserIdTbl(lngRecCount).strUseAutoRcv = VB.IIf(IsDBNull(objRs.Fields("N2010_USEAUTORCV").Value), "", objRs.Fields("N2010_USEAUTORCV").Value)
            g_UserIdTbl(lngRecCount).lngAutoRcvTerm = VB.IIf(IsDBNull(objRs.Fields("N2010_AUTORCVTERM").Value), 0, objRs.Fields("N2010_AUTORCVTERM").Value)
            g_UserIdTbl(lngRecCount).strLogonRcv = VB.IIf(IsDBNull(objRs.Fields("N2010_LOGONRCV").Value), "", objRs.Fields("N2010_LOGONRCV").Value)
            ' A NULL SMTP port defaults to 25 and a NULL POP3 port to 110, the same defaults the
            ' single-row reader uses.
            g_UserIdTbl(lngRecCount).lngSmtpPortNo = VB.IIf(IsDBNull(objRs.Fields("N2010_SMTPPORTNO").Value), 25, objRs.Fields("N2010_SMTPPORTNO").Value)
            g_UserIdTbl(lngRecCount).lngPopPortNo = VB.IIf(IsDBNull(objRs.Fields("N2010_POP3PORTNO").Value), 110, objRs.Fields("N2010_POP3PORTNO").Value)
            g_UserIdTbl(lngRecCount).strConnInfoChange = VB.IIf(IsDBNull(objRs.Fields("N2010_CONNINFOCHANGE").Value), "", objRs.Fields("N2010_CONNINFOCHANGE").Value)
            g_UserIdTbl(lngRecCount).strConnIpAddr = VB.IIf(IsDBNull(objRs.Fields("N2010_CONNIPADDR").Value), "", objRs.Fields("N2010_CONNIPADDR").Value)
            'Add End 2010/3/16
            lngRecCount = lngRecCount + 1
            ' Without advancing here, EOF would never be reached and the loop would not end.
            Call objRs.MoveNext()
        Loop

        'レコードセットを閉じる
        objRs.Close()

        ' Success clears the error outputs, as in the single-row reader.
        lngErrCode = 0
        strErrMsg = Nothing
        NAAP01_N2010_UserID_Get = True

        Exit Function

        'エラートラップ
Err_Renamed:

        ' On error, g_UserIdTbl keeps the elements filled before the failing row, so its contents
        ' cannot be taken as complete when False is returned.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        NAAP01_N2010_UserID_Get = False

        ' Errors are ignored from here so a failed close cannot re-enter the trap.
        On Error Resume Next

        'レコードセットのクローズ
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            ' Closes only if the recordset is still open, which it is not when Execute itself
            ' failed.
            objRs.Close()
        End If

    End Function
End Module

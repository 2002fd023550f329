' Validates the mail connection settings a user enters, clears received-mail work folders, rotates
' backups of the application's database file and compacts it, keeps the next folder sequence
' number in table N1010_KAKUNOTBL, checks file names for forbidden characters, and lists encrypted
' attachment files. Most functions report through ByRef lngErrCode and strErrMsg. They set 0 and
' an empty message and return True on success, and an On Error handler copies Err.Number and
' Err.Description into them. Work folders named R_ or S_ plus a day string plus a four-digit
' sequence link the folder deletion, numbering and encrypted-file scan. The numbering and scan
' also use module-level state: g_objADOCn for the transaction, and g_strOwnNo, g_strAESFlag and
' g_EncFileTbl for the file scan.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Scripting
Imports Dart.Mail
Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Data.SqlClient

Partial Module NAAP01

    'AES機能追加

    '/************************************************************************************************/
    '/* 関数名      :入力チェック関数 NAAP01_InputCheck_Proc                                       　*/
    '/* 機能        :入力チェックを行う                                                            　*/
    '/* 返り値      :True or False                                                                 　*/
    '/* 機能説明    :                                                                              　*/
    '/*                                                                                            　*/
    '/* 備考        :                                                                              　*/
    '/*                                                                                            　*/
    '/* 更新履歴    :                                                                              　*/
    '/* 2002/3/18                                                                                  　*/
    '/* 　　　　　　                                                                               　*/
    '/************************************************************************************************/
    Public Function NAAP01_InputCheck_Proc(ByRef strUserID As String, ByRef strUserPassword As String, _
                                        ByRef strEntryName As String, ByRef strSmtpServer As String, ByRef strPop3Server As String, _
                                        ByRef strKUserName As String, ByRef strKDomain As String, ByRef strNUserName As String, _
                                        ByRef strNDomain As String, ByRef lngUseEncSW As Integer, ByRef strEncPassword As String, _
                                        ByRef lngErrCode As Integer, ByRef strErrMsg As String, ByVal strConnType As String _
                                        , ByVal strUseAutoRCV As String, ByVal strAutoRcvTerm As String, ByVal lngSmtpPortNo As String _
                                        , ByVal lngPopPortNo As String, ByVal strConnInfoChange As String, ByVal strConnIpAddr As String) As Boolean

        ' Checks run in a fixed order and the first failure wins. It sets lngErrCode to -1, puts
        ' its message in strErrMsg and exits, so the return value stays at its default False. The
        ' result is True with code 0 only when every check passes. A runtime error goes to
        ' ErrorHandle instead.
        On Error GoTo ErrorHandle

        If strUserID = "" Then
            lngErrCode = -1
            strErrMsg = "ユーザＩＤが設定されていません。"
            Exit Function
        End If

        ' The first character of the user ID must be one of H, J, K, F, T, S, N, A, B or C. An
        ' empty ID has already been rejected above, so Mid$ always has a character to test here.
        If Mid$(strUserID, 1, 1) <> "H" And Mid$(strUserID, 1, 1) <> "J" And Mid$(strUserID, 1, 1) <> "K" _
            And Mid$(strUserID, 1, 1) <> "F" And Mid$(strUserID, 1, 1) <> "T" And Mid$(strUserID, 1, 1) <> "S" _
            And Mid$(strUserID, 1, 1) <> "N" And Mid$(strUserID, 1, 1) <> "A" And Mid$(strUserID, 1, 1) <> "B" _
            And Mid$(strUserID, 1, 1) <> "C" Then
            lngErrCode = -1
            strErrMsg = "ユーザＩＤの先頭文字に誤りがあります。"
            Exit Function
        End If

        ' For IDs starting with T, S, N, A, B or C, characters 2 to 5 must read "0000". For
        ' example, "T0000" followed by seven more characters passes here, while "T0012..." fails.
        ' IDs starting with H, J, K or F skip this rule.
        If Not (Left(strUserID, 1) <> "T" And Left(strUserID, 1) <> "S" And Left(strUserID, 1) <> "N" _
           And Left(strUserID, 1) <> "A" And Left(strUserID, 1) <> "B") Or Left(strUserID, 1) = "C" Then
            If Mid$(strUserID, 2, 4) <> "0000" Then
                lngErrCode = -1
                strErrMsg = "ユーザＩＤに誤りがあります。"
                Exit Function
            End If
        End If

        ' The length test comes after the prefix tests, so a short ID with a bad prefix gets the
        ' prefix message, not the length message. A valid ID is exactly 12 characters.
        If Len(strUserID) <> 12 Then
            lngErrCode = -1
            strErrMsg = "ユーザＩＤの桁数に誤りがあります。"
            Exit Function
        End If
        ' A character that encodes to more than one byte in Encoding.Default makes the byte count
        ' larger than the character count. This is how full-width input is detected, here and in
        ' the server, address and port checks below.
        If Len(strUserID) <> System.Text.Encoding.Default.GetByteCount(strUserID) Then
            lngErrCode = -1
            strErrMsg = "ユーザＩＤに全角文字が入力されています。"
            Exit Function
        End If


        If strUserPassword = "" Then
            lngErrCode = -1
            strErrMsg = "ユーザパスワードが設定されていません。"
            Exit Function
        End If
        ' The password is limited to 64 characters and has no byte-width check, so unlike the ID
        ' it may contain full-width characters.
        If Len(strUserPassword) > 64 Then
            lngErrCode = -1
            strErrMsg = "ユーザパスワードの桁数に誤りがあります。"
            Exit Function
        End If

        '21.08.05 メール受信サーバー追加----------------------------------------------
        '接続タイプより、エントリー名を入力おこなう必要があるか判定
        If strConnType = "1" Then
            '入力された値の必須チェック
            '定期接続利用する設定かつ、自動応答設定がない場合
            If strUseAutoRCV = "0" And strAutoRcvTerm = "" Then
                lngErrCode = -1
                strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E113").GetMessage
                Exit Function
            End If
            '定期接続利用する設定かつ、自動応答秒数が半角数字でない場合
            If strUseAutoRCV = "0" And (Len(strAutoRcvTerm) <> System.Text.Encoding.Default.GetByteCount(strAutoRcvTerm) _
                OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strAutoRcvTerm, "^[0-9]+$")) Then
                lngErrCode = -1
                strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E115").GetMessage
                Exit Function
            End If
            '定期接続利用する設定かつ、自動応答秒数が１～999でない場合
            If strUseAutoRCV = "0" AndAlso (Convert.ToInt32(strAutoRcvTerm) > 999 Or Convert.ToInt32(strAutoRcvTerm) < 1) Then
                ' Reached for values outside 1 to 999. Example: "0" is below 1, "1000" is above
                ' 999, and "30" passes. The digit check above runs first, so Convert.ToInt32 only
                ' sees digits. A digit string too large for Int32, such as 9999999999, throws and
                ' is reported through ErrorHandle rather than as E114.
                lngErrCode = -1
                strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E114").GetMessage
                Exit Function
            End If

            ' When strConnInfoChange is "0", an IP address is required and may be at most 45
            ' characters. Any other value skips both address tests.
            If String.Equals(strConnInfoChange, "0") And String.Equals(strConnIpAddr, "") Then
                lngErrCode = -1
                strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E119").GetMessage
                Exit Function
            End If
            If String.Equals(strConnInfoChange, "0") And strConnIpAddr.Length > 45 Then
                lngErrCode = -1
                strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E120").GetMessage
                Exit Function
            End If
        Else
            ' For any connection type other than "1", an entry name of 1 to 127 characters is
            ' required instead. In that case the auto-receive and IP address checks of the other
            ' branch are not run.
            If strEntryName = "" Then
                lngErrCode = -1
                strErrMsg = "エントリ名が設定されていません。"
                Exit Function
            End If

            If Len(strEntryName) > 127 Then
                lngErrCode = -1
                strErrMsg = "エントリ名の桁数に誤りがあります。"
                Exit Function
            End If
        End If
        '----------------------------------------------------------------------------------------

        If strSmtpServer = "" Then
            lngErrCode = -1
            strErrMsg = "ＳＭＴＰサーバ名が設定されていません。"
            Exit Function
        End If
        ' SMTP and POP3 server names follow the same three rules: required, at most 64 characters,
        ' and single-byte only.
        If Len(strSmtpServer) > 64 Then
            lngErrCode = -1
            strErrMsg = "ＳＭＴＰサーバ名の桁数に誤りがあります。"
            Exit Function
        End If
        If Len(strSmtpServer) <> System.Text.Encoding.Default.GetByteCount(strSmtpServer) Then
            lngErrCode = -1
            strErrMsg = "ＳＭＴＰサーバ名に全角文字が入力されています。"
            Exit Function
        End If


        ' The POP3 server name gets the same tests as the SMTP name, with its own messages.
        If strPop3Server = "" Then
            lngErrCode = -1
            strErrMsg = "ＰＯＰ３サーバ名が設定されていません。"
            Exit Function
        End If
        If Len(strPop3Server) > 64 Then
            lngErrCode = -1
            strErrMsg = "ＰＯＰ３サーバ名の桁数に誤りがありますす。"
            Exit Function
        End If
        If Len(strPop3Server) <> System.Text.Encoding.Default.GetByteCount(strPop3Server) Then
            lngErrCode = -1
            strErrMsg = "ＰＯＰ３サーバ名に全角文字が入力されています。"
            Exit Function
        End If

        ' The strKUserName/strKDomain address pair is always required: the user name may be up to
        ' 32 single-byte characters and the domain up to 64.
        If strKUserName = "" Then
            lngErrCode = -1
            strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ユーザ名が設定されていません。"
            Exit Function
        End If
        If Len(strKUserName) > 32 Then
            lngErrCode = -1
            strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ユーザ名の桁数に誤りがあります。"
            Exit Function
        End If
        If Len(strKUserName) <> System.Text.Encoding.Default.GetByteCount(strKUserName) Then
            lngErrCode = -1
            strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ユーザ名に全角文字が入力されています。"
            Exit Function
        End If

        If strKDomain = "" Then
            lngErrCode = -1
            strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ドメイン名が設定されていません。"
            Exit Function
        End If
        If Len(strKDomain) > 64 Then
            lngErrCode = -1
            strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ドメイン名の桁数に誤りがあります。"
            Exit Function
        End If
        If Len(strKDomain) <> System.Text.Encoding.Default.GetByteCount(strKDomain) Then
            lngErrCode = -1
            strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ドメイン名に全角文字が入力されています。"
            Exit Function
        End If

        '---20171127---S--- User抹消対応
        If Left(strUserID, 1) <> "A" And Left(strUserID, 1) <> "B" And Left(strUserID, 1) <> "C" Then
            '---20171127---E--- User抹消対応
            If strNUserName = "" Then
                ' This second address pair is validated only for IDs not starting with A, B or C.
                ' For those three prefixes, strNUserName and strNDomain are not checked at all and
                ' may be empty.
                lngErrCode = -1
                strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ユーザ名が設定されていません。"
                Exit Function
            End If
            If Len(strNUserName) > 32 Then
                lngErrCode = -1
                strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ユーザ名の桁数に誤りがあります。"
                Exit Function
            End If
            If Len(strNUserName) <> System.Text.Encoding.Default.GetByteCount(strNUserName) Then
                lngErrCode = -1
                strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ユーザ名に全角文字が入力されています。"
                Exit Function
            End If

            If strNDomain = "" Then
                lngErrCode = -1
                strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ドメイン名が設定されていません。"
                Exit Function
            End If
            If Len(strNDomain) > 64 Then
                lngErrCode = -1
                strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ドメイン名の桁数に誤りがあります。"
                Exit Function
            End If
            If Len(strNDomain) <> System.Text.Encoding.Default.GetByteCount(strNDomain) Then
                lngErrCode = -1
                strErrMsg = "ﾒｰﾙｱﾄﾞﾚｽ ドメイン名に全角文字が入力されています。"
                Exit Function
            End If
        End If

        ' The encryption password is checked only when lngUseEncSW is 1, and must then be 1 to 12
        ' characters. Any other switch value skips both tests.
        If lngUseEncSW = 1 Then
            If strEncPassword = "" Then
                lngErrCode = -1
                strErrMsg = "暗号化パスワードが設定されていません。"
                Exit Function
            End If
            If Len(strEncPassword) > 12 Then
                lngErrCode = -1
                strErrMsg = "暗号化パスワードの桁数に誤りがあります。"
                Exit Function
            End If
        End If

        ' Port numbers arrive as strings despite the lng prefix. Each port must be non-empty,
        ' single-byte, all digits and within 1 to 65535.
        If lngSmtpPortNo = "" Then
            lngErrCode = -1
            strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E116").GetMessage
            Exit Function
        End If
        If Len(lngSmtpPortNo) <> System.Text.Encoding.Default.GetByteCount(lngSmtpPortNo) Then
            lngErrCode = -1
            strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E118").GetMessage
            Exit Function
        End If
        ' When the regex fails, AndAlso stops before Convert.ToInt32, so non-digit text gets E117
        ' without an exception. Leading zeros pass: "08080" converts to 8080. An all-digit value
        ' beyond Int32, such as 99999999999, throws inside Convert.ToInt32 and goes to
        ' ErrorHandle.
        If System.Text.RegularExpressions.Regex.Match(lngSmtpPortNo, "^[0-9]+$").Success = False Or (System.Text.RegularExpressions.Regex.Match(lngSmtpPortNo, "^[0-9]+$").Success = True _
            AndAlso (Convert.ToInt32(lngSmtpPortNo) < 1 Or Convert.ToInt32(lngSmtpPortNo) > 65535)) Then
            lngErrCode = -1
            strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E117").GetMessage
            Exit Function
        End If

        ' The POP3 port repeats the SMTP port checks and uses the same message IDs E116, E118 and
        ' E117.
        If lngPopPortNo = "" Then
            lngErrCode = -1
            strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E116").GetMessage
            Exit Function
        End If
        If Len(lngPopPortNo) <> System.Text.Encoding.Default.GetByteCount(lngPopPortNo) Then
            lngErrCode = -1
            strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E118").GetMessage
            Exit Function
        End If
        If System.Text.RegularExpressions.Regex.Match(lngPopPortNo, "^[0-9]+$").Success = False Or (System.Text.RegularExpressions.Regex.Match(lngPopPortNo, "^[0-9]+$").Success = True _
            AndAlso (Convert.ToInt32(lngPopPortNo) < 1 Or Convert.ToInt32(lngPopPortNo) > 65535)) Then
            lngErrCode = -1
            strErrMsg = NAA_UIMessageResource.GetInstance.GetUIMessage("E117").GetMessage
            Exit Function
        End If

        lngErrCode = 0
        strErrMsg = vbNullString
        NAAP01_InputCheck_Proc = True

        Exit Function

' A runtime error returns False with the error's own number in lngErrCode, which differs from the
' -1 set by validation failures.
ErrorHandle:
        lngErrCode = Err.Number()
        strErrMsg = Err.Description()
        Exit Function

    End Function


    '/************************************************************************************************/
    '/* 関数名      :受信作業フォルダ削除関数 NAAP01_ReceiveFolder_Delete                           　*/
    '/* 機能        :確定通番以上の受信フォルダを削除する                                 　　　　　   　*/
    '/* 返り値      :True or False                                                                 　*/
    '/* 機能説明    :                                                                              　*/
    '/*                                                                                            　*/
    '/* 備考        :                                                                              　*/
    '/*                                                                                            　*/
    '/* 更新履歴    :                                                                              　*/
    '/* 　2002/3/29                                                                                　*/
    '/*  超大型機能　：ADOエラートラップ追加                                                       　*/
    '/************************************************************************************************/
    Public Function NAAP01_ReceiveFolder_Delete(ByRef strRcvPath As String _
                             , ByRef strKakuDay As String, ByRef lngKakuSeq As Integer _
                             , ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim objFileSys As New Scripting.FileSystemObject

        Dim strDirName As String
        Dim lngFolSeq As Integer

        ' Deletes every entry under strRcvPath named R_ plus strKakuDay plus a sequence at or
        ' above lngKakuSeq, clearing that number and everything after it for the day. Example:
        ' with lngKakuSeq 5, sequences 0003 and 0004 stay, while 0005 and 0007 are deleted with
        ' their contents.
        On Error GoTo ErrorHandle

        ' Dir with vbDirectory returns ordinary files matching the pattern as well as folders, and
        ' each match goes through the same sequence test.
        strDirName = Dir(strRcvPath & "\R_" & strKakuDay & "*", vbDirectory)
        Do While strDirName <> ""
            ' Characters 9 to 12 hold the sequence when strKakuDay is six characters, so the name
            ' is R_ plus day plus four digits. A non-numeric substring raises a conversion error
            ' that ends in ErrorHandle.
            lngFolSeq = Mid$(strDirName, 9, 4)
            If lngFolSeq >= lngKakuSeq Then
                ' DeleteFolder with force True removes the folder and everything in it, read-only
                ' items included.
                objFileSys.DeleteFolder(strRcvPath & "\" & strDirName, True)
            End If
            strDirName = Dir()
        Loop
        lngErrCode = 0
        strErrMsg = vbNullString
        NAAP01_ReceiveFolder_Delete = True

        Exit Function

' The function returns False here, and folders deleted before the error stay deleted.
ErrorHandle:
        lngErrCode = Err.Number()
        strErrMsg = Err.Description()

    End Function


    '/************************************************************************************************/
    '/* 関数名      :データベース圧縮・修復関数 NAAP01_CompactDataBase_Proc                         　*/
    '/* 機能        :データベースを圧縮・修復する                                 　　　　　           　*/
    '/* 返り値      :True or False                                                                 　*/
    '/* 機能説明    :                                                                              　*/
    '/*                                                                                            　*/
    '/* 備考        :                                                                              　*/
    '/*                                                                                            　*/
    '/* 更新履歴    :                                                                              　*/
    '/* 　2002/3/29                                                                                　*/
    '/*  超大型機能　：ADOエラートラップ追加                                                       　*/
    '/************************************************************************************************/
    Public Function NAAP01_CompactDataBase_Proc(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim objFileSys As New Scripting.FileSystemObject

        ' Backups rotate before compaction: _Befor_1 is copied over _Befor_2, _Befor_0 over
        ' _Befor_1, and then _Befor_0 is deleted. Resume Next lets each step fail quietly, for
        ' example on a first run when no backup exists yet.
        On Error Resume Next
        'データベースバックアップファイル削除およびリネーム
        objFileSys.CopyFile(My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_1.mdb", My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_2.mdb", True)
        objFileSys.CopyFile(My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_0.mdb", My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_1.mdb", True)
        ' Removing _Befor_0 frees that name for the compaction, which writes a new file and fails
        ' if the destination already exists.
        objFileSys.DeleteFile(My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_0.mdb", True)

        ' From here errors are trapped. The live N_DensoDB.mdb is compacted into _Befor_0, and
        ' only if that succeeds is the compacted file copied back over the live one. _Befor_0
        ' therefore holds the freshly compacted data and becomes _Befor_1 on the next run.
        On Error GoTo ErrorHandle
        'データベースバックアップ作成および圧縮実行
        DAODBEngine_definst.CompactDatabase(My.Application.Info.DirectoryPath & "\N_DensoDB.mdb", My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_0.mdb", , , ";pwd=<DATABASE_PASSWORD>")
        objFileSys.CopyFile(My.Application.Info.DirectoryPath & "\N_DensoDB_Befor_0.mdb", My.Application.Info.DirectoryPath & "\N_DensoDB.mdb", True)

        lngErrCode = 0
        strErrMsg = vbNullString
        NAAP01_CompactDataBase_Proc = True

        Exit Function

' If the compaction itself fails, the live file has not been overwritten. A failure in the final
' copy also lands here.
ErrorHandle:
        lngErrCode = Err.Number()
        strErrMsg = Err.Description()

    End Function

    '/************************************************************************************************/
    '/* 関数名      :ヌル値除去関数 NullTrim                                                       　*/
    '/* 機能        :ヌル値以降を除去する                                                          　*/
    '/* 返り値      :除去後の文字列                                                                　*/
    '/* 機能説明    :                                                                              　*/
    '/*                                                                                            　*/
    '/* 備考        :                                                                              　*/
    '/*                                                                                            　*/
    '/************************************************************************************************/
    Public Function NullTrim(ByVal sBuff As String) As String
        Dim nPos As Integer

        ' Returns the text before the first Chr(0). For example, "ABC" & Chr(0) & "xyz" gives nPos
        ' 4 and so "ABC". A string without Chr(0), including an empty one, comes back unchanged.
        nPos = InStr(sBuff, Chr(0))
        If nPos = 0 Then
            NullTrim = sBuff
        Else
            NullTrim = Left$(sBuff, nPos - 1)
        End If
    End Function

    '/************************************************************************************************/
    '/* 関数名      :フォルダ名確定通番採番関数 NAAP01_FolderNo_Get                                 　*/
    '/* 機能        :フォルダ名用の確定通番を採番する                                              　*/
    '/* 返り値      :True or False                                                                 　*/
    '/* 機能説明    :                                                                              　*/
    '/*                                                                                            　*/
    '/*                                                                                            　*/
    '/* 備考        :                                                                              　*/
    '/*                                                                                            　*/
    '/* 更新履歴    :                                                                              　*/
    '/* 　2002/3/29                                                                                　*/
    '/*  超大型機能　：ADOエラートラップ追加                                                       　*/
    '/************************************************************************************************/
    Public Function NAAP01_FolderNo_Get(ByRef strKakuDay As String, ByRef strOwnNo As String, _
                         ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim strSelect As String
        Dim objADORec As New Recordset

        Dim strFolderName As String

        Dim lngWriteFolCount As Integer
        Dim lngSendFolCount As Integer
        Dim lngKakuSeq As Integer


        ' Finds the highest sequence used for strKakuDay across owner strOwnNo's received (R_Mail)
        ' and sent (S_Mail) folders. It then makes N1010_KAKUNOTBL hold a sequence one above that
        ' for the owner and day. Example: R_ folders reach 0003 and S_ folders 0007, so lngKakuSeq
        ' is 7 and N1010_KAKUSEQ becomes "0008".
        On Error GoTo ErrorHandle

        NAAP01_FolderNo_Get = False

        strFolderName = Dir(My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & strOwnNo & "\R_Mail\R_" & strKakuDay & "*", vbDirectory)
        lngWriteFolCount = 0
        Do While strFolderName <> ""
            ' Only names of exactly 12 characters are considered, and other matches are ignored. A
            ' 12-character name whose last four characters are not digits makes CInt raise an
            ' error into ErrorHandle.
            If Len(Trim(strFolderName)) = 12 Then
                If lngWriteFolCount < CInt(Mid$(strFolderName, 9, 4)) Then
                    lngWriteFolCount = Mid$(strFolderName, 9, 4)
                End If
            End If
            strFolderName = Dir()
        Loop

        ' The sent-mail scan mirrors the received-mail scan, using the S_Mail folder and the S_
        ' prefix.
        strFolderName = Dir(My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & strOwnNo & "\S_Mail\S_" & strKakuDay & "*", vbDirectory)
        lngSendFolCount = 0
        Do While strFolderName <> ""
            If Len(Trim(strFolderName)) = 12 Then
                If lngSendFolCount < CInt(Mid$(strFolderName, 9, 4)) Then
                    lngSendFolCount = Mid$(strFolderName, 9, 4)
                End If
            End If
            strFolderName = Dir()
        Loop
        ' The larger of the two maxima becomes lngKakuSeq. On a tie both are equal, so the branch
        ' does not matter.
        If lngWriteFolCount > lngSendFolCount Then
            lngKakuSeq = lngWriteFolCount
        Else
            lngKakuSeq = lngSendFolCount
        End If

        ' When no folder exists for the day, both maxima stay 0 and the table is not touched, yet
        ' the function still returns True.
        If lngKakuSeq <> 0 Then
            ''''2002/03/29  始  ADOエラートラップ追加''''
            g_objADOCn.BeginTrans()
            ''''2002/03/29  終  ADOエラートラップ追加''''

            strSelect = "SELECT * FROM N1010_KAKUNOTBL " & _
                         " WHERE N1010_OWNNO=?"

            ' The owner number is bound as a parameter. Its size is at least 1 because ADO rejects
            ' a zero size for a variable-length parameter, and appending "" turns Nothing into an
            ' empty string.
            Dim objADOCmd As New ADODB.Command
            objADOCmd.ActiveConnection = g_objADOCn
            objADOCmd.CommandText = strSelect
            objADOCmd.CommandType = ADODB.CommandTypeEnum.adCmdText
            objADOCmd.Parameters.Append(objADOCmd.CreateParameter("N1010_OWNNO", ADODB.DataTypeEnum.adVarWChar, _
                                  ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(strOwnNo), 1), strOwnNo & ""))

            ' A dynamic cursor with optimistic locking lets the fetched row be edited and saved
            ' with Update inside the open transaction.
            objADORec.Open(objADOCmd, , _
                                  CursorTypeEnum.adOpenDynamic, _
                                  LockTypeEnum.adLockOptimistic)

            ' Only the first row returned for the owner is read or changed.
            If Not objADORec.EOF Then
                If objADORec.Fields("N1010_KAKUDAY").Value = strKakuDay Then
                    ' For the same day, the stored sequence only moves upward. It is raised to
                    ' lngKakuSeq + 1 unless it is already beyond the folders: a stored 0010 with
                    ' folders reaching 0007 is kept.
                    If CInt(objADORec.Fields("N1010_KAKUSEQ").Value) <= lngKakuSeq Then
                        objADORec.Fields("N1010_KAKUSEQ").Value = (lngKakuSeq + 1).ToString("0000")
                        objADORec.Update()
                    End If
                Else
                    ' A row holding another day is switched to strKakuDay with sequence lngKakuSeq
                    ' + 1, whatever its old sequence was.
                    objADORec.Fields("N1010_KAKUDAY").Value = strKakuDay
                    objADORec.Fields("N1010_KAKUSEQ").Value = (lngKakuSeq + 1).ToString("0000")
                    objADORec.Update()
                End If
            Else
                'レコード追加 
                objADORec.AddNew()

                ' The first use for an owner inserts a row. N1010_SYSUSERID takes NAA_SYSUSERID,
                ' and both date columns get the current time.
                objADORec.Fields("N1010_OWNNO").Value = strOwnNo
                objADORec.Fields("N1010_KAKUDAY").Value = strKakuDay
                objADORec.Fields("N1010_KAKUSEQ").Value = (lngKakuSeq + 1).ToString("0000")
                objADORec.Fields("N1010_SYSUSERID").Value = NAA_SYSUSERID
                objADORec.Fields("N1010_SYSREGDATE").Value = Now
                objADORec.Fields("N1010_SYSUPDDATE").Value = Now
                objADORec.Fields("N1010_DUMMY").Value = ""     'ダミー

                objADORec.Update()
            End If

            ''''2002/03/29  始  ADOエラートラップ追加''''
            g_objADOCn.CommitTrans()
            ''''2002/03/29  終  ADOエラートラップ追加''''

            objADORec.Close()
        End If

        lngErrCode = 0
        strErrMsg = vbNullString
        NAAP01_FolderNo_Get = True

        Exit Function

' On error the code and message are returned, the transaction is rolled back and the recordset
' closed. Resume Next covers the case where no transaction was begun, as when the error came from
' the folder scan.
ErrorHandle:
        lngErrCode = Err.Number()
        strErrMsg = Err.Description()

        ''''2002/03/29  始  ADOエラートラップ追加''''
        'ロールバック
        On Error Resume Next
        g_objADOCn.RollbackTrans()
        If objADORec.State <> ObjectStateEnum.adStateClosed Then objADORec.Close()
        ''''2002/03/29  終  ADOエラートラップ追加''''

    End Function

    '/************************************************************************************************/
    '/* 関数名      :仮ファイル名チェック関数 NAAP01_TempFileNameCheck_Proc                                       　*/
    '/* 機能        :ファイル名の中に禁則文字が存在しないかチェックする                                        　*/
    '/* 返り値      :True or False                                                                 　*/
    '/* 機能説明    :                                                                              　*/
    '/*                                                                                            　*/
    '/* 備考        :                                                                              　*/
    '/*                                                                                            　*/
    '/* 更新履歴    :                                                                              　*/
    '/* 2002/3/22                                                                                  　*/
    '/*  超大型機能　：ADOエラートラップ追加                                                       　*/
    '/************************************************************************************************/
    Public Function NAAP01_TempFileNameCheck_Proc(ByRef strContentName As String) As Boolean

        Dim strMoji As String
        Dim strDate As String
        Dim lngPoint As Integer
        Dim lngInStr As Integer
        Dim lngCount As Integer

        On Error GoTo ErrorHandle        '2002/03/29 ADO 追加

        ' Each character of this list is forbidden in strContentName, and the doubled quote counts
        ' as one character. For example, "a+b.txt" fails on "+", while "report_1.txt" passes
        ' because neither underscore nor period is listed.
        strMoji = "\/:,;*?""<>|@'#!&%`[]=${}｢｣()~^+"
        lngCount = Len(strMoji)

        For lngPoint = 1 To lngCount
            strDate = Mid$(strMoji, lngPoint, 1)
            lngInStr = InStr(1, strContentName, strDate, vbTextCompare)
            ' The first forbidden character found ends the check with False, so later characters
            ' are not examined.
            If lngInStr <> 0 Then
                NAAP01_TempFileNameCheck_Proc = False
                Exit Function
            End If
        Next lngPoint

        ' An empty name contains none of the characters and passes.
        NAAP01_TempFileNameCheck_Proc = True


        Exit Function   '2002/03/29 ADO　追加

' Any runtime error is reported as a failed check.
ErrorHandle:   '2002/03/29 ADO　追加

        NAAP01_TempFileNameCheck_Proc = False

    End Function

    '/************************************************************************************************/
    '/* 関数名      :AES_暗号化するファイルと区分をチェックする NAAP01_EncFile_Check                *　*/
    '/* 機能        :             　　　　　　                                                     　*/
    '/* 返り値      :0:AES暗号化対象ファイルなし 1:AES暗号化対象ファイルあり 2:エラー              　*/
    '/* 補足        :                                                 　　　　　　　　　　                 */
    '/************************************************************************************************/
    Public Function NAAP01_EncFile_Check(ByRef lngSeiriNo As String) As Short

        Dim i As Integer
        Dim objADORec As New Recordset
        Dim lgnRecordCount As Integer

        ' Collects into g_EncFileTbl every encrypted file in the Files folder of each received
        ' work folder tied to lngSeiriNo, with g_lngNoEncFileCount as the entry count. Returns 0
        ' when no file is found, 1 when at least one is, and 2 when the lookup fails or an error
        ' occurs.
        On Error GoTo ErrorHandle

        NAAP01_EncFile_Check = 0
        ' The count and table are reset on every call, so earlier results do not survive. Slot 0
        ' stays empty and entries start at index 1.
        g_lngNoEncFileCount = 0

        '伝送メール情報取得＋AES区分取得（1:通知書 3:一覧 全データ取得：指定整理番号と同じ確定番号のデータ）
        ReDim g_EncFileTbl(0)
        Dim p_Q0010MAILTBL() As Q0010MAILTBL = Nothing
        Dim lngRet As Integer
        Dim strErrMsg As String = ""

        ' On failure, the lookup's code and message are shown in a message box and 2 is returned,
        ' leaving the table empty.
        If NAAP01_MatchiSeirno_Get(g_strOwnNo, lngSeiriNo, lgnRecordCount, p_Q0010MAILTBL, lngRet, strErrMsg) = False Then
            MsgBox("伝送メール情報(Q_N0010)クエリーでエラーが発生しました。" & vbCrLf _
                & " Code=" & lngRet & vbCrLf _
                & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation, "NAAP01_EncFile_Check")
            Return 2
        End If

        Dim strDirName As String
        Dim strMatchFileName As String
        ' Loops over the first lgnRecordCount entries placed in p_Q0010MAILTBL. A count of 0
        ' leaves the result at 0.
        For i = 0 To (lgnRecordCount - 1)
            '確定番号＝整理番号は対象外にする
            If (p_Q0010MAILTBL(i).strTblSeirNo <> p_Q0010MAILTBL(i).strTblKakuNo) Then
                ' g_strAESFlag "1" selects .aes files and any other value selects .rc4 files, so
                ' one call looks for only one extension. The folder is R_ plus the record's
                ' strTblKakuNo under the owner's R_Mail.
                If g_strAESFlag.Equals("1") Then
                    strDirName = My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\R_Mail\R_" & p_Q0010MAILTBL(i).strTblKakuNo & "\Files" & "\*" & ".aes"
                Else
                    strDirName = My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\R_Mail\R_" & p_Q0010MAILTBL(i).strTblKakuNo & "\Files" & "\*" & ".rc4"
                End If

                '暗号化ファイルが見つかった場合
                strMatchFileName = Dir(strDirName, vbNormal)
                ' Each matching file adds one entry. The count rises first and ReDim Preserve
                ' grows the array to that index, so the third file found lands in g_EncFileTbl(3).
                ' The result becomes 1 on the first match and stays 1.
                Do While strMatchFileName <> ""
                    NAAP01_EncFile_Check = 1
                    g_lngNoEncFileCount = g_lngNoEncFileCount + 1
                    ReDim Preserve g_EncFileTbl(g_lngNoEncFileCount)
                    With g_EncFileTbl(g_lngNoEncFileCount)
                        .strTblKakuNo = p_Q0010MAILTBL(i).strTblKakuNo        '確定通番　
                        .strTblDenbnSbt = p_Q0010MAILTBL(i).strTblDenbnSbt    '電文識別 "NOT","ICH"　
                        .strTblDenbnNm = p_Q0010MAILTBL(i).strTblDenbnNm  '電文名称 "通知書","一覧"など
                        .strTblSeirNo = p_Q0010MAILTBL(i).strTblSeirNo    '整理番号　
                        .strTblSrDate = p_Q0010MAILTBL(i).strTblSrDate    '送信日　
                        .strTblFileNm = strMatchFileName                  'ファイル名
                    End With
                    strMatchFileName = Dir()
                Loop
            End If

        Next
        Exit Function

ErrorHandle:

        ' An error mid-scan returns 2, but entries already added stay in g_EncFileTbl and
        ' g_lngNoEncFileCount still matches them.
        NAAP01_EncFile_Check = 2

        Exit Function
    End Function


End Module

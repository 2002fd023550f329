' Converts between hex and dotted decimal version strings, picks the first software whose release
' listed in ReleaseVersion5.ini is newer than the installed one, and maps that software's kind
' code to a name and download folder. It also chooses the applied mark for the progress box list,
' deletes folders and files with retries, and counts or clears pending slip rows through the
' shared ADO connection g_objADOCn. NAAP01_Download_Decision uses NAAP01_HexVer_To_DecVer to show
' release versions. The kind code it returns (D, F, G, H, I, J, P) is what
' NAAP01_AppKbn_To_DownloadPath turns into a name and path. The conversion and display helpers
' show a message and stop the whole application with End when they fail. The delete and database
' helpers instead hand an error code and text back through ByRef arguments.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO
Imports DRNET.DRCNVL01
Imports System.Text
Imports PELTANO.StrFile
Imports PELTANO.NAAACT04U
Imports PELTANO.NAAP01
Imports PELTANO.NAADDE01
Imports Scripting
Imports Microsoft.Win32

Partial Module NAAP01

    '---------------------------------------------------------------------------
    ' 機能      : HexVersionをDecVersionに変換する
    ' 返り値    : String  ,変換後のバージョン文字列(重複なし）
    ' 機能説明  : HexVersionをDecVersionに変換する
    '           : <97011>NAA機能追加対応(No8)後、旧プログラムでの新バージョン検索を実装する
    '---------------------------------------------------------------------------
    Function NAAP01_HexVer_To_DecVer(ByVal strHexVersion As String) As String

        Dim strHex1, strHex2, strHex3 As String
        Dim Hex1, Hex2, Hex3 As Integer

        Try
            ' Splits a fixed layout of two hex digits, two hex digits and four hex digits; e.g.
            ' "0102000A" gives 1, 2 and 10, so the result is "1.2.10".
            strHex1 = Mid(strHexVersion, 1, 2)
            ' CInt with the "&H" prefix parses the part as hex; a part holding non-hex characters
            ' throws and lands in the Catch.
            Hex1 = CInt("&H" & strHex1)
            strHex2 = Mid(strHexVersion, 3, 2)
            Hex2 = CInt("&H" & strHex2)
            strHex3 = Mid(strHexVersion, 5, 4)
            Hex3 = CInt("&H" & strHex3)
            ' Leading zeros are dropped, so "0A" becomes 10 and the output has no fixed width;
            ' NAAP01_DecVer_To_HexVer performs the reverse step.
            NAAP01_HexVer_To_DecVer = CStr(Hex1) + "." + CStr(Hex2) + "." + CStr(Hex3)

        Catch ex As Exception
            ' On any failure the message shows the input, then End stops the whole application, so
            ' a caller never receives a bad return value.
            MsgBox("形式変換処理（HexよりDec変換）でエラーが発生しました。" & Chr(13) & Chr(10) & _
                   " 変換値（Hex）=" & strHexVersion & Chr(13) & Chr(10) & _
                   Chr(13) & Chr(10) & "処理を終了します。", MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End Try

    End Function

    '---------------------------------------------------------------------------
    ' 機能      : DecVersionをHexVersionに変換する
    ' 返り値    : String  ,変換後のバージョン文字列(重複なし）
    ' 機能説明  : DecVersionをHexVersionに変換する
    '---------------------------------------------------------------------------
    Function NAAP01_DecVer_To_HexVer(ByVal strDecVersion As String) As String

        Dim strDecAry() As String
        Dim strHex1, strHex2, strHex3 As String
        Dim intDec As Integer

        Try
            ' Expects at least three dot-separated parts; with fewer, a later index throws, and a
            ' non-numeric part fails the implicit conversion to Integer; both cases end in the
            ' Catch.
            strDecAry = Split(strDecVersion, ".")
            intDec = strDecAry(0)
            ' Each part is formatted as uppercase hex and padded on the left with zeros, then its
            ' rightmost digits are kept: two for the first and second parts, four for the third.
            strHex1 = intDec.ToString("X")
            strHex1 = "0000" & strHex1
            strHex1 = strHex1.Substring(strHex1.Length - 2)
            intDec = strDecAry(1)
            strHex2 = intDec.ToString("X")
            strHex2 = "0000" & strHex2
            strHex2 = strHex2.Substring(strHex2.Length - 2)
            intDec = strDecAry(2)
            strHex3 = intDec.ToString("X")
            strHex3 = "0000" & strHex3
            strHex3 = strHex3.Substring(strHex3.Length - 4)
            ' Example: "1.2.10" gives "01", "02" and "000A", returning "0102000A"; a part too wide
            ' for its field is cut to its low digits, so 300 (12C) becomes "2C".
            NAAP01_DecVer_To_HexVer = strHex1 & strHex2 & strHex3

        Catch ex As Exception
            MsgBox("形式変換処理（DecよりHex変換）でエラーが発生しました。" & Chr(13) & Chr(10) & _
                   " 変換値（Dec）=" & strDecVersion & Chr(13) & Chr(10) & _
                   Chr(13) & Chr(10) & "処理を終了します。", MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End Try

    End Function

    '--------------------------------------------------------------------------------------------
    ' 機能     : <24-09-116 開発対応 (その2)>
    ' 返り値    : Boolean  
    ' 機能説明  : ダウンロード格納用フォルダ名の設定
    ' Arg1      : strAppKbn         アプリケーション区分(I)
    ' Arg2      : strSoftNM         ソフト名(O)
    ' Arg3      : strDownloadPath   ダウンロード格納用フォルダ名(O)
    '--------------------------------------------------------------------------------------------
    Function NAAP01_AppKbn_To_DownloadPath(ByVal strAppKbn As String, _
                                           ByRef strSoftNM As String, _
                                           ByRef strDownloadPath As String) As Boolean
        Try
            ' Kind "D" uses g_DownLoadToDir itself; every other kind gets a subfolder named by
            ' NAAP01_SOFT_EXENAME, at the same index as its NAAP01_SOFTNAME.
            If strAppKbn = "D" Then
                strSoftNM = NAAP01_SOFTNAME(0)
                strDownloadPath = g_DownLoadToDir
            ElseIf strAppKbn = "F" Then
                strSoftNM = NAAP01_SOFTNAME(1)
                strDownloadPath = g_DownLoadToDir & "\" & NAAP01_SOFT_EXENAME(1)
            ElseIf strAppKbn = "G" Then
                strSoftNM = NAAP01_SOFTNAME(2)
                strDownloadPath = g_DownLoadToDir & "\" & NAAP01_SOFT_EXENAME(2)
            ElseIf strAppKbn = "H" Then
                strSoftNM = NAAP01_SOFTNAME(3)
                strDownloadPath = g_DownLoadToDir & "\" & NAAP01_SOFT_EXENAME(3)
            ElseIf strAppKbn = "I" Then
                strSoftNM = NAAP01_SOFTNAME(4)
                strDownloadPath = g_DownLoadToDir & "\" & NAAP01_SOFT_EXENAME(4)
            ElseIf strAppKbn = "P" Then
                strSoftNM = NAAP01_SOFTNAME(6)
                strDownloadPath = g_DownLoadToDir & "\" & NAAP01_SOFT_EXENAME(6)
            Else
                ' Every code not listed above falls through to index 5. This includes an empty
                ' code and the "J" that NAAP01_Download_Decision returns for NBA01.
                strSoftNM = NAAP01_SOFTNAME(5)
                strDownloadPath = g_DownLoadToDir & "\" & NAAP01_SOFT_EXENAME(5)
            End If
            ' Returns True whenever the arrays could be indexed; the Catch never returns, because
            ' End stops the application.
            Return True

        Catch ex As Exception
            MsgBox("ダウンロード格納用フォルダ名の設定でエラーが発生しました。" & vbNewLine & _
                   " エラー値（アプリケーション区分）=" & strAppKbn & vbNewLine & _
                   Chr(13) & Chr(10) & "処理を終了します。", MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End Try

    End Function

    '------------------------------------------------------------------------------
    ' 機能      : ダウンロードの実施とダウンロードファイル名の返却を行う
    ' 返り値    : Boolean, True=正常、False=エラー
    ' 機能説明  : パラメータを返し、ダウンロードの有無、ファイル名の返却を行う
    ' 備考      : <26-05-126 開発対応>
    '------------------------------------------------------------------------------
    Function NAAP01_Download_Decision(ByRef strAppKbn As String, _
                                      ByRef strFileName As String, _
                                      ByRef strRelVersion As String, _
                                      ByRef strRelDate As String, _
                                      ByRef strSoftNM As String) As Boolean

        Dim strDecVersion As String                                     'Decバージョン
        Dim strHexVersion As String                                     'Hexバージョン
        Dim strSoftFileName As String                                   'ソフト別ファイル名
        ' One buffer is reused for every profile read; each GetPrivateProfileString call
        ' overwrites it, and a value longer than its capacity is cut off.
        Dim buf As StringBuilder = New StringBuilder(512)               'API戻り値格納域

        ' True comes back both when an update is found and when none is; callers tell these apart
        ' by whether strAppKbn is empty. Only the Catch returns False.
        NAAP01_Download_Decision = True
        Try
            'REVE版が最新であるか
            '初期値設定
            Call GetPrivateProfileString(NAA_SYSUSERID, "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString(NAA_SYSUSERID, "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)

            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(0).strDownloadUse = 0 Or strSoftFileName = "" Then

            Else

                ' The versions are compared as text, which matches numeric order only when both
                ' sides have the same fixed width and letter case. For example, installed
                ' "01020009" sorts before released "0102000A", so the release counts as newer.
                If g_tblDownloadSoft(0).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "D"
                    strFileName = strSoftFileName                       'ファイル名

                    ' A malformed Version value makes this conversion show its own error and end
                    ' the application instead of reaching this function's Catch.
                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン

                    '初期値設定
                    Call GetPrivateProfileString(NAA_SYSUSERID, "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)

                    strSoftNM = NAAP01_SOFTNAME(0)
                    ' Jumps past the clearing block so the filled outputs are kept.
                    GoTo END_SUB
                End If

            End If


            'KAA01が最新であるか
            '初期値設定
            Call GetPrivateProfileString("KAA01", "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString("KAA01", "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)

            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(1).strDownloadUse = 0 Or strSoftFileName = "" Then

            Else
                If g_tblDownloadSoft(1).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "F"
                    strFileName = strSoftFileName  'ファイル名

                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン

                    '初期値設定
                    Call GetPrivateProfileString("KAA01", "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)

                    strSoftNM = NAAP01_SOFTNAME(1)
                    GoTo END_SUB
                End If
            End If

            'NKA01が最新であるか
            '初期値設定
            Call GetPrivateProfileString("NKA01", "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString("NKA01", "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)

            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(2).strDownloadUse = 0 Or strSoftFileName = "" Then

            Else
                If g_tblDownloadSoft(2).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "G"
                    strFileName = strSoftFileName  'ファイル名

                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン

                    '初期値設定
                    Call GetPrivateProfileString("NKA01", "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)

                    strSoftNM = NAAP01_SOFTNAME(2)
                    GoTo END_SUB
                End If
            End If

            'NCA01が最新であるか
            '初期値設定
            Call GetPrivateProfileString("NCA01", "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString("NCA01", "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)

            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(3).strDownloadUse = 0 Or strSoftFileName = "" Then

            Else
                If g_tblDownloadSoft(3).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "H"
                    strFileName = strSoftFileName  'ファイル名

                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン

                    '初期値設定
                    Call GetPrivateProfileString("NCA01", "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)

                    strSoftNM = NAAP01_SOFTNAME(3)
                    GoTo END_SUB
                End If
            End If

            'NSA01が最新であるか
            '初期値設定
            Call GetPrivateProfileString("NSA01", "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString("NSA01", "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)

            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(4).strDownloadUse = 0 Or strSoftFileName = "" Then

            Else
                If g_tblDownloadSoft(4).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "I"
                    strFileName = strSoftFileName  'ファイル名

                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン

                    '初期値設定
                    Call GetPrivateProfileString("NSA01", "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)

                    strSoftNM = NAAP01_SOFTNAME(4)
                    GoTo END_SUB
                End If
            End If
            '<26-05-126 追加 START>
            'NBA01が最新であるか
            Call GetPrivateProfileString("NBA01", "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString("NBA01", "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)
            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(5).strDownloadUse = 0 Or strSoftFileName = "" Then
            Else
                If g_tblDownloadSoft(5).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "J"
                    strFileName = strSoftFileName  'ファイル名
                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン
                    '初期値設定
                    Call GetPrivateProfileString("NBA01", "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)
                    strSoftNM = NAAP01_SOFTNAME(5)
                    GoTo END_SUB
                End If
            End If
            '<26-05-126 追加 END>

            'NPA01が最新であるか
            '初期値設定
            Call GetPrivateProfileString("NPA01", "File", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strSoftFileName = NullTrim(buf.ToString)                    '最新のバージョン情報
            Call GetPrivateProfileString("NPA01", "Version", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
            strHexVersion = NullTrim(buf.ToString)                      '最新バージョン情報(16進数表記)

            'ソフト情報がない場合またはダウンロード区分が無効の場合は次のソフト判定へ
            If g_tblDownloadSoft(6).strDownloadUse = 0 Or strSoftFileName = "" Then

            Else
                If g_tblDownloadSoft(6).strHexVersion < strHexVersion Then
                    '現在のファイル名より新しいファイルがある場合は取得する
                    strAppKbn = "P"
                    strFileName = strSoftFileName  'ファイル名

                    strDecVersion = NAAP01_HexVer_To_DecVer(strHexVersion)
                    strRelVersion = strDecVersion       'バージョン

                    '初期値設定
                    Call GetPrivateProfileString("NPA01", "Date", "", buf, buf.Capacity, g_DownLoadToDir & "\ReleaseVersion5.ini")
                    strRelDate = NullTrim(buf.ToString)

                    strSoftNM = NAAP01_SOFTNAME(6)
                    GoTo END_SUB
                End If
            End If

            ' Reached only when no entry qualifies; all five outputs are blanked, so values the
            ' caller passed in are not kept.
            strAppKbn = ""
            strFileName = ""
            strRelVersion = ""
            strRelDate = ""
            strSoftNM = ""

END_SUB:

            ' Returns the True set at the start, for both the found and the not-found paths.
            Exit Function

        Catch ex As Exception
            ' On an error every output is blanked before the message, so a partly filled result
            ' never reaches the caller.
            strAppKbn = ""
            strFileName = ""
            strRelVersion = ""
            strRelDate = ""
            strSoftNM = ""
            MsgBox("ダウンロード実施の判断でエラーが発生しました。" & vbNewLine & vbNewLine & _
                   " Code=" & Err.Number & vbNewLine & _
                   " Reason=" & Err.Description, MsgBoxStyle.Critical, NAA_MSG_ID)
            NAAP01_Download_Decision = False
            Exit Function
        End Try


    End Function

    '----------------------------------------------------------------------------
    ' 機能      : プログレスボックスのリスト［適用]欄表示の設定
    ' 返り値    : String               適用済/適用未
    ' 機能説明  : プログレスボックスのリスト［適用]欄で277のMSｰ導入区分の変化でなく
    '         : 235のインストールPC与信マスタ導入区分の変化で表示させる NAC0313参照
    '----------------------------------------------------------------------------
    Function NAAP01_ProgBox_IntroKbn_Set(ByVal strAppKbn As String, _
                                         ByVal strIntroKbn As String, _
                                         ByVal strCopyKbn As String, _
                                         ByVal strInstallPC As String, _
                                         ByRef strIntroDisp As String) As Boolean
        Try

            'インストールPCNoの有無
            If strInstallPC = Nothing Then
                'インストールPCNoなしの分
                If strIntroKbn = "0" Then
                    strIntroDisp = "未"
                Else
                    strIntroDisp = "済"
                End If

            ElseIf strInstallPC = "0" Then
                If strIntroKbn = "0" Then
                    strIntroDisp = "未"
                Else
                    strIntroDisp = "済"
                End If

            Else
                '   インストールPC毎にチャンンスが分かっているのでインストールPC毎に導入区分を見る
                '   インストースPＣNo毎に導入区分を見る
                If strCopyKbn = Nothing Then
                    strIntroDisp = "未"
                ElseIf strCopyKbn = "0" Then
                    strIntroDisp = "未"
                Else
                    strIntroDisp = "済"
                End If
            End If
            ' Always True on return; a failure ends the application after the message.
            NAAP01_ProgBox_IntroKbn_Set = True

        Catch ex As Exception
            MsgBox("[プログラム］ボックスのリストの［適用］欄表示の設定でエラーが発生しました。" & vbNewLine & _
                   vbNewLine & " Code=" & Err.Number & vbNewLine & _
                   " Reason=" & Err.Description & vbNewLine & "処理を終了します。", MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End Try
    End Function


    '----------------------------------------------------------------------------
    ' 機能       : フォルダ削除処理
    ' 返り値     : Boolean               True=成功、False=失敗
    ' 機能説明   : 指定されたフォルダを削除する
    '----------------------------------------------------------------------------
    Function NAAP01_FolderDelete(ByVal folderPath As String, ByRef errCode As Integer, ByRef errMsg As String) As Boolean
        Dim i As Integer

        ' Up to four attempts (i = 0 to 3) run one after another with no wait. A success leaves
        ' through Exit For, while a failure on attempts 0 to 2 jumps to the label just before Next
        ' and tries again.
        For i = 0 To 3
            Try
                ' A folder that does not exist counts as success; Delete with True also removes
                ' everything inside the folder.
                If System.IO.Directory.Exists(folderPath) Then
                    Call System.IO.Directory.Delete(folderPath, True)
                End If

            Catch ex As Exception
                ' Only the fourth failure is reported, taking the code and text from the VB Err
                ' object, which the Catch fills from the exception.
                If i = 3 Then
                    errCode = Err.Number
                    errMsg = Err.Description
                    Return False
                End If

                GoTo CONTINUE1
            End Try
            Exit For
CONTINUE1:
        Next

        ' Reached after a successful attempt or when there was nothing to delete.
        Return True
    End Function

    '----------------------------------------------------------------------------
    ' 機能       : ファイル削除処理
    ' 返り値     : Boolean               True=成功、False=失敗
    ' 機能説明   : 指定されたファイルを削除する
    '----------------------------------------------------------------------------
    Function NAAP01_FileDelete(ByVal filePath As String, ByRef errCode As Integer, ByRef errMsg As String) As Boolean
        Dim i As Integer

        For i = 0 To 3
            Try
                ' File.Delete does not throw when the file is absent, so a missing file counts as
                ' success; the same four-attempt loop as NAAP01_FolderDelete covers other
                ' failures.
                Call System.IO.File.Delete(filePath)

            Catch ex As Exception
                ' errCode and errMsg are written only on the final failure; on success they keep
                ' whatever the caller passed in.
                If i = 3 Then
                    errCode = Err.Number
                    errMsg = Err.Description
                    Return False
                End If

                GoTo CONTINUE1
            End Try
            Exit For
CONTINUE1:
        Next

        Return True
    End Function

    '----------------------------------------------------------------------------
    ' 機能       : ファイル削除処理（すべてのファイル）
    ' 返り値     : Boolean               True=成功、False=失敗
    ' 機能説明   : 指定されたフォルダ内のファイルすべてを削除する
    '----------------------------------------------------------------------------
    Function NAAP01_FileDeleteAll(ByVal filePath As String, ByRef errCode As Integer, ByRef errMsg As String) As Boolean
        Dim i As Integer

        'ファイル削除処理（ファイル存在時に実行）
        For Each file As String In System.IO.Directory.GetFiles(filePath)

            ' Each file gets its own four attempts; Exit For and the CONTINUE1 label belong to
            ' this inner loop, so a success moves on to the next file.
            For i = 0 To 3
                Try
                    Call System.IO.File.Delete(file)

                Catch ex As Exception
                    If i = 3 Then
                        errCode = Err.Number
                        errMsg = Err.Description
                        ' Stops at the first file that fails four times; files deleted before it
                        ' stay deleted, and later files are not tried.
                        Return False
                    End If

                    GoTo CONTINUE1
                End Try
                Exit For
CONTINUE1:
            Next
        Next

        Return True
    End Function


    '------------------------------------------------------------------------------
    ' 機能      : 伝票送信データの件数を求める
    ' 返り値    : Integer       送信データ残件数
    '             Integer, Error = -1
    '------------------------------------------------------------------------------
    Function NAAP01_SendWait_Get(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Integer

        Dim adoActRs As New ADODB.Recordset()               '取引情報テーブル格納用
        Dim strSelect As String = String.Empty              'SELECT文格納用
        Dim intCnt As Integer = 0                           'レコードカウント用

        Try

            'SELECT文生成（検収連携時は送信伝票種別=21,26,ログインユーザ=自営業）
            If Left(g_strUserID, 1) = "A" Then
                strSelect = "SELECT * FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='21' OR N0010_DENBNSBT='26') AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0'"
            Else
                strSelect = "SELECT * FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0010_DENBNSBT='21' AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0'"
            End If

            ' A keyset cursor is used because ADO fills RecordCount for it, whereas a forward-only
            ' cursor reports -1.
            adoActRs.Open(strSelect, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            intCnt = adoActRs.RecordCount
            adoActRs.Close()
            ' Zero is a valid count and -1 is kept for errors, so callers must check for -1 before
            ' using the number.
            Return intCnt

        Catch ex As Exception

            lngErrCode = Err.Number
            strErrMsg = Err.Description
            ' Closes the recordset only if Open succeeded, i.e. its state is not closed.
            If adoActRs.State <> 0 Then adoActRs.Close()
            Return -1

        End Try

    End Function

    '------------------------------------------------------------------------------
    ' 機能      : 送信待ちの送信伝票ﾃﾞｰﾀ（個別伝票）を削除する
    ' 返り値    : Boolean
    '------------------------------------------------------------------------------
    Function NAAP01_SendWait_Del(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim strSeiNo As String = String.Empty              '処理対象レコードの整理番号格納用
        Dim strSendTempPath As String = String.Empty        '送信電文の内容出力されるフォルダのフルパス格納用
        Dim adoActRs As New ADODB.Recordset()               '取引情報テーブル格納用
        Dim strSelect As String = String.Empty              'SELECT文格納用

        Try
            'SELECT文生成（検収連携時は送信伝票種別=21,26,ログインユーザ=自営業）
            If Left(g_strUserID, 1) = "A" Then
                strSelect = "SELECT * FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='21' OR N0010_DENBNSBT='26') AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0'"
            Else
                strSelect = "SELECT * FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0010_DENBNSBT='21' AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0'"
            End If

            adoActRs.Open(strSelect, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            '送信電文の出力先フォルダを削除する
            Do Until adoActRs.EOF

                strSeiNo = adoActRs.Fields("N0010_SEIRNO").Value
                ' Example: reference number "12" maps to the application folder, then
                ' NAA_SYS_MAILDATA, then the owner number, then \S_Mail\S_12.
                strSendTempPath = My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\S_Mail\S_" & strSeiNo

                'フォルダが存在する場合、削除する
                If System.IO.Directory.Exists(strSendTempPath) Then
                    Call System.IO.Directory.Delete(strSendTempPath, True)
                End If

                adoActRs.MoveNext()
            Loop

            '送信電文テーブルのレコードを削除する
            If Left(g_strUserID, 1) = "A" Then
                ' The delete uses the same conditions as the select above, including the rule that
                ' lets "A" users also match type 26.
                strSelect = "DELETE FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='21' OR N0010_DENBNSBT='26') AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0'"
            Else
                strSelect = "DELETE FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0010_DENBNSBT='21' AND N0010_ANSERKBN='1' AND N0010_RECYCLEKBN='0'"
            End If

            g_objADOCn.Execute(strSelect)

            '業務管理テーブルのレコードを削除する
            If Left(g_strUserID, 1) = "A" Then
                ' N0005_SENDTBL rows are matched on owner, slip type, state flag '1' and recycle
                ' flag '0', with the same "A" user rule for type 26.
                strSelect = "DELETE FROM N0005_SENDTBL" _
                            & " WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0005_DENBNSBT='21' OR N0005_DENBNSBT='26') AND N0005_JOUTAIKBN='1' AND N0005_RECYCLEKBN='0'"
            Else
                strSelect = "DELETE FROM N0005_SENDTBL" _
                            & " WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0005_DENBNSBT='21' AND N0005_JOUTAIKBN='1' AND N0005_RECYCLEKBN='0'"
            End If

            g_objADOCn.Execute(strSelect)

            ' The recordset stays open through both deletes and is closed only at the end; no
            ' commit is made here.
            adoActRs.Close()

            Return True

        Catch ex As Exception

            lngErrCode = Err.Number
            strErrMsg = Err.Description
            ' RollbackTrans expects the caller to have begun a transaction on g_objADOCn, so the
            ' caller also commits on success; the rollback does not restore folders already
            ' deleted.
            g_objADOCn.RollbackTrans()
            If adoActRs.State <> 0 Then adoActRs.Close()
            Return False

        End Try

    End Function

    '------------------------------------------------------------------------------
    ' 機能      : 未出力の伝票データの件数を求める
    ' 返り値    : Integer       未出力データ件数
    '             Integer, Error = -1
    '------------------------------------------------------------------------------
    Function NAAP01_UnOutput_Get(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Integer

        Dim adoActRs As New ADODB.Recordset()               '取引情報テーブル格納用
        Dim strSelect As String = String.Empty              'SELECT文格納用
        Dim intCnt As Integer = 0                           'レコードカウント用

        Try

            ' "A" users count slip types 61, 62 and 66, others only 61 and 62, limited to the
            ' current owner and recycle flag '0'.
            If Left(g_strUserID, 1) = "A" Then
                ' The IS NULL test is needed because a NULL N0010_YOBI2 makes <>'1' unknown in
                ' SQL, which would drop those rows; with it, a row counts unless YOBI2 is exactly
                ' '1'.
                strSelect = "SELECT * FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='61' OR N0010_DENBNSBT='62' OR N0010_DENBNSBT='66') AND (N0010_YOBI2 IS NULL OR N0010_YOBI2<>'1') AND N0010_RECYCLEKBN='0'"
            Else
                strSelect = "SELECT * FROM N0010_DENSOTBL" _
                            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND (N0010_DENBNSBT='61' OR N0010_DENBNSBT='62') AND (N0010_YOBI2 IS NULL OR N0010_YOBI2<>'1') AND N0010_RECYCLEKBN='0'"
            End If

            ' Uses a keyset cursor again so that RecordCount holds the real number of rows.
            adoActRs.Open(strSelect, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            intCnt = adoActRs.RecordCount
            adoActRs.Close()

            Return intCnt

        Catch ex As Exception

            lngErrCode = Err.Number
            strErrMsg = Err.Description
            If adoActRs.State <> 0 Then adoActRs.Close()
            ' -1 signals failure, with the code and text left in lngErrCode and strErrMsg.
            Return -1

        End Try

    End Function

End Module

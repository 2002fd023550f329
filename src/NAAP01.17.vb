Imports NDA01.NDAP01
Imports System.Text
Imports NDI020.NDIP02
Imports NDI030.NDIP03
Imports NDI17.NDIP17
Imports NDI10.NDIP10
Imports NDI200.NDIP200
Imports NDI09.NDIP09
Imports NDI08.NDIP08
Imports NDI07.NDIP07
Imports NDI06.NDIP06
Imports NDI05.NDIP05
Imports NDI23.NDIP23
Imports NDI21.NDIP21
Imports NDI15.NDIP15
Imports NDI11.NDIP11
Imports NDI04.NDIP04
Imports NDI03.NDIP03

Partial Module NAAP01

    ''' <summary>
    ''' Reads only the "&lt;package&gt; Information" sections. It stops at the first bad value with
    ''' lngErrCode -1 and a message naming the section. Entries already read before the failure keep
    ''' their new values.
    ''' </summary>
    Public Function NAAP01_ReadExIni(ByVal strIniFile As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean
        ' The 512-character capacity matches the size passed to each GetPrivateProfileString call.
        ' One buffer is reused, so each read replaces the previous text.
        Dim strBuf As New StringBuilder(512)
        ' From here on, any runtime error, such as an index outside the bounds of
        ' g_tblDownloadSoft, jumps to ErrorHandle instead of propagating. Callers then see only
        ' the Boolean result and the two ByRef outputs.
        On Error GoTo ErrorHandle

        'デフォルトは”１”
        g_tblDownloadSoft(0).strDownloadUse = 1

        '各種ソフトのレジストリ・パスを取得する
        'PELTANO
        GetPrivateProfileString("PELTANO Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        ' Entry 0 is the only one whose DownloadUse is set in code rather than read, so the
        ' PELTANO section needs just a RegistryPath key. If the key or the whole section is
        ' absent, GetPrivateProfileString copies the empty default into strBuf, and the check
        ' below rejects it.
        g_tblDownloadSoft(0).strRegistryPath = NullTrim(strBuf.ToString)
        ' In Visual Basic an empty string compares equal to Nothing, so an empty or missing path
        ' is rejected here.
        If g_tblDownloadSoft(0).strRegistryPath = Nothing Then
            ' -1 marks a content error found by this function, unlike the Err.Number that
            ' ErrorHandle reports for runtime errors. strRegistryPath has already been overwritten
            ' with the rejected value when this branch runs.
            lngErrCode = -1
            strErrMsg = "'PELTANO Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If
        'KAA01
        GetPrivateProfileString("KAA01 Information", "DownloadUse", "", strBuf, 512, strIniFile.Clone)
        ' For entries 1 to 6 the order is DownloadUse first, then RegistryPath. A bad DownloadUse
        ' returns before the path is read, so that entry's strRegistryPath and every later entry
        ' keep whatever they held before the call.
        g_tblDownloadSoft(1).strDownloadUse = NullTrim(strBuf.ToString)
        ' Only the exact text "0" or "1" is accepted; anything else, including an empty value,
        ' fails. And and AndAlso give the same result here because the comparisons have no side
        ' effects.
        If g_tblDownloadSoft(1).strDownloadUse <> "0" And g_tblDownloadSoft(1).strDownloadUse <> "1" Then
            ' The message names only the section and the kind of value. The offending text is not
            ' included, so a caller wanting to show it must read strDownloadUse from the table.
            lngErrCode = -1
            strErrMsg = "'KAA01 Information'の有無区分に誤りがあります。"
            Return False
        End If

        ' Example: a KAA01 section with DownloadUse=1 but no RegistryPath key passes the check
        ' above and stores the empty default here. It then fails with the KAA01 path message,
        ' leaving index 1 with the new DownloadUse and an empty path.
        GetPrivateProfileString("KAA01 Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        g_tblDownloadSoft(1).strRegistryPath = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(1).strRegistryPath = Nothing Then
            lngErrCode = -1
            strErrMsg = "'KAA01 Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If
        'NKA01
        GetPrivateProfileString("NKA01 Information", "DownloadUse", "", strBuf, 512, strIniFile.Clone)
        ' Each block writes a fixed table index: 0 PELTANO, 1 KAA01, 2 NKA01, 3 NCA01, 4 NSA01, 5
        ' NBA01, 6 NPA01. Adding a section means choosing a new index in every statement of its
        ' block.
        g_tblDownloadSoft(2).strDownloadUse = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(2).strDownloadUse <> "0" And g_tblDownloadSoft(2).strDownloadUse <> "1" Then
            lngErrCode = -1
            strErrMsg = "'NKA01 Information'の有無区分に誤りがあります。"
            Return False
        End If

        GetPrivateProfileString("NKA01 Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        g_tblDownloadSoft(2).strRegistryPath = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(2).strRegistryPath = Nothing Then
            lngErrCode = -1
            strErrMsg = "'NKA01 Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If
        'NCA01
        GetPrivateProfileString("NCA01 Information", "DownloadUse", "", strBuf, 512, strIniFile.Clone)
        ' The test runs on the NullTrim result, so whatever text remains, for example "2" or
        ' "yes", must equal "0" or "1" exactly to pass.
        g_tblDownloadSoft(3).strDownloadUse = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(3).strDownloadUse <> "0" And g_tblDownloadSoft(3).strDownloadUse <> "1" Then
            lngErrCode = -1
            strErrMsg = "'NCA01 Information'の有無区分に誤りがあります。"
            Return False
        End If

        GetPrivateProfileString("NCA01 Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        g_tblDownloadSoft(3).strRegistryPath = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(3).strRegistryPath = Nothing Then
            lngErrCode = -1
            strErrMsg = "'NCA01 Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If
        'NSA01
        GetPrivateProfileString("NSA01 Information", "DownloadUse", "", strBuf, 512, strIniFile.Clone)
        ' NSA01 follows the same two-step pattern. A failure here leaves indexes 1 to 3 fully
        ' updated and indexes 5 and 6 untouched.
        g_tblDownloadSoft(4).strDownloadUse = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(4).strDownloadUse <> "0" And g_tblDownloadSoft(4).strDownloadUse <> "1" Then
            lngErrCode = -1
            strErrMsg = "'NSA01 Information'の有無区分に誤りがあります。"
            Return False
        End If

        GetPrivateProfileString("NSA01 Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        g_tblDownloadSoft(4).strRegistryPath = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(4).strRegistryPath = Nothing Then
            lngErrCode = -1
            strErrMsg = "'NSA01 Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If
        'NBA01
        GetPrivateProfileString("NBA01 Information", "DownloadUse", "", strBuf, 512, strIniFile.Clone)
        ' NBA01 is checked in the same way as the sections before it, with the same "0" or "1"
        ' rule on DownloadUse.
        g_tblDownloadSoft(5).strDownloadUse = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(5).strDownloadUse <> "0" And g_tblDownloadSoft(5).strDownloadUse <> "1" Then
            lngErrCode = -1
            strErrMsg = "'NBA01 Information'の有無区分に誤りがあります。"
            Return False
        End If

        GetPrivateProfileString("NBA01 Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        g_tblDownloadSoft(5).strRegistryPath = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(5).strRegistryPath = Nothing Then
            lngErrCode = -1
            strErrMsg = "'NBA01 Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If
        'NPA01
        GetPrivateProfileString("NPA01 Information", "DownloadUse1", "", strBuf, 512, strIniFile.Clone)
        ' NPA01 is the only section whose switch is read from the key "DownloadUse1" rather than
        ' "DownloadUse". A file that uses the plain key name here yields the empty default and
        ' fails this check.
        g_tblDownloadSoft(6).strDownloadUse = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(6).strDownloadUse <> "0" AndAlso g_tblDownloadSoft(6).strDownloadUse <> "1" Then
            lngErrCode = -1
            strErrMsg = "'NPA01 Information'の有無区分に誤りがあります。"
            Return False
        End If

        GetPrivateProfileString("NPA01 Information", "RegistryPath", "", strBuf, 512, strIniFile.Clone)
        ' NPA01 is the last section checked. Getting past this test means all seven slots have a
        ' non-empty registry path and slots 1 to 6 hold "0" or "1".
        g_tblDownloadSoft(6).strRegistryPath = NullTrim(strBuf.ToString)
        If g_tblDownloadSoft(6).strRegistryPath = Nothing Then
            lngErrCode = -1
            strErrMsg = "'NPA01 Information'のレジストリ・パス情報に誤りがあります。"
            Return False
        End If

        ' On success both error outputs are cleared, so callers can rely on lngErrCode 0 and an
        ' empty message.
        lngErrCode = 0
        ' strErrMsg is cleared with Nothing, which Visual Basic string comparisons treat as equal
        ' to an empty string.
        strErrMsg = Nothing
        Return True

' Any runtime error lands here, for example a table that is missing or has fewer than seven
' entries. The Visual Basic error number and description are returned in place of -1.
ErrorHandle:

        ' Entries updated before the runtime error keep their new values here too, just as with
        ' the -1 failures above.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        Return False
    End Function
    '   機能      :   iniファイルに書き込む
    '   引数      :   ByVal strIniFile    :iniファイル名
    '               :   ByRef lngErrCode    :エラーコード
    '               :   ByRef strErrMsg     :エラーメセージ
    '   戻り値    :   True   :   OK
    '               :   False  :   NG

    Public Function NAAP01_WriteIni(ByVal strIniFile As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean
        ' lngRet receives each API result in turn and is tested for zero immediately after every
        ' call.
        Dim lngRet As Integer

        ' Keys are written one at a time and the function stops at the first failure. Keys written
        ' before the failure stay in the file, so the file can be left partly updated.
        On Error GoTo ErrorHandle

        ' A return value of 0 means the write failed. Folder values go through
        ' WritePrivateProfileStringJ, while switch values go through WritePrivateProfileString.
        lngRet = WritePrivateProfileStringJ("Option Information", "UseInCsvFolder", g_strInCsvFolder, strIniFile)
        ' No runtime error is raised on this path, so lngErrCode takes whatever Err.Number
        ' currently holds. The False result and the key-specific message are what identify the
        ' failed key.
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "ＣＳＶ使用フォルダ（入力）の項目の更新に失敗しました"
            Return False
        End If
        ' If the input folder write succeeded but this one fails, the file keeps the new
        ' UseInCsvFolder beside the old UseOutCsvFolder.
        lngRet = WritePrivateProfileStringJ("Option Information", "UseOutCsvFolder", g_strOutCsvFolder, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "ＣＳＶ使用フォルダ（出力）の項目の更新に失敗しました"
            Return False
        End If


        ' Switches are stored as decimal text, for example 1 is written as "1".
        lngRet = WritePrivateProfileString("Option Information", "UseConvSW", CStr(g_lngConvSW), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "形式変換ＳＷの項目の更新に失敗しました"
            Return False
        End If
        ' Each switch is converted with CStr, so its decimal text is what the file stores, not a
        ' Boolean word.
        lngRet = WritePrivateProfileString("Option Information", "UseKougakuSW", CStr(g_lngKougakuSW), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "高額合算（国保データ）解凍保存ＳＷの項目の更新に失敗しました"
            Return False
        End If
        ' The folder is written right after its switch. A failure here leaves the switch updated
        ' but the folder unchanged.
        lngRet = WritePrivateProfileStringJ("Option Information", "UseKougakuFolder", g_strKougakuFolder, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "高額合算（国保データ）解凍保存使用フォルダの項目の更新に失敗しました"
            Return False
        End If

        ' The fixed-length folder pair comes after the high-cost pair. This key order decides
        ' which keys are already saved when a later write fails.
        lngRet = WritePrivateProfileStringJ("Option Information", "UseInFixFolder", g_strInFixFolder, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "固定長使用フォルダ（入力）の項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option Information", "UseOutFixFolder", g_strOutFixFolder, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "固定長使用フォルダ（出力）の項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileString("Option Information", "UsePrintSW", CStr(g_lngPrintSW), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "印刷機能ＳＷの項目の更新に失敗しました"
            Return False
        End If
        ' The benefit-record switch is written before its folder, the same switch-then-folder
        ' pattern used for the high-cost keys.
        lngRet = WritePrivateProfileString("Option Information", "UseKyufuSW", CStr(g_lngKyufuSW), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "給付実績機能ＳＷの項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileStringJ("Option Information", "UseKyufuFolder", g_strKyufuFolder, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "給付実績機能使用フォルダの項目の更新に失敗しました"
            Return False
        End If


        ' The "S" globals are stored in their own section, "Option InformationS", with key names
        ' that end in S.
        lngRet = WritePrivateProfileStringJ("Option InformationS", "UseInFileFolderS", g_strInFileFolderS, strIniFile)
        ' The S section repeats the Option Information keys with an S suffix, except that its
        ' input and output folders use the key names UseInFileFolderS and UseOutFileFolderS
        ' instead of a CsvFolder form.
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援用フォルダ（入力）の項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option InformationS", "UseOutFileFolderS", g_strOutFileFolderS, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援用フォルダ（出力）の項目の更新に失敗しました"
            Return False
        End If

        ' Like every switch, the S conversion switch goes through WritePrivateProfileString, while
        ' the S folders go through WritePrivateProfileStringJ.
        lngRet = WritePrivateProfileString("Option InformationS", "UseConvSWS", CStr(g_lngConvSWS), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援用形式変換ＳＷの項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileStringJ("Option InformationS", "UseInFixFolderS", g_strInFixFolderS, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援固定長使用フォルダ（入力）の項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option InformationS", "UseOutFixFolderS", g_strOutFixFolderS, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援固定長使用フォルダ（出力）の項目の更新に失敗しました"
            Return False
        End If

        ' Unlike Option Information, the S section writes its fixed-length folders before the
        ' high-cost switch. Key positions in the file are not affected by this order, only which
        ' keys are saved when a later write fails.
        lngRet = WritePrivateProfileString("Option InformationS", "UseKougakuSWS", CStr(g_lngKougakuSWS), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援用高額合算（国保データ）解凍保存ＳＷの項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option InformationS", "UseKougakuFolderS", g_strKougakuFolderS, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援用高額合算（国保データ）解凍保存使用フォルダの項目の更新に失敗しました"
            Return False
        End If

        ' The S print switch follows the high-cost folder, and the benefit-record switch and
        ' folder come last in this section.
        lngRet = WritePrivateProfileString("Option InformationS", "UsePrintSWS", CStr(g_lngPrintSWS), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援印刷機能ＳＷの項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileString("Option InformationS", "UseKyufuSWS", CStr(g_lngKyufuSWS), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援給付実績機能ＳＷの項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option InformationS", "UseKyufuFolderS", g_strKyufuFolderS, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "自立支援給付実績機能使用フォルダの項目の更新に失敗しました"
            Return False
        End If

        ' The "N" section has no high-cost aggregation keys, unlike the other two option sections.
        lngRet = WritePrivateProfileStringJ("Option InformationN", "UseInFileFolderN", g_strInFileFolderN, strIniFile)
        ' The N section also uses FileFolder key names for its input and output folders.
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収用フォルダ（入力）の項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileStringJ("Option InformationN", "UseOutFileFolderN", g_strOutFileFolderN, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収用フォルダ（出力）の項目の更新に失敗しました"
            Return False
        End If
        ' The conversion switch sits between the file folders and the fixed-length folders,
        ' matching the S section's order.
        lngRet = WritePrivateProfileString("Option InformationN", "UseConvSWN", CStr(g_lngConvSWN), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収用形式変換ＳＷの項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileStringJ("Option InformationN", "UseInFixFolderN", g_strInFixFolderN, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収固定長使用フォルダ（入力）の項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option InformationN", "UseOutFixFolderN", g_strOutFixFolderN, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収固定長使用フォルダ（出力）の項目の更新に失敗しました"
            Return False
        End If

        ' The print and benefit-record switches are written after both fixed-length folders, as in
        ' the S section.
        lngRet = WritePrivateProfileString("Option InformationN", "UsePrintSWN", CStr(g_lngPrintSWN), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収印刷機能ＳＷの項目の更新に失敗しました"
            Return False
        End If

        lngRet = WritePrivateProfileString("Option InformationN", "UseKyufuSWN", CStr(g_lngKyufuSWN), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収給付実績機能ＳＷの項目の更新に失敗しました"
            Return False
        End If
        lngRet = WritePrivateProfileStringJ("Option InformationN", "UseKyufuFolderN", g_strKyufuFolderN, strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収給付実績機能使用フォルダの項目の更新に失敗しました"
            Return False
        End If

        ' g_lngCrSW has no section letter in its name but is stored in "Option InformationN" under
        ' the key UseCrSW.
        lngRet = WritePrivateProfileString("Option InformationN", "UseCrSW", CStr(g_lngCrSW), strIniFile)
        If lngRet = 0 Then
            lngErrCode = Err.Number
            strErrMsg = "特別徴収固定長改行制御機能ＳＷの項目の更新に失敗しました"
            Return False
        End If

        ' Reaching here means every write in all three option sections returned nonzero. The
        ' Information sections read by NAAP01_ReadExIni are not written by this function.
        lngErrCode = 0
        strErrMsg = Nothing
        Return True

ErrorHandle:

        ' A runtime error during any write also leaves earlier keys already saved in the file.
        ' Err.Description replaces the key-specific message, so the failing key is not named.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        Return False
    End Function
End Module

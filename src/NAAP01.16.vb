' Reads the application's settings from an INI file through the Windows profile API and stores
' them in module-level globals that the rest of the program uses. NAAP01_ReadIni goes through the
' sections in a fixed order: folder paths and feature switches for three data groups,
' special-collection limits, mail ports, log and retry settings, timeouts, display flags, and
' personal-number folders. Each value is checked as soon as it is read. The first failed check
' sets lngErrCode to -1 with a message and returns False. Most values wait in locals and reach the
' globals only after every check has passed, but a few globals and timeout fields are written
' while reading. Unexpected runtime errors jump to a handler that returns Err's number and
' description.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO

Partial Module NAAP01

    '************************************************************************************************
    '* 機能        : ＩＮＩファイルを読み込みます。                                                  *
    '*                                                                                              *
    '* 機能詳細    :                                                                                *
    '*    1.INIファイルを読み込み、パラメタをグローバル変数に格納します。                           *
    '*    2.書き込みが完了した時点で正常終了します。                                                *
    '*                                                                                              *
    '* 引数        : IN     strIniFile         - INIファイル名                                      *
    '*             : OUT    lngErrCode         - エラーコード                                       *
    '*             : OUT    strErrMsg          - エラーメッセージ                                   *
    '*                                                                                              *
    '* 戻り値      : True   - 正常終了                                                              *
    '*               False  - INIファイル読み込み失敗                                               *
    '*                                                                                              *
    '* 機能説明    : なし                                                                           *
    '*                                                                                              *
    '* 備考        : なし                                                                           *
    '*                                                                                              *
    '************************************************************************************************
    Public Function NAAP01_ReadIni(ByVal strIniFile As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        '----------------------------------------------------------
        '変数定義
        '----------------------------------------------------------
        Dim strIn As New System.Text.StringBuilder(512)
        ' These locals hold each checked value until the end of the function. A check that fails
        ' returns before any of them is copied, so the globals fed from them keep whatever they
        ' held before the call.
        Dim strUseInCsvFolder As String
        Dim strUseOutCsvFolder As String
        Dim lngUseConvSW As Integer
        Dim strUseInFixFolder As String
        Dim strUseOutFixFolder As String
        Dim lngUsePrintSW As Integer
        Dim strUsePrintFolder As String                 '印刷機能使用フォルダ
        Dim lngUseKyufuSW As Integer
        Dim strUseKyufuFolder As String
        Dim lngSmtpPortNo As Integer
        Dim lngPopPortNo As Integer
        Dim lngActLogSW As Integer
        Dim lngTraceLogSW As Integer
        Dim lngRetryCnt As Integer
        Dim lngRetrySleepTime As Integer
        Dim lngUseKougakuSW As Integer                  '高額合算（国保データ）解凍保存ＳＷ
        Dim strUseKougakuFolder As String               '高額合算（国保データ）解凍保存機能使用フォルダ

        Dim strUseInFileFolderS As String               '障害者総合支援入力ファイル使用フォルダ
        Dim strUseOutFileFolderS As String              '障害者総合支援出力ファイル使用フォルダ
        Dim lngConvSWS As Integer                       '障害者総合支援形式変換ＳＷ
        Dim strUseInFixFolderS As String                '障害者総合支援固定長使用フォルダ（入力）
        Dim strUseOutFixFolderS As String               '障害者総合支援固定長使用フォルダ（出力）
        Dim lngPrintSWS As Integer                      '障害者総合支援印刷機能ＳＷ
        Dim lngKougakuSWS As Integer                    '障害者総合支援高額合算（国保データ）解凍保存ＳＷ
        Dim lngKyufuSWS As Integer                      '障害者総合支援給付実績機能ＳＷ
        Dim strUseKyufuFolderS As String                '障害者総合支援給付実績機能使用フォルダ
        Dim strUseKougakuFolderS As String              '障害者総合支援高額合算（国保データ）解凍保存機能使用フォルダ

        Dim strUseInFileFolderN As String               '税徴収ファイル使用フォルダ
        Dim strUseOutFileFolderN As String              '税徴収ファイル使用フォルダ
        Dim lngCrSW As Integer                          '改行制御機能ＳＷ
        Dim lngConvSWN As Integer                       '税徴収形式変換ＳＷ
        Dim strUseInFixFolderN As String                '税徴収固定長使用フォルダ（入力）
        Dim strUseOutFixFolderN As String               '税徴収固定長使用フォルダ（出力）
        Dim lngPrintSWN As Integer                      '税徴収印刷機能ＳＷ
        Dim lngKyufuSWN As Integer                      '税徴収給付実績機能ＳＷ
        Dim strUseKyufuFolderN As String                '税徴収給付実績機能使用フォルダ

        Dim lngUkeiSW As Integer                        '特別徴収における受付チェック実施有無
        Dim lngListCount As Integer                     '特別徴収におけるエラーリスト出力件数
        Dim lngHanteiDate As Integer                    '特別徴収における作成年月日の判定日数

        Dim strFtpServer As String                      'ＦＴＰサーバーアドレス
        Dim strFtpDir As String                         'ＦＴＰサーバーディレクトリ
        Dim lngKaigoSysDispFlag As Integer              '介護保険の表示フラグ
        Dim lngNoboriDispFlag As Integer                '介護保険の一括登録の表示フラグ
        Dim lngTekiseiDispFlag As Integer               '介護保険の一括適正化の表示フラグ
        Dim lngPrintDispFlagS As Integer                '障害の印刷機能の表示フラグ
        Dim lngConvDispFlagS As Integer                 '障害の形式変換の表示フラグ
        Dim lngKyufuDispFlagS As Integer                '障害の給付実績機能の表示フラグ
        Dim lngNoboriDispFlagS As Integer               '障害の一括登録の表示フラグ
        Dim lngTekiseiDispFlagS As Integer              '障害の一括適正化の表示フラグ
        Dim lngCrDispFlagN As Integer                   '税の改行制御機能の表示フラグ
        Dim lngPrintDispFlagN As Integer                '税の印刷機能の表示フラグ
        Dim lngConvDispFlagN As Integer                 '税の形式変換の表示フラグ
        Dim lngKyufuDispFlagN As Integer                '税の給付実績機能の表示フラグ
        Dim lngNoboriDispFlagN As Integer               '税の一括登録の表示フラグ
        Dim lngTekiseiDispFlagN As Integer              '税の一括適正化の表示フラグ
        Dim lngReadDataFlag As Integer                  'データ読込の表示フラグ
        Dim lngTreePrintDispFlag As Integer             '印刷（介護保険）の表示フラグ
        Dim lngTreePrintDispFlagS As Integer            '印刷（障害者総合支援）の表示フラグ
        Dim lngTreePrintDispFlagN As Integer            '印刷（税徴収）の表示フラグ
        ' Unlike the locals above, the personal-number folders and flags start with explicit
        ' values. Each one is overwritten by its own read further down before it is used.
        Dim strInFileFolderPH As String = String.Empty  '個人番号 介護保険 入力ファイル使用フォルダ
        Dim strOutFileFolderPH As String = String.Empty '個人番号 介護保険 出力ファイル使用フォルダ
        Dim strInFileFolderPS As String = String.Empty  '個人番号 障害者総合支援 入力ファイル使用フォルダ
        Dim strOutFileFolderPS As String = String.Empty '個人番号 障害者総合支援 出力ファイル使用フォルダ
        Dim lngTreePrintDispFlagPH As Integer = 0       '印刷(個人番号)（介護保険）の表示フラグ
        Dim lngTreePrintDispFlagPS As Integer = 0       '印刷(個人番号)（障害者総合支援）の表示フラグ
        Dim lngNoboriDispFlagPH As Integer = 0          '一括登録(個人番号)（介護保険）の表示フラグ
        Dim lngNoboriDispFlagPS As Integer = 0          '一括登録(個人番号)（障害者総合支援）の表示フラグ
        Dim lngTekiseiDispFlagPH As Integer = 0         '一括適正化(個人番号)（介護保険）の表示フラグ
        Dim lngTekiseiDispFlagPS As Integer = 0         '一括適正化(個人番号)（障害者総合支援）の表示フラグ

        '----------------------------------------------------------
        '事前処理
        '----------------------------------------------------------
        ' CSV使用フォルダ（入力）
        On Error GoTo GetProfile_Error
        ' Every string read below uses this one 512-character StringBuilder, and each call
        ' overwrites its content. Clone returns Object, which Option Strict Off accepts where the
        ' declaration expects a string, and the text stays the same. With an empty default, a
        ' missing key comes back as empty text.
        GetPrivateProfileString("Option Information", "UseInCsvFolder", "", strIn, 512, strIniFile.Clone())

        ' An empty value falls back to the application directory joined to a fixed constant by
        ' plain concatenation. No separator is inserted between the two parts.
        strUseInCsvFolder = NullTrim(strIn.ToString)
        If strUseInCsvFolder = vbNullString Then strUseInCsvFolder = My.Application.Info.DirectoryPath & NAA_USE_CSV_IN

        ' The check also runs on the fallback path, so a long install directory can fail here even
        ' when no key is set. On failure, lngErrCode becomes -1, a message is set, and Exit
        ' Function leaves the Boolean result at its default False. The caller therefore sees False
        ' with code -1. Every check below follows the same pattern.
        If Len(strUseInCsvFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "ＣＳＶ使用フォルダ（入力）の桁数に誤りがあります"
            Exit Function
        End If

        ' CSV使用フォルダ（出力）
        GetPrivateProfileString("Option Information", "UseOutCsvFolder", "", strIn, 512, strIniFile.Clone())

        strUseOutCsvFolder = NullTrim(strIn.ToString)
        ' The output folder has its own default constant, separate from the input folder's.
        If strUseOutCsvFolder = vbNullString Then strUseOutCsvFolder = My.Application.Info.DirectoryPath & NAA_USE_CSV_OUT

        If Len(strUseOutCsvFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "ＣＳＶ使用フォルダ（出力）の桁数に誤りがあります"
            Exit Function
        End If

        '形式変換ＳＷ
        lngUseConvSW = GetPrivateProfileInt("Option Information", "UseConvSW", 0, strIniFile.Clone())

        ' GetPrivateProfileInt returns the default 0 when the key is missing, so an absent switch
        ' means off. Values outside 0..65535 are rejected: for example, 70000 fails while 2 passes
        ' and is stored as is. A display flag read later can still force this switch to 0.
        If (0 > lngUseConvSW) Or (65535 < lngUseConvSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "形式変換ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 固定長使用フォルダ（入力）
        GetPrivateProfileString("Option Information", "UseInFixFolder", "", strIn, 512, strIniFile.Clone())

        strUseInFixFolder = NullTrim(strIn.ToString)
        ' The fixed-length folders follow the CSV folder rules: an empty value means application
        ' directory plus a constant, and at most 256 characters.
        If strUseInFixFolder = vbNullString Then strUseInFixFolder = My.Application.Info.DirectoryPath & NAA_USE_FIX_IN


        If Len(strUseInFixFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "固定長使用フォルダ（入力）の桁数に誤りがあります"
            Exit Function
        End If

        ' 固定長使用フォルダ（出力）
        GetPrivateProfileString("Option Information", "UseOutFixFolder", "", strIn, 512, strIniFile.Clone())

        strUseOutFixFolder = NullTrim(strIn.ToString)
        If strUseOutFixFolder = vbNullString Then strUseOutFixFolder = My.Application.Info.DirectoryPath & NAA_USE_FIX_OUT

        If Len(strUseOutFixFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "固定長使用フォルダ（出力）の桁数に誤りがあります"
            Exit Function
        End If

        ' 高額合算（国保データ）解凍保存ＳＷ
        lngUseKougakuSW = GetPrivateProfileInt("Option Information", "UseKougakuSW", 0, strIniFile.Clone())

        ' The Kougaku switch is range-checked like the others. Unlike the print, conversion and
        ' kyufu switches, no display flag later forces it to 0, so the configured value reaches
        ' the global unchanged.
        If (0 > lngUseKougakuSW) Or (65535 < lngUseKougakuSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "高額合算（国保データ）解凍保存ＳＷの項目に誤りがあります"
            Exit Function
        End If

        '高額合算（国保データ）解凍保存機能使用フォルダ
        GetPrivateProfileString("Option Information", "UseKougakuFolder", "", strIn, 512, strIniFile.Clone())

        strUseKougakuFolder = NullTrim(strIn.ToString)
        ' Unlike the other folder defaults, this fallback is the constant alone and gets no
        ' application-directory prefix.
        If strUseKougakuFolder = vbNullString Then strUseKougakuFolder = NAA_USE_KOUGAKU_OUT

        If Len(strUseKougakuFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "高額合算（国保データ）解凍保存機能使用フォルダの桁数に誤りがあります"
            Exit Function
        End If

        ' 印刷機能ＳＷ
        lngUsePrintSW = GetPrivateProfileInt("Option Information", "UsePrintSW", 0, strIniFile.Clone())

        ' The print switch is checked now, but the PrintDispFlag display setting read later can
        ' reset it to 0. A value outside 0..65535 therefore fails here even when the print item
        ' will end up hidden.
        If (0 > lngUsePrintSW) Or (65535 < lngUsePrintSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "印刷機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 印刷機能使用フォルダ
        GetPrivateProfileString("Option Information", "UsePrintFolder", "", strIn, 512, strIniFile.Clone())

        strUsePrintFolder = NullTrim(strIn.ToString)
        If strUsePrintFolder = vbNullString Then strUsePrintFolder = My.Application.Info.DirectoryPath & NAA_USE_LIST_OUT

        If Len(strUsePrintFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "印刷機能使用フォルダの桁数に誤りがあります"
            Exit Function
        End If

        ' 給付実績機能ＳＷ
        lngUseKyufuSW = GetPrivateProfileInt("Option Information", "UseKyufuSW", 0, strIniFile.Clone())

        If (0 > lngUseKyufuSW) Or (65535 < lngUseKyufuSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "給付実績機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 給付実績機能使用フォルダ
        GetPrivateProfileString("Option Information", "UseKyufuFolder", "", strIn, 512, strIniFile.Clone())

        strUseKyufuFolder = NullTrim(strIn.ToString)
        ' The three data groups share this same default constant for their kyufu folders. Unless
        ' each group sets its own key, all three point to the same directory.
        If strUseKyufuFolder = vbNullString Then strUseKyufuFolder = My.Application.Info.DirectoryPath & NAA_USE_KYUFU_OUT

        If Len(strUseKyufuFolder) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "給付実績機能使用フォルダの桁数に誤りがあります"
            Exit Function
        End If

        'ファイル使用フォルダ
        GetPrivateProfileString("Option InformationS", "UseInFileFolderS", "", strIn, 512, strIniFile.Clone())
        ' The disability-support group reads from section "Option InformationS" with S-suffixed
        ' keys. Its checks mirror those of the first group.
        strUseInFileFolderS = NullTrim(strIn.ToString)
        If strUseInFileFolderS = vbNullString Then strUseInFileFolderS = My.Application.Info.DirectoryPath & NAA_USE_FILES_IN
        If Len(strUseInFileFolderS) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援使用フォルダ（入力）の桁数に誤りがあります"
            Exit Function
        End If

        'ファイル使用フォルダ
        GetPrivateProfileString("Option InformationS", "UseOutFileFolderS", "", strIn, 512, strIniFile.Clone())
        strUseOutFileFolderS = NullTrim(strIn.ToString)
        ' An empty output value falls back to a constant that differs from the first group's CSV
        ' output default.
        If strUseOutFileFolderS = vbNullString Then strUseOutFileFolderS = My.Application.Info.DirectoryPath & NAA_USE_FILES_OUT
        If Len(strUseOutFileFolderS) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援使用フォルダ（出力）の桁数に誤りがあります"
            Exit Function
        End If

        '形式変換ＳＷ
        lngConvSWS = GetPrivateProfileInt("Option InformationS", "UseConvSWS", 0, strIniFile.Clone())
        ' The S conversion switch is later gated by ConvDispFlagS, in the same way as the first
        ' group's conversion switch.
        If (0 > lngConvSWS) Or (65535 < lngConvSWS) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援形式変換ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 固定長使用フォルダ（入力）
        GetPrivateProfileString("Option InformationS", "UseInFixFolderS", "", strIn, 512, strIniFile.Clone())

        strUseInFixFolderS = NullTrim(strIn.ToString)
        ' When unset, this folder gets the same default path as the first group's fixed-length
        ' input folder, so both groups share it unless configured.
        If strUseInFixFolderS = vbNullString Then strUseInFixFolderS = My.Application.Info.DirectoryPath & NAA_USE_FIX_IN

        If Len(strUseInFixFolderS) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援固定長使用フォルダ（入力）の桁数に誤りがあります"
            Exit Function
        End If

        ' 固定長使用フォルダ（出力）
        GetPrivateProfileString("Option InformationS", "UseOutFixFolderS", "", strIn, 512, strIniFile.Clone())

        strUseOutFixFolderS = NullTrim(strIn.ToString)
        ' The fixed-length output default is likewise shared with the first group's output folder.
        If strUseOutFixFolderS = vbNullString Then strUseOutFixFolderS = My.Application.Info.DirectoryPath & NAA_USE_FIX_OUT

        If Len(strUseOutFixFolderS) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援固定長使用フォルダ（出力）の桁数に誤りがあります"
            Exit Function
        End If

        ' 印刷機能ＳＷ
        lngPrintSWS = GetPrivateProfileInt("Option InformationS", "UsePrintSWS", 0, strIniFile.Clone())

        ' The S print switch may later be forced to 0 by PrintDispFlagS.
        If (0 > lngPrintSWS) Or (65535 < lngPrintSWS) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援印刷機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 高額合算（国保データ）解凍保存ＳＷ
        lngKougakuSWS = GetPrivateProfileInt("Option InformationS", "UseKougakuSWS", 0, strIniFile.Clone())

        ' Like the first group's Kougaku switch, this one is not tied to any display flag.
        If (0 > lngKougakuSWS) Or (65535 < lngKougakuSWS) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援高額合算（国保データ）解凍保存ＳＷの項目に誤りがあります"
            Exit Function
        End If

        '高額合算（国保データ）解凍保存機能使用フォルダ
        GetPrivateProfileString("Option InformationS", "UseKougakuFolderS", "", strIn, 512, strIniFile.Clone())

        strUseKougakuFolderS = NullTrim(strIn.ToString)
        ' This fallback is also the bare constant, with no application-directory prefix, identical
        ' to the first group's Kougaku default.
        If strUseKougakuFolderS = vbNullString Then strUseKougakuFolderS = NAA_USE_KOUGAKU_OUT

        If Len(strUseKougakuFolderS) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援高額合算（国保データ）解凍保存機能使用フォルダの桁数に誤りがあります"
            Exit Function
        End If

        ' 給付実績機能ＳＷ
        lngKyufuSWS = GetPrivateProfileInt("Option InformationS", "UseKyufuSWS", 0, strIniFile.Clone())

        If (0 > lngKyufuSWS) Or (65535 < lngKyufuSWS) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援給付実績機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 給付実績機能使用フォルダ
        GetPrivateProfileString("Option InformationS", "UseKyufuFolderS", "", strIn, 512, strIniFile.Clone())

        strUseKyufuFolderS = NullTrim(strIn.ToString)
        ' Same shared kyufu default as the other groups.
        If strUseKyufuFolderS = vbNullString Then strUseKyufuFolderS = My.Application.Info.DirectoryPath & NAA_USE_KYUFU_OUT

        If Len(strUseKyufuFolderS) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援給付実績機能使用フォルダの桁数に誤りがあります"
            Exit Function
        End If

        'ファイル使用フォルダ
        GetPrivateProfileString("Option InformationN", "UseInFileFolderN", "", strIn, 512, strIniFile.Clone())
        ' The tax-collection group reads from section "Option InformationN" with N-suffixed keys.
        strUseInFileFolderN = NullTrim(strIn.ToString)
        If strUseInFileFolderN = vbNullString Then strUseInFileFolderN = My.Application.Info.DirectoryPath & NAA_USE_FILEN_IN
        If Len(strUseInFileFolderN) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収使用フォルダ（入力）の桁数に誤りがあります"
            Exit Function
        End If

        'ファイル使用フォルダ
        GetPrivateProfileString("Option InformationN", "UseOutFileFolderN", "", strIn, 512, strIniFile.Clone())
        strUseOutFileFolderN = NullTrim(strIn.ToString)
        If strUseOutFileFolderN = vbNullString Then strUseOutFileFolderN = My.Application.Info.DirectoryPath & NAA_USE_FILEN_OUT
        If Len(strUseOutFileFolderN) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収使用フォルダ（出力）の桁数に誤りがあります"
            Exit Function
        End If

        '改行制御機能ＳＷ
        lngCrSW = GetPrivateProfileInt("Option InformationN", "UseCrSW", 0, strIniFile.Clone())
        ' Only this group has the line-break control switch. It is range-checked here and may
        ' later be zeroed by CrDispFlagN.
        If (0 > lngCrSW) Or (65535 < lngCrSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収固定長改行制御機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        '形式変換ＳＷ
        lngConvSWN = GetPrivateProfileInt("Option InformationN", "UseConvSWN", 0, strIniFile.Clone())
        If (0 > lngConvSWN) Or (65535 < lngConvSWN) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収形式変換ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 固定長使用フォルダ（入力）
        GetPrivateProfileString("Option InformationN", "UseInFixFolderN", "", strIn, 512, strIniFile.Clone())
        strUseInFixFolderN = NullTrim(strIn.ToString)
        ' N fixed-length folders also fall back to the same defaults as the other two groups.
        If strUseInFixFolderN = vbNullString Then strUseInFixFolderN = My.Application.Info.DirectoryPath & NAA_USE_FIX_IN

        If Len(strUseInFixFolderN) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収固定長使用フォルダ（入力）の桁数に誤りがあります"
            Exit Function
        End If

        ' 固定長使用フォルダ（出力）
        GetPrivateProfileString("Option InformationN", "UseOutFixFolderN", "", strIn, 512, strIniFile.Clone())

        strUseOutFixFolderN = NullTrim(strIn.ToString)
        If strUseOutFixFolderN = vbNullString Then strUseOutFixFolderN = My.Application.Info.DirectoryPath & NAA_USE_FIX_OUT

        If Len(strUseOutFixFolderN) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収固定長使用フォルダ（出力）の桁数に誤りがあります"
            Exit Function
        End If

        ' 印刷機能ＳＷ
        lngPrintSWN = GetPrivateProfileInt("Option InformationN", "UsePrintSWN", 0, strIniFile.Clone())

        ' The N print switch may later be zeroed by PrintDispFlagN.
        If (0 > lngPrintSWN) Or (65535 < lngPrintSWN) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収印刷機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 給付実績機能ＳＷ
        lngKyufuSWN = GetPrivateProfileInt("Option InformationN", "UseKyufuSWN", 0, strIniFile.Clone())

        If (0 > lngKyufuSWN) Or (65535 < lngKyufuSWN) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収給付実績機能ＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' 給付実績機能使用フォルダ
        GetPrivateProfileString("Option InformationN", "UseKyufuFolderN", "", strIn, 512, strIniFile.Clone())

        strUseKyufuFolderN = NullTrim(strIn.ToString)
        If strUseKyufuFolderN = vbNullString Then strUseKyufuFolderN = My.Application.Info.DirectoryPath & NAA_USE_KYUFU_OUT

        If Len(strUseKyufuFolderN) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収給付実績機能使用フォルダの桁数に誤りがあります"
            Exit Function
        End If

        '特別徴収における受付チェック実施有無
        GetPrivateProfileString("Option InformationN", "UkeiSW", "1", strIn, 512, strIniFile.Clone())
        ' The string default "1" covers a missing key, and the empty test covers a key that is
        ' present with no value, so both cases become "1".
        Dim strUkeiVal As String = NullTrim(strIn.ToString)
        If String.IsNullOrEmpty(strUkeiVal) Then
            strUkeiVal = "1"
        End If
        ' Only the exact texts "0" and "1" pass. For example, "2", "yes" and "01" all produce -1.
        ' Since the text is already known to be one of these two, the CInt call below cannot fail.
        If (Not "0".Equals(strUkeiVal)) AndAlso (Not "1".Equals(strUkeiVal)) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収における受付チェック実施有無に誤りがあります"
            Exit Function
        End If
        lngUkeiSW = CInt(strUkeiVal)

        '特別徴収におけるエラーリスト出力件数
        GetPrivateProfileString("Option InformationN", "ListCount", "1000", strIn, 512, strIniFile.Clone())
        Dim strListCntVal As String = NullTrim(strIn.ToString)
        If String.IsNullOrEmpty(strListCntVal) Then
            strListCntVal = "1000"
        End If
        ' The regex accepts only ASCII digit strings, and OrElse skips the numeric test when the
        ' regex fails. CDbl therefore never receives text like "12a", whose conversion error would
        ' jump to the error handler instead of giving -1. Comparing as Double lets very long digit
        ' strings, such as "99999999999", fail the range check without overflowing Integer. The
        ' accepted range is 1..9999: "0" and "10000" fail, while "0050" passes and becomes 50.
        If Not Regex.Match(strListCntVal, "^[0-9]+$").Success OrElse ((1 > CDbl(strListCntVal)) Or (9999 < CDbl(strListCntVal))) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収におけるエラーリスト出力件数に誤りがあります"
            Exit Function
        End If
        ' The value is already known to be 1..9999, so CInt cannot overflow here.
        lngListCount = CInt(strListCntVal)

        '特別徴収における作成年月日の判定日数
        GetPrivateProfileString("Option InformationN", "HanteiDate", "20", strIn, 512, strIniFile.Clone())
        Dim strHanteiDateVal As String = NullTrim(strIn.ToString)
        If String.IsNullOrEmpty(strHanteiDateVal) Then
            strHanteiDateVal = "20"
        End If
        ' Same digit rule, but the range is 0..99 and 0 is allowed. A missing or empty key becomes
        ' "20", so the stored value is 20.
        If Not Regex.Match(strHanteiDateVal, "^[0-9]+$").Success OrElse ((0 > CDbl(strHanteiDateVal)) Or (99 < CDbl(strHanteiDateVal))) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "特別徴収における作成年月日の判定日数に誤りがあります"
            Exit Function
        End If
        lngHanteiDate = CInt(strHanteiDateVal)

        ' SMTPポート番号
        lngSmtpPortNo = GetPrivateProfileInt("Mail Information", "SmtpPortNo", 0, strIniFile.Clone())

        ' The default 0 is below the lower bound of 1, so a missing SmtpPortNo key fails this
        ' check. The key must be set to a value in 1..65535.
        If (1 > lngSmtpPortNo) Or (65535 < lngSmtpPortNo) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "SMTPポート番号の項目に誤りがあります"
            Exit Function
        End If

        ' POPポート番号
        lngPopPortNo = GetPrivateProfileInt("Mail Information", "PopPortNo", 0, strIniFile.Clone())

        ' As with SMTP, a missing PopPortNo fails because its default 0 is out of range.
        If (1 > lngPopPortNo) Or (65535 < lngPopPortNo) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "POPポート番号の項目に誤りがあります"
            Exit Function
        End If

        ' 運用ログＳＷ
        lngActLogSW = GetPrivateProfileInt("Other Information", "ActLogSW", 0, strIniFile.Clone())

        ' The log switches default to 0 when missing and only need to lie in 0..65535.
        If (0 > lngActLogSW) Or (65535 < lngActLogSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "運用ログＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' トレースログＳＷ
        lngTraceLogSW = GetPrivateProfileInt("Other Information", "TraceLogSW", 0, strIniFile.Clone())

        If (0 > lngTraceLogSW) Or (65535 < lngTraceLogSW) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "トレースログＳＷの項目に誤りがあります"
            Exit Function
        End If

        ' リトライ回数
        lngRetryCnt = GetPrivateProfileInt("Other Information", "RetryCnt", 3, strIniFile.Clone())

        ' A missing key gives 3 retries. Zero is allowed, so retries can be turned off.
        If (0 > lngRetryCnt) Or (65535 < lngRetryCnt) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "リトライ回数の項目に誤りがあります"
            Exit Function
        End If

        ' リトライ待機時間
        lngRetrySleepTime = GetPrivateProfileInt("Other Information", "RetrySleepTime", 1000, strIniFile.Clone())

        ' A missing key gives 1000. The message calls the unit milliseconds, and the upper bound
        ' is 65535.
        If (0 > lngRetrySleepTime) Or (65535 < lngRetrySleepTime) Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "リトライ待機時間（ミリ秒）の項目に誤りがあります"
            Exit Function
        End If

        ' 追加情報
        GetPrivateProfileString("Other Information", "UrlAddInfo", "", strIn, 512, strIniFile.Clone())
        ' These two values go straight into globals with no check. Because later checks can still
        ' fail, a False result can still leave them updated.
        g_strUrlAddInfo = NullTrim(strIn.ToString)

        ' パスワード
        GetPrivateProfileString("Other Information", "UrlPwdAddInfo", "", strIn, 512, strIniFile.Clone())
        g_strUrlPwdAddInfo = NullTrim(strIn.ToString)

        'FtpServer
        GetPrivateProfileString("Other Information", "FtpServer", "", strIn, 512, strIniFile.Clone())
        ' The FTP server and directory have no fallback. An empty value stays empty and passes the
        ' length check.
        strFtpServer = NullTrim(strIn.ToString)
        If Len(strFtpServer) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "FTPサーバアドレスの桁数に誤りがあります"
            Exit Function
        End If

        'FtpDir
        GetPrivateProfileString("Other Information", "FtpDir", "", strIn, 512, strIniFile.Clone())
        strFtpDir = NullTrim(strIn.ToString)
        If Len(strFtpDir) > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "FTPサーバディレクトリの桁数に誤りがあります"
            Exit Function
        End If

        'タイムアウト秒数
        '転送
        On Error Resume Next

        ' From the Resume Next above until error handling is restored, a failing statement is
        ' skipped and execution continues at the next line. Each timeout key is read twice through
        ' subGetProfile: once for the numeric test and once for the CInt conversion.
        If Char.IsNumber(subGetProfile("Other Option", _
                                       "FTP_TRANS_TIMEOUT", _
                                       "", _
                                       strIniFile.Clone())) Then

            ' If CInt fails here, the assignment is skipped, and the zero test below sees whatever
            ' value s_FtpTransTime already held.
            s_FtpTransTime = CInt(subGetProfile("Other Option", _
                                                "FTP_TRANS_TIMEOUT", _
                                                "", _
                                                strIniFile.Clone()))
            ' A value of 0 falls back to FTP_TRANS_TIMEOUT. For example, "60" gives 60.
            If s_FtpTransTime = 0 Then
                s_FtpTransTime = FTP_TRANS_TIMEOUT
            End If
        Else
            ' Text that fails the numeric test also falls back to FTP_TRANS_TIMEOUT.
            s_FtpTransTime = FTP_TRANS_TIMEOUT
        End If

        '転送
        If Char.IsNumber(subGetProfile("Other Option", _
                                       "MAIL_TRANS_TIMEOUT", _
                                       "", _
                                       strIniFile.Clone())) Then

            ' Mail transfer timeout uses the same scheme, but its fallback is the literal 180
            ' instead of a named constant.
            s_MailTransTime = CInt(subGetProfile("Other Option", _
                                                "MAIL_TRANS_TIMEOUT", _
                                                "", _
                                                strIniFile.Clone()))
            If s_MailTransTime = 0 Then
                s_MailTransTime = 180
            End If
        Else
            s_MailTransTime = 180
        End If

        '接続
        If Char.IsNumber(subGetProfile("Other Option", _
                                       "MAIL_CONNECT_TIMEOUT", _
                                       "", _
                                       strIniFile.Clone())) Then

            ' Mail connect timeout uses the same scheme with fallback 180. These three fields are
            ' written directly and are not staged in locals.
            s_MailConTime = CInt(subGetProfile("Other Option", _
                                                "MAIL_CONNECT_TIMEOUT", _
                                                "", _
                                                strIniFile.Clone()))
            If s_MailConTime = 0 Then
                s_MailConTime = 180
            End If
        Else
            s_MailConTime = 180
        End If
        '表示設定
        On Error GoTo GetProfile_Error
        '介護表示設定
        lngKaigoSysDispFlag = GetPrivateProfileInt("Display Flag", "KaigoSysDispFlag", 0, strIniFile.Clone())
        '値チェック
        If lngKaigoSysDispFlag <> 1 Then
            ' Display flags come from section "Display Flag" and default to 0 when missing. Any
            ' value other than 1 is stored as 0, so 2 is stored as 0.
            lngKaigoSysDispFlag = 0
        End If
        '印刷（介護保険）
        g_lngPrintFlag = GetPrivateProfileInt("Display Flag", "PrintDispFlag", 0, strIniFile.Clone())
        '値チェック
        If g_lngPrintFlag <> 1 Then
            ' PrintDispFlag goes into g_lngPrintFlag unchanged, without normalising. When it is
            ' not 1, the print switch read earlier is forced to 0. For example, UsePrintSW=1 with
            ' PrintDispFlag=0 makes g_lngPrintSW 0.
            lngUsePrintSW = 0
        End If
        'データ変換（介護保険）
        g_lngConvFlag = GetPrivateProfileInt("Display Flag", "ConvDispFlag", 0, strIniFile.Clone())
        '値チェック
        If g_lngConvFlag <> 1 Then
            ' The conversion display flag is kept raw in g_lngConvFlag and gates the conversion
            ' switch in the same way.
            lngUseConvSW = 0
        End If
        '給付実績（介護保険）
        g_lngKyufuFlag = GetPrivateProfileInt("Display Flag", "KyufuDispFlag", 0, strIniFile.Clone())
        '値チェック
        If g_lngKyufuFlag <> 1 Then
            ' The kyufu display flag is kept raw in g_lngKyufuFlag and gates the kyufu switch.
            lngUseKyufuSW = 0
        End If
        '一括登録（介護保険）
        lngNoboriDispFlag = GetPrivateProfileInt("Display Flag", "NoboriDispFlag", 0, strIniFile.Clone())
        '値チェック
        If lngNoboriDispFlag <> 1 Then
            ' The bulk-registration and optimisation flags are only normalised. No switch depends
            ' on them.
            lngNoboriDispFlag = 0
        End If
        '一括適正化（介護保険）
        lngTekiseiDispFlag = GetPrivateProfileInt("Display Flag", "TekiseiDispFlag", 0, strIniFile.Clone())
        '値チェック
        If lngTekiseiDispFlag <> 1 Then
            lngTekiseiDispFlag = 0
        End If
        '印刷（障害者総合支援）
        lngPrintDispFlagS = GetPrivateProfileInt("Display Flag", "PrintDispFlagS", 0, strIniFile.Clone())
        '値チェック
        If lngPrintDispFlagS <> 1 Then
            ' For the S and N groups the local flag is normalised to 0 and also zeroes its
            ' matching switch. Both end up in globals.
            lngPrintSWS = 0
            lngPrintDispFlagS = 0
        End If
        '形式変換（障害者総合支援）
        lngConvDispFlagS = GetPrivateProfileInt("Display Flag", "ConvDispFlagS", 0, strIniFile.Clone())
        '値チェック
        If lngConvDispFlagS <> 1 Then
            lngConvSWS = 0
            lngConvDispFlagS = 0
        End If
        '給付実績（障害者総合支援）
        lngKyufuDispFlagS = GetPrivateProfileInt("Display Flag", "KyufuDispFlagS", 0, strIniFile.Clone())
        '値チェック
        If lngKyufuDispFlagS <> 1 Then
            lngKyufuSWS = 0
            lngKyufuDispFlagS = 0
        End If
        '一括登録（障害者総合支援）
        lngNoboriDispFlagS = GetPrivateProfileInt("Display Flag", "NoboriDispFlagS", 0, strIniFile.Clone())
        '値チェック
        If lngNoboriDispFlagS <> 1 Then
            lngNoboriDispFlagS = 0
        End If
        '一括適正化（障害者総合支援）
        lngTekiseiDispFlagS = GetPrivateProfileInt("Display Flag", "TekiseiDispFlagS", 0, strIniFile.Clone())
        '値チェック
        If lngTekiseiDispFlagS <> 1 Then
            lngTekiseiDispFlagS = 0
        End If
        '改行制御機能（税徴収）
        lngCrDispFlagN = GetPrivateProfileInt("Display Flag", "CrDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngCrDispFlagN <> 1 Then
            ' CrDispFlagN gates the line-break control switch read in the N section.
            lngCrSW = 0
            lngCrDispFlagN = 0
        End If
        '印刷（税徴収）
        lngPrintDispFlagN = GetPrivateProfileInt("Display Flag", "PrintDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngPrintDispFlagN <> 1 Then
            lngPrintSWN = 0
            lngPrintDispFlagN = 0
        End If
        'データ変換（税徴収）
        lngConvDispFlagN = GetPrivateProfileInt("Display Flag", "ConvDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngConvDispFlagN <> 1 Then
            lngConvSWN = 0
            lngConvDispFlagN = 0
        End If
        '給付実績（税徴収）
        lngKyufuDispFlagN = GetPrivateProfileInt("Display Flag", "KyufuDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngKyufuDispFlagN <> 1 Then
            lngKyufuSWN = 0
            lngKyufuDispFlagN = 0
        End If
        '一括登録（税徴収）
        lngNoboriDispFlagN = GetPrivateProfileInt("Display Flag", "NoboriDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngNoboriDispFlagN <> 1 Then
            lngNoboriDispFlagN = 0
        End If
        '一括適正化（税徴収）
        lngTekiseiDispFlagN = GetPrivateProfileInt("Display Flag", "TekiseiDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngTekiseiDispFlagN <> 1 Then
            lngTekiseiDispFlagN = 0
        End If
        'データ読込
        lngReadDataFlag = GetPrivateProfileInt("Display Flag", "ReadDataFlag", 0, strIniFile.Clone())
        '値チェック
        If lngReadDataFlag <> 1 Then
            ' The data-read flag is normalised only.
            lngReadDataFlag = 0
        End If
        '印刷制御機能（介護保険）
        lngTreePrintDispFlag = GetPrivateProfileInt("Display Flag", "TreePrintDispFlag", 0, strIniFile.Clone())
        '値チェック
        If lngTreePrintDispFlag <> 1 Then
            ' The tree print flags for the three groups follow the "not 1 means 0" rule.
            lngTreePrintDispFlag = 0
        End If
        '印刷制御機能（障害者総合支援）
        lngTreePrintDispFlagS = GetPrivateProfileInt("Display Flag", "TreePrintDispFlagS", 0, strIniFile.Clone())
        '値チェック
        If lngTreePrintDispFlagS <> 1 Then
            lngTreePrintDispFlagS = 0
        End If
        '印刷制御機能（税徴収）
        lngTreePrintDispFlagN = GetPrivateProfileInt("Display Flag", "TreePrintDispFlagN", 0, strIniFile.Clone())
        '値チェック
        If lngTreePrintDispFlagN <> 1 Then
            lngTreePrintDispFlagN = 0
        End If
        '個人番号対応
        '印刷制御機能(個人番号)（介護保険）
        lngTreePrintDispFlagPH = GetPrivateProfileInt("Display Flag", "TreePrintDispFlagPH", 0, strIniFile.Clone())
        '値チェック
        If lngTreePrintDispFlagPH <> 0 Then
            ' The personal-number print flags normalise the other way round: any nonzero value
            ' becomes 1. So 2 shows this item, whereas 2 in the other flags hides theirs.
            lngTreePrintDispFlagPH = 1
        End If
        '印刷制御機能(個人番号)（障害者総合支援）
        lngTreePrintDispFlagPS = GetPrivateProfileInt("Display Flag", "TreePrintDispFlagPS", 0, strIniFile.Clone())
        '値チェック
        If lngTreePrintDispFlagPS <> 0 Then
            lngTreePrintDispFlagPS = 1
        End If
        '一括登録(個人番号)（介護保険）
        lngNoboriDispFlagPH = GetPrivateProfileInt("Display Flag", "NoboriDispFlagPH", 0, strIniFile.Clone())
        '値チェック
        If lngNoboriDispFlagPH <> 1 Then
            ' The personal-number bulk and optimisation flags go back to the "not 1 means 0" rule.
            lngNoboriDispFlagPH = 0
        End If
        '一括登録(個人番号)（障害者総合支援）
        lngNoboriDispFlagPS = GetPrivateProfileInt("Display Flag", "NoboriDispFlagPS", 0, strIniFile.Clone())
        '値チェック
        If lngNoboriDispFlagPS <> 1 Then
            lngNoboriDispFlagPS = 0
        End If
        '一括適正化(個人番号)（介護保険）
        lngTekiseiDispFlagPH = GetPrivateProfileInt("Display Flag", "TekiseiDispFlagPH", 0, strIniFile.Clone())
        '値チェック
        If lngTekiseiDispFlagPH <> 1 Then
            lngTekiseiDispFlagPH = 0
        End If
        '一括適正化(個人番号)（障害者総合支援）
        lngTekiseiDispFlagPS = GetPrivateProfileInt("Display Flag", "TekiseiDispFlagPS", 0, strIniFile.Clone())
        '値チェック
        If lngTekiseiDispFlagPS <> 1 Then
            lngTekiseiDispFlagPS = 0
        End If

        ' 介護保険(個人番号) 入力データ使用フォルダ
        GetPrivateProfileString("Option InformationPH", "UseInFileFolderPH", "", strIn, 512, strIniFile.Clone())
        strInFileFolderPH = NullTrim(strIn.ToString)
        If strInFileFolderPH = vbNullString Then
            ' These folders fall back through Path.Combine, which adds a separator between the
            ' application directory and the constant when needed, unlike the concatenation used
            ' for the earlier folders. The limit is still 256 characters, checked with
            ' String.Length.
            strInFileFolderPH = Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPH_IN)
        End If
        If strInFileFolderPH.Length > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "介護保険（個人番号）使用フォルダ（入力）の桁数に誤りがあります。"
            Exit Function
        End If
        ' 介護保険(個人番号) 出力データ使用フォルダ
        GetPrivateProfileString("Option InformationPH", "UseOutFileFolderPH", "", strIn, 512, strIniFile.Clone())
        ' The output folder comes from the same "Option InformationPH" section as the input
        ' folder.
        strOutFileFolderPH = NullTrim(strIn.ToString)
        If strOutFileFolderPH = vbNullString Then
            strOutFileFolderPH = Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPH_OUT)
        End If
        If strOutFileFolderPH.Length > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "介護保険（個人番号）使用フォルダ（出力）の桁数に誤りがあります。"
            Exit Function
        End If
        ' 障害者総合支援(個人番号) 入力データ使用フォルダ
        GetPrivateProfileString("Option InformationPS", "UseInFileFolderPS", "", strIn, 512, strIniFile.Clone())
        ' Disability-support personal-number folders come from section "Option InformationPS".
        strInFileFolderPS = NullTrim(strIn.ToString)
        If strInFileFolderPS = vbNullString Then
            strInFileFolderPS = Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPS_IN)
        End If
        If strInFileFolderPS.Length > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援（個人番号）使用フォルダ（入力）の桁数に誤りがあります。"
            Exit Function
        End If
        ' 障害者総合支援(個人番号) 出力データ使用フォルダ
        GetPrivateProfileString("Option InformationPS", "UseOutFileFolderPS", "", strIn, 512, strIniFile.Clone())
        strOutFileFolderPS = NullTrim(strIn.ToString)
        If strOutFileFolderPS = vbNullString Then
            strOutFileFolderPS = Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPS_OUT)
        End If
        If strOutFileFolderPS.Length > 256 Then
            '引数設定エラー（INIファイル）
            lngErrCode = -1
            strErrMsg = "障害者総合支援（個人番号）使用フォルダ（出力）の桁数に誤りがあります。"
            Exit Function
        End If

        '----------------------------------------------------------
        'グローバル変数に要素を設定
        '----------------------------------------------------------

        ' CSV使用フォルダ（入力）
        g_strInCsvFolder = strUseInCsvFolder

        ' CSV使用フォルダ（出力）
        g_strOutCsvFolder = strUseOutCsvFolder

        ' 形式変換ＳＷ
        g_lngConvSW = lngUseConvSW

        ' 固定長使用フォルダ（入力）
        g_strInFixFolder = strUseInFixFolder

        ' 固定長使用フォルダ（出力）
        g_strOutFixFolder = strUseOutFixFolder

        ' 印刷機能ＳＷ
        g_lngPrintSW = lngUsePrintSW

        ' 給付実績機能ＳＷ
        g_lngKyufuSW = lngUseKyufuSW

        ' 給付実績機能使用フォルダ
        g_strKyufuFolder = strUseKyufuFolder

        ' SMTPサーバーポート番号
        g_lngSmtpPortNo = lngSmtpPortNo

        ' POPサーバーポート番号
        g_lngPopPortNo = lngPopPortNo

        ' 運用ログＳＷ
        g_lngActLogSW = lngActLogSW

        ' トレースログＳＷ
        g_lngTraceLogSW = lngTraceLogSW

        ' リトライ回数
        g_lngRetryCnt = lngRetryCnt

        ' リトライ待機時間
        g_lngRetrySleepTime = lngRetrySleepTime

        ' 高額合算（国保データ）解凍保存ＳＷ
        g_lngKougakuSW = lngUseKougakuSW

        ' 国保データ解凍保存機能使用フォルダ
        g_strKougakuFolder = strUseKougakuFolder

        ' 障害者総合支援入力ファイル使用フォルダ
        g_strInFileFolderS = strUseInFileFolderS

        ' 障害者総合支援出力ファイル使用フォルダ
        g_strOutFileFolderS = strUseOutFileFolderS

        ' 障害者総合支援形式変換ＳＷ
        g_lngConvSWS = lngConvSWS

        ' 障害者総合支援固定長使用フォルダ（入力）
        g_strInFixFolderS = strUseInFixFolderS

        ' 障害者総合支援固定長使用フォルダ（出力）
        g_strOutFixFolderS = strUseOutFixFolderS

        ' 障害者総合支援印刷機能ＳＷ
        g_lngPrintSWS = lngPrintSWS

        ' 障害者総合支援給付実績機能ＳＷ
        g_lngKyufuSWS = lngKyufuSWS

        ' 障害者総合支援給付実績機能用フォルダ
        g_strKyufuFolderS = strUseKyufuFolderS

        ' 障害者総合支援高額合算（国保データ）解凍保存ＳＷ
        g_lngKougakuSWS = lngKougakuSWS

        ' 障害者総合支援高額合算（国保データ）解凍保存機能使用フォルダ
        g_strKougakuFolderS = strUseKougakuFolderS

        ' 税徴収入力ファイル使用フォルダ
        g_strInFileFolderN = strUseInFileFolderN

        ' 税徴収出力ファイル使用フォルダ
        g_strOutFileFolderN = strUseOutFileFolderN

        ' 税徴収固定長改行制御機能ＳＷ
        g_lngCrSW = lngCrSW

        ' 税徴収形式変換ＳＷ
        g_lngConvSWN = lngConvSWN

        ' 税徴収固定長使用フォルダ（入力）
        g_strInFixFolderN = strUseInFixFolderN

        ' 税徴収固定長使用フォルダ（出力）
        g_strOutFixFolderN = strUseOutFixFolderN

        ' 税徴収印刷機能ＳＷ
        g_lngPrintSWN = lngPrintSWN

        ' 税徴収給付実績機能ＳＷ
        g_lngKyufuSWN = lngKyufuSWN

        ' 税徴収給付実績機能用フォルダ
        g_strKyufuFolderN = strUseKyufuFolderN

        '特別徴収における受付チェック実施有無
        g_lngUkeiSW = lngUkeiSW

        '特別徴収におけるエラーリスト出力件数
        g_lngListCount = lngListCount

        '特別徴収における作成年月日の判定日数
        g_lngHanteiDate = lngHanteiDate

        'ＦＴＰサーバーアドレス
        g_strFtpServer = strFtpServer

        'ＦＴＰサーバーディレクトリ
        g_strFtpDir = strFtpDir

        '表示設定
        '介護保険の表示フラグ
        g_lngKaigoSysDispFlag = lngKaigoSysDispFlag
        '介護保険の一括登録の表示フラグ
        g_lngNoboriDispFlag = lngNoboriDispFlag
        '介護保険の一括適正化の表示フラグ
        g_lngTekiseiDispFlag = lngTekiseiDispFlag
        '障害の印刷機能の表示フラグ
        g_lngPrintDispFlagS = lngPrintDispFlagS
        '障害の形式変換の表示フラグ
        g_lngConvDispFlagS = lngConvDispFlagS
        '障害の給付実績機能の表示フラグ
        g_lngKyufuDispFlagS = lngKyufuDispFlagS
        '障害の一括登録の表示フラグ
        g_lngNoboriDispFlagS = lngNoboriDispFlagS
        '障害の一括適正化の表示フラグ
        g_lngTekiseiDispFlagS = lngTekiseiDispFlagS
        '税の改行制御機能の表示フラグ
        g_lngCrDispFlagN = lngCrDispFlagN
        '税の印刷機能の表示フラグ
        g_lngPrintDispFlagN = lngPrintDispFlagN
        '税の形式変換の表示フラグ
        g_lngConvDispFlagN = lngConvDispFlagN
        '税の給付実績機能の表示フラグ
        g_lngKyufuDispFlagN = lngKyufuDispFlagN
        '税の一括登録の表示フラグ
        g_lngNoboriDispFlagN = lngNoboriDispFlagN
        '税の一括適正化の表示フラグ
        g_lngTekiseiDispFlagN = lngTekiseiDispFlagN
        'データ読込の表示フラグ
        g_lngReadDataFlag = lngReadDataFlag
        '印刷（介護保険）の表示フラグ
        g_lngTreePrintDispFlag = lngTreePrintDispFlag
        '印刷（障害者総合支援）の表示フラグ
        g_lngTreePrintDispFlagS = lngTreePrintDispFlagS
        '印刷（税徴収）の表示フラグ
        g_lngTreePrintDispFlagN = lngTreePrintDispFlagN
        '個人番号対応
        '印刷(個人番号)（介護保険）の表示フラグ
        g_lngTreePrintDispFlagPH = lngTreePrintDispFlagPH
        '印刷(個人番号)（障害者総合支援）の表示フラグ
        g_lngTreePrintDispFlagPS = lngTreePrintDispFlagPS
        '一括登録(個人番号)（介護保険）の表示フラグ
        g_lngNoboriDispFlagPH = lngNoboriDispFlagPH
        '一括登録(個人番号)（障害者総合支援）の表示フラグ
        g_lngNoboriDispFlagPS = lngNoboriDispFlagPS
        '一括適正化(個人番号)（介護保険）の表示フラグ
        g_lngTekiseiDispFlagPH = lngTekiseiDispFlagPH
        '一括適正化(個人番号)（障害者総合支援）の表示フラグ
        g_lngTekiseiDispFlagPS = lngTekiseiDispFlagPS
        ' 介護保険(個人番号)入力データ使用フォルダ
        g_strInFileFolderPH = strInFileFolderPH
        ' 介護保険(個人番号)出力データ使用フォルダ
        g_strOutFileFolderPH = strOutFileFolderPH
        ' 障害者総合支援(個人番号)入力データ使用フォルダ
        g_strInFileFolderPS = strInFileFolderPS
        ' 障害者総合支援(個人番号)出力データ使用フォルダ
        g_strOutFileFolderPS = strOutFileFolderPS


        'AESアクティベート処理フラグの取得
        strIn = New System.Text.StringBuilder(512)
        ' The AES flag is read into a freshly created StringBuilder after all globals are set. It
        ' has no default value and no check.
        GetPrivateProfileString("AESActivate Option", "AESActivate", "", strIn, 512, strIniFile.Clone())

        ' The text is stored in g_strAESFlag as read, so any later use must handle whatever text
        ' is present.
        g_strAESFlag = NullTrim(strIn.ToString)

        '-----------------------------------------------------------
        '戻り値設定
        NAAP01_ReadIni = True

        'エラー内容を戻す
        lngErrCode = 0
        ' On success the error outputs are reset to code 0 and a Nothing message, overwriting
        ' anything the caller passed in.
        strErrMsg = Nothing

        ' This exit keeps a successful run from falling into the handler below, which would
        ' replace the outputs with Err values and return False.
        Exit Function
' Reached only through runtime errors raised while On Error GoTo is active, such as a failed API
' call or conversion outside the Resume Next block. Validation failures never come here; they
' return directly with code -1.
GetProfile_Error:

        'エラー内容を戻す
        lngErrCode = Err.Number
        ' Err's number and description are handed to the caller unchanged. Values already written
        ' to globals or timeout fields before the error stay in place.
        strErrMsg = Err.Description

        '戻り値設定
        NAAP01_ReadIni = False


    End Function




End Module

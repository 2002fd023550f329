' Holds the process-wide values that the rest of the program reads and fills in: message texts,
' status codes, folder suffixes, INI, FTP and program names, and global settings, user, mail and
' version state. Most of the module is data and runs no logic of its own. Fields start at their
' type defaults, so arrays and ArrayLists without an inline New are Nothing until other code
' assigns or ReDims them. A few thin functions forward INI, shell and sleep calls to Win32Api, and
' MakeSureDirectoryPathExists turns directory creation into a True/False result. One Smtp instance
' from Dart.Mail is created here and shared by every caller.
Imports Dart.Mail

Partial Module NAAP01

    '---プログラム更新（FTP）---
    Public g_DownLoadToDir As String
    ''' <summary>
    ''' Pairs with g_DownLoadToDir above. Both are Nothing, not text, until some caller assigns
    ''' them, so code that concatenates them before a download has been set up gets only the other
    ''' parts.
    ''' </summary>
    Public g_DownLoadFile As String
    Public Ll_FtpDetailStatus As Integer

    ''' <summary>
    ''' File names only, with no folder. Callers must join them to a directory, with NAAP01_SEPERATE
    ''' between the two.
    ''' </summary>
    Public Const NAAP01_RELEASE_VERSION = "ReleaseVersion5.ini"
    Public Const NAAP01_SHEDULE_TMP = "P_SCHEDULE.tmp"

    Public Const NAAP01_DEFAULT_VERSION = ""            'Schedule更新処理のデフォルト・バージョンファイル
    Public Const NAAP01_MSG_FTP_DOWNLOAD_ERROR = "ファイルのダウンロード中にエラーが発生しました。"
    Public Const NAAP01_Update_N9020ERR = "ダウンロード履歴テーブルの更新でエラーが発生しました。"
    Public Const NAAP01_N9010_VERSIONTBL_GetERR = "バージョン管理テーブルからバージョンとリリース日付の取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_N9020_INTROKBN_UpdatetERR = "ダウンロード履歴テーブル[適用状態区分]の更新でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_N9020_YOBI4_UpdatetERR = "ダウンロード履歴テーブル[コピー済区分]の更新でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_N9020_DLHISTORYTBL_GetERR = "ダウンロード履歴テーブルから未適用のプログラム情報の存在チェックでエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_PassWord_GetERR = "ユーザIDテーブルからパスワードの取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_NO_Application_Program_Err = "未適用の更新プログラムが存在する場合の処理でエラーが発生しました。"
    Public Const NAAP01_N9010_VERSION_GetErr = "バージョン情報の取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_REGISTRY_SETERR = "レジストリよりバージョン情報の取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAAP01_DOWNLOADTBL_SETERR = "ダウンロード履歴テーブルよりバージョン情報の取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"

    ''' <summary>
    ''' Index 0 pairs with PELTANO.exe and index 1 with Entry.xls.
    ''' </summary>
    Public Const NAAP01_DensoSoft As Short = 0
    Public Const NAAP01_KANISoft As Short = 1

    Public Const NAAP01_DensoSoftProgram = "PELTANO.exe"
    Public Const NAAP01_KANISoftProgram = "Entry.xls"

    Public Const NAAP01_PMSG_DENSO_START_FTP = "データの伝送（FTP）を開始しました。"
    Public Const NAAP01_PMSG_DENSO_TERM_FTP = "データの伝送（FTP）が終了しました"

    Public Const NAAP01_LOGFILE_FTP = "ftp.log"

    Public Const NAAP01_START = "・"
    ''' <summary>
    ''' Backslash joins local Windows paths. NAAP01_SLASH on the next line is the forward-slash
    ''' alternative. Mixing the two in one path leaves it with two separator styles.
    ''' </summary>
    Public Const NAAP01_SEPERATE = "\"
    Public Const NAAP01_SLASH = "/"
    Public Const NAAP01_EQUAL = "="
    Public Const NAAP01_N_DENSO_INI = "N_Denso.ini"
    ''' <summary>
    ''' Starts mid-sentence with a particle, so it only reads correctly when appended directly after
    ''' a program name, such as an entry from NAAP01_SOFTNAME. The same holds for
    ''' NAAP01_MSG_NEW_PROGRAM_EXIST.
    ''' </summary>
    Public Const NAAP01_MSG_NEW = "の最新版があります。プログラム更新を行ってください。"
    Public Const NAAP01_MSG_NEW_PROGRAM_EXIST = "のダウンロード済み更新ファイルが未適用の状態です。" & vbCrLf & "起動しているプログラムを終了してバージョンアップを行いますか？"

    Public Const NAAP01_VERSION_MSG_LINE1 = "＊＊＊＊＊＊＊＊＊　伝送通信ソフト　　バージョン履歴　＊＊＊＊＊＊＊＊＊"
    Public Const NAAP01_VERSION_MSG_LINE3 = "日付         バージョン       変更点"
    Public Const NAAP01_VERSION_MSG_LINE4 = "------------------------------------------------------------------------"
    Public Const NAAP01_VERSION_MSG_LINE11 = "＊＊＊＊＊＊＊＊＊　伝送ソフト　　導入済バージョン情報　＊＊＊＊＊＊＊＊＊"
    Public Const NAAP01_VERSION_MSG_LINE13 = "EXE名称      ソフト名称       　　　　　　　　導入済バージョン"
    Public Const NAAP01_VERSION_MSG_LINE14 = "------------------------------------------------------------------------"
    ''' <summary>
    ''' Padding strings for the version-history text layout. BLOCK_1 is three spaces, and the other
    ''' blocks are wider. Changing their lengths shifts every column that follows them on a line.
    ''' </summary>
    Public Const VERSION_BLOCK_1 = "   "
    ''' <summary>
    ''' Stored as the text "16", not a number, so any width calculation has to convert it first.
    ''' Under Option Strict On, using it directly as an Integer will not compile.
    ''' </summary>
    Public Const VERSION_LENGTH = "16"
    Public Const VERSION_FIRST = "初回リリース"
    Public Const VERSION_BLOCK_3 = "                            "
    Public Const VERSION_BLOCK_2 = "        "

    Public Const NAA_DB_PASSWORD = "password"                                                'DBパスワード

    ''' <summary>
    ''' The nonzero values match the Visual Basic runtime error numbers for file not found,
    ''' permission denied and path not found. That lets them be compared directly with Err.Number
    ''' after a file operation.
    ''' </summary>
    Public Const NAA_FILE_IO_NORMAL = 0                                                      '正常終了
    Public Const NAA_FILE_IO_NONFILE = 53                                                    'ファイル見つかりませんでした。
    Public Const NAA_FILE_IO_NONDEL = 70                                                     '書き込み保護ディスクです。
    Public Const NAA_FILE_IO_NONPATH = 76                                                    'パスが発見されませんでした。

    '---バッチ処理起動キャプション---
    Public Const NAA_CAPTION_SND = "メール送信"
    Public Const NAA_CAPTION_RCV = "メール受信"
    Public Const NAA_CAPTION_SNDRCV = "メール送受信"

    '---定数（メッセージ系）---
    Public Const NAA_MSG_INIFILE_ERR = "iniファイルの読み込みでエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_EXINIFILE_ERR = "拡張iniファイルの読み込みでエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_USERID_GETERR = "ユーザＩＤの取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_USERID_UPDERR = "ユーザＩＤテーブルの更新でエラーが発生しました。"
    Public Const NAA_MSG_USERID_DELERR = "ユーザＩＤテーブルの削除でエラーが発生しました。"
    Public Const NAA_MSG_CREATE_ERR = "利用フォルダの作成でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_NEWMAIL_ERR = "新着区分のクリアでエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_RECOVER_ERR = "整理番号テーブルの確認処理でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_INPUT_ERR = "入力された項目にエラーがあります。"
    Public Const NAA_MSG_NIC79_ERR = "エラーのため保存先ﾌｫﾙﾀﾞに格納できません。"

    '---定数（電文体系系）---
    ''' <summary>
    ''' The trailing space is part of the value, unlike the other names here. The lowercase _S forms
    ''' below have no space.
    ''' </summary>
    Public Const NAA_TRANSMIT = "Transmit "
    ''' <summary>
    ''' Under the default Option Compare Binary, "DataSend" and the lowercase NAA_DATASEND_S
    ''' "datasend" are unequal. Code that matches telegram names must pick the spelling that the
    ''' incoming or outgoing text actually uses.
    ''' </summary>
    Public Const NAA_DATASEND = "DataSend"
    Public Const NAA_DATADELETE = "DataDelete"
    Public Const NAA_ACCEPT = "Accept"
    Public Const NAA_DELETEREGIST = "DeleteRegist"
    Public Const NAA_REGIST = "Regist"
    Public Const NAA_RESULT = "Result"
    Public Const NAA_CONTACT = "Contact"
    Public Const NAA_DATASEND_S = "datasend"
    Public Const NAA_DATADELETE_S = "datadelete"

    '---コード変換用定数（N0005：処理状態区分）---
    Public Const NAA_N0005_SEND_WAIT = "1"        '送信待ち
    ''' <summary>
    ''' Screen-side status codes run from "1" to "6". They are a different scheme from the
    ''' telegram-side codes that start at NAA_N0005_DEN_WAIT.
    ''' </summary>
    Public Const NAA_N0005_RESULT_WAIT = "2"      '結果待ち
    Public Const NAA_N0005_SUCCESS_END = "3"      '正常終了
    Public Const NAA_N0005_ERROR_END = "4"        'エラー終了
    Public Const NAA_N0005_DELETE_OK = "5"        '取消完了
    Public Const NAA_N0005_WARNING_END = "6"      '警告終了
    ''' <summary>
    ''' Telegram-side codes reuse the same digits with other meanings. For example, "1" is success
    ''' here but send-waiting in the screen scheme above, and success is "3" on screen. A value must
    ''' be mapped between schemes, never copied across, or a finished item would show as waiting.
    ''' </summary>
    Public Const NAA_N0005_DEN_WAIT = "0"         '電文用 処理状態区分.結果待ち
    Public Const NAA_N0005_DEN_SUCCESS = "1"      '電文用 処理状態区分.正常終了
    Public Const NAA_N0005_DEN_ERROR = "2"        '電文用 処理状態区分.エラー終了
    Public Const NAA_N0005_DEN_WARNING = "3"      '電文用 処理状態区分.警告終了

    ''' <summary>
    ''' The waiting mark is a single blank space, so that row's result column looks empty, while the
    ''' other three results use full-width symbols.
    ''' </summary>
    Public Const NAA_KBN_RCVWAIT = " "                     '結果待ち
    Public Const NAA_KBN_SUCCESS = "○"                   '正常終了
    Public Const NAA_KBN_WARNING = "△"                   '警告終了
    Public Const NAA_KBN_ERROR = "×"                     'エラー終了

    '---ツリー制御定数定義---
    Public Const NAA_TREE_REGIST = "R1C3M1"
    Public Const NAA_TREE_PRINT = "R1C4M1"
    Public Const NAA_TREE_CONTACT = "R1C5M1"
    ''' <summary>
    ''' Tree node keys. The contact and program-update entries share the R1C5 prefix and differ only
    ''' in the final digit, so keys must be compared whole.
    ''' </summary>
    Public Const NAA_TREE_PROGRAM = "R1C5M2"        'プログラム更新

    'フォルダパス(必須)
    Public g_lngConvSW As Integer        '変換SW
    Public g_strInCsvFolder As String    '利用パス+COBOL-CSV入力フォルダ
    Public g_strOutCsvFolder As String   '利用パス+COBOL-CSV出力フォルダ
    Public g_strInFixFolder As String    '利用パス+COBOL-FIX入力フォルダ
    Public g_strOutFixFolder As String   '利用パス+COBOL-FIX出力フォルダ
    Public g_lngPrintSW As Integer       '印刷SW
    Public g_lngKyufuSW As Integer       '給付SW
    Public g_strKyufuFolder As String    '利用パス+給付フォルダ

    Public g_lngSmtpPortNo As Integer   '送信SMTPPORTNO
    Public g_lngPopPortNo As Integer    '受信POP3PORTNO
    Public g_lngActLogSW As Integer     'アクティビティログＳＷ0:使用しない 1:使用する
    Public g_lngTraceLogSW As Integer   'パケットトレースログ　0:使用しない 1:使用する
    ''' <summary>
    ''' These two system paths end with a backslash. The NAA_USE_* suffixes below do not, so a file
    ''' name appended to a NAA_USE_* path needs NAAP01_SEPERATE first.
    ''' </summary>
    Public Const NAA_SYS_CONVLIST_CONV = "\System\ConvListForm\ConvForm\"
    Public Const NAA_SYS_CONVLIST_LIST = "\System\ConvListForm\ListForm\"
    ''' <summary>
    ''' Each suffix begins with a backslash and is appended to a base path that has no trailing
    ''' separator. For example, base C:\X plus NAA_USE_CSV_IN gives C:\X\Csv\入力. A base that already
    ''' ends in a backslash would produce a doubled separator.
    ''' </summary>
    Public Const NAA_USE_CSV_IN = "\Csv\入力"
    Public Const NAA_USE_CSV_OUT = "\Csv\出力"
    Public Const NAA_USE_FIX_IN = "\Fix\入力"
    Public Const NAA_USE_FIX_OUT = "\Fix\出力"
    Public Const NAA_USE_FIX_WORK = "\Fix\Work"
    Public Const NAA_USE_LIST_WORK = "\List\Work"
    Public Const NAA_USE_LIST_OUT = "\List\出力"
    Public Const NAA_USE_KYUFU_OUT = "\Kyufu"
    ''' <summary>
    ''' Unlike its neighbours, this is a full path with a drive letter. It is used as is, and
    ''' appending it to a base path would yield an invalid path.
    ''' </summary>
    Public Const NAA_USE_KOUGAKU_OUT = "C:\NKA01\国保\入力"
    Public Const NAA_USE_LIST_NAAWK = "\List\NAAWK"
    Public Const NAA_USE_FILES_IN = "\FileS\入力"   'FILE対応
    Public Const NAA_USE_FILES_OUT = "\FileS\出力"  'FILE対応
    Public Const NAA_USE_FILES_WORK = "\FileS\Work" 'FILE対応
    Public Const NAA_USE_FILEN_IN = "\FileN\入力"   'FILE対応
    Public Const NAA_USE_FILEN_OUT = "\FileN\出力"  'FILE対応
    Public Const NAA_USE_FILEN_WORK = "\FileN\Work" 'FILE対応

    '---電文種別---

    '---新着区分---
    Public Const NAA_N0010_NEW_MAIL = "●"

    ''' <summary>
    ''' Filled from the INI file elsewhere. Until then both are 0, meaning no retries and no wait.
    ''' </summary>
    Public g_lngRetryCnt As Integer   'INIファイルリトライ回数
    Public g_lngRetrySleepTime As Integer   'INIファイルリトライ後待ち時間

    'フォルダパス(条件)
    Public g_strUrlAddInfo As String     'メール送信フラグ_メールURL追加情報
    Public g_lngPrintFlag As Integer     '国保連接続フラグ_印刷送信フラグ
    Public g_lngConvFlag As Integer      '国保連接続フラグ_変換機能フラグ
    Public g_lngKyufuFlag As Integer     '国保連接続フラグ_給付フラグ
    Public g_lngKougakuSW As Integer        '高額合算データ送信
    Public g_strKougakuFolder As String     '高額合算データ送信

    '暗号化メール送信時添付情報
    Public g_strUrlPwdAddInfo As String

    'FILE_Sフォルダパス(必須)
    Public g_strInFileFolderS As String    'FILE_S利用パス+COBOL-CSV入力フォルダ
    Public g_strOutFileFolderS As String   'FILE_S利用パス+COBOL-CSV出力フォルダ
    Public g_lngConvSWS As Integer        'FILE_S変換SW
    Public g_strInFixFolderS As String    'FILE_S利用パス+COBOL-FIX入力フォルダ
    Public g_strOutFixFolderS As String   'FILE_S利用パス+COBOL-FIX出力フォルダ
    Public g_lngPrintSWS As Integer       'FILE_S印刷SW
    Public g_lngKyufuSWS As Integer       'FILE_S給付SW
    Public g_strKyufuFolderS As String    'FILE_S利用パス+給付フォルダ
    Public g_lngKougakuSWS As Integer        'FILE_S高額合算データ送信
    Public g_strKougakuFolderS As String     'FILE_S高額合算データ送信

    'FILE_Nフォルダパス(必須)
    Public g_strInFileFolderN As String    'FILE_N利用パス+COBOL-CSV入力フォルダ
    Public g_strOutFileFolderN As String   'FILE_N利用パス+COBOL-CSV出力フォルダ
    Public g_lngCrSW As Integer
    Public g_lngConvSWN As Integer        'FILE_N変換SW
    Public g_strInFixFolderN As String    'FILE_N利用パス+COBOL-FIX入力フォルダ
    Public g_strOutFixFolderN As String   'FILE_N利用パス+COBOL-FIX出力フォルダ
    Public g_lngPrintSWN As Integer       'FILE_N印刷SW
    Public g_lngKyufuSWN As Integer       'FILE_N給付SW
    Public g_strKyufuFolderN As String    'FILE_N利用パス+給付フォルダ
    Public g_lngUkeiSW As Integer
    Public g_lngListCount As Integer
    Public g_lngHanteiDate As Integer
    Public g_strFtpServer As String       'FTPサーバー名
    Public g_strFtpDir As String          'FTPパス
    Public g_lngKaigoSysDispFlag As Integer
    Public g_lngNoboriDispFlag As Integer
    Public g_lngTekiseiDispFlag As Integer
    Public g_lngPrintDispFlagS As Integer
    Public g_lngConvDispFlagS As Integer
    Public g_lngKyufuDispFlagS As Integer
    Public g_lngNoboriDispFlagS As Integer
    Public g_lngTekiseiDispFlagS As Integer
    Public g_lngCrDispFlagN As Integer
    Public g_lngPrintDispFlagN As Integer
    Public g_lngConvDispFlagN As Integer
    Public g_lngKyufuDispFlagN As Integer
    Public g_lngNoboriDispFlagN As Integer
    Public g_lngTekiseiDispFlagN As Integer
    Public g_lngReadDataFlag As Integer
    Public g_lngTreePrintDispFlag As Integer
    Public g_lngTreePrintDispFlagS As Integer
    Public g_lngTreePrintDispFlagN As Integer
    Public g_lngPGKousin_SW As Integer 'プログラム更新機能メニュー表示フラグ

    Public g_strOwnNoSeq As String
    '---ユーザＩＤ情報
    Public g_strUserID As String                 'ユーザＩＤ
    Public g_strUserPassword As String           'パスワード
    Public g_strEntryName As String
    Public g_strSmtpServer As String             'メール送信元サーバ名
    Public g_strPop3Server As String             'メール受信元サーバ名
    Public g_strKUserName As String              '高額合算ユーザ情報
    Public g_strKDomain As String                '高額合算ドメイン情報
    Public g_strNUserName As String
    Public g_strNDomain As String
    ''' <summary>
    ''' g_lngEncSW decides whether the encryption password on the next line is used. Both stay at
    ''' their defaults until the user table is read.
    ''' </summary>
    Public g_lngEncSW As Integer                 '暗号化の判定
    Public g_strEncPassword As String            '暗号パスワード

    '設定情報取得用
    Public g_strConnType As String          '接続方式
    Public g_lngAutoRcvTerm As Integer     '自動受信間隔
    Public g_strUseAutoRcv As String
    Public g_strLogonRcv As String
    Public g_lngMailRcvCnt As Integer      'メール受信件数
    Public g_rcvType As String
    Public g_lng_SmtpPortNo As Integer
    Public g_lng_PopPortNo As Integer
    Public g_strConnInfoChange As String

    'ＩＰ指定を入力する
    Public g_strConnIpAddr As String

    'メール受信処理 メッセージ
    Public g_strTxtStatus As String              '受信状況
    Public g_lngMailRcv As Integer               '受信件数
    Public g_lngMailRcvTotal As Integer          '受信件数（合計）
    Public g_lngMailSnd As Integer               '送信件数
    Public g_lngMailSndTotal As Integer          '送信件数（合計）

    '暗号フォーム作成時の制御用オブジェクト
    Public Const HANYO_MULTIPARTID_HONBUN As Integer = 1
    ''' <summary>
    ''' Part identifiers for building a multipart encrypted form: 1 for the body and 2 for an
    ''' attached file.
    ''' </summary>
    Public Const HANYO_MULTIPARTID_FILE As Integer = 2
    Public g_strFormObjectName As String

    '-------------------------------------------------
    '   個人番号用フォルダ
    '-------------------------------------------------
    Public g_lngNoEncFileCount As Integer
    ''' <summary>
    ''' Int16 rather than Integer, so assigning a value outside the Int16 range raises an overflow
    ''' at run time.
    ''' </summary>
    Public g_intEncSuccessFlg As Int16
    '-------------------------------------------------
    '   変数定義（メール送受信用）
    '-------------------------------------------------
    Public g_intSystemSelected As Int16                     ' システム選択結果
    Public g_StrFilePassCSVTXT As String

    '---------------------------------------------------
    '   バージョン
    '---------------------------------------------------

    '-------------------------------------------------
    '   通信時間関連定数
    '-------------------------------------------------
    Public Const FTP_TRANS_TIMEOUT = 60
    ''' <summary>
    ''' Fixed timeout values for FTP and mail. The s_ fields below are separate variables that start
    ''' at 0 and only hold a time once assigned.
    ''' </summary>
    Public Const MAIL_TRANS_TIMEOUT = 180
    Public Const MAIL_CONNECT_TIMEOUT = 180

    Public s_FtpTransTime As Integer
    Public s_MailTransTime As Integer
    Public s_MailConTime As Integer

    Public g_LoginIn As Boolean ' False ログインしていない True ログイン済

    ' 外部変数
    Public g_UserIdTbl() As N2010USERTBL

    Public g_KokuhoDataSW As Integer

    '-------------------------------------------------
    '   受信時区分保持用変数
    '-------------------------------------------------
    Public g_KKokuhoDataSkbt As Collections.ArrayList
    ''' <summary>
    ''' Declared without New, so each ArrayList is Nothing. Calling Add or Count before some code
    ''' creates it throws NullReferenceException.
    ''' </summary>
    Public g_KKokuhoDataSbt As Collections.ArrayList
    Public g_KKaigoDataSkbt As Collections.ArrayList
    Public g_KKaigoDataSbt As Collections.ArrayList

    '-------------------------------------------------
    '   高額合算区分
    '-------------------------------------------------
    Public Const KOUGAKBN_KOKUHO As String = "02"
    ''' <summary>
    ''' Kept as two-character strings. Converting them to numbers loses the leading zero, so compare
    ''' them as text.
    ''' </summary>
    Public Const KOUGAKBN_KAIGO As String = "01"

    Public g_IngTreeFromFlag As Integer
    '-------------------------------------------------
    '   iniファイル関連用
    '-------------------------------------------------
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        ' Forwards unchanged to Win32Api. The caller owns the StringBuilder and must give it at
        ' least nSize characters of capacity, and it receives the text read.
        Return Win32Api.GetPrivateProfileString(lpApplicationName, lpKeyName, lpDefault, lpReturnedString, nSize, lpFileName)
    End Function
    Public Function GetPrivateProfileInt(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Return Win32Api.GetPrivateProfileInt(lpApplicationName, lpKeyName, nDefault, lpFileName)
    End Function
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Return Win32Api.WritePrivateProfileString(lpApplicationName, lpKeyName, lpString, lpFileName)
    End Function
    ''' <summary>
    ''' The string arguments are ByRef, so callers pass variables, or Visual Basic copies literals
    ''' into temporaries. Any change made by the callee lands in the caller's variables.
    ''' </summary>
    Public Function ShellExecute(ByVal hwnd As Integer, ByRef lpOperation As String, ByRef lpFile As String, ByRef lpParameters As String, ByRef lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Return Win32Api.ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, nShowCmd)
    End Function
    ''' <summary>
    ''' Here the result comes back through a ByRef String rather than a StringBuilder. The caller's
    ''' variable is what Win32Api writes to.
    ''' </summary>
    Public Function GetPrivateProfileSection(ByVal lpAppName As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Return Win32Api.GetPrivateProfileSection(lpAppName, lpReturnedString, nSize, lpFileName)
    End Function

    '-------------------------------------------------
    '   Sleep
    '-------------------------------------------------
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        ' Passes the delay straight to Win32Api.Sleep. The calling thread does not continue until
        ' that call returns.
        Win32Api.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' One Smtp object, created when the module is first used and shared by every caller. Its
    ''' connection state is tracked by hand in g_bSmtpConnect, which must be updated whenever this
    ''' instance connects or closes.
    ''' </summary>
    Public HanyoSG02_SmtpContact As New Smtp                ' 汎用制御_SMTPデータインスタンス

    Public g_bSmtpConnect As Boolean = False ' SMTP接続フラグ(True:接続、False:未接続)
    Public g_strAESFlag As String = String.Empty ' AES採番フラグ
    ''' <summary>
    ''' New String(2, 3, 2) sets upper bounds, not sizes, so the array is 3 by 4 by 3, or 36 slots.
    ''' Valid indices are 0 to 2, 0 to 3 and 0 to 2, and every slot starts as Nothing.
    ''' </summary>
    Public g_strTblJoutaiKbn(,,) As String = New String(2, 3, 2) {}  ' Ｚ＿メール整理番号テーブル.状態区分
    Public g_strInFileFolderPH As String = String.Empty ' FileH入力
    Public g_strOutFileFolderPH As String = String.Empty ' FileH出力
    Public g_strInFileFolderPS As String = String.Empty ' FileS入力
    Public g_strOutFileFolderPS As String = String.Empty ' FileS出力
    Public g_lngTekiseiDispFlagPH As Integer = 0
    Public g_lngTekiseiDispFlagPS As Integer = 0
    Public g_lngNoboriDispFlagPH As Integer = 0
    Public g_lngNoboriDispFlagPS As Integer = 0
    ' 送信結果
    Public g_lngTreePrintDispFlagPH As Integer = 0
    Public g_lngTreePrintDispFlagPS As Integer = 0

    ''' <summary>
    ''' False until user information sets it. Logic that branches on this flag behaves as for a
    ''' regular user before then.
    ''' </summary>
    Public g_IsNumUser As Boolean = False

    Public Const NAAP01_ISDN As String = "ＩＳＤＮ"
    Public Const NAAP01_KOSOKU As String = "高速回線"

    Public g_lngNAAG91_SW As Integer
    Public g_lngRefresh_SW As Integer 'Refresh制御 0=Refreshボタン押下なし/1=Refreshボタン押下あり

    'メール送受信時にダウンロードされた添付ファイルのパスファイル名
    Public g_strCsvFile(0) As String

    ''' <summary>
    ''' Plain Public fields with no g_ prefix, still shared program-wide. Any module can change
    ''' them, and they keep their value between calls.
    ''' </summary>
    Public strCsvOutPath As String ' CSV出力時の保存パス
    Public intMessageShow As Integer
    Public intMessageShowK As Integer
    Public strNkaExePath As String
    Public strSendToNo As String

    ''' <summary>
    ''' All error results are negative and leave -5 to -7 unused. A check result can therefore be
    ''' tested against each constant without clashing with zero.
    ''' </summary>
    Public Const NAA_CHKERR_SYUSINFUKA = -1
    Public Const NAA_CHKERR_SYUSINKA = -2
    Public Const NAA_CHKERR_KIKANGAI = -3
    Public Const NAA_CHKERR_SAKUSEIDATE = -4
    Public Const NAA_CHKERR_CANCEL = -8
    Public Const NAA_CHKERR_ERROR = -9

    Public Const NAA_MDB_CHECKVERSION_INFO As String = "MDBの更新処理を行います。" & vbCrLf & "伝送通信ソフトが起動するまで、" & vbCrLf & "しばらくお待ちください。"
    Public Const NAA_MSG_RECOVERY_MDB_ERR As String = "MDBの更新処理が失敗しました。" & vbCrLf & vbCrLf & "マニュアルを参照し、" & vbCrLf & "再度インストールを行ってください。"
    Public Const NAA_MSG_GETREGISTRY_ERR As String = "レジストリよりバージョン情報の取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_VERSION_ERR As String = "バージョン情報の取得でエラーが発生しました。" & vbCrLf & "処理を終了します。"

#Region " 定数定義 "
    ''' <summary>
    ''' A Date constant, while VERSION_DATA_DEFAULT on the next line is a year/month/day string of a
    ''' different day. The two defaults are not interchangeable and need conversion before any
    ''' comparison.
    ''' </summary>
    Public Const NAAP01_DEFAHLTTIME = #12/31/1899#
    Public Const VERSION_DATA_DEFAULT As String = "1900/01/01"
    ''' <summary>
    ''' Both confirmation texts say the care forwarding data must already have been sent. They are
    ''' shown before registering and let the user continue anyway.
    ''' </summary>
    Public Const GCNS_MSG_Z12_ORDERERR As String = "送信待ち及び送信結果に介護の回付情報" & vbCrLf & "(介護特別徴収依頼情報)がありませんが、" & vbCrLf & "このまま登録してもよろしいですか？" & vbCrLf & vbCrLf & "国保連合会での１／２判定チェックの制約上、" & vbCrLf & "介護の回付情報が先に送信されている必要があります。"
    Public Const GCNS_MSG_Z1A_ORDERERR As String = "送信待ち及び送信結果に介護の回付情報" & vbCrLf & "(介護特別徴収各種異動情報)がありませんが、" & vbCrLf & "このまま登録してもよろしいですか？" & vbCrLf & vbCrLf & "国保連合会での１／２判定チェックの制約上、" & vbCrLf & "介護の回付情報が先に送信されている必要があります。"
    Public Const GCNS_MSG_CSVPATH_READERERR As String = "送信可能ファイル検索でエラーが発生しました。" & vbCrLf & "障害者総合支援エントリー機能の環境設定情報に設定されたパスが" & vbCrLf & "存在するか見直して下さい。"
    Public Const GCNS_MSG_CSVFILE_EXITERERR As String = "該当する送信可能ファイルは存在しません。"
    Public Const GCNS_MSG_CSV_CHOOSEERR As String = "送信可能ファイルが選択されていません。" & vbCrLf & "送信可能ファイルを選択して下さい。"
    Public Const GCNS_MSG_CSVCHECK_CHOOSERERR As String = "選択されている送信可能ファイルはメール作成済（処理結果：○）です。" & vbCrLf & "削除できません。再度、選択して下さい。"
    Public Const GCNS_MSG_CSVCREATE_CHOOSERERR As String = "選択されている送信可能ファイルはメール作成済（処理結果：○）です。" & vbCrLf & "メール作成できません。再度、選択して下さい。"
    Public Const GCNS_MSG_CSVDELETE_DELETEEND As String = "削除処理が終了しました。"
    Public Const GCNS_MSG_CSVCREATE_CREATEEND As String = "メール作成処理が終了しました。"
    Public Const GCNS_MSG_CSVPATH_READERERRK As String = "交換情報ファイル検索でエラーが発生しました。" & vbCrLf & "高額合算エントリー機能の環境設定情報に設定されたパスが" & vbCrLf & "存在するか見直して下さい。"
    Public Const GCNS_MSG_CSVPATH_FILENMERERR As String = "ファイル名に誤りがあります。" & vbCrLf & vbCrLf & "高額合算の交換情報ファイルの場合は、" & vbCrLf & "ファイル名の先頭3文字は変更できません。"
    Public Const GCNS_MSG_CSVFILE_EXITERERRK As String = "該当する交換情報ファイルは存在しません。"
    Public Const GCNS_MSG_CSV_CHOOSEERRK As String = "交換情報ファイルが選択されていません。" & vbCrLf & "交換情報ファイルを選択して下さい。"
    Public Const GCNS_MSG_CSVCHECK_CHOOSERERRK As String = "選択されている交換情報ファイルはメール作成済（処理結果：○）です。" & vbCrLf & "削除できません。再度、選択して下さい。"
    Public Const GCNS_MSG_CSVCREATE_CHOOSERERRK As String = "選択されている交換情報ファイルはメール作成済（処理結果：○）です。" & vbCrLf & "メール作成できません。再度、選択して下さい。"
#End Region

    '-------------------------------------------------
    '   バージョン情報取得用
    '-------------------------------------------------
    Public g_VersionTbl() As VERSIONTBL
    ''' <summary>
    ''' g_VersionTbl above is Nothing until some code ReDims it. stuVersionHistory holds a single
    ''' record rather than a table.
    ''' </summary>
    Public stuVersionHistory As DLHISTORYTBL

    ''' <summary>
    ''' Nothing until some code ReDims or assigns it, so check for Nothing before looking at its
    ''' bounds or entries.
    ''' </summary>
    Public g_EncFileTbl() As ENCFILETBL

#Region " 定数定義 "
    Public Const NAA_MSG_ENCFILE_ERR As String = "暗号鍵がインストールされていません。インストールを行ってください。"
#End Region

    '-------------------------------------------------
    '   ソフト情報
    '-------------------------------------------------
    Public escapeWord() As String = New String() {" ", """", "`", "#", "%", ">", "<", "!", ".", "*", "$", ";", ":", "?", "^", "(", ")", "+", "\"}
    ''' <summary>
    ''' NAAP01_SOFTNAME and NAAP01_SOFT_EXENAME are parallel arrays: the same index names the same
    ''' program, so add or remove entries in both at once. Index 0 is PELTANO, the same name as
    ''' NAA_SYSUSERID.
    ''' </summary>
    Public NAAP01_SOFTNAME() As String = New String() {"伝送通信ソフト", "給付実績検索システム", "高額合算エントリー機能", "苦情相談エントリー機能", "障害者総合支援エントリー機能", "媒体暗号化ソフト", "個人番号エントリー機能"}
    ''' <summary>
    ''' The array is sized by its initializer to seven entries, indices 0 to 6. NAAP01_SOFTNAME must
    ''' stay at the same length.
    ''' </summary>
    Public NAAP01_SOFT_EXENAME() As String = New String() {"PELTANO", "KAA01", "NKA01", "NCA01", "NSA01", "NBA01", "NPA01"}
    ''' <summary>
    ''' Despite the name, 6 is the highest index, not the number of programs. There are seven
    ''' programs, at indices 0 to 6.
    ''' </summary>
    Public NAAP01_SOFTCNT As Integer = 6
    ''' <summary>
    ''' Visual Basic array declarations take an upper bound, so this yields seven slots, 0 to 6,
    ''' matching the two name arrays. The size is fixed here at module start, and changing
    ''' NAAP01_SOFTCNT later does not resize it.
    ''' </summary>
    Public g_tblDownloadSoft(NAAP01_SOFTCNT) As DOWNLOADSOFT

    '-------------------------------------------------
    '   フォルダ作成
    '-------------------------------------------------
    Public Function MakeSureDirectoryPathExists(ByVal strDirPath As String) As Boolean
        ' Directory.CreateDirectory also creates any missing parent folders, so one call builds a
        ' full nested path such as C:\X\Csv\入力.
        Try
            ' An existing folder is left as is and still yields True. Calling this again for the
            ' same path is harmless.
            If Not System.IO.Directory.Exists(strDirPath) Then System.IO.Directory.CreateDirectory(strDirPath)
            MakeSureDirectoryPathExists = True
        Catch ex As Exception
            ' Any failure becomes False and the exception is dropped, for example an invalid or
            ' Nothing path, or no permission. Callers get only the result and cannot see which
            ' cause it was.
            MakeSureDirectoryPathExists = False
        End Try
    End Function

    Private Function WritePrivateProfileStringJ(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        ' String.Clone returns the same instance, so the value passed on is unchanged. If lpString
        ' is Nothing, the Clone call throws NullReferenceException before the wrapper is reached.
        Return WritePrivateProfileString(lpApplicationName, lpKeyName, CStr(lpString.Clone()), lpFileName)
    End Function
End Module

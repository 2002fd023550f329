' Starts the transmission program and prepares its working environment. Main pins a Gregorian
' ja-JP culture, refuses to run a second copy, reads two ini files and prunes old logs. It then
' fills the status lookup table and steps through the setup, user-ID, login and main dialogs,
' switching the shared ADO connection g_objADOCn between two DSNs along the way.
' NAAP01_FileCreate_Proc builds the folder tree under the application directory on first run, and
' NAAP01_NewMailKbn_Update clears new-mail markers in one transaction. Each helper reports failure
' through a Boolean result plus ByRef code and message, which Main displays before ending the
' process.
Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO
Partial Module NAAP01
    ''' <summary>
    ''' Joined with Path.Combine for the sixth download folder, whereas the first five download
    ''' folders use the literal "\Download\" string concatenated directly.
    ''' </summary>
    Public Const NAAP01_DIR_DOWNLOAD As String = "Download"
    ''' <summary>
    ''' Caption used as the title of every message box this module shows.
    ''' </summary>
    Public Const NAA_MSG_ID As String = "伝送通信ソフト"
    Public Const NAA_MSG_MILTI_ERR As String = "二重に処理が起動されました。" & vbCrLf & "処理を終了します。"
    Public Const NAA_MSG_USERID_NONERR As String = "ユーザ情報が入力されていません。" & vbCrLf & "次回起動時に設定して下さい。 処理を終了します。"
    ''' <summary>
    ''' These system paths are appended straight after My.Application.Info.DirectoryPath, so they
    ''' carry both a leading backslash and the trailing backslash that MakeSureDirectoryPathExists
    ''' needs; NAA_SYS_LOG is also the folder Main prunes at startup.
    ''' </summary>
    Public Const NAA_SYS_TEMP_LZH As String = "\System\Temp\Zip\"
    Public Const NAA_SYS_TEMP_CONV As String = "\System\Temp\Conv\"
    Public Const NAA_SYS_TEMP_XML As String = "\System\Temp\Xml\"
    Public Const NAA_SYS_LOG As String = "\System\Log\"
    Public Const NAA_SYS_CHKERRXML As String = "\System\ChkErrXml\"
    ''' <summary>
    ''' These relative paths have no leading backslash because they go through Path.Combine, which
    ''' would treat a path starting with a backslash as rooted and drop the application directory.
    ''' </summary>
    Public Const NAA_USE_FILEPH_IN As String = "MyNumber\FileH\Send"
    Public Const NAA_USE_FILEPH_OUT As String = "MyNumber\FileH\Recv"
    Public Const NAA_USE_FILEPS_IN As String = "MyNumber\FileS\Send"
    Public Const NAA_USE_FILEPS_OUT As String = "MyNumber\FileS\Recv"
    Public Const NAA_USE_FILEPH_WORK As String = "MyNumber\FileH\Work"
    Public Const NAA_USE_FILEPS_WORK As String = "MyNumber\FileS\Work"

    ''' <summary>
    ''' Windows Forms dialogs and the COM objects used here (FileSystemObject, ADODB) run on this
    ''' thread, so it is marked single-threaded apartment.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        '---< Mainメソッド >------------------------------------------------------------------------------------------------------
        '   機能:起動処理
        '   戻値:
        '   備考:
        '------------------------------------------------------------------------------------------------------------------------

        Dim objFso As New Scripting.FileSystemObject

        ' Any runtime error not handled inside a helper jumps to MainErrHandle, which shows the
        ' error number and description and ends the process.
        On Error GoTo MainErrHandle
        Dim lngErrCode As Integer
        Dim strErrMsg As String
        Dim strMsg As String

        '西暦表示
        Dim GCI As New CultureInfo("ja-JP", False)
        ' The four data-kind globals are cleared here and refilled later by NAAP01_DataSkbtSbt_Get
        ' while the extension database connection is open.
        g_KKokuhoDataSkbt = Nothing
        g_KKokuhoDataSbt = Nothing
        g_KKaigoDataSkbt = Nothing
        g_KKaigoDataSbt = Nothing
        ' Pinning the Gregorian calendar on the thread culture keeps the yyyyMMdd log names and
        ' the two-digit "yy" in the folder-number key on western years.
        GCI.DateTimeFormat.Calendar = New GregorianCalendar
        Thread.CurrentThread.CurrentCulture = GCI

        '二重処理起動していないかチェック
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length - 1 > 0 Then
            ' The process list includes this process, so a count above one means another copy with
            ' the same process name is running; End stops at once, before any file or database is
            ' touched.
            MessageBox.Show(NAA_MSG_MILTI_ERR, NAA_MSG_ID, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        'iniファイルの読み込み
        strErrMsg = ""
        ' The main ini file is read from the application folder first; on failure the returned
        ' code and reason are shown and the program ends.
        If NAAP01_ReadIni(My.Application.Info.DirectoryPath & "\N_Denso.ini", lngErrCode, strErrMsg) = False Then
            MsgBox("iniファイルの読み込みでエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If

        'iniファイルの読み込み
        strErrMsg = ""
        ' The extended ini is read only after the main one succeeds; any failure ends the program
        ' before log pruning starts.
        If NAAP01_ReadExIni(My.Application.Info.DirectoryPath & "\N_DensoEx.ini", lngErrCode, strErrMsg) = False Then
            MsgBox("拡張iniファイルの読み込みでエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If


        Dim DtmWork As Date
        Dim strFileName As String
        Dim strFile As String
        '２ヶ月前の日付
        DtmWork = DateAdd(DateInterval.Month, -2, Now)
        ' Names are compared as lowercase strings, so "Log_" plus yyyyMMdd sorts in date order; a
        ' stray file such as Log_old.txt becomes "log_old.txt", and because "o" sorts after any
        ' digit it is kept.
        strFileName = "Log_" & DtmWork.ToString("yyyyMMdd") & ".txt"

        ' Dir with a pattern returns the first match, and Dir() with no argument continues the
        ' same search. It returns an empty string when done, which equals Nothing for a String, so
        ' the loop ends.
        strFile = Dir(My.Application.Info.DirectoryPath & "\System\Log\Log_*.txt")
        Do Until strFile = Nothing
            If LCase(strFile) < LCase(strFileName) Then
                ' FileSystemObject.DeleteFile with force set to True also removes read-only files.
                objFso.DeleteFile(My.Application.Info.DirectoryPath & NAA_SYS_LOG & strFile, True)
            End If
            strFile = Dir()
        Loop

        ' A second pass applies the same cutoff to logs named only yyyyMMdd.log, comparing them
        ' against a name without the "Log_" prefix.
        strFileName = DtmWork.ToString("yyyyMMdd") & ".log"

        strFile = Dir(My.Application.Info.DirectoryPath & "\System\Log\*.log")
        Do Until strFile = Nothing
            If LCase(strFile) < LCase(strFileName) Then
                objFso.DeleteFile(My.Application.Info.DirectoryPath & NAA_SYS_LOG & strFile, True)
            End If
            strFile = Dir()
        Loop

        ' g_strTblJoutaiKbn is allocated as (2, 3, 2) where it is declared (NAAP01.vb), which is
        ' what this call fills.
        NAAP01_JoutaiKbn_Set()

        ' g_objADOCn is one global connection. This opening to N_DensoDB serves the NAAGWT dialog
        ' and the user-ID lookups, and it is closed before Main switches to N_DensoExDB.
        g_objADOCn = New ADODB.Connection
        g_objADOCn.Open("DSN=N_DensoDB")

        Call NAAGWT.ShowDialog()

        'ユーザIDの取得
        If NAAP01_N2010_UserID_Get(lngErrCode, strErrMsg) = False Then
            MsgBox("ユーザＩＤの取得でエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If

        ' An empty first user-ID entry is treated as a first run: the folder tree is built, NAAG90
        ' is shown, and the ID is read again.
        If g_UserIdTbl(0).strTblUserID = "" Then
            If NAAP01_FileCreate_Proc(lngErrCode, strErrMsg) = False Then
                MsgBox("利用フォルダの作成でエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
                End
            End If

            Call NAAG90.ShowDialog()
            ' Disposing after ShowDialog releases the form instance once the modal dialog has
            ' closed.
            Call NAAG90.Dispose()

            'ユーザIDの取得
            If NAAP01_N2010_UserID_Get(lngErrCode, strErrMsg) = False Then
                MsgBox("ユーザＩＤの取得でエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
                End
            End If
        End If

        'ユーザＩＤの未登録チェック
        If g_UserIdTbl(0).strTblUserID = "" Then
            ' If the ID is still empty after the NAAG90 dialog, the program stops and tells the
            ' user to set it on the next start.
            MsgBox(NAA_MSG_USERID_NONERR, MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If

        ' The connection is closed and cleared before it is reopened against the other DSN,
        ' because every later caller reaches the database through this same global.
        g_objADOCn.Close()
        g_objADOCn = Nothing

        '自分自身でコントロールされているファイルの一括
        g_objADOCn = New ADODB.Connection
        g_objADOCn.Open("DSN=N_DensoExDB")

        ' The four globals cleared at startup are filled here while g_objADOCn points at
        ' N_DensoExDB; the connection is closed straight afterwards.
        Call NAAP01_DataSkbtSbt_Get(g_KKokuhoDataSkbt, g_KKokuhoDataSbt, g_KKaigoDataSkbt, g_KKaigoDataSbt)

        g_objADOCn.Close()
        g_objADOCn = Nothing

        ' Main offers no way out of this loop itself; the login dialog is shown again each time
        ' until g_LoginIn becomes True.
        Do Until g_LoginIn = True
            Call NAAGIN.ShowDialog()
        Loop
        Call NAAGIN.Dispose()

        ' The connection is reopened against N_DensoDB and stays open through the remaining steps
        ' and the main dialog, since Main does not close it again.
        g_objADOCn = New ADODB.Connection
        g_objADOCn.Open("DSN=N_DensoDB")

        '新着区分のクリア
        If NAAP01_NewMailKbn_Update(lngErrCode, strErrMsg) = False Then
            ' The new-mail clear uses g_strOwnNo as it stands at this point, which is before
            ' NAAP01_FolderNo_Get is called below.
            MsgBox("新着区分のクリアでエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If

        '整理番号テーブルの確認処理
        Dim DtmSysTime As Date
        Dim strDayOfYera As String
        Dim strToday As String
        DtmSysTime = Now
        ' The "000" format pads the day of year to three digits so the key has a fixed length; on
        ' day 5 of a year whose last two digits are 07, the suffix after g_strOwnNoSeq is "07005".
        strDayOfYera = DtmSysTime.DayOfYear.ToString("000")
        strToday = g_strOwnNoSeq & DtmSysTime.ToString("yy") & strDayOfYera
        ' Only the Boolean result is checked here; on failure the code and reason are shown and
        ' the program ends.
        If NAAP01_FolderNo_Get(strToday, g_strOwnNo, lngErrCode, strErrMsg) = False Then
            MsgBox("整理番号テーブルの確認処理でエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(lngErrCode) & vbCrLf & " Reason=" & strErrMsg, MsgBoxStyle.Critical, NAA_MSG_ID)
            End
        End If

        ' Only user IDs starting with "S" set strSendToNo. Characters 6 and 7 of the ID get "999"
        ' appended, and the result is passed to fncGetChkDgt as both input and output. For
        ' "Sabcd12xyz", Mid$ gives "12", so "12999" is passed in. An ID shorter than seven
        ' characters yields fewer characters rather than an error.
        If Left(g_strUserID, 1) = "S" Then
            ' 2022/02/20 介護送信データ　対応 Start
            strSendToNo = Mid$(g_strUserID, 6, 2)
            strSendToNo = strSendToNo & "999"
            Call fncGetChkDgt(strSendToNo, strSendToNo)
            ' 2022/02/20 介護送信データ　対応 End
        End If
        ' g_lngPGKousin_SW is reset to 0 just before the main dialog opens.
        g_lngPGKousin_SW = 0
        Call NAAG00.ShowDialog()
        Call NAAG00.Dispose()

        ' Exit Sub keeps the normal path from falling through into the error handler below.
        Exit Sub

MainErrHandle:
        ' The handler reports whatever error reached Main and then ends the whole process, so
        ' nothing after the failing step runs.
        strMsg = "メイン処理(Sub Main)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description

        MsgBox(strMsg, MsgBoxStyle.Critical, NAA_MSG_ID)

        End
    End Sub

    '==========================================================================================
    '   機能:処理対象区分の内容判断
    '   引数:
    '   戻値:True :OK       ：False:NG
    '   機能説明:処理対象区分の内容判断
    '   備考:
    '==========================================================================================
    Public Sub NAAP01_JoutaiKbn_Set()

        ' Every cell of the three-by-four-by-three table is set to a fixed code. In each row the
        ' first and third cells always match, and the middle cell is "5" everywhere except at (2,
        ' 3, 1).
        g_strTblJoutaiKbn(0, 0, 0) = "2"
        g_strTblJoutaiKbn(0, 0, 1) = "5"
        g_strTblJoutaiKbn(0, 0, 2) = "2"
        g_strTblJoutaiKbn(0, 1, 0) = "3"
        g_strTblJoutaiKbn(0, 1, 1) = "5"
        g_strTblJoutaiKbn(0, 1, 2) = "3"
        g_strTblJoutaiKbn(0, 2, 0) = "4"
        g_strTblJoutaiKbn(0, 2, 1) = "5"
        g_strTblJoutaiKbn(0, 2, 2) = "4"
        g_strTblJoutaiKbn(0, 3, 0) = "6"
        g_strTblJoutaiKbn(0, 3, 1) = "5"
        g_strTblJoutaiKbn(0, 3, 2) = "6"
        ' The second plane repeats the first plane value for value.
        g_strTblJoutaiKbn(1, 0, 0) = "2"
        g_strTblJoutaiKbn(1, 0, 1) = "5"
        g_strTblJoutaiKbn(1, 0, 2) = "2"
        g_strTblJoutaiKbn(1, 1, 0) = "3"
        g_strTblJoutaiKbn(1, 1, 1) = "5"
        g_strTblJoutaiKbn(1, 1, 2) = "3"
        g_strTblJoutaiKbn(1, 2, 0) = "4"
        g_strTblJoutaiKbn(1, 2, 1) = "5"
        g_strTblJoutaiKbn(1, 2, 2) = "4"
        g_strTblJoutaiKbn(1, 3, 0) = "6"
        g_strTblJoutaiKbn(1, 3, 1) = "5"
        g_strTblJoutaiKbn(1, 3, 2) = "6"
        ' The third plane differs from the first two only at (2, 0, *), which holds 4, 5, 4
        ' instead of 2, 5, 2, and at (2, 3, 1), which holds "6" instead of "5".
        g_strTblJoutaiKbn(2, 0, 0) = "4"
        g_strTblJoutaiKbn(2, 0, 1) = "5"
        g_strTblJoutaiKbn(2, 0, 2) = "4"
        g_strTblJoutaiKbn(2, 1, 0) = "3"
        g_strTblJoutaiKbn(2, 1, 1) = "5"
        g_strTblJoutaiKbn(2, 1, 2) = "3"
        g_strTblJoutaiKbn(2, 2, 0) = "4"
        g_strTblJoutaiKbn(2, 2, 1) = "5"
        g_strTblJoutaiKbn(2, 2, 2) = "4"
        g_strTblJoutaiKbn(2, 3, 0) = "6"
        g_strTblJoutaiKbn(2, 3, 1) = "6"
        g_strTblJoutaiKbn(2, 3, 2) = "6"

    End Sub

    '==========================================================================================
    '   機能:利用フォルダの作成
    '   引数:
    '   戻値:True :OK       ：False:NG
    '   機能説明:利用フォルダの作成
    '   備考:
    '==========================================================================================
    Public Function NAAP01_FileCreate_Proc(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' An exception in any step lands in the handler at the end, which returns Err.Number and
        ' Err.Description instead of a Win32 code.
        On Error GoTo Err_NAAP01_FileCreate_Proc

        Dim strMakeFolder As String
        Dim boRetCode As Boolean

        ' Folders are created in a fixed order, and the method stops at the first failure; folders
        ' already made stay in place, and repeating the call is harmless because existing folders
        ' count as success.
        strMakeFolder = My.Application.Info.DirectoryPath & "\Csv\入力\"
        ' MakeSureDirectoryPathExists creates every missing directory along the path but only up
        ' to the last backslash, so each path here ends with one. Err.LastDllError picks up the
        ' Win32 error code from this call.
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ＣＳＶファイル用フォルダ（入力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Csv\出力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ＣＳＶファイル用フォルダ（出力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Fix\入力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "固定長ファイル用フォルダ（入力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Fix\出力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "固定長ファイル用フォルダ（出力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Fix\Work\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "固定長ファイル用フォルダ（ワーク）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\List\出力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "帳票印刷機能用フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\List\Work\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "帳票印刷機能用フォルダ（ワーク）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Kyufu\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ワーク用フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & NAA_SYS_TEMP_LZH
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "Ｔｅｍｐ用(Zip)フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & NAA_SYS_TEMP_CONV
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "Ｔｅｍｐ用(Conv)フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & NAA_SYS_TEMP_XML
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "Ｔｅｍｐ用(Xml)フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & NAA_SYS_LOG
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ログ用フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & NAA_SYS_CHKERRXML
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "XMLテンプレートファイル用フォルダが作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\FileS\入力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "自立支援使用フォルダ（入力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\FileS\出力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "自立支援使用フォルダ（出力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\FileS\Work\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "自立支援使用フォルダ（ワーク）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\FileN\入力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "特別徴収使用フォルダ（入力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\FileN\出力\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "特別徴収使用フォルダ（出力）が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\FileN\Work\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "特別徴収使用フォルダ（ワーク）が作成できません。"
            Return False
        End If

        ' The download subfolders are named from NAAP01_SOFT_EXENAME entries 1 to 6; the folder
        ' named in each error message is fixed text and does not come from the array.
        strMakeFolder = My.Application.Info.DirectoryPath & "\Download\" & NAAP01_SOFT_EXENAME(1) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ダウンロードフォルダ(KAA01)が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Download\" & NAAP01_SOFT_EXENAME(2) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ダウンロードフォルダ(NKA01)が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Download\" & NAAP01_SOFT_EXENAME(3) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ダウンロードフォルダ(NCA01)が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Download\" & NAAP01_SOFT_EXENAME(4) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ダウンロードフォルダ(NSA01)が作成できません。"
            Return False
        End If

        strMakeFolder = My.Application.Info.DirectoryPath & "\Download\" & NAAP01_SOFT_EXENAME(5) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ダウンロードフォルダ(NBA01)が作成できません。"
            Return False
        End If

        '2016.09.（NPA01)対応 START--------------
        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAAP01_DIR_DOWNLOAD, NAAP01_SOFT_EXENAME(6)) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "ダウンロードフォルダ(NPA01)が作成できません。"
            Return False
        End If
        '2016.09.（NPA01)対応 E N D----------------
        '2018.04.障害者総合支援対応 START--------------
        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPH_IN) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "介護保険（個人番号）フォルダ（入力）が作成できません。"
            Return False
        End If

        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPH_OUT) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "介護保険（個人番号）フォルダ（出力）が作成できません。"
            Return False
        End If

        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPH_WORK) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "介護保険（個人番号）用フォルダ（ワーク）が作成できません。"
            Return False
        End If

        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPS_IN) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "障害者総合支援（個人番号）フォルダ（入力）が作成できません。"
            Return False
        End If

        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPS_OUT) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "障害者総合支援（個人番号）フォルダ（出力）が作成できません。"
            Return False
        End If

        strMakeFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_USE_FILEPS_WORK) & "\"
        boRetCode = MakeSureDirectoryPathExists(strMakeFolder)
        If boRetCode = False Then
            lngErrCode = Err.LastDllError
            strErrMsg = "障害者総合支援（個人番号）用フォルダ（ワーク）が作成できません。"
            Return False
        End If
        '2018.04.障害者総合支援対応 END----------------

        lngErrCode = 0
        ' On success the code is set to 0 and the message to Nothing, so callers see no stale
        ' error text.
        strErrMsg = Nothing
        Return True

Err_NAAP01_FileCreate_Proc:

        ' This path reports runtime exceptions, while the individual steps above report Win32
        ' codes.
        lngErrCode = Err.Number
        strErrMsg = Err.Description
        Return False
    End Function

    '==========================================================================================
    '   機能:新着区分のクリア
    '   引数:
    '   戻値:True :OK       ：False:NG
    '   機能説明:新着区分クリア
    '   備考:
    '==========================================================================================
    Public Function NAAP01_NewMailKbn_Update(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' objRs1 and objRs2 only receive the return value of Execute for the two UPDATE statements
        ' and are not read afterwards.
        Dim objRs1 As New ADODB.Recordset
        Dim strsqlstmt As String
        Dim objRs2 As New ADODB.Recordset
        '------------------------------------------------------------------------------------------------------------------------------
        On Error GoTo Err_NAAP01_NewMailKbn_Update
        '------------------------------------------------------------------------------------------------------------------------------

        g_objADOCn.BeginTrans()

        'データ１新着区分のクリア
        strsqlstmt = "UPDATE N0010_DENSOTBL" _
            & " SET N0010_NEWMAILKBN=''" _
            & " WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" _
            & " AND N0010_NEWMAILKBN='●';"

        ' Both updates run inside one transaction, so the markers in the two tables are cleared
        ' together or not at all. Replace doubles any single quote in g_strOwnNo so it stays
        ' inside the SQL string literal.
        objRs1 = g_objADOCn.Execute(strsqlstmt)

        'データ２新着区分のクリア
        Dim strsqlstmt2 As String
        ' The second update clears the update-mail marker in the send table for the same owner
        ' number, using the same quoting.
        strsqlstmt2 = "UPDATE N0005_SENDTBL" _
            & " SET N0005_UPDMAILKBN=''" _
            & " WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'" _
            & " AND N0005_UPDMAILKBN='●';"

        objRs2 = g_objADOCn.Execute(strsqlstmt2)

        ' Only after both updates succeed is the transaction committed and True returned.
        g_objADOCn.CommitTrans()

        lngErrCode = 0
        strErrMsg = Nothing

        NAAP01_NewMailKbn_Update = True
        Exit Function

Err_NAAP01_NewMailKbn_Update:
        ' The error code and message are recorded, and False is returned, before the rollback is
        ' attempted.
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        NAAP01_NewMailKbn_Update = False

        ' Resume Next keeps a failing RollbackTrans, for example when the error came from
        ' BeginTrans itself, from jumping back into this handler.
        On Error Resume Next
        g_objADOCn.RollbackTrans()
    End Function

End Module

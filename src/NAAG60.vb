Option Strict Off
Option Explicit On
Imports System.Text

''' <summary>
''' Form that fetches update programs and two settings files over FTP. The FTP control runs
''' asynchronously: each call such as Connect, Ls, FileSize or GetFile returns at once. Its events
''' later set bOnIdle and bFtpErr, and the calling code spins on DoEvents until bOnIdle turns True,
''' then clears it before the next request. Downloaded bytes go through the GetOpen, GetData and
''' GetClose events into a file handle held in lngFreeFile, and trace text gathers in strLog until
''' Lsub_LogWrite writes it to disk.
''' </summary>
Friend Class NAAG60
	Inherits System.Windows.Forms.Form
	'---------------------------------------------------------------------------------------------------
	'　機能：プログラムのダウンロード
	'　　　　更新プログラムをＦＴＰで受信する
	'　引数：なし
	'　戻値：なし
	'　備考：
	'---------------------------------------------------------------------------------------------------
	
	Private lngFreeFile As Integer
	''' <summary>
	''' Running count of bytes written in FTP_GetData for the current transfer; cmdRecieve_Click
	''' resets it to 0 before the program download, and it never exceeds prgDownLoad.Maximum.
	''' </summary>
	Private lngSize As Integer
	''' <summary>
	''' Result of the last completed FTP command or disconnect, set in FTP_CommandDone or
	''' FTP_DisConnected; it is read right after each wait loop ends.
	''' </summary>
	Private bFtpErr As Boolean
	''' <summary>
	''' Timer value, in seconds, taken just before the program GetFile starts; GetRate measures
	''' elapsed time from it.
	''' </summary>
	Private dStart As Double
	''' <summary>
	''' Set True by FTP_CommandDone and FTP_DisConnected; every wait loop exits on it, so it must be
	''' cleared before each new request or the next loop would end at once on a stale completion.
	''' </summary>
	Private bOnIdle As Boolean
	''' <summary>
	''' Text of the last successful "Size" reply, starting as "0" from the form load;
	''' cmdRecieve_Click converts it with CInt, so a non-numeric reply raises an error there.
	''' </summary>
	Private strFtpSize As String
	''' <summary>
	''' Expected byte count of the program file; it becomes the progress bar maximum and is compared
	''' with the saved file's length.
	''' </summary>
	Private lngFileByte As Integer
	''' <summary>
	''' Trace log text built up by FTP_Trace; nothing shown here clears it, so each log write holds
	''' every trace line since the form was created.
	''' </summary>
	Private strLog As String
	Dim sBuff As New StringBuilder(512)
	Private lngErrCode As Integer
	Private strErrMsg As String
	Private bINIFileDown As Boolean
	
    '---------------------------------------------------------------------------------------------------
    '　機能：閉じるボタンの処理
    '　　　　フォームのUnload処理の呼び出し
    '　引数：なし
    '　戻値：なし
    '　備考：
    '---------------------------------------------------------------------------------------------------
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		' Sets the global refresh switch to 1 before closing the form.
		g_lngRefresh_SW = 1
		Me.Close()
	End Sub
	
	
    '========================================================================================
    '機能      : 受信ボタン処理
    '           伝送手順Ｃに従いＦＴＰコントロールを使用し、プログラム受信を行う
    '返        : なし
    '機能説明  :
    '           2004.02.26 当モジュール作成
    '=======================================================================================
    Private Sub cmdRecieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecieve.Click
        ' Runs the whole update: version-table check, connect, fetch ReleaseVersion5.ini, decide
        ' what to download, fetch and size-check the program file, record history, then either
        ' tell the user or offer to launch it. FTP failures jump to FTP_END and runtime errors to
        ' ERR_RTN; both re-enable the form and disable the receive button.
        Dim intErrCode As Integer = Nothing, strErrReason As String = ""
        Dim objFile As Object
        Dim objDir As New Scripting.FileSystemObject


        Dim strAppKbn As String = ""
        Dim strFileName As String = ""
        Dim strDecVersion As String = ""
        Dim strReleaseDate As String = ""
        Dim strInstallPC As String = ""
        Dim keyWord As String = ""
        Dim strResult As String = ""
        '------------<<プログラム更新用>>------------->>>>
        '2013/05
        Dim strDestPath As String = ""
        Dim stuTblDownloadHistory As New DLHISTORYTBL
        Dim dt As Date
        Dim intRet As Integer
        Dim lngWork As VariantType
        '------------<<プログラム更新用>>-------------<<<<

        Dim objDir2 As New Scripting.FileSystemObject
        Dim strAppPath As String
        Dim intAns As Short
        '-------------------------------------------------------------------------------

        On Error GoTo ERR_RTN

        strFileName = ""
        strDecVersion = ""
        strReleaseDate = ""

        Dim FName As String = ""
        strDecVersion = ""
        strReleaseDate = ""
        strInstallPC = ""
        keyWord = ""

        '管理テーブルバージョンの確認(プログラムダウンロード前に確認する)
        Call NAAP01_UpDateProgramInstaller(fact.Recieve)
        ' A non-empty table version after the installer check ends the click here, before the form
        ' is disabled or any connection is made, so nothing needs restoring.
        If stuVersionHistory.strTblVersion <> "" Then Exit Sub

        ' The form stays disabled for the whole transfer; every exit path below re-enables it.
        Me.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        ' Blocks the UI thread for one second before connecting.
        Call Sleep(1000)

        '------------<<プログラム更新用>>------------->>>>
        '2013/05
        Ll_FtpDetailStatus = 0
        '接続
        If String.Equals(g_strConnInfoChange, "0") Then
            ' The server address depends on g_strConnInfoChange: "0" uses g_strConnIpAddr, any
            ' other value uses g_strFtpServer; the same user ID and password are used either way.
            FTP.Connect(g_strConnIpAddr, g_strUserID, g_strUserPassword) 'NCM自動
        Else
            FTP.Connect(g_strFtpServer, g_strUserID, g_strUserPassword) 'ULネオ手動
        End If

        '接続完了待ち
        Do While True
            ' DoEvents lets the control raise its events. This loop has no timeout of its own, so
            ' it ends only when FTP_CommandDone or FTP_DisConnected sets bOnIdle.
            Application.DoEvents()
            If bOnIdle = True Then
                Exit Do
            End If
        Loop
        bOnIdle = False
        If bFtpErr = True Then
            GoTo FTP_END
        End If
        '------------<<プログラム更新用>>-------------<<<<

        _sbStatusBar_Panel1.Text = "データの伝送（FTP）を開始しました。"
        '------------<<プログラム更新用>>------------->>>>
        '2013/05
        '使用可能状態か
        If FTP.IsIdle() = True Then
            ' A listing of the remote directory is requested only when the control reports idle.
            FTP.Ls(g_strFtpDir)
        End If

        '一覧を送信完了待ち
        Do While True
            Application.DoEvents()
            If bOnIdle = True Then
                Exit Do
            End If
        Loop
        bOnIdle = False

        If bFtpErr = True Then
            GoTo FTP_END
        End If
        '------------<<プログラム更新用>>-------------<<<<

        '使用可能状態かチェック
        If FTP.IsIdle = True Then
            ' Status 1 marks the settings-file stage; FTP_GetData updates the progress bar only at
            ' status 4, so this download does not move it.
            Ll_FtpDetailStatus = 1
            'ＦＴＰサーバのＣｏｎｔｐｏｃｏＷｉｎのバージョン管理ファイルＲｅｌｅａｓｅＶｅｒｓｉｏｎ５．ｉｎｉを検索
            'まずは更新前にこのフォルダにあるReleaseVersion5.iniを消す。
            '待機中にiniファイルが存在したら削除
            If objDir.FileExists(g_DownLoadToDir & "\" & "ReleaseVersion5.ini") Then
                ' Deleting the old local copy first means any ReleaseVersion5.ini read afterwards
                ' comes from this session's GetFile.
                objDir.DeleteFile(g_DownLoadToDir & "\" & "ReleaseVersion5.ini", False)
            End If

            ' Listing the single file first makes a missing remote file fail as an error, sending
            ' control to FTP_END before GetFile runs.
            FTP.Ls(g_strFtpDir & "/" & "ReleaseVersion5.ini")

            '一覧を送信完了待ち
            Do While True
                Application.DoEvents()
                If bOnIdle = True Then
                    Exit Do
                End If
            Loop
            bOnIdle = False

            If bFtpErr = True Then
                GoTo FTP_END
            End If
            '一覧を取得
            FTP.GetFile(g_strFtpDir & "/" & "ReleaseVersion5.ini", g_DownLoadToDir & "\" & "ReleaseVersion5.ini")
            '終了待ち
            Do While True
                Application.DoEvents()
                If bOnIdle = True Then
                    Exit Do
                End If
            Loop
            bOnIdle = False
            If bFtpErr = True Then
                GoTo FTP_END
            End If
            bOnIdle = False

            'ダウンロードないしインストールするプログラムの判定
            'ダウンロードするプログラムのファイル名、バージョン、発行日、PC台数
            'PC台数１台の場合は、インストールボタンが表示されるので、プログラムを起動する。
            If NAAP01_Download_Decision(strAppKbn, strFileName, strDecVersion, strReleaseDate, strInstallPC) Then
                '----------------------------------------------------------------------------------
                '判定結果ダウンロードプログラムが必要
                If strAppKbn <> "" Then
                    ' Reaching this branch means the decision succeeded and named an application
                    ' category; the label shows release date, PC count, version and file name in
                    ' that order.
                    lblPrgInfo.Text = strReleaseDate & "　" & strInstallPC & "　" & strDecVersion & "　" & strFileName

                    _sbStatusBar_Panel1.Text = "データの伝送（FTP）を開始しました。"
                    ' All status panels get the same highlight background to show a transfer is
                    ' under way.
                    picJyokyo.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    frmJyokyo.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    lblPrgSize.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    lblSize.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    lblRate.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    _lblJyokyo_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    _lblJyokyo_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    _lblJyokyo_2.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    _lblJyokyo_3.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    ' g_DownLoadFile is used both as the remote name under g_strFtpDir and as the
                    ' local name under strAppPath.
                    g_DownLoadFile = strFileName

                    '３．ダウンロードするファイルよりファイルサイズを取得
                    bOnIdle = False
                    bINIFileDown = False

                    '使用可能状態かチェック
                    If FTP.IsIdle = True Then
                        ' The remote program is listed before its size is asked for, so a missing
                        ' file stops at the next bFtpErr check.
                        FTP.Ls(g_strFtpDir & "/" & g_DownLoadFile)
                    End If

                    '一覧を送信完了待ち
                    Do While True
                        Application.DoEvents()
                        If bOnIdle = True Then
                            Exit Do
                        End If
                    Loop
                    bOnIdle = False
                    If bFtpErr = True Then
                        GoTo FTP_END
                    End If
                    ' The size reply comes back through FTP_CommandDone, which stores its message
                    ' text in strFtpSize.
                    FTP.FileSize(g_strFtpDir & "/" & g_DownLoadFile)

                    '待機中に終了したら抜ける
                    Do While True
                        Application.DoEvents()
                        If bOnIdle = True Then
                            Exit Do
                        End If
                    Loop
                    bOnIdle = False
                    If bFtpErr = True Then
                        GoTo FTP_END
                    End If

                    bOnIdle = False


                    ' The category is mapped to a local folder in strAppPath, and any file already
                    ' there with the same name is removed so the download starts from an empty
                    ' file.
                    If NAAP01_AppKbn_To_DownloadPath(strAppKbn, strDestPath, strAppPath) Then
                        If objDir.FileExists(strAppPath & "\" & g_DownLoadFile) Then
                            'ＥＸＥファイル存在する場合は、削除する
                            objDir.DeleteFile(strAppPath & "\" & g_DownLoadFile, True)
                        End If
                    End If

                    ' For example, a Size reply of "1048576" makes the progress bar run from 0 to
                    ' 1048576 bytes.
                    lngFileByte = CInt(strFtpSize)
                    'ダウンロードする全体バイト数設定
                    prgDownLoad.Maximum = lngFileByte
                    prgDownLoad.Value = 0
                    lngSize = 0

                    lblSize.Text = CStr(prgDownLoad.Maximum)

                    ' Rate timing starts here so GetRate measures only the program transfer.
                    dStart = DateAndTime.Timer

                    '５，ダウンロードの実行
                    Ll_FtpDetailStatus = 4
                    ' Status 4, set just before this call, turns on progress and rate updates in
                    ' FTP_GetData for this transfer only.
                    FTP.GetFile(g_strFtpDir & "/" & g_DownLoadFile, strAppPath & "\" & g_DownLoadFile) '２０１３／０５

                    '送信完了待ち
                    Do While True
                        Application.DoEvents()
                        If bOnIdle = True Then
                            Exit Do
                        End If
                    Loop

                    bOnIdle = False
                    If bFtpErr = True Then
                        GoTo FTP_END
                    End If

                    bOnIdle = False

                    ' After the wait loop the transfer has finished, and the control is aborted
                    ' before the log is written.
                    _sbStatusBar_Panel1.Text = "データの伝送（FTP）が終了しました"
                    '   ７．ダウンロードしたファイルがファイルサイズと同じであれば、ＯＫ
                    FTP.Abend()

                    Call Lsub_LogWrite("ftp.log")

                    ' A length check guards against truncated files: if the server reported
                    ' 1048576 bytes and the file holds 1040000, the user is told to download again
                    ' and control goes to FTP_END.
                    If Not (New System.IO.FileInfo(strAppPath & "\" & g_DownLoadFile).Length = Convert.ToInt64(lngFileByte)) Then
                        MsgBox("ダウンロードしたファイルサイズが異なります。" & vbCrLf & vbCrLf & "「伝送通信ソフト」を終了させ、再度[プログラム更新]でダウンロードを行ってください。", MsgBoxStyle.Exclamation, Me.Text)
                        GoTo FTP_END
                    End If
                    lblRate.Text = "0"


                    '２０１３／０５
                    dt = Now()

                    'ダウンロード履歴の登録
                    If strAppKbn = "D" Then '0000265: システムアップデート日時の保持 ダウンロードアプリケーション区分(4:コンテナポコダウンロード)
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(0).strInstallPC
                    ElseIf strAppKbn = "F" Then
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(1).strInstallPC
                    ElseIf strAppKbn = "G" Then
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(2).strInstallPC
                    ElseIf strAppKbn = "H" Then
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(3).strInstallPC
                    ElseIf strAppKbn = "I" Then
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(4).strInstallPC
                    ElseIf strAppKbn = "P" Then  'Add 2018/10/16 アプリケーション区分:Pを追加
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(6).strInstallPC
                    Else
                        stuTblDownloadHistory.strYobi5 = g_tblDownloadSoft(5).strInstallPC
                    End If
                    stuTblDownloadHistory.strTblAppKbn = strAppKbn
                    stuTblDownloadHistory.strTblVersion = strDecVersion
                    ' CDate raises an error if the release date text is not a valid date, sending
                    ' control to ERR_RTN.
                    stuTblDownloadHistory.dtTblReleaseDate = CDate(strReleaseDate)
                    stuTblDownloadHistory.dtDLDate = dt
                    stuTblDownloadHistory.strTblFileNm = strFileName
                    '0000453: PC台数による判定
                    ' ダウンロードPC台数を導入型として使用
                    If stuTblDownloadHistory.strYobi5 = "1" Then                        '１台の場合、導入型「１」設定
                        ' The introduction type comes from the slot's install-PC count: exactly
                        ' "1" gives "1", and any other text, including empty, gives "0".
                        stuTblDownloadHistory.strIntroKbn = "1"
                    Else
                        stuTblDownloadHistory.strIntroKbn = "0"                         'それ以外は、導入型「０」設定
                    End If
                    '0000453: PC台条件による判定
                    stuTblDownloadHistory.strYobi1 = ""
                    stuTblDownloadHistory.strYobi2 = ""
                    stuTblDownloadHistory.strYobi3 = ""
                    stuTblDownloadHistory.strYobi4 = "0" '0000587
                    stuTblDownloadHistory.strSysUserID = g_strUserID
                    stuTblDownloadHistory.strSysRegDate = dt
                    stuTblDownloadHistory.strSysUpdateDate = dt
                    stuTblDownloadHistory.strDummy = ""

                    '０００４札幌対応
                    strResult = NAAP01_Update_N9020(stuTblDownloadHistory, intErrCode, strErrReason)
                    ' A failed history update is reported but does not stop the flow; the later
                    ' messages still run.
                    If strResult = False Then
                        MsgBox("ダウンロード履歴テーブルの更新でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(intErrCode) & vbCrLf & " Reason=" & strErrReason, MsgBoxStyle.Critical, "伝送通信ソフト")
                    Else
                        If stuTblDownloadHistory.strYobi5 = "1" Then
                            If strAppKbn = "D" Then '0000265: システムアップデート日時の保持 ダウンロードアプリケーション区分(0:コンテナポコダウンロード)
                                ' The cached decimal and hex versions are updated only when the
                                ' history write succeeded and the install-PC count is "1".
                                g_tblDownloadSoft(0).strDecVersion = strDecVersion
                                g_tblDownloadSoft(0).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            ElseIf strAppKbn = "F" Then
                                g_tblDownloadSoft(1).strDecVersion = strDecVersion
                                g_tblDownloadSoft(1).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            ElseIf strAppKbn = "G" Then
                                g_tblDownloadSoft(2).strDecVersion = strDecVersion
                                g_tblDownloadSoft(2).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            ElseIf strAppKbn = "H" Then
                                g_tblDownloadSoft(3).strDecVersion = strDecVersion
                                g_tblDownloadSoft(3).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            ElseIf strAppKbn = "I" Then
                                g_tblDownloadSoft(4).strDecVersion = strDecVersion
                                g_tblDownloadSoft(4).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            ElseIf strAppKbn = "P" Then  'Add 2018/10/16 アプリケーション区分:Pを追加
                                g_tblDownloadSoft(6).strDecVersion = strDecVersion
                                g_tblDownloadSoft(6).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            Else
                                g_tblDownloadSoft(5).strDecVersion = strDecVersion
                                g_tblDownloadSoft(5).strHexVersion = NAAP01_DecVer_To_HexVer(strDecVersion)
                            End If
                        End If
                    End If
                Else        '判定結果、ダウンロードプログラムなし
                    ' No program is needed, so the control is aborted, the user is told the
                    ' program is current, and the log is written.
                    _sbStatusBar_Panel1.Text = "データの伝送（FTP）が終了しました"
                    bOnIdle = False

                    FTP.Abend()

                    Call NAAP01_Message("ご利用のプログラムは最新です。", Nothing, Nothing)  'Modified 2018/08/01 WorkFlow対応
                    Call Lsub_LogWrite("ftp.log")

                End If
            Else    'プログラムダウンロード判定失敗
                ' When the decision fails, the session simply ends and the log is written, with no
                ' message to the user.
                _sbStatusBar_Panel1.Text = "データの伝送（FTP）が終了しました"
                bOnIdle = False

                FTP.Abend()

                Call Lsub_LogWrite("ftp.log")

            End If
        Else        'FTPが使用可能状態でない
            ' If the control was not idle after the listing, the session is ended in the same way.
            _sbStatusBar_Panel1.Text = "データの伝送（FTP）が終了しました"
            bOnIdle = False
            FTP.Abend()
            Call Lsub_LogWrite("ftp.log")
        End If


        Me.Enabled = True
        ' The receive button stays disabled after one run, so another receive needs the form
        ' reopened.
        cmdRecieve.Enabled = False 'エントリ名にシークレットが無かったときに起動するため
        cmdExitEnd.Focus()
        Cursor.Current = Cursors.Default
        'Add 2018/09/20 アプリケーション共通対応 *********************************************************
        If strAppKbn <> "" Then
            ' The version and PC count are read back from the same table slot used for the history
            ' record, so they show any update made above.
            If strAppKbn = "D" Then '0000265: システムアップデート日時の保持 ダウンロードアプリケーション区分(4:コンテナポコダウンロード)
                strDecVersion = g_tblDownloadSoft(0).strDecVersion
                strInstallPC = g_tblDownloadSoft(0).strInstallPC
            ElseIf strAppKbn = "F" Then
                strDecVersion = g_tblDownloadSoft(1).strDecVersion
                strInstallPC = g_tblDownloadSoft(1).strInstallPC
            ElseIf strAppKbn = "G" Then
                strDecVersion = g_tblDownloadSoft(2).strDecVersion
                strInstallPC = g_tblDownloadSoft(2).strInstallPC
            ElseIf strAppKbn = "H" Then
                strDecVersion = g_tblDownloadSoft(3).strDecVersion
                strInstallPC = g_tblDownloadSoft(3).strInstallPC
            ElseIf strAppKbn = "I" Then
                strDecVersion = g_tblDownloadSoft(4).strDecVersion
                strInstallPC = g_tblDownloadSoft(4).strInstallPC
            ElseIf strAppKbn = "P" Then  'Add 2018/10/16 アプリケーション区分:Pを追加
                strDecVersion = g_tblDownloadSoft(6).strDecVersion
                strInstallPC = g_tblDownloadSoft(6).strInstallPC
            Else
                strDecVersion = g_tblDownloadSoft(5).strDecVersion
                strInstallPC = g_tblDownloadSoft(5).strInstallPC
            End If
        End If

        If strAppKbn <> "" Then 'Modified 2018/09/20 アプリケーション共通対応
            If stuTblDownloadHistory.strYobi5 = "1" Then
                ' With an install-PC count of "1", the user is only told that the program was
                ' saved; otherwise they are asked whether to install now.
                MsgBox("更新プログラムを［プログラム］ボックスにダウンロードしました。" & vbCrLf & vbCrLf & "［内容確認］ボタンで更新プログラムを媒体に保存し、該当の端末で実行してください。", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "確認")   'Modified 2016/10/14 各プログラムアップデートに合わせて可変
            Else
                ' An empty category means nothing was downloaded, so neither message appears.
                intAns = NAAP01_Message("プログラムのインストールを始めます。今すぐ伝送通信ソフトを終了しますか？", Nothing, Nothing)  'Modified 2018/08/01 WorkFlow対応

                If intAns = vbYes Then
                    'Modified on 2013/10/23 (ダウンロードプログラムでの起動に変更) ================= START
                    '起動時画面を最前面にしているせいか、仮に画面遷移している時に行うと起動時の画面が帰ってこない場合がある
                    'コンテナポコはシークレットの関係で、再度実行を求めるため問題がない。

                    Dim strPrgFilePath As String = strAppPath & "\" & strFileName

                    If objDir2.FileExists(strPrgFilePath) Then
                        ' If the user agrees and the file exists, it is started as a new process,
                        ' and after a 500 ms pause End terminates this whole application.
                        Call System.Diagnostics.Process.Start(strPrgFilePath)

                        Call Sleep(500)
                        End
                    Else
                        MsgBox("更新プログラムが存在しません。" & vbCrLf & _
                               "ファイル名=" & strPrgFilePath _
                               , vbExclamation + vbOKOnly, "警告")
                    End If
                    'Modified on 2013/10/23 =========================================================== END
                End If
            End If
        End If
        Exit Sub
' Reached from any failed bFtpErr check or a size mismatch; it disconnects, writes the trace log
' and shows one generic download error.
FTP_END:
        'Add 2004/04/06 ===========================================================
        _sbStatusBar_Panel1.Text = "データの伝送（FTP）が終了しました"
        bOnIdle = False
        FTP.DisConnect()
        ' Clearing the error flag keeps a later session on this form from failing at its first
        ' check.
        bFtpErr = False
        '==========================================================================
        Call Lsub_LogWrite("ftp.log")
        Me.Enabled = True
        cmdRecieve.Enabled = False 'エントリ名にシークレットが無かったときに起動するため
        cmdExitEnd.Focus()
        Cursor.Current = Cursors.Default
        MsgBox("ファイルのダウンロードでエラーが発生しました。", MsgBoxStyle.Critical, Me.Text)
        Exit Sub
' Runtime errors from anywhere in the click come here; Err holds the number and text shown to the
' user.
ERR_RTN:
        Dim sMSG As String
        sMSG = "NAAG60(cmdRecieve_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description
        bOnIdle = False
        FTP.DisConnect()
        bFtpErr = False
        Call Lsub_LogWrite("ftp.log")
        Me.Enabled = True
        cmdRecieve.Enabled = False 'エントリ名にシークレットが無かったときに起動するため
        cmdExitEnd.Focus()
        Cursor.Current = Cursors.Default

        MsgBox(sMSG, MsgBoxStyle.Critical, Me.Text)
    End Sub
	
	''' <summary>
	''' Centers the form on the primary screen, for example (1920 - 800) / 2 = 560 for the left
	''' edge, then fills the user and connection labels and resets the download counters.
	''' </summary>
	Private Sub NAAG60_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2.0)
        Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2.0)

        lblUserId.Text = g_strUserID
        ' A connection type of "0" or empty is shown as ISDN with the entry name; any other value
        ' is shown as a high-speed line.
        If g_strConnType = "0" Or String.IsNullOrEmpty(g_strConnType) Then
            lblConnect.Text = "ＩＳＤＮ(" & g_strEntryName & ")"
        Else
            lblConnect.Text = "高速回線"
        End If

        '------------<<プログラム更新用>>------------->>>>
        '2013/05
        lblPrgSize.Text = "0"
        lblSize.Text = "0"
        lblPrgInfo.Text = ""
        lngSize = 0
        prgDownLoad.Value = 0
        '------------<<プログラム更新用>>-------------<<<<

        strFtpSize = "0"
        ' Sets the control's transfer timeout from s_FtpTransTime for all transfers made from this
        ' form.
        FTP.TransTimeout = s_FtpTransTime
    End Sub
    '------------<<プログラム更新用>>------------->>>>
    '2013/05
    '========================================================================================
    '機能      : 転送率取得
    '返        : 転送率
    '機能説明  :
    '========================================================================================
    Private Function GetRate(ByRef lngSize As Integer) As String
        ' The parameter shadows the lngSize field and holds the bytes received so far.
        Dim lngRate As Integer = 0
        GetRate = ""
        ' Elapsed time is rounded to whole seconds, so under half a second gives 0 and the result
        ' stays empty. For example, 3000000 bytes in 2 s is 1500000 bytes per second, shown as
        ' "1.5 MByte/Sec"; 5000 bytes in 2 s gives 2500, shown as "2.5 KByte/Sec".
        Dim lngTime As Integer = CInt(DateAndTime.Timer - dStart)
        If lngTime > 0 Then lngRate = CInt(lngSize / lngTime) 'Byteごと
        If lngRate > 0 Then
            If lngRate > (1000 * 1000) Then
                GetRate = (lngRate / (1000 * 1000)).ToString("0.0") & " MByte/Sec"
            ElseIf lngRate > 1000 Then
                GetRate = (lngRate / 1000).ToString("0.0") & " KByte/Sec"
            Else
                GetRate = lngRate & " Byte/Sec"
            End If
        End If
    End Function
    '------------<<プログラム更新用>>-------------<<<<

    '------------<<プログラム更新用>>------------->>>>
    '2013/05
    '========================================================================================
    '機能      : ログ書き込み処理
    '引数      : ログ作成を行うファイル名称
    '返        : なし
    '機能説明  : 引数のログファイルに出力内容を書き込み、閉じる
    '========================================================================================
    Private Sub Lsub_LogWrite(ByRef s_File As String)
        Dim sReFilePath As String
        ' The log goes to the application folder. OpenMode.Output replaces any earlier content, so
        ' the file holds the full strLog text as of this call.
        sReFilePath = My.Application.Info.DirectoryPath & "\" & s_File
        lngFreeFile = FreeFile()
        FileOpen(lngFreeFile, sReFilePath, OpenMode.Output)
        PrintLine(lngFreeFile, strLog)
        FileClose(lngFreeFile)
        ' Setting the handle back to -1 makes FTP_GetData and FTP_GetClose ignore events until the
        ' next GetOpen.
        lngFreeFile = -1
    End Sub
    '------------<<プログラム更新用>>-------------<<<<


    '========================================================================================
    '機能      : Realizeバージョン管理ファイル『releaseversion5.ini』のダウンロード
    '引数      : サーバアドレス、ユーザID、パスワード、取得元フォルダ、保存先フォルダ、ファイル名
    '返        : True:成功 / False:失敗
    '機能説明  : 指定されたファイルをＦＴＰでダウンロードし、画面を閉じる。
    '========================================================================================
    Public Function NAAP01_Down_ReleaseVersion_INI(ByRef sServerAddress_t As String, ByRef sUserID_t As String, ByRef sPassword_t As String, ByRef sDownFromDir As Object, ByRef sDownToFile As Object, ByRef sFile As Object) As Boolean

        ' Fetches one named file with the given credentials through the steps Connect, FileSize,
        ' then GetFile, and closes the form in every case. It returns True on success and False
        ' after an error message and log write; FTP failures and runtime errors share ERR_RTN.
        Dim objDir As New Scripting.FileSystemObject
        Dim sDownFromFile As String

        On Error GoTo ERR_RTN

        bOnIdle = False

        sDownFromFile = sDownFromDir & "/" & sFile
        ' Any existing local copy is removed before connecting.
        If objDir.FileExists(sDownToFile & "\" & sFile) Then
            objDir.DeleteFile(sDownToFile & "\" & sFile, False)
        End If

        FTP.TransTimeout = s_FtpTransTime '200401
        FTP.Connect(sServerAddress_t, sUserID_t, sPassword_t)

        '接続完了待ち
        Do While True
            Application.DoEvents()
            If bOnIdle = True Then
                Exit Do
            End If
        Loop
        If bFtpErr = True Then
            GoTo ERR_RTN
        End If

        bOnIdle = False

        'サイズ取得
        FTP.FileSize(sDownFromFile)

        '送信完了待ち
        Do While True
            Application.DoEvents()
            If bOnIdle = True Then
                Exit Do
            End If
        Loop
        bOnIdle = False

        '失敗
        If bFtpErr = True Then GoTo ERR_RTN

        'ダウンロード
        FTP.GetFile(sDownFromFile, sDownToFile & "/" & sFile)

        '終了待ち
        Do While True
            Application.DoEvents()
            If bOnIdle = True Then
                Exit Do
            End If
        Loop
        bOnIdle = False
        If bFtpErr = True Then
            GoTo ERR_RTN
        End If

        bOnIdle = False

        FTP.DisConnect()
        ' The return value is set before Me.Close, so closing the form does not change what the
        ' caller receives.
        NAAP01_Down_ReleaseVersion_INI = True
        Me.Close()

        Exit Function

ERR_RTN:

        bOnIdle = False
        FTP.DisConnect()
        NAAP01_Down_ReleaseVersion_INI = False
        MsgBox("バージョンチェックの通信でエラーが発生しました。", MsgBoxStyle.Critical, Me.Text)

        Call Lsub_LogWrite("ftp.log")

        Me.Close()

    End Function


    '========================================================================================
    '機能      : P_Schedule.iniのダウンロード
    '引数      : サーバアドレス、ユーザID、パスワード、取得元フォルダ、保存先フォルダ、ファイル名
    '返        : True:処理終了 / False:通信エラー
    '機能説明  : 初期画面起動時にP_Schedule.iniを取得し、『普通便スケジュール』ボタンの制御を行う。
    '========================================================================================
    Public Function NAAP01_Down_P_Schedule_INI(ByRef sServerAddress_t As String, ByRef sUserID_t As String, ByRef sPassword_t As String, ByRef sDownFromDir As Object, ByRef sDownToFile As Object, ByRef sFile As Object) As Boolean

        ' Fetches the schedule file into a temporary name, renames it, and copies it to the
        ' application folder. It returns False only for connection or transfer errors (message
        ' E106); a failed size check (E109) or a failed copy (E110) still returns True after its
        ' own message.
        Dim objDir As New Scripting.FileSystemObject
        Dim sDownFromFile As String

        Try
            bOnIdle = False

            sDownFromFile = sDownFromDir & "/" & sFile

            FTP.TransTimeout = s_FtpTransTime '200401
            FTP.Connect(sServerAddress_t, sUserID_t, sPassword_t)

            '接続完了待ち
            Do While True
                Application.DoEvents()
                If bOnIdle = True Then
                    Exit Do
                End If
            Loop
            If bFtpErr = True Then
                ' Throwing sends every FTP failure in this function to the single outer Catch.
                Throw New Exception
            End If

            bOnIdle = False

            'サイズ取得
            FTP.FileSize(sDownFromFile)

            '送信完了待ち
            Do While True
                Application.DoEvents()
                If bOnIdle = True Then
                    Exit Do
                End If
            Loop
            bOnIdle = False

            '失敗
            If bFtpErr = True Then
                ' A failed size check is handled here rather than by throwing, so it shows E109
                ' and returns True instead of False.
                bOnIdle = False
                FTP.DisConnect()
                Call NAA_MessageBoxViewer.ShowDialog("E109")
                Call Lsub_LogWrite("ftp.log")
                Me.Close()
                Return True
            End If

            'ダウンロード
            If objDir.FileExists(sDownToFile & "/" & "P_SCHEDULE.tmp") Then
                ' Both the old temporary file and the old final file are cleared first, so after
                ' this point the final name exists only if this download completes.
                objDir.DeleteFile(sDownToFile & "/" & "P_SCHEDULE.tmp", False)
            End If
            If objDir.FileExists(sDownToFile & "/" & sFile) Then
                objDir.DeleteFile(sDownToFile & "/" & sFile, False)
            End If
            ' Downloading to P_SCHEDULE.tmp and renaming it afterwards means a failed transfer
            ' leaves only the temporary file, never a partial file under the final name.
            FTP.GetFile(sDownFromFile, sDownToFile & "/" & "P_SCHEDULE.tmp")

            '終了待ち
            Do While True
                Application.DoEvents()
                If bOnIdle = True Then
                    Exit Do
                End If
            Loop
            bOnIdle = False
            If bFtpErr = True Then
                Throw New Exception
            End If

            objDir.MoveFile(sDownToFile & "/" & "P_SCHEDULE.tmp", sDownToFile & "/" & sFile)

            ' Copies to the application folder, retrying up to g_lngRetryCnt times with
            ' g_lngRetrySleepTime between tries. The loop exits after the first try that raises no
            ' error, including when the file is missing, and a count of 0 or less skips the copy.
            For i As Integer = 0 To g_lngRetryCnt - 1
                Try
                    If objDir.FileExists(sDownToFile & "\" & sFile) Then
                        objDir.CopyFile(sDownToFile & "/" & sFile, My.Application.Info.DirectoryPath & "/" & sFile, True)
                    End If
                    Exit For
                Catch ex As Exception
                    ' Only the last failed try reports E110 with the error number and text,
                    ' disconnects and returns True.
                    If i = g_lngRetryCnt - 1 Then
                        bOnIdle = False
                        FTP.DisConnect()

                        Call NAA_MessageBoxViewer.ShowDialog("E110", {CStr(Err.Number), Err.Description})

                        Call Lsub_LogWrite("ftp.log")
                        Me.Close()
                        Return True
                    End If

                    'リトライ間隔待ち
                    Sleep(g_lngRetrySleepTime)
                End Try
            Next

            ' Success path: disconnect, close the form, and return True.
            bOnIdle = False
            FTP.DisConnect()

            Me.Close()

            Return True

        Catch ex As Exception
            bOnIdle = False
            FTP.DisConnect()
            Call NAA_MessageBoxViewer.ShowDialog("E106")
            Call Lsub_LogWrite("ftp.log")
            Me.Close()
            Return False

        End Try

    End Function

	
	''' <summary>
	''' Every finished command ends the current wait loop. A non-zero code marks failure, and a
	''' successful "Size" command leaves the remote size text in strFtpSize.
	''' </summary>
	Private Sub FTP_CommandDone(ByVal sender As System.Object, ByVal e As AxWILLFTPNEO.__ftpneo_CommandDoneEvent) Handles FTP.CommandDone
		bOnIdle = True
		If e.code <> 0 Then
			bFtpErr = True
		Else
			If e.ftpCommand = "Size" Then
				strFtpSize = e.msg
			End If
			' Each successful command clears the error flag, so an error counts only for the
			' command that just ended.
			bFtpErr = False
		End If
	End Sub
	
	
	''' <summary>
	''' Opens the local target for binary writing when a download begins, sharing the handle in
	''' lngFreeFile with FTP_GetData and FTP_GetClose.
	''' </summary>
	Private Sub FTP_GetOpen(ByVal sender As System.Object, ByVal e As AxWILLFTPNEO.__ftpneo_GetOpenEvent) Handles FTP.GetOpen
		
		lngFreeFile = FreeFile
		On Error GoTo GetOpen_Error
		FileOpen(lngFreeFile, e.saveFileName, OpenMode.Binary, OpenAccess.ReadWrite)
		' Seek positions are 1-based: an empty Rest starts at byte 1, and a Rest of "1024"
		' continues at 1025, after the 1024 bytes already present.
		If FTP.Rest = "" Then
			Seek(lngFreeFile, 1)
		Else
			If CLng(FTP.Rest) > 0 Then
				Seek(lngFreeFile, CLng(FTP.Rest) + 1)
			End If
		End If
		Exit Sub
		
GetOpen_Error: 
		Call MsgBox(Err.Description, MsgBoxStyle.Exclamation, e.saveFileName)
		' If the open fails, the handle is set to -1 so the data and close events write nothing.
		lngFreeFile = -1
	End Sub
	
	
	''' <summary>
	''' Appends each received block at the current file position and advances the byte count used
	''' for progress.
	''' </summary>
	Private Sub FTP_GetData(ByVal sender As System.Object, ByVal e As AxWILLFTPNEO.__ftpneo_GetDataEvent) Handles FTP.GetData
		Dim binData As Byte()
		
		If lngFreeFile < 0 Then
			Exit Sub
		End If
		
		binData = e.data
		FilePut(lngFreeFile, binData)
		
		' The block length is counted from the array bounds, so a block indexed 0 to 4095 adds
		' 4096.
		lngSize = lngSize + UBound(e.data) - LBound(e.data) + 1
		If lngSize > prgDownLoad.Maximum Then
			' Clamping keeps the progress bar value within its maximum even if more bytes arrive
			' than the Size reply reported.
			lngSize = prgDownLoad.Maximum
		End If
		
		
        '------------<<プログラム更新用>>------------->>>>
        '2013/05
        If Ll_FtpDetailStatus = 4 Then  'FTPステータス
            prgDownLoad.Value = lngSize
            lblPrgSize.Text = CStr(lngSize)
            lblRate.Text = GetRate(lngSize)
        End If
        '------------<<プログラム更新用>>-------------<<<<

        Application.DoEvents()
	End Sub
	
	
	''' <summary>
	''' Closes the download file unless the open failed or no file is open.
	''' </summary>
	Private Sub FTP_GetClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTP.GetClose
		
		If lngFreeFile < 0 Then
			Exit Sub
		End If
		FileClose(lngFreeFile)
	End Sub
	
	
	''' <summary>
	''' Ends any pending wait loop when the connection drops and decides whether that counts as an
	''' error.
	''' </summary>
	Private Sub FTP_DisConnected(ByVal sender As System.Object, ByVal e As AxWILLFTPNEO.__ftpneo_DisConnectedEvent) Handles FTP.DisConnected
        Dim sMSG As Integer
        '************
        bOnIdle = True
        ' A transfer error recorded by FTP_TransError takes precedence; its stored code and text
        ' are shown, then all three are reset so the next disconnect is judged on its own code.
        If ErrFlag = &H2S Then
            bFtpErr = True
            sMSG = NAAP01_Message("サーバ(FTP)と接続中にエラーが発生しました。データの伝送を中断します｡", CStr(ErrCode) & "=" & transErrMess, Nothing)  'Modified 2018/08/01 WorkFlow対応
            ErrCode = 0
            ErrFlag = 0
            transErrMess = ""
            '************
        ElseIf e.code <> 0 Then
            bFtpErr = True
            sMSG = NAAP01_Message("サーバ(FTP)と接続中にエラーが発生しました。データの伝送を中断します｡", CStr(e.code) & "=" & e.msg, Nothing) 'Modified 2018/08/01 WorkFlow対応
        End If
		
	End Sub
	
	
	''' <summary>
	''' Each trace message is appended with a line break to build the text that Lsub_LogWrite saves.
	''' </summary>
	Private Sub FTP_Trace(ByVal sender As System.Object, ByVal e As AxWILLFTPNEO.__ftpneo_TraceEvent) Handles FTP.Trace
		strLog = strLog & e.msg & vbCrLf
		
	End Sub

    ''' <summary>
    ''' Set to 2 by FTP_TransError and checked and reset in FTP_DisConnected.
    ''' </summary>
    Dim ErrFlag As Integer = 0
    Dim ErrCode As Integer = 0
    Dim transErrMess As String = ""
    ''' <summary>
    ''' Records the transfer error's code and description, then aborts the transfer;
    ''' FTP_DisConnected reports the stored details.
    ''' </summary>
    Private Sub FTP_TransError(ByVal sender As System.Object, ByVal e As AxWILLFTPNEO.__ftpneo_TransErrorEvent) Handles FTP.TransError
        ErrFlag = 2
        ErrCode = CInt(CStr(e.ecode))
        transErrMess = e.description
        FTP.Abend()
    End Sub
End Class

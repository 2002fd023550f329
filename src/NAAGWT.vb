' Checks whether the installed version, read from the registry, matches the newest version
' recorded in the database. If it does not, it rebuilds and runs an update batch, then checks once
' more. A timer tick starts the check, which reads the registry and then makes up to two passes
' against N9010_VERSIONTBL. On a first-pass mismatch it generates UpDate.bat from the UpDate.dat
' template, runs it hidden, waits for it, and judges the outcome from end.log and Err.log. A match
' closes the form. Fatal failures dispose the form, show a message and end the application.
Imports Microsoft.Win32
Imports ADODB

Public Class NAAGWT
    '伝送通信ソフト更新モジュール

    Private Sub Sleep(ByVal dwMilliseconds As Integer)
        Win32Api.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' These wrappers pass straight through to Win32Api so the rest of the class can call the Win32
    ''' names directly.
    ''' </summary>
    Private Function OpenProcess(ByVal dwDesiredAccess As Integer, _
                             ByVal bInheritHandle As Integer, _
                             ByVal dwProcessId As Integer) As Integer
        Return Win32Api.OpenProcess(dwDesiredAccess, bInheritHandle, dwProcessId)
    End Function

    Private Function GetExitCodeProcess(ByVal hProcess As Integer, _
                             ByRef lpExitCode As Integer) As Integer
        Return Win32Api.GetExitCodeProcess(hProcess, lpExitCode)
    End Function

    Private Function CloseHandle(ByVal hObject As Integer) As Integer
        Return Win32Api.CloseHandle(hObject)
    End Function

    Private Const PELTANO_UPDATA_DIR As String = "C:\DensoTemp\PELTANO"
    Private Const PELTANO_CNSDAT As String = "\UpDate.dat"
    Private Const PELTANO_CNSBAT As String = "\UpDate.bat"
    Private Const PELTANO_CNSENDLOG As String = "\end.log"
    Private Const PELTANO_CNSMSGLOG As String = "\msg.log"
    Private Const PELTANO_CNSERRLOG As String = "\Err.log"
    ''' <summary>
    ''' Placeholders in UpDate.dat that are substituted while the batch is written. The match
    ''' ignores case.
    ''' </summary>
    Private Const PELTANO_CNSUPDATEDIR As String = "[UPDATEDIR]"
    Private Const PELTANO_CNSINSTALLDIR As String = "[INSTALLDIR]"
    ''' <summary>
    ''' When the last line of end.log, trimmed, equals this text, the batch run is treated as
    ''' failed.
    ''' </summary>
    Private Const PELTANO_CNSNO As String = "STS=0"
    ''' <summary>
    ''' Number of version-check passes. The second pass is the final one.
    ''' </summary>
    Private Const PELTANO_MAX_COUNT = 2

    ''' <summary>
    ''' Process access right needed for GetExitCodeProcess (1024 is 0x400). 259 is the exit code
    ''' reported while a process is still running.
    ''' </summary>
    Private Const PROCESS_QUERY_INFORMATION = 1024
    Private Const STILL_ACTIVE = 259

    ''' <summary>
    ''' Set by NAAP01_Registry_Set and compared with the database version on each pass.
    ''' </summary>
    Private g_strDecVersion As String
    ''' <summary>
    ''' Set only in NAAP01_Before_Run_Setup. The batch-building, execution and error-log routines
    ''' build their paths from it, so they must run after it is set.
    ''' </summary>
    Private g_strAppPath As String
    Private g_blnRunFlag As Boolean

    Private Sub NAAGWT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The flag is set at the start of the check and is not cleared anywhere in this class, so
        ' later ticks do nothing and the check runs at most once.
        If Not g_blnRunFlag Then
            Call NAAP01_Version_Check()
        End If
    End Sub

    Private Sub NAAP01_Version_Check()

        Dim intErrCode As Integer
        Dim strErrMsg As String
        Dim strVersionN9010 As String
        Dim intRet As Integer
        Dim RetryCnt As Integer
        
        strVersionN9010 = ""
        strErrMsg = ""
        intRet = 0

        g_blnRunFlag = True


        ' A registry failure is fatal because there is no version to compare. The form is disposed
        ' before the message, and End stops the application.
        If NAAP01_Registry_Set(intErrCode, strErrMsg) = False Then
            Me.Dispose()
            MsgBox("レジストリよりバージョン情報の取得でエラーが発生しました。" _
                   & vbCrLf & "処理を終了します。" _
                   & vbCrLf & " Code=" & intErrCode _
                   & vbCrLf & " Reason=" & strErrMsg, _
                   vbCritical, "伝送通信ソフト")
            End
        End If

        For RetryCnt = 1 To 2
            intRet = NAAP01_N9010_VERSION_Get(strVersionN9010, intErrCode, strErrMsg)
            ' Return-code messages appear only on the final pass: 0 is an exception, -1 a missing
            ' table, -2 no rows, -3 an empty version. The comparison below still runs afterwards.
            If RetryCnt = PELTANO_MAX_COUNT Then
                Cursor = System.Windows.Forms.Cursors.Default
                If intRet = 0 Then
                    MsgBox("バージョン情報の取得でエラーが発生しました。" _
                        & vbCrLf & "処理を終了します。" _
                        & vbCrLf & " Code=" & intErrCode _
                        & vbCrLf & " Reason=" & strErrMsg, _
                        vbCritical, "伝送通信ソフト")
                ElseIf intRet = -1 Then
                    MsgBox("テーブル「N9010_VERSIONCHKTBL」が存在しません。", _
                            vbCritical, "伝送通信ソフト")
                ElseIf intRet = -2 Then
                    MsgBox("「N9010_VERSIONCHKTBL」にデータが存在しません。", _
                            vbCritical, "伝送通信ソフト")
                ElseIf intRet = -3 Then
                    MsgBox("「N9010_VERSIONCHKTBL」からバージョン情報が取得できません。", _
                            vbCritical, "伝送通信ソフト")
                End If
            End If

            ' String.Equals is an exact, case-sensitive comparison. On a match the loop ends and
            ' the form closes.
            If g_strDecVersion.Equals(strVersionN9010) Then
                Exit For
            Else
                If RetryCnt = PELTANO_MAX_COUNT Then
                    MsgBox("MDBの更新処理が失敗しました。" _
                           & vbCrLf & vbCrLf & "マニュアルを参照し、" _
                           & vbCrLf & "再度インストールを行ってください。",
                           vbCritical, "伝送通信ソフト")
                    End
                Else
                    lblMsg.Text = "MDBの更新処理を行います。" _
                                & vbCrLf & "伝送通信ソフトが起動するまで、" _
                                & vbCrLf & "しばらくお待ちください。"
                    Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' Rebuilds and runs the update batch. When it returns, the next pass queries
                    ' the version again to confirm the update took effect.
                    Call NAAP01_Before_Run_Setup()
                End If
            End If
        Next
        Me.Close()
    End Sub

    Private Function NAAP01_Registry_Set(ByRef intErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Const ValueName As String = "Version"
        Dim Key As String
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim strVersion As String
        Dim intVersion As Integer

        Try
            ' Reads the registry path from the first download-software entry and opens it under
            ' HKEY_CLASSES_ROOT, read-only.
            Key = g_tblDownloadSoft(0).strRegistryPath
            RegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Key)
            ' A missing key gives Nothing rather than an exception, so it is reported here with
            ' code -1.
            If RegKey Is Nothing = True Then
                intErrCode = -1
                strErrMsg = "レジストリのopen処理が誤りです。"
                NAAP01_Registry_Set = False
                Exit Function
            End If

            ' The DWORD Version value is converted to Integer. A missing value converts to 0 and
            ' gives "00000000" below.
            intVersion = RegKey.GetValue(ValueName)
            ' Example: 0x01020304 becomes "1020304", is padded to "000000001020304", and the last
            ' eight characters give "01020304". Padding always yields exactly eight hex digits,
            ' including for negative values, which format as eight digits already.
            strVersion = intVersion.ToString("X")
            strVersion = "00000000" & strVersion
            strVersion = strVersion.Substring(strVersion.Length - 8)
            g_strDecVersion = NAAP01_HexVer_To_DecVer(strVersion)
            RegKey.Close()

            intErrCode = 0
            strErrMsg = ""
            NAAP01_Registry_Set = True

        Catch ex As Exception
            intErrCode = Err.Number
            strErrMsg = Err.Description
            NAAP01_Registry_Set = False
            Exit Function
        End Try
    End Function

    Private Function NAAP01_N9010_VERSION_Get(ByRef strVersionN9010 As String, ByRef intErrCode As Integer, ByRef strErrMsg As String) As Integer
        '処理概要：N9010_VERSIONTBLよりバージョン取得を行う

        Dim objRec As New ADODB.Recordset
        Dim strSQL As String

        Try

            'エラー初期化
            intErrCode = 0
            strErrMsg = ""
            'DB接続
            g_objADOCn.Close()
            g_objADOCn = Nothing
            g_objADOCn = New ADODB.Connection()
            g_objADOCn.Open("DSN=N_DensoDB")
            ' A client-side cursor makes RecordCount report the real row count, which the
            ' empty-result check below relies on.
            g_objADOCn.CursorLocation = CursorLocationEnum.adUseClient

            'テーブル存在チェック
            objRec = g_objADOCn.OpenSchema(SchemaEnum.adSchemaTables)
            ' Searches the schema rowset for the table name. EOF after Find means the table does
            ' not exist.
            objRec.Find("table_name = 'N9010_VERSIONTBL'")
            If objRec.EOF Then
                objRec.Close()
                Return -1          'テーブル存在なし
            End If
            objRec.Close()

            ' TOP 1 with a descending release date returns only the most recent row, so
            ' RecordCount is 0 or 1.
            strSQL = "SELECT TOP 1 * FROM N9010_VERSIONTBL ORDER BY N9010_RELEASEDATE DESC"

            objRec = g_objADOCn.Execute(strSQL)

            If Not objRec.RecordCount = 0 Then
                ' A null version becomes an empty string, which leads to return code -3 below.
                strVersionN9010 = IIf(IsDBNull(objRec.Fields("N9010_VERSION").Value), "", objRec.Fields("N9010_VERSION").Value)
            Else
                objRec.Close()
                Return -2           'データ存在なし
            End If

            objRec.Close()

            If Not strVersionN9010 = "" Then
                Return 1            'バージョン取得OK
            Else
                Return -3           'バージョン取得NG
            End If

        Catch ex As Exception
            intErrCode = Err.Number
            strErrMsg = Err.Description
            ' Closes the recordset only if it is still open, so the error path does not raise a
            ' second error.
            If objRec.State <> ObjectStateEnum.adStateClosed Then
                objRec.Close()
            End If
            Return 0

        End Try
    End Function

    Private Sub NAAP01_Before_Run_Setup()
        Dim intErrCode As Integer
        Dim strRetMsg As String
        Dim strBatPath As String
        Dim intRet As Boolean

        strRetMsg = ""

        On Error GoTo ERR_JUMP
        g_strAppPath = PELTANO_UPDATA_DIR
        ' Without the template there is nothing to build the batch from, so this is fatal.
        If Not System.IO.File.Exists(g_strAppPath & PELTANO_CNSDAT) Then
            Cursor = System.Windows.Forms.Cursors.Default
            Me.Dispose()
            MsgBox("UpDate.datファイルが存在しません。", vbCritical, "伝送通信ソフト")
            End
        End If

        intRet = NAAP01_Create_BAT_File()
        ' NAAP01_Create_BAT_File has already shown its own message and disposed the form, so only
        ' End is needed here.
        If intRet = False Then
            End
        End If

        ' Old msg, end and err logs are deleted first. Otherwise leftovers from an earlier run
        ' could be read as this run's result.
        If Dir(g_strAppPath & PELTANO_CNSMSGLOG) <> "" Then
            Kill(g_strAppPath & PELTANO_CNSMSGLOG)
        End If

        If Dir(g_strAppPath & PELTANO_CNSENDLOG) <> "" Then
            Kill(g_strAppPath & PELTANO_CNSENDLOG)
        End If

        If Dir(g_strAppPath & PELTANO_CNSERRLOG) <> "" Then
            Kill(g_strAppPath & PELTANO_CNSERRLOG)
        End If

        strBatPath = g_strAppPath & PELTANO_CNSBAT

        ' The path is wrapped in quotes so a folder name containing spaces still reaches the shell
        ' as one argument.
        intRet = NAAP01_ShellExec_Proc("""" & strBatPath & """", intErrCode, strRetMsg)
        If intRet = False Then
            Cursor = System.Windows.Forms.Cursors.Default
            Me.Dispose()
            MsgBox("バッチ実行処理でエラーが発生しました。" & vbCrLf & vbCrLf & _
                   " Code=" & intErrCode & vbCrLf & _
                   " Reason=" & strRetMsg, vbCritical, "伝送通信ソフト")
            End
        End If
        Exit Sub

' Any runtime error in this routine lands here and ends the application after showing the error.
ERR_JUMP:
        Cursor = System.Windows.Forms.Cursors.Default
        Me.Dispose()
        MsgBox("PELTANO(NAAP01_Before_Run_Setup)でエラーが発生しました。" & vbCrLf & vbCrLf & _
               " Code=" & Err.Number & vbCrLf & _
               " Reason=" & Err.Description, vbCritical, "伝送通信ソフト")
        End
    End Sub

    ''' <summary>
    ''' Copies UpDate.dat line by line to UpDate.bat. [UPDATEDIR] becomes C:\DensoTemp\PELTANO and
    ''' [INSTALLDIR] becomes the application folder. Returns False after showing a message on any
    ''' error.
    ''' </summary>
    Private Function NAAP01_Create_BAT_File() As Boolean
        Dim intSoftFile As Short
        Dim intBatFile As Short
        Dim strReadLine As String

        On Error GoTo ERR_JUMP

        ' The existing batch is deleted so output always starts from an empty file.
        If Dir(g_strAppPath & PELTANO_CNSBAT) <> "" Then
            Kill(g_strAppPath & PELTANO_CNSBAT)
        End If

        intBatFile = FreeFile()
        FileOpen(intBatFile, g_strAppPath & PELTANO_CNSBAT, OpenMode.Output)
        ' FreeFile is called only after the batch file is open. Calling it twice beforehand would
        ' return the same unused number.
        intSoftFile = FreeFile()
        FileOpen(intSoftFile, g_strAppPath & PELTANO_CNSDAT, OpenMode.Input)

        While Not EOF(intSoftFile)
            strReadLine = LineInput(intSoftFile)
            ' The loops run until no placeholder remains in the line, matching case-insensitively
            ' like InStr.
            Do While InStr(1, strReadLine, PELTANO_CNSUPDATEDIR, vbTextCompare) > 0
                strReadLine = Replace(strReadLine, PELTANO_CNSUPDATEDIR, g_strAppPath, , , CompareMethod.Text)
            Loop
            Do While InStr(1, strReadLine, PELTANO_CNSINSTALLDIR, vbTextCompare) > 0
                strReadLine = Replace(strReadLine, PELTANO_CNSINSTALLDIR, My.Application.Info.DirectoryPath, , , CompareMethod.Text)
            Loop
            PrintLine(intBatFile, strReadLine)
        End While

        FileClose(intSoftFile)
        FileClose(intBatFile)
        Return True

ERR_JUMP:
        ' The error path closes both handles, returns False, disposes the form and shows the
        ' error.
        FileClose(intSoftFile)
        FileClose(intBatFile)
        NAAP01_Create_BAT_File = False
        Cursor = System.Windows.Forms.Cursors.Default
        Me.Dispose()
        MsgBox("PELTANO(NAAP01_Create_BAT_File)でエラーが発生しました。" & vbCrLf & vbCrLf & _
               " Code=" & Err.Number & vbCrLf & _
               " Reason=" & Err.Description, vbCritical, "伝送通信ソフト")
    End Function

    Private Function NAAP01_ShellExec_Proc(ByVal strFile As String, ByRef intErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim intResult As Integer
        Dim lngPid As Integer
        Dim hProcess As Integer
        Dim lngRet As Integer
        Dim FNum As Short
        Dim strReadLine As String
        Dim strErrLine As String

        strReadLine = ""
        strErrLine = ""

        On Error GoTo ERR_JUMP

        ' Shell returns the process id without waiting. The id is then opened for querying so
        ' completion can be polled.
        lngPid = Shell(strFile, AppWinStyle.Hide)
        hProcess = OpenProcess(PROCESS_QUERY_INFORMATION, True, lngPid)

        ' Polls the exit code every 100 ms while the code equals STILL_ACTIVE. DoEvents keeps the
        ' form responsive while waiting.
        Do
            lngRet = GetExitCodeProcess(hProcess, intResult)
            Sleep(100)
            System.Windows.Forms.Application.DoEvents()
        Loop While (intResult = STILL_ACTIVE)

        lngRet = CloseHandle(hProcess)

        FNum = FreeFile()
        ' A missing end.log makes FileOpen raise an error, which goes to ERR_JUMP and returns
        ' False with that error's details.
        FileOpen(FNum, g_strAppPath & PELTANO_CNSENDLOG, OpenMode.Input)

        ' Only the last line of end.log is kept, since each read overwrites the previous one.
        While Not EOF(FNum)
            strReadLine = LineInput(FNum)
        End While
        FileClose(FNum)

        ' Example: if the last line is "STS=0 ", trimming makes it match, so the routine returns
        ' False with code -1 and the text from Err.log. Any other last line counts as success.
        If strReadLine.Trim.Equals(PELTANO_CNSNO) = True Then
            NAAP01_Get_Err_Msg(strErrLine)
            intErrCode = -1
            strErrMsg = strErrLine
            Return False
        End If

        intErrCode = 0
        strErrMsg = ""
        Return True

ERR_JUMP:
        intErrCode = Err.Number
        strErrMsg = Err.Description
        Return False
    End Function

    Private Sub NAAP01_Get_Err_Msg(ByRef strErrMsg As String)

        Dim FNum As Short

        strErrMsg = ""

        On Error GoTo ERR_JUMP

        ' With no Err.log, a fixed message is returned instead of a detail line.
        If Not System.IO.File.Exists(g_strAppPath & PELTANO_CNSERRLOG) Then
            strErrMsg = "batファイルに実行を失敗しました。"
            Exit Sub
        End If

        FNum = FreeFile()
        FileOpen(FNum, g_strAppPath & PELTANO_CNSERRLOG, OpenMode.Input)
        ' As with end.log, only the last line survives the loop and becomes the message.
        While Not EOF(FNum)
            strErrMsg = LineInput(FNum)
        End While
        FileClose(FNum)
        Exit Sub

ERR_JUMP:
        ' Reading failures are not rethrown. The caller always gets some message text.
        FileClose(FNum)
        strErrMsg = "PELTANO(NAAP01_Get_Err_Msg)でエラーが発生しました。"
        Exit Sub

    End Sub


End Class

' Loads one outgoing mail from a send folder into module-level globals, hands the actual sending
' to the HanyoSG02 dialog, and writes each outcome to a daily log. HanyoSB01_Main_Proc first calls
' HanyoSB01_CheckContactFolder to fill the subject, header, address, date, body and attachment
' globals. It then shows the dialog modally and reads the outcome back from g_lSendCode and
' g_sSendResult. Every file operation repeats up to g_lRetry + 1 times, g_lRetrySleep milliseconds
' apart, so g_lRetry, g_lRetrySleep and g_lSendLog must be set before the main procedure runs.
Imports Microsoft.VisualBasic
Imports ADODB
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports Dart

Module HanyoSB01

    ''' <summary>
    ''' Thin wrapper over Win32Api.Sleep; the argument is in milliseconds and the calling thread
    ''' blocks.
    ''' </summary>
    Private Sub Sleep(ByVal dwMilliseconds As Int32)
        Win32Api.Sleep(dwMilliseconds)
    End Sub

    Public g_sSmtpServer As String
    Public g_lSmtpPortNo As Integer
    Public g_lSendLog As Integer
    Public g_lSleep As Integer
    Public g_lRetry As Integer
    Public g_lRetrySleep As Integer
    Public g_sSubject As String
    Public g_sHeaderAd As String
    Public g_sTo As String
    Public g_sFrom As String
    Public g_dDate As Date
    Public g_sBody As String
    ''' <summary>
    ''' Count of attachments found; g_sFiles and g_sFilesPath are 1-based up to this count, with
    ''' slot 0 unused.
    ''' </summary>
    Public g_lFileCt As Integer
    Public g_sFiles() As String
    Public g_sFilesPath() As String
    ''' <summary>
    ''' Outcome slots that the dialog path reports through; 0 in g_lSendCode means success and is
    ''' also the value the main procedure starts from.
    ''' </summary>
    Public g_lSendCode As Integer
    Public g_sSendResult As String

    ''' <summary>
    ''' Returns 0 on success and -1 on any failure, with the error code and text passed back through
    ''' lngErrCD and strErrMsg.
    ''' </summary>
    Function HanyoSB01_Main_Proc(ByVal strSendMailFolder As String, ByRef lngErrCD As Integer, ByRef strErrMsg As String) As Integer
        ' Clearing these first means that if nothing changes them during the dialog, the send is
        ' treated as successful.
        g_lSendCode = 0
        g_sSendResult = Nothing

        'メイン処理	
        On Error GoTo ErrorHandler

        ' The folder must load completely before the dialog is shown, because the dialog path
        ' works from the globals filled here.
        If HanyoSB01_CheckContactFolder(strSendMailFolder, lngErrCD, strErrMsg) = False Then
            Call Jalmeren_MsgLog(strSendMailFolder, "HanyoSB01_CheckContactFolder(Code=" & lngErrCD & ",Reason=" & strErrMsg & ")")
            Return -1
        End If


        Dim i As Integer
        ' The range 0 To 0 runs the body exactly once, so a failure logs one retry message, sleeps
        ' g_lRetrySleep, and then reaches the label below with a nonzero code.
        For i = 0 To 0
            HanyoSG02.ShowDialog()
            HanyoSG02.Dispose()
            NAAG40.Enabled = False

            ' The dialog's result is copied into the caller's ByRef outputs before it is tested,
            ' so both the success path and the failure path report it.
            lngErrCD = g_lSendCode
            strErrMsg = g_sSendResult
            If g_lSendCode = 0 Then
                GoTo SMTPSend_Normal
            End If
            Call Jalmeren_MsgLog(strSendMailFolder, "SMTP 再度リトライ(HanyoSG02.Show(Code=" & lngErrCD & ",Reason=" & strErrMsg & ")")
            Sleep(g_lRetrySleep)
        Next
SMTPSend_Normal:
        If g_lSendCode = 0 Then
            Call Jalmeren_MsgLog(strSendMailFolder, "HanyoSG02.Show(Code=0,Reason=送信正常)")
        Else
            Call Jalmeren_MsgLog(strSendMailFolder, "HanyoSG02.Show(Code=" & lngErrCD & ",Reason=" & strErrMsg & ")")
            Return -1
        End If
        Return 0
' Reached only through On Error, for example if showing the dialog throws; Err still holds that
' error.
ErrorHandler:
        lngErrCD = Err.Number
        strErrMsg = Err.Description
        Call Jalmeren_MsgLog(strSendMailFolder, "HanyoSB01_Main_Proc(Code=" & lngErrCD & ",Reason=" & strErrMsg & ")")
        Return -1
    End Function


    '2.02.01
    Function HanyoSB01_CheckContactFolder(ByVal sConFolder As String, ByRef lErrC As Integer, ByRef sErrR As String) As Boolean
        ' Opens each part file, retrying on failure, and fills the matching global; the first
        ' failure that outlasts its retries jumps to label 99999, which returns False with Err's
        ' number and text.
        Dim fp As Short
        Dim sFN As String
        Dim sLine As String = ""
        Dim sRead As String = ""

        Dim lRtry As Integer

        ' FreeFile itself is covered by the error handler; Resume Next is switched on only around
        ' the retried calls, so Err.Number can be checked after each try.
        On Error GoTo 99999
        fp = CShort(FreeFile())
        On Error Resume Next
        ' With g_lRetry = 2 the open is tried at most three times; Err.Number after the loop tells
        ' whether the last try failed.
        For lRtry = 0 To g_lRetry
            Err.Clear()
            FileOpen(fp, sConFolder & "\Subject.txt", OpenMode.Input)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        For lRtry = 0 To g_lRetry
            Err.Clear()
            ' Only the first line of Subject.txt is used; to.txt and from.txt below are read the
            ' same way.
            g_sSubject = LineInput(fp)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        On Error GoTo 99999
        FileClose(fp)


        fp = CShort(FreeFile())
        On Error Resume Next
        For lRtry = 0 To g_lRetry
            Err.Clear()
            FileOpen(fp, sConFolder & "\headerad.txt", OpenMode.Input)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        ' Reset before the loop so an empty headerad.txt leaves the header empty rather than
        ' holding the previous mail's value.
        g_sHeaderAd = Nothing
        While Not EOF(fp)
            For lRtry = 0 To g_lRetry
                Err.Clear()
                sLine = LineInput(fp)
                If (Err.Number = 0) Then
                    Exit For
                End If
                Sleep(g_lRetrySleep)
            Next

            If (Err.Number <> 0) Then
                GoTo 99999
            End If

            ' Each line gets a CRLF, so two lines "A" and "B" give "A" & vbCrLf & "B" & vbCrLf.
            g_sHeaderAd = g_sHeaderAd & sLine & vbCrLf
        End While
        On Error GoTo 99999
        FileClose(fp)

        fp = CShort(FreeFile())
        On Error Resume Next
        For lRtry = 0 To g_lRetry
            Err.Clear()
            FileOpen(fp, sConFolder & "\to.txt", OpenMode.Input)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        For lRtry = 0 To g_lRetry
            Err.Clear()
            g_sTo = LineInput(fp)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        On Error GoTo 99999
        FileClose(fp)

        fp = CShort(FreeFile())
        On Error Resume Next
        For lRtry = 0 To g_lRetry
            Err.Clear()
            FileOpen(fp, sConFolder & "\from.txt", OpenMode.Input)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next
        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        For lRtry = 0 To g_lRetry
            Err.Clear()
            g_sFrom = LineInput(fp)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        On Error GoTo 99999
        FileClose(fp)

        ' The timestamp is taken once and written out to date.txt, which is replaced through
        ' Output mode instead of being read.
        g_dDate = Date.Now

        fp = CShort(FreeFile())


        On Error Resume Next
        For lRtry = 0 To g_lRetry
            Err.Clear()
            FileOpen(fp, sConFolder & "\date.txt", OpenMode.Output, OpenAccess.Write)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next
        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        For lRtry = 0 To g_lRetry
            Err.Clear()
            ' The format is built with the invariant culture so day and month names stay in
            ' English, for example "Mon, 03 Jun 2024 14:05:09 +0900"; the offset is fixed text and
            ' not taken from the clock.
            PrintLine(fp, g_dDate.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo))
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        On Error GoTo 99999
        FileClose(fp)

        fp = CShort(FreeFile())
        On Error Resume Next
        For lRtry = 0 To g_lRetry
            Err.Clear()
            FileOpen(fp, sConFolder & "\body.txt", OpenMode.Input)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next
        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        g_sBody = Nothing
        While Not EOF(fp)
            For lRtry = 0 To g_lRetry
                Err.Clear()
                sRead = LineInput(fp)
                If (Err.Number = 0) Then
                    Exit For
                End If
                Sleep(g_lRetrySleep)
            Next
            If (Err.Number <> 0) Then
                GoTo 99999
            End If

            g_sBody = g_sBody & sRead & vbCrLf

        End While

        ' Two further CRLFs follow the body's last line, so a body of one line "Hi" becomes "Hi"
        ' followed by three CRLFs.
        g_sBody = g_sBody & vbCrLf & vbCrLf
        On Error GoTo 99999
        FileClose(fp)

        '2.02.02
        g_lFileCt = 0
        ' Dir with a folder path lists the files it contains; later Dir() calls with no argument
        ' continue that same listing until they return "".
        sFN = Dir(sConFolder & "\Files\")
        While sFN <> ""
            ' Zero-length files are skipped, so a folder holding a.pdf with content and an empty
            ' b.txt gives g_lFileCt = 1 and g_sFiles(1) = "a.pdf".
            If FileLen(sConFolder & "\Files\" & sFN) > 0 Then
                g_lFileCt += 1
                ' ReDim Preserve only grows the arrays; when no file is found they keep their
                ' previous contents, so readers must rely on g_lFileCt alone.
                ReDim Preserve g_sFiles(g_lFileCt)
                g_sFiles(g_lFileCt) = sFN
                ReDim Preserve g_sFilesPath(g_lFileCt)
                g_sFilesPath(g_lFileCt) = (sConFolder + "\Files\" + sFN)
            End If
            sFN = Dir()
        End While

        lErrC = 0
        sErrR = Nothing
        HanyoSB01_CheckContactFolder = True
        Exit Function

99999:
        ' The jumps here come from inside Resume Next blocks, so Err still describes the last
        ' failed attempt.
        lErrC = Err.Number
        sErrR = Err.Description
        HanyoSB01_CheckContactFolder = False
    End Function

    ''' <summary>
    ''' Appends one line to the day's log file under the application folder and never raises; any
    ''' failure simply leaves the line unwritten.
    ''' </summary>
    Sub Jalmeren_MsgLog(ByVal strSendMailFolder As String, ByVal sMsg1 As String)

        On Error GoTo ErrorHandler
        ' When g_lSendLog is 0 all logging is off, including the failure reports from the main
        ' procedure.
        If g_lSendLog = 0 Then
            Exit Sub
        End If
        Dim dNow As System.DateTime
        Dim sFileName As String

        Dim fp As Short

        Dim strMailKanriNo As String

        ' Takes the last path segment as the mail's identifier, so "C:\Send\000123" gives
        ' "000123"; a path with no backslash is used whole.
        strMailKanriNo = Mid$(strSendMailFolder, InStrRev(strSendMailFolder, "\") + 1)

        dNow = Date.Now

        fp = CShort(FreeFile())


        Dim lRtry As Integer
        On Error Resume Next
        For lRtry = 0 To g_lRetry
            Err.Clear()
            ' One file per day, named from the same timestamp as the line, for example
            ' SndLog_20240603.log; Append mode creates it if it is missing.
            FileOpen(fp, My.Application.Info.DirectoryPath & "\System\Log\SndLog_" & dNow.ToString("yyyyMMdd") & ".log", OpenMode.Append, OpenAccess.Write)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If

        For lRtry = 0 To g_lRetry
            Err.Clear()
            ' Each line reads "yyyy/MM/dd HH:mm:ss | identifier | message"; the slashes follow the
            ' current culture's date separator.
            sFileName = dNow.ToString("yyyy/MM/dd HH:mm:ss") & " | " & _
                    strMailKanriNo & " | " & sMsg1
            PrintLine(fp, sFileName)
            If (Err.Number = 0) Then
                Exit For
            End If
            Sleep(g_lRetrySleep)
        Next

        If (Err.Number <> 0) Then
            GoTo 99999
        End If
        On Error GoTo ErrorHandler
        FileClose(fp)
        Exit Sub
99999:
' Both labels fall straight through to End Sub, so an error at any point is dropped without being
' reported.
ErrorHandler:
    End Sub

End Module

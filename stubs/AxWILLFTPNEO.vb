' Stand-in for AxWILLFTPNEO (the "WILL FTP NEO" ActiveX control, AxImp wrapper Axftpneo): a plain
' Control doing FTP with FtpWebRequest (passive, binary), one login per command against the server
' named in Connect ("host" or "host:port").
' Every call works synchronously and raises its events on the caller's thread before it returns, so
' NAAG60's wait loops end at once, also when its form was never shown (no window handle):
'   Connect     -> CommandDone(0, "Connect", reply); a failed login or connection -> DisConnected(code<>0, msg)
'   Ls          -> Trace(one per listed name), CommandDone(0, "Ls", reply)
'   FileSize    -> CommandDone(0, "Size", size in bytes); sent as TYPE I + SIZE over a short dialogue of
'                  its own, since Mono's FtpWebRequest sends SIZE in ASCII mode, which servers refuse.
'   GetFile     -> GetOpen(local file), GetData(chunk)..., GetClose, CommandDone(0, "Get", reply);
'                  the handlers write the file. A broken or timed-out transfer -> TransError(ecode, text).
'   A refused command -> CommandDone(FTP reply code, command, reply).
'   Abend / DisConnect -> DisConnected(0, "") when connected.
' Trace carries the dialogue (commands and replies) that NAAG60 writes to ftp.log.
Imports System.IO
Imports System.Net

Namespace AxWILLFTPNEO

    ''' <summary>
    ''' Unlike an AxImp wrapper, whose methods throw AxHost.InvalidActiveXStateException until the
    ''' ActiveX control has been created, every method here works on an instance that was never
    ''' sited or created.
    ''' </summary>
    Public Class Axftpneo
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event CommandDone(ByVal sender As Object, ByVal e As __ftpneo_CommandDoneEvent)
        Public Event DisConnected(ByVal sender As Object, ByVal e As __ftpneo_DisConnectedEvent)
        Public Event GetOpen(ByVal sender As Object, ByVal e As __ftpneo_GetOpenEvent)
        Public Event GetData(ByVal sender As Object, ByVal e As __ftpneo_GetDataEvent)
        Public Event GetClose(ByVal sender As Object, ByVal e As EventArgs)
        Public Event Trace(ByVal sender As Object, ByVal e As __ftpneo_TraceEvent)
        Public Event TransError(ByVal sender As Object, ByVal e As __ftpneo_TransErrorEvent)

        ''' <summary>Designer state of the ActiveX; not used.</summary>
        Public Property OcxState As Object
        ''' <summary>Transfer timeout in seconds.</summary>
        Public Property TransTimeout As Integer = 60
        ''' <summary>Restart offset of the next GetFile ("" = from the start).</summary>
        Public Property Rest As String = ""

        Private m_Host As String
        Private m_User As String
        Private m_Password As String
        Private m_Connected As Boolean
        Private m_Busy As Boolean

        ''' <summary>
        ''' Both initialization calls do nothing here, unlike AxHost, whose EndInit can create the
        ''' ActiveX control once the host has a parent.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Function IsIdle() As Boolean
            Return Not m_Busy
        End Function

        Public Sub Connect(ByVal host As String, ByVal user As String, ByVal password As String)
            m_Host = host
            m_User = user
            m_Password = password
            m_Busy = True
            Try
                Using res As FtpWebResponse = Request("", WebRequestMethods.Ftp.PrintWorkingDirectory).GetResponse()
                    TraceMsg(res.BannerMessage)
                    TraceMsg(res.WelcomeMessage)
                    TraceMsg(res.StatusDescription)
                    m_Connected = True
                    m_Busy = False
                    RaiseEvent CommandDone(Me, New __ftpneo_CommandDoneEvent(0, "Connect", res.StatusDescription.Trim()))
                End Using
            Catch ex As Exception
                m_Busy = False
                TraceMsg(ErrorText(ex))
                RaiseEvent DisConnected(Me, New __ftpneo_DisConnectedEvent(ErrorCode(ex), ErrorText(ex)))
            End Try
        End Sub

        Public Sub Ls(ByVal path As String)
            If Not Ready("Ls") Then Exit Sub
            Try
                Dim reply As String
                Using res As FtpWebResponse = Request(path, WebRequestMethods.Ftp.ListDirectory).GetResponse()
                    Using rd As New StreamReader(res.GetResponseStream())
                        Dim line As String = rd.ReadLine()
                        Do While line IsNot Nothing
                            TraceMsg(line)
                            line = rd.ReadLine()
                        Loop
                    End Using
                    reply = res.StatusDescription
                End Using
                Done(0, "Ls", reply)
            Catch ex As Exception
                Done(ErrorCode(ex), "Ls", ErrorText(ex))
            End Try
        End Sub

        Public Sub FileSize(ByVal remoteFile As String)
            If Not Ready("Size") Then Exit Sub
            ' FtpWebRequest (Mono) sends SIZE in ASCII mode, which servers refuse: a short dialogue of our own.
            Try
                Dim uri As New Uri("ftp://" & m_Host & "/")
                Using tcp As New System.Net.Sockets.TcpClient(uri.Host, If(uri.Port > 0, uri.Port, 21))
                    If TransTimeout > 0 Then tcp.ReceiveTimeout = TransTimeout * 1000
                    Dim st As Stream = tcp.GetStream()
                    Dim rd As New StreamReader(st, New System.Text.UTF8Encoding(False))
                    Dim wr As New StreamWriter(st, New System.Text.UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                    Dim reply As String = FtpCmd(rd, wr, Nothing)
                    reply = FtpCmd(rd, wr, "USER " & m_User)
                    If reply.StartsWith("331") Then FtpCmd(rd, wr, "PASS " & m_Password)
                    FtpCmd(rd, wr, "TYPE I")
                    reply = FtpCmd(rd, wr, "SIZE /" & remoteFile.Replace("\", "/").TrimStart("/"c))
                    Try
                        FtpCmd(rd, wr, "QUIT")
                    Catch
                    End Try
                    Done(0, "Size", reply.Substring(4).Trim())
                End Using
            Catch ex As Exception
                Done(ErrorCode(ex), "Size", ErrorText(ex))
            End Try
        End Sub

        ''' <summary>Sends cmd (Nothing: only reads the greeting) and returns the last reply line; a 4xx/5xx reply throws.</summary>
        Private Function FtpCmd(ByVal rd As StreamReader, ByVal wr As StreamWriter, ByVal cmd As String) As String
            If cmd IsNot Nothing Then
                TraceMsg("> " & If(cmd.StartsWith("PASS "), "PASS ****", cmd))
                wr.WriteLine(cmd)
            End If
            Dim line As String = rd.ReadLine()
            Do While line IsNot Nothing AndAlso Not (line.Length >= 4 AndAlso IsNumeric(line.Substring(0, 3)) AndAlso line(3) = " "c)
                line = rd.ReadLine()
            Loop
            If line Is Nothing Then Throw New IOException("Connection closed")
            If line(0) = "4"c OrElse line(0) = "5"c Then Throw New FtpReplyException(CInt(line.Substring(0, 3)), line)
            TraceMsg(line)
            Return line
        End Function

        Private Class FtpReplyException
            Inherits Exception
            Public ReadOnly Code As Integer
            Public Sub New(ByVal code As Integer, ByVal reply As String)
                MyBase.New(reply)
                Me.Code = code
            End Sub
        End Class

        Public Sub GetFile(ByVal remoteFile As String, ByVal localFile As String)
            If Not Ready("Get") Then Exit Sub
            Dim res As FtpWebResponse
            Try
                Dim req As FtpWebRequest = Request(remoteFile, WebRequestMethods.Ftp.DownloadFile)
                If Rest <> "" AndAlso CLng(Rest) > 0 Then req.ContentOffset = CLng(Rest)
                res = req.GetResponse()
            Catch ex As Exception
                Done(ErrorCode(ex), "Get", ErrorText(ex))
                Exit Sub
            End Try

            Dim reply As String = ""
            Dim errCode As Integer = 0
            RaiseEvent GetOpen(Me, New __ftpneo_GetOpenEvent(localFile))
            Try
                Using st As Stream = res.GetResponseStream()
                    Dim buf(8191) As Byte
                    Dim n As Integer = st.Read(buf, 0, buf.Length)
                    Do While n > 0
                        Dim chunk(n - 1) As Byte
                        Array.Copy(buf, chunk, n)
                        RaiseEvent GetData(Me, New __ftpneo_GetDataEvent(chunk))
                        n = st.Read(buf, 0, buf.Length)
                    Loop
                End Using
                res.Close()
                reply = res.StatusDescription
                TraceMsg(reply)
            Catch ex As Exception
                ' Here the last reply is the transfer's start (150), not the failure.
                errCode = ErrorCode(ex)
                If errCode < 400 Then errCode = -1
                reply = ex.GetType().Name & ": " & ex.Message
                TraceMsg(reply)
                Try
                    res.Close()
                Catch
                End Try
            End Try
            RaiseEvent GetClose(Me, EventArgs.Empty)
            If errCode <> 0 Then
                ' The handler may end the session (NAAG60 calls Abend); CommandDone then no longer comes.
                RaiseEvent TransError(Me, New __ftpneo_TransErrorEvent(errCode, reply))
                If Not m_Connected Then
                    m_Busy = False
                    Exit Sub
                End If
            End If
            Done(errCode, "Get", reply)
        End Sub

        Public Sub Abend()
            EndSession("ABOR")
        End Sub

        Public Sub DisConnect()
            EndSession("QUIT")
        End Sub

        Private Sub EndSession(ByVal cmd As String)
            m_Busy = False
            If Not m_Connected Then Exit Sub
            m_Connected = False
            TraceMsg("> " & cmd)
            RaiseEvent DisConnected(Me, New __ftpneo_DisConnectedEvent(0, ""))
        End Sub

        Private Function Ready(ByVal cmd As String) As Boolean
            If m_Connected Then
                m_Busy = True
                Return True
            End If
            RaiseEvent CommandDone(Me, New __ftpneo_CommandDoneEvent(-1, cmd, "Not connected"))
            Return False
        End Function

        Private Sub Done(ByVal code As Integer, ByVal cmd As String, ByVal msg As String)
            m_Busy = False
            msg = msg.Trim()
            If code <> 0 Then TraceMsg(msg)
            RaiseEvent CommandDone(Me, New __ftpneo_CommandDoneEvent(code, cmd, msg))
        End Sub

        Private Function Request(ByVal path As String, ByVal method As String) As FtpWebRequest
            Dim req As FtpWebRequest = CType(WebRequest.Create("ftp://" & m_Host & "/" & path.Replace("\", "/").TrimStart("/"c)), FtpWebRequest)
            req.Method = method
            req.Credentials = New NetworkCredential(m_User, m_Password)
            req.UsePassive = True
            req.UseBinary = True
            req.KeepAlive = False
            If TransTimeout > 0 Then
                req.Timeout = TransTimeout * 1000
                req.ReadWriteTimeout = TransTimeout * 1000
            End If
            TraceMsg("> " & method & " " & req.RequestUri.AbsolutePath)
            Return req
        End Function

        ''' <summary>FTP reply code, else the socket error, else -1.</summary>
        Private Shared Function ErrorCode(ByVal ex As Exception) As Integer
            If TypeOf ex Is FtpReplyException Then Return CType(ex, FtpReplyException).Code
            Dim res As FtpWebResponse = ErrorResponse(ex)
            If res IsNot Nothing AndAlso res.StatusCode <> 0 Then Return CInt(res.StatusCode)
            Dim e As Exception = ex
            Do While e IsNot Nothing
                If TypeOf e Is System.Net.Sockets.SocketException Then Return CType(e, System.Net.Sockets.SocketException).ErrorCode
                e = e.InnerException
            Loop
            Return -1
        End Function

        ''' <summary>The server's reply when there is one, else the exception's text.</summary>
        Private Shared Function ErrorText(ByVal ex As Exception) As String
            Dim res As FtpWebResponse = ErrorResponse(ex)
            If res IsNot Nothing AndAlso Not String.IsNullOrEmpty(res.StatusDescription) Then Return res.StatusDescription.Trim()
            Return ex.Message
        End Function

        Private Shared Function ErrorResponse(ByVal ex As Exception) As FtpWebResponse
            If TypeOf ex Is WebException Then Return TryCast(CType(ex, WebException).Response, FtpWebResponse)
            Return Nothing
        End Function

        Private Sub TraceMsg(ByVal msg As String)
            If String.IsNullOrEmpty(msg) Then Exit Sub
            RaiseEvent Trace(Me, New __ftpneo_TraceEvent(msg.TrimEnd(ControlChars.Cr, ControlChars.Lf)))
        End Sub
    End Class

    Public Class __ftpneo_CommandDoneEvent
        Public code As Integer
        Public ftpCommand As String
        Public msg As String
        Public Sub New(ByVal code As Integer, ByVal ftpCommand As String, ByVal msg As String)
            Me.code = code
            Me.ftpCommand = ftpCommand
            Me.msg = msg
        End Sub
    End Class

    Public Class __ftpneo_DisConnectedEvent
        Public code As Integer
        Public msg As String
        Public Sub New(ByVal code As Integer, ByVal msg As String)
            Me.code = code
            Me.msg = msg
        End Sub
    End Class

    Public Class __ftpneo_GetOpenEvent
        Public saveFileName As String
        Public Sub New(ByVal saveFileName As String)
            Me.saveFileName = saveFileName
        End Sub
    End Class

    Public Class __ftpneo_GetDataEvent
        Public data As Byte()
        Public Sub New(ByVal data As Byte())
            Me.data = data
        End Sub
    End Class

    Public Class __ftpneo_TraceEvent
        Public msg As String
        Public Sub New(ByVal msg As String)
            Me.msg = msg
        End Sub
    End Class

    Public Class __ftpneo_TransErrorEvent
        Public ecode As Integer
        Public description As String
        Public Sub New(ByVal ecode As Integer, ByVal description As String)
            Me.ecode = ecode
            Me.description = description
        End Sub
    End Class

End Namespace

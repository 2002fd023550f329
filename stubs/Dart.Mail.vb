' Stand-in for Dart.Mail (PowerTCP Mail for .NET / GrapeCity Secure Mail): the Pop, Smtp and message types PELTANO uses, over MailKit/MimeKit.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO

Namespace Dart.Mail

    ' ---- 接続先・セッション ----

    Public Class IPEndPoint
        Friend ReadOnly Host As String
        Friend ReadOnly Port As Integer
        Public Sub New(host As String, port As Integer)
            Me.Host = host
            Me.Port = port
        End Sub
    End Class

    Public Class Session
        Public Property RemoteEndPoint As IPEndPoint
    End Class

    Public Class TcpSession
        Inherits Session
        ''' <summary>ミリ秒。0 は MailKit の既定値のまま。</summary>
        Public Property ConnectTimeout As Integer
    End Class

    Public Class AuthenticatedSession
        Inherits TcpSession
        Public Property Username As String
        Public Property Password As String
    End Class

    Public Class MailSession
        Inherits AuthenticatedSession
    End Class

    Public Class SocketOptions
        Public Property ReceiveTimeout As Integer
        Public Property SendTimeout As Integer
    End Class

    Public Class Data
        Private ReadOnly m_Text As String
        Friend Sub New(text As String)
            m_Text = text
        End Sub
        Public Overrides Function ToString() As String
            Return m_Text
        End Function
    End Class

    Public Class DataEventArgs
        Inherits EventArgs
        Private ReadOnly m_Data As Data
        Friend Sub New(data As Data)
            m_Data = data
        End Sub
        Public ReadOnly Property Data As Data
            Get
                Return m_Data
            End Get
        End Property
    End Class

    ''' <summary>接続の設定と、送受信した各行を知らせる Log イベント。</summary>
    Public Class TcpBase
        Private ReadOnly m_Owner As Object
        Private ReadOnly m_SocketOption As New SocketOptions
        Public Event Log(sender As Object, e As DataEventArgs)

        Friend Sub New(owner As Object)
            m_Owner = owner
        End Sub

        Public ReadOnly Property SocketOption As SocketOptions
            Get
                Return m_SocketOption
            End Get
        End Property

        Friend Sub RaiseLog(text As String)
            RaiseEvent Log(m_Owner, New DataEventArgs(New Data(text)))
        End Sub
    End Class

    ''' <summary>MailKit のプロトコルログを TcpBase.Log に渡す(1 回の送信/受信データ = 1 イベント、末尾の改行は除く)。</summary>
    Friend Class LogHook
        Implements MailKit.IProtocolLogger
        Private ReadOnly m_Conn As TcpBase

        Public Sub New(conn As TcpBase)
            m_Conn = conn
        End Sub

        Public Property AuthenticationSecretDetector As MailKit.IAuthenticationSecretDetector Implements MailKit.IProtocolLogger.AuthenticationSecretDetector

        Public Sub LogConnect(uri As Uri) Implements MailKit.IProtocolLogger.LogConnect
        End Sub

        Public Sub LogClient(buffer() As Byte, offset As Integer, count As Integer) Implements MailKit.IProtocolLogger.LogClient
            m_Conn.RaiseLog(System.Text.Encoding.UTF8.GetString(buffer, offset, count).TrimEnd(ChrW(13), ChrW(10)))
        End Sub

        Public Sub LogServer(buffer() As Byte, offset As Integer, count As Integer) Implements MailKit.IProtocolLogger.LogServer
            m_Conn.RaiseLog(System.Text.Encoding.UTF8.GetString(buffer, offset, count).TrimEnd(ChrW(13), ChrW(10)))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' ---- メッセージ ----

    Public Enum TransferEncoding
        Base64 = 0
    End Enum

    Public Class ContentType
        Friend ReadOnly Inner As MimeKit.ContentType

        Public Sub New(contentType As String)
            Inner = MimeKit.ContentType.Parse(contentType)
        End Sub

        Friend Sub New(inner As MimeKit.ContentType)
            Me.Inner = inner
        End Sub

        Public Property Boundary As String
            Get
                Return Inner.Boundary
            End Get
            Set(value As String)
                Inner.Boundary = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return Inner.Name
            End Get
            Set(value As String)
                Inner.Name = value
            End Set
        End Property

        ''' <summary>ヘッダの値の形 ("multipart/mixed; boundary=...")。</summary>
        Public Overrides Function ToString() As String
            Dim s As String = Inner.MimeType
            For Each p As MimeKit.Parameter In Inner.Parameters
                s &= "; " & p.Name & "=" & """" & p.Value & """"
            Next
            Return s
        End Function
    End Class

    ''' <summary>ヘッダ (名前の大小文字は区別しない)。値はデコード済みの文字列。</summary>
    Public Class HeaderCollection
        Friend ReadOnly Items As New List(Of KeyValuePair(Of String, String))

        ''' <summary>非 ASCII の値を送るときの文字コード。未設定なら iso-2022-jp。</summary>
        Public Property Encoding As System.Text.Encoding

        ''' <summary>最初の同名ヘッダの値。無ければ空文字列。</summary>
        Public Function GetValue(name As String) As String
            For Each kv As KeyValuePair(Of String, String) In Items
                If String.Equals(kv.Key, name, StringComparison.OrdinalIgnoreCase) Then Return kv.Value
            Next
            Return ""
        End Function

        ''' <summary>同名ヘッダを一つにして値を置き換える。無ければ末尾に加える。</summary>
        Public Sub SetValue(name As String, value As String)
            Dim first As Integer = -1
            For i As Integer = Items.Count - 1 To 0 Step -1
                If String.Equals(Items(i).Key, name, StringComparison.OrdinalIgnoreCase) Then
                    If first >= 0 Then Items.RemoveAt(first)
                    first = i
                End If
            Next
            If first < 0 Then
                Items.Add(New KeyValuePair(Of String, String)(name, value))
            Else
                Items(first) = New KeyValuePair(Of String, String)(Items(first).Key, value)
            End If
        End Sub

        Friend Sub Load(headers As MimeKit.HeaderList)
            For Each h As MimeKit.Header In headers
                Items.Add(New KeyValuePair(Of String, String)(h.Field, h.Value))
            Next
        End Sub

        ''' <summary>MimeKit のヘッダ一覧へ書き出す (Content-Type は ContentType から作るので除く)。</summary>
        Friend Sub CopyTo(target As MimeKit.HeaderList, include As Func(Of String, Boolean))
            Dim enc As System.Text.Encoding = If(Encoding, Jis())
            For Each kv As KeyValuePair(Of String, String) In Items
                If include(kv.Key) AndAlso Not String.Equals(kv.Key, "Content-Type", StringComparison.OrdinalIgnoreCase) Then target.Replace(kv.Key, enc, kv.Value)
            Next
        End Sub

        Friend Shared Function IsContent(name As String) As Boolean
            Return name.StartsWith("Content-", StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Shared Function Any(name As String) As Boolean
            Return True
        End Function

        Friend Shared Function Jis() As System.Text.Encoding
            Return System.Text.Encoding.GetEncoding("iso-2022-jp")
        End Function
    End Class

    Public Class Part
        Private ReadOnly m_Headers As New HeaderCollection
        Friend BodyText As String = ""

        Public ReadOnly Property Headers As HeaderCollection
            Get
                Return m_Headers
            End Get
        End Property

        Public Property ContentType As ContentType
    End Class

    Public Class PartCollection
        Inherits ObjectModel.Collection(Of Part)
    End Class

    Public Class AttachmentCollection
        Inherits ObjectModel.Collection(Of Attachment)
    End Class

    Public Class Attachment
        Inherits Part

        ''' <summary>受信した添付は常にデコードしてメモリに持つ。値は保持するだけ。</summary>
        Public Shared Property DecodeToMemory As Boolean

        Private m_Content As Byte()

        Public Property FileName As String
        Public Property TransferEncoding As TransferEncoding = TransferEncoding.Base64

        ''' <summary>ファイルの内容を添付にする (名前はファイル名、application/octet-stream)。</summary>
        Public Sub New(fileName As String)
            m_Content = File.ReadAllBytes(fileName)
            Me.FileName = Path.GetFileName(fileName)
            ContentType = New ContentType("application/octet-stream")
            ContentType.Name = Me.FileName
        End Sub

        Friend Sub New(part As MimeKit.MimePart)
            Headers.Load(part.Headers)
            ContentType = New ContentType(part.ContentType)
            FileName = part.FileName
            Using ms As New MemoryStream
                If part.Content IsNot Nothing Then part.Content.DecodeTo(ms)
                m_Content = ms.ToArray()
            End Using
        End Sub

        ''' <summary>デコード済みの内容。</summary>
        Public Function GetContentStream() As Stream
            Return New MemoryStream(m_Content, False)
        End Function

        Friend Function ToMime() As MimeKit.MimePart
            Dim mp As New MimeKit.MimePart(ContentType.Inner.Clone())
            Headers.CopyTo(mp.Headers, AddressOf HeaderCollection.Any)
            mp.Content = New MimeKit.MimeContent(New MemoryStream(m_Content, False))
            ' The TransferEncoding property is not read here: every attachment is sent Base64, and
            ' the enum has only that member, whereas in Dart.Mail the attachment's
            ' TransferEncoding property chooses the encoding used when the message is sent.
            mp.ContentTransferEncoding = MimeKit.ContentEncoding.Base64
            If mp.ContentDisposition Is Nothing Then
                mp.ContentDisposition = New MimeKit.ContentDisposition(MimeKit.ContentDisposition.Attachment)
                mp.ContentDisposition.FileName = FileName
            End If
            Return mp
        End Function
    End Class

    Public Class Multipart
        Inherits Part
        Private ReadOnly m_Parts As New PartCollection
        Private ReadOnly m_Attachments As New AttachmentCollection

        Public ReadOnly Property Parts As PartCollection
            Get
                Return m_Parts
            End Get
        End Property

        Public ReadOnly Property Attachments As AttachmentCollection
            Get
                Return m_Attachments
            End Get
        End Property

        ''' <summary>最初のテキストパートの本文。設定すると、無ければ text/plain (iso-2022-jp) のパートを作る。</summary>
        Public Property Text As String
            Get
                If m_Parts.Count = 0 Then Return ""
                Return m_Parts(0).BodyText
            End Get
            Set(value As String)
                If m_Parts.Count = 0 Then
                    Dim p As New Part
                    p.ContentType = New ContentType("text/plain; charset=iso-2022-jp")
                    m_Parts.Add(p)
                End If
                m_Parts(0).BodyText = value
            End Set
        End Property
    End Class

    Public Class MailMessage
        Inherits Multipart
        Implements IDisposable

        Public Sub New()
            ContentType = New ContentType("multipart/mixed")
        End Sub

        Public Property Subject As String
            Get
                Return Headers.GetValue("Subject")
            End Get
            Set(value As String)
                Headers.SetValue("Subject", value)
            End Set
        End Property

        Public Property From As String
            Get
                Return Headers.GetValue("From")
            End Get
            Set(value As String)
                Headers.SetValue("From", value)
            End Set
        End Property

        Public Property [To] As String
            Get
                Return Headers.GetValue("To")
            End Get
            Set(value As String)
                Headers.SetValue("To", value)
            End Set
        End Property

        ''' <summary>Date ヘッダ。設定値はローカル時刻として RFC 5322 の形で書く。</summary>
        Public Property [Date] As Date
            Get
                Dim d As DateTimeOffset
                If MimeKit.Utils.DateUtils.TryParse(Headers.GetValue("Date"), d) Then Return d.LocalDateTime
                Return Date.MinValue
            End Get
            Set(value As Date)
                Headers.SetValue("Date", MimeKit.Utils.DateUtils.FormatDate(New DateTimeOffset(value)))
            End Set
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Attachments.Clear()
        End Sub

        ''' <summary>受信したメッセージから作る。テキストは最初の text/plain パート、名前付きまたは attachment 指定のパートと非テキストのパートは添付。</summary>
        Friend Shared Function FromMime(msg As MimeKit.MimeMessage) As MailMessage
            Dim m As New MailMessage
            m.Headers.Load(msg.Headers)
            If msg.Body Is Nothing Then Return m
            m.Headers.Load(msg.Body.Headers)
            m.ContentType = New ContentType(msg.Body.ContentType)
            Dim hasPlain As Boolean = False
            For Each e As MimeKit.MimeEntity In msg.BodyParts
                Dim mp As MimeKit.MimePart = TryCast(e, MimeKit.MimePart)
                If mp Is Nothing Then Continue For
                If mp.IsAttachment OrElse Not String.IsNullOrEmpty(mp.FileName) OrElse Not mp.ContentType.IsMimeType("text", "*") Then
                    m.Attachments.Add(New Attachment(mp))
                Else
                    Dim p As New Part
                    p.Headers.Load(mp.Headers)
                    p.ContentType = New ContentType(mp.ContentType)
                    p.BodyText = System.Text.RegularExpressions.Regex.Replace(CType(mp, MimeKit.TextPart).Text, "\r?\n", vbCrLf)
                    If Not hasPlain AndAlso mp.ContentType.IsMimeType("text", "plain") Then
                        m.Parts.Insert(0, p)
                        hasPlain = True
                    Else
                        m.Parts.Add(p)
                    End If
                End If
            Next
            Return m
        End Function

        ''' <summary>送信用の MIME (multipart、本文パート、添付) を組む。</summary>
        Friend Function ToMime() As MimeKit.MimeMessage
            Dim top As New List(Of MimeKit.Header)
            Dim enc As System.Text.Encoding = If(Headers.Encoding, HeaderCollection.Jis())
            For Each kv As KeyValuePair(Of String, String) In Headers.Items
                If Not HeaderCollection.IsContent(kv.Key) Then top.Add(New MimeKit.Header(enc, kv.Key, kv.Value))
            Next
            Dim body As New MimeKit.Multipart(ContentType.Inner.MediaSubtype)
            If Not String.IsNullOrEmpty(ContentType.Boundary) Then body.Boundary = ContentType.Boundary
            Headers.CopyTo(body.Headers, AddressOf HeaderCollection.IsContent)
            For Each p As Part In Parts
                Dim tp As New MimeKit.MimePart(p.ContentType.Inner.Clone())
                p.Headers.CopyTo(tp.Headers, AddressOf HeaderCollection.Any)
                Dim cs As String = If(p.ContentType.Inner.Charset, "iso-2022-jp")
                tp.Content = New MimeKit.MimeContent(New MemoryStream(System.Text.Encoding.GetEncoding(cs).GetBytes(If(p.BodyText, ""))))
                body.Add(tp)
            Next
            For Each a As Attachment In Attachments
                body.Add(a.ToMime())
            Next
            Dim msg As New MimeKit.MimeMessage(top)
            msg.Body = body
            Return msg
        End Function
    End Class

    ' ---- POP3 ----

    Public Class PopMessage
        Private ReadOnly m_Pop As Pop
        Private ReadOnly m_Id As Integer
        Private ReadOnly m_Uid As String
        Private ReadOnly m_Size As Long
        Private m_Message As MailMessage

        Friend Sub New(pop As Pop, id As Integer, uid As String, size As Long)
            m_Pop = pop
            m_Id = id
            m_Uid = uid
            m_Size = size
        End Sub

        ''' <summary>サーバ上のメッセージ番号 (1 から)。</summary>
        Public ReadOnly Property Id As Integer
            Get
                Return m_Id
            End Get
        End Property

        Public ReadOnly Property Uid As String
            Get
                Return m_Uid
            End Get
        End Property

        Public ReadOnly Property Size As Long
            Get
                Return m_Size
            End Get
        End Property

        ''' <summary>True のメッセージは Pop.Close でサーバから削除される (DELE、QUIT)。</summary>
        Public Property Deleted As Boolean

        ''' <summary>Get するまでは Nothing。</summary>
        Public ReadOnly Property Message As MailMessage
            Get
                Return m_Message
            End Get
        End Property

        ''' <summary>メッセージ全体を取得する (RETR)。</summary>
        Public Sub [Get]()
            m_Message = MailMessage.FromMime(m_Pop.Client.GetMessage(m_Id - 1))
        End Sub

        ''' <summary>ヘッダと本文の先頭 bodyLines 行を取得する。0 はヘッダのみ (TOP n 0)。</summary>
        Public Sub [Get](bodyLines As Integer)
            ' 0 は TOP n 0。MailKit には行数指定の TOP が無いので、それ以外は全体を RETR して TOP と同じ所で切る。
            Dim raw As Byte()
            Using s As Stream = m_Pop.Client.GetStream(m_Id - 1, bodyLines <= 0), ms As New MemoryStream
                s.CopyTo(ms)
                raw = ms.ToArray()
            End Using
            Dim pos As Integer = 0, lines As Integer = 0
            Dim headerDone As Boolean = False, lineStart As Integer = 0
            Do While bodyLines > 0 AndAlso pos < raw.Length
                If raw(pos) = 10 Then
                    If headerDone Then
                        lines += 1
                        If lines >= bodyLines Then pos += 1 : Exit Do
                    ElseIf pos = lineStart OrElse (pos - lineStart = 1 AndAlso raw(lineStart) = 13) Then
                        headerDone = True
                    End If
                    lineStart = pos + 1
                End If
                pos += 1
            Loop
            If bodyLines <= 0 Then pos = raw.Length
            Using ms As New MemoryStream(raw, 0, Math.Min(pos, raw.Length))
                m_Message = MailMessage.FromMime(MimeKit.MimeMessage.Load(ms))
            End Using
        End Sub
    End Class

    Public Class PopMessageCollection
        Inherits ObjectModel.ReadOnlyCollection(Of PopMessage)

        Friend Sub New(list As IList(Of PopMessage))
            MyBase.New(list)
        End Sub

        ''' <summary>全メッセージの合計バイト数 (LIST の合計)。</summary>
        Public ReadOnly Property Size As Long
            Get
                Dim n As Long = 0
                For Each m As PopMessage In Me
                    n += m.Size
                Next
                Return n
            End Get
        End Property
    End Class

    ' ---- Pop と Smtp に共通: Session、Connection（ログ）、平文での接続 ----

    Public MustInherit Class MailComponent
        Inherits Component
        Private m_Session As New MailSession
        Protected ReadOnly m_Connection As TcpBase

        Protected Sub New()
            m_Connection = New TcpBase(Me)
        End Sub

        Public Property Session As MailSession
            Get
                Return m_Session
            End Get
            Set(value As MailSession)
                m_Session = value
            End Set
        End Property

        ''' <summary>Session.RemoteEndPoint へ平文で接続する。接続後の待ち時間は ioTimeout (0 なら接続時のまま)。</summary>
        Protected Sub ConnectClient(client As MailKit.MailService, ioTimeout As Integer)
            If m_Session.ConnectTimeout > 0 Then client.Timeout = m_Session.ConnectTimeout
            client.Connect(m_Session.RemoteEndPoint.Host, m_Session.RemoteEndPoint.Port, MailKit.Security.SecureSocketOptions.None)
            If ioTimeout > 0 Then client.Timeout = ioTimeout
        End Sub
    End Class

    Public Class Pop
        Inherits MailComponent
        Private m_Messages As New PopMessageCollection(New List(Of PopMessage))
        Friend Client As MailKit.Net.Pop3.Pop3Client

        ' Handles X.Connection.Log: VB wants the Content property declared on the WithEvents variable's own type
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Connection As TcpBase
            Get
                Return m_Connection
            End Get
        End Property

        Public ReadOnly Property Messages As PopMessageCollection
            Get
                Return m_Messages
            End Get
        End Property

        ''' <summary>Session.RemoteEndPoint へ平文で接続する。失敗は MailKit/ソケットの例外のまま。</summary>
        Public Sub Connect()
            If Client IsNot Nothing Then Client.Dispose()
            Client = New MailKit.Net.Pop3.Pop3Client(New LogHook(Connection))
            ConnectClient(Client, Connection.SocketOption.ReceiveTimeout)
        End Sub

        ''' <summary>USER/PASS でログインし、メッセージ一覧 (UIDL、LIST) を作る。</summary>
        Public Sub Authenticate(getUids As Boolean, getSizes As Boolean)
            If Client Is Nothing Then Throw New InvalidOperationException("Not connected.")
            Client.AuthenticationMechanisms.Clear()
            Client.Capabilities = Client.Capabilities And Not MailKit.Net.Pop3.Pop3Capabilities.Apop
            Client.Authenticate(Session.Username, Session.Password)
            Dim n As Integer = Client.Count
            Dim uids As IList(Of String) = Nothing
            Dim sizes As IList(Of Integer) = Nothing
            If n > 0 AndAlso getUids Then uids = Client.GetMessageUids()
            If n > 0 AndAlso getSizes Then sizes = Client.GetMessageSizes()
            Dim list As New List(Of PopMessage)
            For i As Integer = 0 To n - 1
                list.Add(New PopMessage(Me, i + 1, If(uids Is Nothing, Nothing, uids(i)), If(sizes Is Nothing, 0L, CLng(sizes(i)))))
            Next
            m_Messages = New PopMessageCollection(list)
        End Sub

        ''' <summary>Deleted のメッセージを削除 (DELE) して QUIT する。未接続なら何もしない。</summary>
        Public Sub Close()
            If Client Is Nothing Then Return
            Try
                If Client.IsConnected Then
                    If Client.IsAuthenticated Then
                        Dim dels As New List(Of Integer)
                        For Each m As PopMessage In m_Messages
                            If m.Deleted Then dels.Add(m.Id - 1)
                        Next
                        If dels.Count > 0 Then Client.DeleteMessages(dels)
                    End If
                    Client.Disconnect(True)
                End If
            Finally
                Client.Dispose()
                Client = Nothing
            End Try
        End Sub

        ''' <summary>接続が残っていれば QUIT せずに切る (削除は確定しない)。</summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Client IsNot Nothing Then
                Client.Dispose()
                Client = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' ---- SMTP ----

    Public Class Smtp
        Inherits MailComponent
        Private m_Client As MailKit.Net.Smtp.SmtpClient

        ' Handles X.Connection.Log: VB wants the Content property declared on the WithEvents variable's own type
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Connection As TcpBase
            Get
                Return m_Connection
            End Get
        End Property

        ''' <summary>未接続なら Session.RemoteEndPoint へ平文で接続 (認証なし) してから送る。接続は Close まで残す。</summary>
        Public Sub Send(message As MailMessage)
            If m_Client Is Nothing OrElse Not m_Client.IsConnected Then
                If m_Client IsNot Nothing Then m_Client.Dispose()
                m_Client = New MailKit.Net.Smtp.SmtpClient(New LogHook(Connection))
                ConnectClient(m_Client, Connection.SocketOption.SendTimeout)
            End If
            m_Client.Send(message.ToMime())
        End Sub

        ''' <summary>QUIT して切る。未接続なら何もしない。</summary>
        Public Sub Close()
            If m_Client Is Nothing Then Return
            Try
                If m_Client.IsConnected Then m_Client.Disconnect(True)
            Finally
                m_Client.Dispose()
                m_Client = Nothing
            End Try
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso m_Client IsNot Nothing Then
                m_Client.Dispose()
                m_Client = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

' Stand-in for NDL040 (NDLC040, file encryption DLL "NDL040.DLL"): RC4 file encryption with a
' password. File = "NDL040" + 16-byte SHA-256 check of the password + RC4 data; a wrong password
' fails on the check.
Option Strict Off
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace NDL040

    Public Class NDLC040

        Private Shared ReadOnly Magic() As Byte = Encoding.ASCII.GetBytes("NDL040")
        Private Const CHECK_LEN As Integer = 16

        Private Shared Function KeyBytes(ByVal password As String) As Byte()
            Return Encoding.GetEncoding(932).GetBytes(If(password, ""))
        End Function

        ' パスワードの確認値（"NDL040" を前置した SHA-256 の先頭16バイト）
        Private Shared Function CheckOf(ByVal key() As Byte) As Byte()
            Dim buf(Magic.Length + key.Length - 1) As Byte
            Magic.CopyTo(buf, 0)
            key.CopyTo(buf, Magic.Length)
            Dim h() As Byte
            Using sha As SHA256 = SHA256.Create()
                h = sha.ComputeHash(buf)
            End Using
            ReDim Preserve h(CHECK_LEN - 1)
            Return h
        End Function

        ' RC4 で src の残りを dst へ書く
        Private Shared Sub Rc4Copy(ByVal key() As Byte, ByVal src As Stream, ByVal dst As Stream)
            Dim S(255) As Byte
            For i As Integer = 0 To 255
                S(i) = CByte(i)
            Next
            Dim j As Integer = 0
            For i As Integer = 0 To 255
                j = (j + S(i) + key(i Mod key.Length)) And 255
                Dim t As Byte = S(i) : S(i) = S(j) : S(j) = t
            Next
            Dim x As Integer = 0, y As Integer = 0
            Dim buf(65535) As Byte
            Dim n As Integer = src.Read(buf, 0, buf.Length)
            Do While n > 0
                For k As Integer = 0 To n - 1
                    x = (x + 1) And 255
                    y = (y + S(x)) And 255
                    Dim t As Byte = S(x) : S(x) = S(y) : S(y) = t
                    buf(k) = buf(k) Xor S((CInt(S(x)) + S(y)) And 255)
                Next
                dst.Write(buf, 0, n)
                n = src.Read(buf, 0, buf.Length)
            Loop
        End Sub

        ' 暗号化: orgPath → cryPath
        Public Shared Function EncryptProc(ByVal orgPath As String, ByVal cryPath As String, ByVal password As String, ByRef errMsg As String, ByRef jobFile As String) As Boolean
            errMsg = ""
            jobFile = cryPath
            Dim key() As Byte = KeyBytes(password)
            If key.Length = 0 Then
                errMsg = "パスワードが指定されていません。"
                Return False
            End If
            Try
                Using src As FileStream = File.OpenRead(FixPath(orgPath))
                    Using dst As FileStream = File.Create(FixPath(cryPath))
                        dst.Write(Magic, 0, Magic.Length)
                        dst.Write(CheckOf(key), 0, CHECK_LEN)
                        Rc4Copy(key, src, dst)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                errMsg = ex.Message
                Return False
            End Try
        End Function

        ' 復号化: cryPath → orgPath（パスワード不一致は False）
        Public Shared Function DecryptProc(ByVal cryPath As String, ByVal orgPath As String, ByVal password As String, ByRef errMsg As String, ByRef jobFile As String) As Boolean
            errMsg = ""
            jobFile = orgPath
            Dim key() As Byte = KeyBytes(password)
            If key.Length = 0 Then
                errMsg = "パスワードが指定されていません。"
                Return False
            End If
            Try
                Using src As FileStream = File.OpenRead(FixPath(cryPath))
                    Dim head(Magic.Length + CHECK_LEN - 1) As Byte
                    Dim n As Integer = src.Read(head, 0, head.Length)
                    Dim chk() As Byte = CheckOf(key)
                    If n < head.Length OrElse Encoding.ASCII.GetString(head, 0, Magic.Length) <> "NDL040" Then
                        errMsg = "暗号化ファイルではありません。"
                        Return False
                    End If
                    For i As Integer = 0 To CHECK_LEN - 1
                        If head(Magic.Length + i) <> chk(i) Then
                            errMsg = "パスワードが正しくありません。"
                            Return False
                        End If
                    Next
                    Using dst As FileStream = File.Create(FixPath(orgPath))
                        Rc4Copy(key, src, dst)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                errMsg = ex.Message
                Return False
            End Try
        End Function

    End Class

End Namespace

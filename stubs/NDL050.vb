' Stand-in for NDL050 (NDLC050, AES file encryption DLL "NDL050.DLL"): AES-256-CBC with a key
' from the password by PBKDF2. File = "NDL050" + salt(16) + IV(16) + password check(32) + data.
Option Strict Off
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace NDL050

    Public Class NDLC050

        Private Shared ReadOnly Magic() As Byte = Encoding.ASCII.GetBytes("NDL050")
        Private Const ITERATIONS As Integer = 10000

        ' 鍵(32) と確認値(32) をパスワードと salt から導出
        Private Shared Sub Derive(ByVal password As String, ByVal salt() As Byte, ByRef key() As Byte, ByRef check() As Byte)
            Using kdf As New Rfc2898DeriveBytes(Encoding.UTF8.GetBytes(password), salt, ITERATIONS)
                key = kdf.GetBytes(32)
                check = kdf.GetBytes(32)
            End Using
        End Sub

        Private Shared Function NewAes(ByVal key() As Byte, ByVal iv() As Byte) As Aes
            Dim a As Aes = Aes.Create()
            a.KeySize = 256
            a.Mode = CipherMode.CBC
            a.Padding = PaddingMode.PKCS7
            a.Key = key
            a.IV = iv
            Return a
        End Function

        ' 暗号化: orgPath → cryPath
        Public Shared Function EncryptProcAES(ByVal orgPath As String, ByVal cryPath As String, ByVal password As String, ByRef errMsg As String, ByRef jobFile As String) As Boolean
            errMsg = ""
            jobFile = cryPath
            If String.IsNullOrEmpty(password) Then
                errMsg = "パスワードが指定されていません。"
                Return False
            End If
            Try
                Dim salt(15) As Byte, iv(15) As Byte
                Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                    rng.GetBytes(salt)
                    rng.GetBytes(iv)
                End Using
                Dim key() As Byte = Nothing, check() As Byte = Nothing
                Derive(password, salt, key, check)
                Using src As FileStream = File.OpenRead(FixPath(orgPath))
                    Using dst As FileStream = File.Create(FixPath(cryPath))
                        dst.Write(Magic, 0, Magic.Length)
                        dst.Write(salt, 0, 16)
                        dst.Write(iv, 0, 16)
                        dst.Write(check, 0, 32)
                        Using a As Aes = NewAes(key, iv)
                            Using cs As New CryptoStream(dst, a.CreateEncryptor(), CryptoStreamMode.Write)
                                src.CopyTo(cs)
                            End Using
                        End Using
                    End Using
                End Using
                Return True
            Catch ex As Exception
                errMsg = ex.Message
                Return False
            End Try
        End Function

        ' 復号化: cryPath → orgPath（パスワード不一致は False）
        Public Shared Function DecryptProcAES(ByVal cryPath As String, ByVal orgPath As String, ByVal password As String, ByRef errMsg As String, ByRef jobFile As String) As Boolean
            errMsg = ""
            jobFile = orgPath
            If String.IsNullOrEmpty(password) Then
                errMsg = "パスワードが指定されていません。"
                Return False
            End If
            Try
                Using src As FileStream = File.OpenRead(FixPath(cryPath))
                    Dim head(Magic.Length + 64 - 1) As Byte
                    Dim n As Integer = src.Read(head, 0, head.Length)
                    If n < head.Length OrElse Encoding.ASCII.GetString(head, 0, Magic.Length) <> "NDL050" Then
                        errMsg = "暗号化ファイルではありません。"
                        Return False
                    End If
                    Dim salt(15) As Byte, iv(15) As Byte
                    Array.Copy(head, Magic.Length, salt, 0, 16)
                    Array.Copy(head, Magic.Length + 16, iv, 0, 16)
                    Dim key() As Byte = Nothing, check() As Byte = Nothing
                    Derive(password, salt, key, check)
                    For i As Integer = 0 To 31
                        If head(Magic.Length + 32 + i) <> check(i) Then
                            errMsg = "パスワードが正しくありません。"
                            Return False
                        End If
                    Next
                    Using a As Aes = NewAes(key, iv)
                        Using cs As New CryptoStream(src, a.CreateDecryptor(), CryptoStreamMode.Read)
                            Using dst As FileStream = File.Create(FixPath(orgPath))
                                cs.CopyTo(dst)
                            End Using
                        End Using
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

' Stand-in for ENCS01 (decryption of the centre's encrypted, compressed attachments, with a key per
' data kind). The key is the text of <app folder>\System\Key\<dataKind>.key (no file ->
' DecryptKeyFileError). An encrypted file is: salt (16 bytes) | IV (16 bytes) | AES-256-CBC (PKCS7)
' of a zip archive, the key being PBKDF2 (Rfc2898DeriveBytes, HMAC-SHA1, 10000 rounds, 32 bytes) of
' the key text with that salt. The zip is decrypted into a new work folder under workDir (the caller
' deletes WorkDirectory) and its entries are extracted into outDir; ResultFile is the first entry.
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography

Namespace ENCS01

    Public Enum ResultCodes
        Success = 0
        DecryptKeyFileError = 1
        DecryptError = 2
    End Enum

    Public Class ResultCipher
        Public ResultCode As ResultCodes = ResultCodes.Success
        Public ErrMessage As String = ""
        Public ResultFile As String = ""
        Public WorkDirectory As String = ""
    End Class

    Public Class ENCS01

        Public Function Decryption(ByVal encryptFile As String, ByVal outDir As String, ByVal workDir As String, ByVal dataKind As String) As ResultCipher
            Dim result As New ResultCipher
            encryptFile = encryptFile.Replace("\"c, Path.DirectorySeparatorChar)
            outDir = outDir.Replace("\"c, Path.DirectorySeparatorChar)
            workDir = workDir.Replace("\"c, Path.DirectorySeparatorChar)
            Dim keyFile As String = Path.Combine(Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "System"), "Key"), dataKind & ".key")
            If Not File.Exists(keyFile) Then
                result.ResultCode = ResultCodes.DecryptKeyFileError
                result.ErrMessage = "暗号鍵ファイルがありません。(" & keyFile & ")"
                Return result
            End If

            Try
                Dim keyText As String = File.ReadAllText(keyFile).Trim()
                Dim data As Byte() = File.ReadAllBytes(encryptFile)
                If data.Length < 48 Then Throw New CryptographicException("暗号化ファイルの形式が正しくありません。")
                Dim salt(15) As Byte, iv(15) As Byte
                Array.Copy(data, 0, salt, 0, 16)
                Array.Copy(data, 16, iv, 0, 16)

                result.WorkDirectory = Path.Combine(workDir, "ENCS01_" & Guid.NewGuid().ToString("N"))
                Directory.CreateDirectory(result.WorkDirectory)
                Dim zipPath As String = Path.Combine(result.WorkDirectory, Path.GetFileName(encryptFile))

                Using kdf As New Rfc2898DeriveBytes(keyText, salt, 10000), aes As Aes = Aes.Create()
                    aes.KeySize = 256
                    aes.Mode = CipherMode.CBC
                    aes.Padding = PaddingMode.PKCS7
                    aes.Key = kdf.GetBytes(32)
                    aes.IV = iv
                    Using dec As ICryptoTransform = aes.CreateDecryptor()
                        File.WriteAllBytes(zipPath, dec.TransformFinalBlock(data, 32, data.Length - 32))
                    End Using
                End Using

                Using zip As ZipArchive = ZipFile.OpenRead(zipPath)
                    For Each entry As ZipArchiveEntry In zip.Entries
                        If entry.Name = "" Then Continue For
                        Dim target As String = Path.Combine(outDir, entry.Name)
                        entry.ExtractToFile(target, True)
                        If result.ResultFile = "" Then result.ResultFile = target
                    Next
                End Using
                If result.ResultFile = "" Then Throw New InvalidDataException("復号したファイルが空です。")
            Catch ex As Exception
                result.ResultCode = ResultCodes.DecryptError
                result.ErrMessage = ex.Message
            End Try
            Return result
        End Function

    End Class

    ''' <summary>Imported by NAAP01.15.vb; nothing of it is used.</summary>
    Public Class ENCS01COM
    End Class

End Namespace

' Stand-in for Qsec (QCB01, character-code / prohibited-character checker): scans a Shift_JIS
' file for a BOM, ESC (JIS escape) or a "?" left by a failed character conversion.
Option Strict Off
Imports System.IO

Namespace Qsec

    Public Class QCB01

        ' 戻り値: 0=正常 1=ファイルなし 2=読込エラー 9=モード不正
        ' code  : 0=検出なし 1=BOM 2=ESC 3=?（クエスチョンマーク）
        ' mode  : 1=固定長（検出位置はバイト位置） 2=CSV（検出位置は行）
        ' message: エラー時は理由、検出時は検出位置
        Public Function GetCharacterCode03(ByVal filePath As String, ByVal mode As Integer, ByRef code As Integer, ByRef message As String) As Integer
            code = 0
            message = ""
            If mode <> 1 AndAlso mode <> 2 Then
                message = "モード指定に誤りがあります。(" & mode & ")"
                Return 9
            End If
            Dim strPath As String = FixPath(filePath)
            If Not File.Exists(strPath) Then
                message = "ファイルが存在しません。(" & filePath & ")"
                Return 1
            End If

            Dim b() As Byte
            Try
                b = File.ReadAllBytes(strPath)
            Catch ex As Exception
                message = ex.Message
                Return 2
            End Try

            ' BOM（UTF-8 / UTF-16）
            If (b.Length >= 3 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF) OrElse
               (b.Length >= 2 AndAlso ((b(0) = &HFF AndAlso b(1) = &HFE) OrElse (b(0) = &HFE AndAlso b(1) = &HFF))) Then
                code = 1
                message = Where(mode, 0, 1)
                Return 0
            End If

            ' ESC / ? を1バイト文字として探す（Shift_JIS の2バイト文字は読み飛ばす）
            Dim line As Integer = 1
            Dim i As Integer = 0
            Do While i < b.Length
                Dim c As Byte = b(i)
                If (c >= &H81 AndAlso c <= &H9F) OrElse (c >= &HE0 AndAlso c <= &HFC) Then
                    i += 2
                    Continue Do
                End If
                If c = &H1B Then
                    code = 2
                ElseIf c = &H3F Then
                    code = 3
                ElseIf c = &HA Then
                    line += 1
                End If
                If code <> 0 Then
                    message = Where(mode, i, line)
                    Return 0
                End If
                i += 1
            Loop
            Return 0
        End Function

        Private Function Where(ByVal mode As Integer, ByVal pos As Integer, ByVal line As Integer) As String
            If mode = 1 Then Return "検出位置=" & (pos + 1) & "バイト目"
            Return "検出位置=" & line & "行目"
        End Function

    End Class

End Namespace

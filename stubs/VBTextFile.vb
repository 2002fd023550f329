' Stand-in for the text modes of the Visual Basic run-time file functions that PELTANO calls
' (FileOpen Input/Output/Append, LineInput, PrintLine, EOF, FileClose, FreeFile): on Windows they
' read and write the system code page, Mono's run-time always UTF-8. Here text files use
' Encoding.Default (Shift_JIS in the ja_JP.SJIS locale) and CRLF; Binary/Random files stay with
' Microsoft.VisualBasic.FileSystem, FilePut and Seek too (the run-time keeps one table of file
' numbers per calling assembly). A module of the program's root namespace is found before the
' Microsoft.VisualBasic import, so no call changes.
Option Strict Off
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Namespace PELTANO

    Public Module VBTextFile

        ' ファイル番号 → StreamReader（Input）/ StreamWriter（Output, Append）
        Private ReadOnly m_Files As New Dictionary(Of Integer, Object)

        ' テキスト用とランタイム用のどちらでも空いている番号
        Public Function FreeFile() As Integer
            Dim n As Integer = Microsoft.VisualBasic.FileSystem.FreeFile()
            Do While m_Files.ContainsKey(n) OrElse IsRuntimeOpen(n)
                n += 1
            Loop
            Return n
        End Function

        Private Function IsRuntimeOpen(ByVal FileNumber As Integer) As Boolean
            Try
                Microsoft.VisualBasic.FileSystem.FileAttr(FileNumber)
                Return True
            Catch ex As IOException
                Return False
            End Try
        End Function

        Public Sub FileOpen(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode,
                            Optional ByVal Access As OpenAccess = OpenAccess.Default,
                            Optional ByVal Share As OpenShare = OpenShare.Default,
                            Optional ByVal RecordLength As Integer = -1)
            Select Case Mode
                Case OpenMode.Input
                    m_Files.Add(FileNumber, New StreamReader(FixPath(FileName), Encoding.Default))
                Case OpenMode.Output, OpenMode.Append
                    m_Files.Add(FileNumber, New StreamWriter(FixPath(FileName), Mode = OpenMode.Append, Encoding.Default) With {.NewLine = vbCrLf})
                Case Else
                    Microsoft.VisualBasic.FileSystem.FileOpen(FileNumber, FileName, Mode, Access, Share, RecordLength)
            End Select
        End Sub

        Public Function LineInput(ByVal FileNumber As Integer) As String
            Dim strLine As String = CType(m_Files(FileNumber), StreamReader).ReadLine()
            If strLine Is Nothing Then Throw New EndOfStreamException()
            Return strLine
        End Function

        Public Sub PrintLine(ByVal FileNumber As Integer, ByVal ParamArray Output() As Object)
            If m_Files.ContainsKey(FileNumber) Then
                CType(m_Files(FileNumber), StreamWriter).WriteLine(String.Join(vbTab, Output))
            Else
                Microsoft.VisualBasic.FileSystem.PrintLine(FileNumber, Output)
            End If
        End Sub

        Public Function EOF(ByVal FileNumber As Integer) As Boolean
            If Not m_Files.ContainsKey(FileNumber) Then Return Microsoft.VisualBasic.FileSystem.EOF(FileNumber)
            Return CType(m_Files(FileNumber), StreamReader).Peek() < 0
        End Function

        Public Sub FilePut(ByVal FileNumber As Integer, ByVal Value As String)
            Microsoft.VisualBasic.FileSystem.FilePut(FileNumber, Value)
        End Sub

        Public Sub FilePut(ByVal FileNumber As Integer, ByVal Value As Array)
            Microsoft.VisualBasic.FileSystem.FilePut(FileNumber, Value)
        End Sub

        Public Sub Seek(ByVal FileNumber As Integer, ByVal Position As Long)
            Microsoft.VisualBasic.FileSystem.Seek(FileNumber, Position)
        End Sub

        Public Sub FileClose(ByVal FileNumber As Integer)
            If m_Files.ContainsKey(FileNumber) Then
                CType(m_Files(FileNumber), IDisposable).Dispose()
                m_Files.Remove(FileNumber)
            Else
                Microsoft.VisualBasic.FileSystem.FileClose(FileNumber)
            End If
        End Sub

    End Module

End Namespace

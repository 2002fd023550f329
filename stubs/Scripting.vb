' Stand-in for Scripting (Microsoft Scripting Runtime, scrrun.dll): FileSystemObject and TextStream over System.IO.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Scripting

    Public Enum IOMode
        ForReading = 1
        ForWriting = 2
        ForAppending = 8
    End Enum

    Public Enum Tristate
        TristateTrue = -1
        TristateFalse = 0
        TristateUseDefault = -2
    End Enum

    ''' <summary>Errors where scrrun raises them: no match or missing file -> FileNotFoundException (Err 53),
    ''' missing folder -> DirectoryNotFoundException (Err 76), existing file -> IOException "File already exists".</summary>
    Public Class FileSystemObject

        ''' <summary>
        ''' Only these members exist here; scrrun's FileSystemObject also has FolderExists,
        ''' CreateFolder, CopyFolder, GetFile, BuildPath, GetFileName and more.
        ''' </summary>
        Public Sub CopyFile(Source As String, Destination As String, Optional OverWriteFiles As Boolean = True)
            Dim files = Match(Source, False)
            Dim dst = FixPath(Destination)
            ' A wildcard source or a destination ending in a separator names an existing folder.
            Dim intoFolder = HasWildcard(Source) OrElse dst.EndsWith("/") OrElse dst.EndsWith(Path.DirectorySeparatorChar)
            If intoFolder AndAlso Not Directory.Exists(dst) Then Throw New DirectoryNotFoundException("Path not found: " & Destination)
            For Each f In files
                Dim target = If(intoFolder, Path.Combine(dst, Path.GetFileName(f)), dst)
                If Not OverWriteFiles AndAlso File.Exists(target) Then Throw New IOException("File already exists: " & target)
                File.Copy(f, target, True)
            Next
        End Sub

        Public Sub MoveFile(Source As String, Destination As String)
            Dim files = Match(Source, False)
            Dim dst = FixPath(Destination)
            Dim intoFolder = HasWildcard(Source) OrElse dst.EndsWith("/") OrElse dst.EndsWith(Path.DirectorySeparatorChar)
            If intoFolder AndAlso Not Directory.Exists(dst) Then Throw New DirectoryNotFoundException("Path not found: " & Destination)
            For Each f In files
                Dim target = If(intoFolder, Path.Combine(dst, Path.GetFileName(f)), dst)
                If File.Exists(target) OrElse Directory.Exists(target) Then Throw New IOException("File already exists: " & target)
                File.Move(f, target)
            Next
        End Sub

        ''' <summary>Wildcards allowed in the last part; Force also deletes read-only files.</summary>
        Public Sub DeleteFile(FileSpec As String, Optional Force As Boolean = False)
            For Each f In Match(FileSpec, False)
                Dim attr = File.GetAttributes(f)
                If (attr And FileAttributes.ReadOnly) <> 0 Then
                    If Not Force Then Throw New UnauthorizedAccessException("Permission denied: " & f)
                    File.SetAttributes(f, attr And Not FileAttributes.ReadOnly)
                End If
                File.Delete(f)
            Next
        End Sub

        ''' <summary>Wildcards allowed in the last part; each matching folder is removed with its contents.</summary>
        Public Sub DeleteFolder(FolderSpec As String, Optional Force As Boolean = False)
            ' Force is ignored, and each matching folder is removed with Directory.Delete. In
            ' scrrun, a Force of False makes DeleteFolder raise "Permission denied" on read-only
            ' contents instead of removing them.
            For Each d In Match(FolderSpec, True)
                Directory.Delete(d, True)
            Next
        End Sub

        Public Function FileExists(FileSpec As String) As Boolean
            Return File.Exists(FixPath(FileSpec))
        End Function

        ''' <summary>Raises "Path not found" when the folder is missing.</summary>
        Public Function GetFolder(FolderPath As String) As Folder
            Dim p = FixPath(FolderPath)
            If Not Directory.Exists(p) Then Throw New DirectoryNotFoundException("Path not found: " & FolderPath)
            Return New Folder(Path.GetFullPath(p))
        End Function

        Public Function CreateTextFile(FileName As String, Optional Overwrite As Boolean = True, Optional Unicode As Boolean = False) As TextStream
            Dim p = FixPath(FileName)
            If Not Overwrite AndAlso File.Exists(p) Then Throw New IOException("File already exists: " & FileName)
            Return New TextStream(New FileStream(p, FileMode.Create, FileAccess.Write, FileShare.ReadWrite), Nothing, TextEncoding(Unicode))
        End Function

        Public Function OpenTextFile(FileName As String, Optional IOMode As IOMode = IOMode.ForReading, Optional Create As Boolean = False,
                                     Optional Format As Tristate = Tristate.TristateFalse) As TextStream
            Dim p = FixPath(FileName)
            Dim enc = TextEncoding(Format = Tristate.TristateTrue)
            If Not File.Exists(p) AndAlso Not (Create AndAlso IOMode <> IOMode.ForReading) Then Throw New FileNotFoundException("File not found: " & FileName, FileName)
            Select Case IOMode
                Case IOMode.ForReading
                    Return New TextStream(Nothing, New StreamReader(New FileStream(p, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), enc, False), enc)
                Case IOMode.ForWriting
                    Return New TextStream(New FileStream(p, FileMode.Create, FileAccess.Write, FileShare.ReadWrite), Nothing, enc)
                Case Else
                    Return New TextStream(New FileStream(p, FileMode.Append, FileAccess.Write, FileShare.ReadWrite), Nothing, enc)
            End Select
        End Function

        ' scrrun writes ANSI (here Shift_JIS, code page 932) unless asked for Unicode (UTF-16LE).
        Private Shared Function TextEncoding(unicode As Boolean) As Encoding
            Return If(unicode, Encoding.Unicode, Encoding.GetEncoding(932))
        End Function

        Private Shared Function HasWildcard(spec As String) As Boolean
            Return spec.IndexOfAny(New Char() {"*"c, "?"c}) >= 0
        End Function

        ' The files (or folders) a spec names; wildcards (* ?, "*.*" = all) only in the last part, matched case-insensitively.
        Private Shared Function Match(spec As String, folders As Boolean) As List(Of String)
            Dim p = FixPath(spec)
            Dim found As New List(Of String)
            If Not HasWildcard(p) Then
                p = If(folders, p.TrimEnd("/"c, Path.DirectorySeparatorChar), p)
                If If(folders, Directory.Exists(p), File.Exists(p)) Then
                    found.Add(p)
                ElseIf folders Then
                    Throw New DirectoryNotFoundException("Path not found: " & spec)
                Else
                    Throw New FileNotFoundException("File not found: " & spec, spec)
                End If
                Return found
            End If
            Dim cut = p.LastIndexOfAny(New Char() {"/"c, Path.DirectorySeparatorChar})
            Dim dir = If(cut < 0, ".", If(cut = 0, "/", p.Substring(0, cut)))
            Dim pattern = p.Substring(cut + 1)
            If Not Directory.Exists(dir) Then Throw New DirectoryNotFoundException("Path not found: " & spec)
            Dim re As String = "^" & Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".")
            If re.EndsWith("\..*") Then re = re.Substring(0, re.Length - 4) & "(\..*)?"
            Dim rx As New Regex(re & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            For Each e In If(folders, Directory.GetDirectories(dir), Directory.GetFiles(dir))
                If rx.IsMatch(Path.GetFileName(e)) Then found.Add(e)
            Next
            If found.Count = 0 Then
                If folders Then Throw New DirectoryNotFoundException("Path not found: " & spec)
                Throw New FileNotFoundException("File not found: " & spec, spec)
            End If
            Return found
        End Function
    End Class

    ''' <summary>The interop's coclass name for the same object.</summary>
    Public Class FileSystemObjectClass
        Inherits FileSystemObject
    End Class

    ''' <summary>
    ''' Folder carries only Path here; scrrun's Folder also exposes Name, Files, SubFolders,
    ''' ParentFolder, Size, Copy, Delete and more.
    ''' </summary>
    Public Class Folder
        Private ReadOnly _path As String

        Friend Sub New(p As String)
            _path = p
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return _path
            End Get
        End Property
    End Class

    ''' <summary>Reading past the end raises "Input past end of file" (EndOfStreamException); lines end with CRLF.</summary>
    Public Class TextStream
        ''' <summary>
        ''' This TextStream has no AtEndOfStream, AtEndOfLine, Read, Skip, SkipLine,
        ''' WriteBlankLines, Line or Column, all of which scrrun's TextStream provides.
        ''' </summary>
        Private _writer As StreamWriter
        Private _reader As StreamReader

        Friend Sub New(output As Stream, reader As StreamReader, enc As Encoding)
            If output IsNot Nothing Then _writer = New StreamWriter(output, enc) With {.NewLine = vbCrLf}
            _reader = reader
        End Sub

        Public Function ReadAll() As String
            CheckRead()
            Return _reader.ReadToEnd()
        End Function

        Public Function ReadLine() As String
            CheckRead()
            Return _reader.ReadLine()
        End Function

        Public Sub Write(Text As String)
            CheckWrite()
            _writer.Write(Text)
        End Sub

        Public Sub WriteLine(Optional Text As String = "")
            CheckWrite()
            _writer.WriteLine(Text)
        End Sub

        Public Sub Close()
            If _writer IsNot Nothing Then _writer.Close()
            If _reader IsNot Nothing Then _reader.Close()
            _writer = Nothing
            _reader = Nothing
        End Sub

        Private Sub CheckRead()
            If _reader Is Nothing Then Throw New IOException("Bad file mode")
            If _reader.Peek() < 0 Then Throw New EndOfStreamException("Input past end of file")
        End Sub

        Private Sub CheckWrite()
            If _writer Is Nothing Then Throw New IOException("Bad file mode")
        End Sub
    End Class

End Namespace

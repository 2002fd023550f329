' Stand-in for NDL020 (NDLC020, "ファイル圧縮ＤＬＬ(NDL020.DLL)"): zip pack / list / extract over
' System.IO.Compression. Entry names are written as UTF-8 (with the zip UTF-8 flag); names
' without the flag are read as Shift_JIS, as Windows zip tools write them.
Option Strict Off
Imports System.Collections.Generic
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace NDL020

    Public Class NDLC020

        Private m_OutPut As String = ""
        Private ReadOnly m_Names As New List(Of String)
        Private ReadOnly m_Paths As New List(Of String)

        ' 直前の処理のエラー内容（正常時は空）
        Public ReadOnly Property OutPut As String
            Get
                Return m_OutPut
            End Get
        End Property

        ' SearchArcFileZip で得たエントリのファイル名（フォルダのエントリは空）
        Public ReadOnly Property FileName(ByVal index As Short) As String
            Get
                If index < 0 OrElse index >= m_Names.Count Then Return ""
                Return m_Names(index)
            End Get
        End Property

        ' SearchArcFileZip で得たエントリのフォルダ（"a\b\" の形、直下は空）
        Public ReadOnly Property FilePath(ByVal index As Short) As String
            Get
                If index < 0 OrElse index >= m_Paths.Count Then Return ""
                Return m_Paths(index)
            End Get
        End Property

        Private Shared Function OpenRead(ByVal strArc As String) As ZipArchive
            Return New ZipArchive(File.OpenRead(strArc), ZipArchiveMode.Read, False, Encoding.GetEncoding(932))
        End Function

        ' ファイルを圧縮（エントリ名はファイル名のみ）。workDir で作成してから archiveFile へ移す
        ' files は1ファイルか、ワイルドカード（"フォルダ\*.*"）でフォルダ直下の全ファイル
        ' mode は受け取るだけ（呼出し元は 0）
        Public Function ArchivePackFilesZip(ByVal files As String, ByVal archiveFile As String, ByVal workDir As String, ByVal mode As Integer) As Integer
            m_OutPut = ""
            Dim strSrc As String = FixPath(files)
            Dim strArc As String = FixPath(archiveFile)
            Dim strList() As String = {strSrc}
            If Path.GetFileName(strSrc).IndexOfAny(New Char() {"*"c, "?"c}) >= 0 Then
                Dim strDir As String = Path.GetDirectoryName(strSrc)
                strList = If(Directory.Exists(strDir), Directory.GetFiles(strDir, Path.GetFileName(strSrc)), New String() {})
                If strList.Length > 0 Then strSrc = strList(0)
            End If
            If Not File.Exists(strSrc) Then
                m_OutPut = "圧縮対象ファイルが存在しません。(" & files & ")"
                Return 1
            End If
            If strArc = "" Then
                m_OutPut = "圧縮ファイル名が指定されていません。"
                Return 1
            End If
            Try
                Dim strWork As String = FixPath(workDir)
                If strWork = "" Then strWork = Path.GetDirectoryName(Path.GetFullPath(strArc))
                Directory.CreateDirectory(strWork)
                Dim strTmp As String = Path.Combine(strWork, Path.GetFileName(strArc))
                If File.Exists(strTmp) Then File.Delete(strTmp)
                Using z As ZipArchive = ZipFile.Open(strTmp, ZipArchiveMode.Create)
                    For Each f As String In strList
                        z.CreateEntryFromFile(f, Path.GetFileName(f), CompressionLevel.Optimal)
                    Next
                End Using
                If Not String.Equals(Path.GetFullPath(strTmp), Path.GetFullPath(strArc)) Then
                    If File.Exists(strArc) Then File.Delete(strArc)
                    File.Move(strTmp, strArc)
                End If
                Return 0
            Catch ex As Exception
                m_OutPut = ex.Message
                Return 2
            End Try
        End Function

        ' エントリ一覧を取得（count は件数）
        Public Function SearchArcFileZip(ByVal archiveFile As String, ByRef count As Short) As Integer
            m_OutPut = ""
            m_Names.Clear()
            m_Paths.Clear()
            count = 0
            Dim strArc As String = FixPath(archiveFile)
            If Not File.Exists(strArc) Then
                m_OutPut = "圧縮ファイルが存在しません。(" & archiveFile & ")"
                Return 1
            End If
            Try
                Using z As ZipArchive = OpenRead(strArc)
                    For Each e As ZipArchiveEntry In z.Entries
                        Dim full As String = e.FullName.Replace("/", "\")
                        Dim p As Integer = full.LastIndexOf("\"c)
                        m_Paths.Add(full.Substring(0, p + 1))
                        m_Names.Add(full.Substring(p + 1))
                    Next
                End Using
                count = CShort(m_Names.Count)
                Return 0
            Catch ex As Exception
                m_Names.Clear()
                m_Paths.Clear()
                m_OutPut = ex.Message
                Return 2
            End Try
        End Function

        ' 全ファイルを outDir 直下に解凍（フォルダ構成は無視、上書き）
        Public Function ExtractFileZip(ByVal archiveFile As String, ByVal outDir As String, ByVal workDir As String, ByVal mode As Integer) As Integer
            Return Extract(archiveFile, outDir, False)
        End Function

        ' 全ファイルをフォルダ構成ごと outDir に解凍（上書き）
        Public Function ExtractAllZip(ByVal archiveFile As String, ByVal outDir As String, ByVal workDir As String, ByVal mode As Integer) As Integer
            Return Extract(archiveFile, outDir, True)
        End Function

        Private Function Extract(ByVal archiveFile As String, ByVal outDir As String, ByVal blnKeepDirs As Boolean) As Integer
            m_OutPut = ""
            Dim strArc As String = FixPath(archiveFile)
            Dim strOut As String = FixPath(outDir)
            If Not File.Exists(strArc) Then
                m_OutPut = "圧縮ファイルが存在しません。(" & archiveFile & ")"
                Return 1
            End If
            If strOut = "" Then
                m_OutPut = "解凍先フォルダが指定されていません。"
                Return 1
            End If
            Try
                Directory.CreateDirectory(strOut)
                Using z As ZipArchive = OpenRead(strArc)
                    For Each e As ZipArchiveEntry In z.Entries
                        Dim full As String = e.FullName.Replace("\", "/")
                        If full.EndsWith("/") Then
                            If blnKeepDirs Then Directory.CreateDirectory(Path.Combine(strOut, full))
                            Continue For
                        End If
                        Dim strDest As String
                        If blnKeepDirs Then
                            strDest = Path.Combine(strOut, full.Replace("/"c, Path.DirectorySeparatorChar))
                            Directory.CreateDirectory(Path.GetDirectoryName(strDest))
                        Else
                            strDest = Path.Combine(strOut, full.Substring(full.LastIndexOf("/"c) + 1))
                        End If
                        e.ExtractToFile(strDest, True)
                    Next
                End Using
                Return 0
            Catch ex As Exception
                m_OutPut = ex.Message
                Return 2
            End Try
        End Function

    End Class

End Namespace

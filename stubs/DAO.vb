' Stand-in for DAO (Microsoft DAO 3.6): DBEngine.CompactDatabase on the SQLite database file (VACUUM INTO).
Imports System.IO
Imports Mono.Data.Sqlite

Namespace DAO

    Public Class DBEngine

        ''' <summary>Writes a compacted copy of SrcName to DstName, which must not exist yet (as in DAO).
        ''' The locale/options/password arguments have no meaning for SQLite.</summary>
        Public Sub CompactDatabase(SrcName As String, DstName As String, Optional DstLocale As Object = Nothing,
                                   Optional Options As Object = Nothing, Optional SrcLocale As Object = Nothing)
            Dim src = FixPath(SrcName)
            Dim dst = Path.GetFullPath(FixPath(DstName))
            If Not File.Exists(src) Then Throw New FileNotFoundException("Could not find file '" & SrcName & "'.", SrcName)
            If File.Exists(dst) Then Throw New IOException("Database already exists: " & DstName)
            Using cn As New SqliteConnection("Data Source=" & src), cmd = cn.CreateCommand()
                cn.Open()
                cmd.CommandText = "VACUUM INTO '" & dst.Replace("'", "''") & "'"
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class

End Namespace

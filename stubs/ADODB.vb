' Stand-in for ADODB (Microsoft ActiveX Data Objects): Connection, Recordset, Command over SQLite through Mono.Data.Sqlite.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum CommandTypeEnum
        adCmdUnspecified = -1
        adCmdText = 1
        adCmdTable = 2
        adCmdStoredProc = 4
        adCmdUnknown = 8
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum DataTypeEnum
        adEmpty = 0
        adDate = 7
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum AffectEnum
        adAffectCurrent = 1
    End Enum

    Public Enum SchemaEnum
        adSchemaTables = 20
    End Enum

    ''' <summary>Jet rules the given SQL relies on, done for SQLite.</summary>
    Friend Module Jet
        ' The one text form dates are written and compared in.
        Friend Const DateFormat As String = "yyyy'/'MM'/'dd HH':'mm':'ss"
        Private ReadOnly TopRe As New Regex("^\s*SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
        Private ReadOnly LikeCache As New Dictionary(Of String, Regex)

        Friend Function DateText(d As Date) As String
            Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
        End Function

        Friend Function TryDate(s As String, ByRef d As Date) As Boolean
            Return Date.TryParseExact(s, DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d)
        End Function

        Friend Function IsDateType(declType As String) As Boolean
            Dim t = If(declType, "").ToUpperInvariant()
            Return t.Contains("DATE") OrElse t.Contains("TIME")
        End Function

        ' A value as written to SQLite: Nothing -> NULL, Date -> text; a date-like string for a date column -> the same text.
        Friend Function ToDb(v As Object, declType As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is Date Then Return DateText(CDate(v))
            Dim d As Date
            If TypeOf v Is String AndAlso IsDateType(declType) AndAlso TryDate(CStr(v), d) Then Return DateText(d)
            Return v
        End Function

        ' A column value as ADO hands it out: NULL -> DBNull, date columns -> Date, whole numbers that fit -> Integer.
        Friend Function ReadValue(r As SqliteDataReader, i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Dim t = If(r.GetDataTypeName(i), "").ToUpperInvariant()
            If IsDateType(t) Then
                Dim s = r.GetString(i)
                Dim d As Date
                Return If(TryDate(s, d), CObj(d), s)
            End If
            If t.Contains("REAL") OrElse t.Contains("FLOA") OrElse t.Contains("DOUB") Then Return r.GetDouble(i)
            Dim v = r.GetValue(i)
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function

        ' Jet syntax the given SQL uses and SQLite lacks: SELECT TOP n, #date# literals.
        Friend Function Translate(sql As String) As String
            Dim sb As New StringBuilder(sql.Length)
            Dim i = 0
            While i < sql.Length
                Dim c = sql(i)
                If c = "'"c Then
                    Dim j = i + 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        j += 1
                    End While
                    j = Math.Min(j + 1, sql.Length)
                    sb.Append(sql, i, j - i)
                    i = j
                    Continue While
                End If
                If c = "#"c Then
                    Dim j = sql.IndexOf("#"c, i + 1)
                    Dim d As Date
                    If j > i AndAlso TryDate(sql.Substring(i + 1, j - i - 1).Trim(), d) Then
                        sb.Append("'").Append(DateText(d)).Append("'")
                        i = j + 1
                        Continue While
                    End If
                End If
                sb.Append(c)
                i += 1
            End While
            Dim s = sb.ToString()
            Dim m = TopRe.Match(s)
            ' Jet's TOP n also returns rows tied with the last one on the ORDER BY columns,
            ' whereas the LIMIT n written here stops at exactly n rows.
            If m.Success Then s = "SELECT " & s.Substring(m.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & m.Groups(1).Value
            Return s
        End Function

        ' Jet LIKE: % any run, _ one character, [abc] / [a-z] / [!a] a class; case-insensitive.
        Friend Function LikeRegex(pattern As String) As Regex
            SyncLock LikeCache
                Dim re As Regex = Nothing
                If LikeCache.TryGetValue(pattern, re) Then Return re
                Dim sb As New StringBuilder("^")
                Dim i = 0
                While i < pattern.Length
                    Dim c = pattern(i)
                    Dim j = If(c = "["c, pattern.IndexOf("]"c, Math.Min(i + 2, pattern.Length)), -1)
                    If c = "%"c Then
                        sb.Append(".*")
                    ElseIf c = "_"c Then
                        sb.Append(".")
                    ElseIf j > 0 Then
                        Dim body = pattern.Substring(i + 1, j - i - 1)
                        sb.Append("[")
                        If body.StartsWith("!") AndAlso body.Length > 1 Then
                            sb.Append("^")
                            body = body.Substring(1)
                        End If
                        For k = 0 To body.Length - 1
                            Dim b = body(k)
                            If b = "-"c AndAlso k > 0 AndAlso k < body.Length - 1 Then
                                sb.Append("-")
                            ElseIf "\]^[-".IndexOf(b) >= 0 Then
                                sb.Append("\").Append(b)
                            Else
                                sb.Append(b)
                            End If
                        Next
                        sb.Append("]")
                        i = j
                    Else
                        sb.Append(Regex.Escape(c.ToString()))
                    End If
                    i += 1
                End While
                re = New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                LikeCache(pattern) = re
                Return re
            End SyncLock
        End Function
    End Module

    ''' <summary>SQLite's like(pattern, value), i.e. the LIKE operator, with Jet's pattern rules.</summary>
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLikeFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull OrElse args(1) Is Nothing OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Return If(Jet.LikeRegex(Convert.ToString(args(0), CultureInfo.InvariantCulture)).IsMatch(Convert.ToString(args(1), CultureInfo.InvariantCulture)), 1L, 0L)
        End Function
    End Class

    Public Class Connection
        Friend Db As SqliteConnection
        Private _file As String
        Private _level As Integer

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetLikeFunction))
        End Sub

        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ''' <summary>The database file's full path, written with "\" after its first character (the callers cut the folder
        ''' at the last "\"; a leading "/" keeps it absolute, as a drive letter does on Windows).</summary>
        Public ReadOnly Property DefaultDatabase As String
            Get
                CheckOpen()
                Return _file.Substring(0, 1) & _file.Substring(1).Replace("/"c, "\"c)
            End Get
        End Property

        ''' <summary>"DSN=X": X is looked up in odbc.ini in the app folder ([X] Database=path relative to that folder).
        ''' A missing database file is created and the script of the same name with .sql is run in it.</summary>
        Public Sub Open(ConnectionString As String)
            If Db IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim dsn As String = Nothing
            ' Only the DSN entry of the connection string is read, and other keys are ignored. ADO
            ' passes them on to the driver.
            For Each part In If(ConnectionString, "").Split(";"c)
                Dim kv = part.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim().Equals("DSN", StringComparison.OrdinalIgnoreCase) Then dsn = kv(1).Trim()
            Next
            Dim appDir = AppDomain.CurrentDomain.BaseDirectory
            Dim dbPath As New StringBuilder(1024)
            If dsn IsNot Nothing Then GetPrivateProfileString(dsn, "Database", "", dbPath, dbPath.Capacity, Path.Combine(appDir, "odbc.ini"))
            If dbPath.Length = 0 Then Throw New ArgumentException("[Microsoft][ODBC Driver Manager] Data source name not found: " & ConnectionString)
            Dim file = Path.GetFullPath(Path.Combine(appDir, FixPath(dbPath.ToString())))
            ' A missing database file is created here from the .sql script. ADO through ODBC
            ' reports an error for a missing file instead.
            If Not IO.File.Exists(file) Then
                Dim script = Path.ChangeExtension(file, ".sql")
                If Not IO.File.Exists(script) Then Throw New FileNotFoundException("Database file not found and no script to create it: " & file, script)
                Try
                    Using cn As New SqliteConnection("Data Source=" & file), cmd = cn.CreateCommand()
                        cn.Open()
                        cmd.CommandText = "PRAGMA synchronous=OFF;" & vbLf & IO.File.ReadAllText(script)
                        cmd.ExecuteNonQuery()
                    End Using
                Catch
                    IO.File.Delete(file)
                    Throw
                End Try
            End If
            Dim c As New SqliteConnection("Data Source=" & file)
            c.Open()
            Db = c
            _file = file
            _level = 0
        End Sub

        Public Sub Close()
            CheckOpen()
            Db.Close()  ' SQLite rolls back a transaction still open
            Db = Nothing
            _level = 0
        End Sub

        ''' <summary>Runs the SQL; a row-returning statement gives an open read-only Recordset, any other a closed one.</summary>
        Public Function Execute(CommandText As String) As Recordset
            Dim rs As New Recordset
            rs.Load(Me, CommandText, Nothing, LockTypeEnum.adLockReadOnly)
            Return rs
        End Function

        ' Nested calls become savepoints, as Jet allows nesting.
        Public Function BeginTrans() As Integer
            Run(If(_level = 0, "BEGIN", "SAVEPOINT t" & _level))
            _level += 1
            Return _level
        End Function

        Public Sub CommitTrans()
            If _level = 0 Then Throw New InvalidOperationException("No transaction is active.")
            Run(If(_level = 1, "COMMIT", "RELEASE t" & (_level - 1)))
            _level -= 1
        End Sub

        Public Sub RollbackTrans()
            If _level = 0 Then Throw New InvalidOperationException("No transaction is active.")
            _level -= 1
            Run(If(_level = 0, "ROLLBACK", "ROLLBACK TO t" & _level & "; RELEASE t" & _level))
        End Sub

        ''' <summary>adSchemaTables: TABLE_NAME, TABLE_TYPE ("TABLE" or "VIEW").</summary>
        Public Function OpenSchema(Schema As SchemaEnum) As Recordset
            ' Only adSchemaTables is supported, and only TABLE_NAME and TABLE_TYPE are returned.
            ' ADO supports further schemas and returns more columns, such as TABLE_CATALOG and
            ' TABLE_SCHEMA.
            If Schema <> SchemaEnum.adSchemaTables Then Throw New NotSupportedException("OpenSchema " & Schema.ToString())
            Dim rs As New Recordset
            rs.Load(Me, "SELECT name AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'TABLE' END AS TABLE_TYPE FROM sqlite_master" &
                        " WHERE type IN ('table', 'view') AND substr(name, 1, 7) <> 'sqlite_' ORDER BY name", Nothing, LockTypeEnum.adLockReadOnly)
            Return rs
        End Function

        Private Sub CheckOpen()
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub

        Friend Function NewCommand(sql As String, args As IEnumerable(Of Object)) As SqliteCommand
            CheckOpen()
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            If args IsNot Nothing Then
                For Each a In args
                    Dim p = c.CreateParameter()
                    p.Value = a
                    c.Parameters.Add(p)
                Next
            End If
            Return c
        End Function

        Friend Function Run(sql As String, Optional args As IEnumerable(Of Object) = Nothing) As Integer
            Using c = NewCommand(sql, args)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Friend Function IsTable(name As String) As Boolean
            Using c = NewCommand("SELECT count(*) FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", {CObj(name.Trim("["c, "]"c))})
                Return CLng(c.ExecuteScalar()) > 0
            End Using
        End Function

        Friend Function LastRowId() As Long
            Using c = NewCommand("SELECT last_insert_rowid()", Nothing)
                Return CLng(c.ExecuteScalar())
            End Using
        End Function
    End Class

    ''' <summary>All rows are read at Open. A SELECT on one plain table also reads rowid, so AddNew/Update/Delete
    ''' write back to that table at once (within the connection's transaction, if any).</summary>
    <ComVisible(True), ProgId("ADODB.Recordset")>
    Public Class Recordset
        Private Const RowIdName As String = "__adodb_rowid"
        Private Shared ReadOnly OneTableRe As New Regex("^\s*SELECT\s+(?<l>(?!DISTINCT\b)[^;]*?)\s+FROM\s+(?<t>\[[^\]]+\]|\w+)\s*(?:;|$|WHERE\b|ORDER\b|LIMIT\b)",
                                                       RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly FindRe As New Regex("^\s*\[?(\w+)\]?\s*=\s*(?:'((?:[^']|'')*)'|(\S+))\s*$")
        Private _cn As Connection
        Private _open As Boolean
        Private ReadOnly _names As New List(Of String)
        Private ReadOnly _types As New List(Of String)
        Private ReadOnly _index As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _rows As New List(Of Object())
        Private ReadOnly _rowIds As New List(Of Long)
        Private _table As String    ' the table written back to; Nothing when read-only
        Private _list As String     ' the select list, to read a written row back
        Private _pos As Integer
        Private _edit As Integer    ' 0 none, 1 editing the current row, 2 new row (AddNew)
        Private _buf As Object()
        Private _changed As Boolean()
        Private _deleted As Boolean ' the current row was deleted; MoveNext stays on the row that took its place
        Private ReadOnly _fields As Fields

        Public Sub New()
            _fields = New Fields(Me)
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(_open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                Return _pos >= _rows.Count AndAlso Not _deleted
            End Get
        End Property

        ''' <summary>
        ''' This returns the number of loaded rows for every recordset. ADO returns -1 for a
        ''' forward-only cursor.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return _rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        ''' <summary>Source: SQL text or a Command (its connection and '?' parameters are used).</summary>
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing,
                        Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                        Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            Dim args As List(Of Object) = Nothing
            Dim sql As String
            Dim cmd = TryCast(Source, Command)
            If cmd IsNot Nothing Then
                sql = cmd.CommandText
                If ActiveConnection Is Nothing Then ActiveConnection = cmd.ActiveConnection
                args = cmd.Parameters.Values()
            Else
                sql = CStr(Source)
            End If
            Dim cn = TryCast(ActiveConnection, Connection)
            ' Only a Connection object is accepted here. ADO also accepts a connection string and
            ' opens the connection itself.
            If cn Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            Load(cn, sql, args, LockType)
        End Sub

        Friend Sub Load(cn As Connection, sql As String, args As List(Of Object), lock As LockTypeEnum)
            If _open Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim text = Translate(sql)
            Dim table As String = Nothing
            If lock > LockTypeEnum.adLockReadOnly Then
                Dim m = OneTableRe.Match(text)
                If m.Success AndAlso cn.IsTable(m.Groups("t").Value) Then
                    table = m.Groups("t").Value
                    _list = m.Groups("l").Value
                    text = "SELECT rowid AS " & RowIdName & ", " & text.Substring(m.Groups("l").Index)
                End If
            End If
            _names.Clear() : _types.Clear() : _index.Clear() : _rows.Clear() : _rowIds.Clear()
            Using c = cn.NewCommand(text, args), r = c.ExecuteReader()
                If r.FieldCount = 0 Then Return  ' not a row-returning statement: stays closed
                Dim first = If(table Is Nothing, 0, 1)
                For i = first To r.FieldCount - 1
                    Dim name = r.GetName(i)
                    If Not _index.ContainsKey(name) Then _index.Add(name, _names.Count)
                    _names.Add(name)
                    _types.Add(r.GetDataTypeName(i))
                Next
                While r.Read()
                    _rows.Add(ReadRow(r, first))
                    _rowIds.Add(If(first = 1, r.GetInt64(0), 0L))
                End While
            End Using
            _cn = cn
            _table = table
            _pos = 0
            _edit = 0
            _deleted = False
            _open = True
        End Sub

        Private Shared Function ReadRow(r As SqliteDataReader, first As Integer) As Object()
            Dim row(r.FieldCount - first - 1) As Object
            For i = first To r.FieldCount - 1
                row(i - first) = ReadValue(r, i)
            Next
            Return row
        End Function

        Public Sub MoveNext()
            CheckOpen()
            If _edit <> 0 Then Update()
            If _deleted Then
                _deleted = False
                Return
            End If
            If _pos >= _rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            _pos += 1
        End Sub

        Public Sub MoveFirst()
            CheckOpen()
            If _edit <> 0 Then Update()
            If _rows.Count = 0 Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            _deleted = False
            _pos = 0
        End Sub

        ''' <summary>Forward search from the current row for "column = 'value'" (or a bare number); not found leaves EOF.</summary>
        Public Sub Find(Criteria As String, Optional SkipRecords As Integer = 0, Optional SearchDirection As Integer = 1, Optional Start As Object = Nothing)
            ' Only a single "column = value" criterion is understood, and values are compared as
            ' text ignoring case. SearchDirection and Start are ignored, so unlike ADO there is no
            ' backward search, and operators such as < or LIKE are rejected.
            CheckOpen()
            Dim m = FindRe.Match(Criteria)
            If Not m.Success Then Throw New ArgumentException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another: " & Criteria)
            Dim col = FieldIndex(m.Groups(1).Value)
            Dim want = If(m.Groups(2).Success, m.Groups(2).Value.Replace("''", "'"), m.Groups(3).Value)
            Dim i = _pos + SkipRecords
            While i < _rows.Count AndAlso Not String.Equals(Convert.ToString(_rows(i)(col), CultureInfo.InvariantCulture), want, StringComparison.OrdinalIgnoreCase)
                i += 1
            End While
            _deleted = False
            _pos = i
        End Sub

        Public Sub AddNew()
            CheckWritable()
            If _edit <> 0 Then Update()
            Dim row(_names.Count - 1) As Object
            For i = 0 To row.Length - 1
                row(i) = DBNull.Value
            Next
            _rows.Add(row)
            _rowIds.Add(0L)
            _pos = _rows.Count - 1
            _deleted = False
            BeginEdit(2)
        End Sub

        ''' <summary>Writes the pending AddNew (INSERT) or edit (UPDATE by rowid) and reads the row back.</summary>
        Public Sub Update()
            CheckOpen()
            If _edit = 0 Then Return
            Dim cols As New List(Of String)
            Dim vals As New List(Of Object)
            For i = 0 To _names.Count - 1
                If _changed(i) Then
                    cols.Add("[" & _names(i) & "]")
                    vals.Add(ToDb(_buf(i), _types(i)))
                End If
            Next
            Dim id = _rowIds(_pos)
            If _edit = 2 Then
                If cols.Count = 0 Then
                    _cn.Run("INSERT INTO " & _table & " DEFAULT VALUES")
                Else
                    _cn.Run("INSERT INTO " & _table & " (" & String.Join(", ", cols) & ") VALUES (" &
                            String.Join(", ", Enumerable.Repeat("?", cols.Count)) & ")", vals)
                End If
                id = _cn.LastRowId()
            ElseIf cols.Count > 0 Then
                vals.Add(id)
                _cn.Run("UPDATE " & _table & " SET " & String.Join(", ", cols.Select(Function(c) c & " = ?")) & " WHERE rowid = ?", vals)
            End If
            Using c = _cn.NewCommand("SELECT rowid AS " & RowIdName & ", " & _list & " FROM " & _table & " WHERE rowid = ?", {CObj(id)}), r = c.ExecuteReader()
                If r.Read() Then _rows(_pos) = ReadRow(r, 1)
            End Using
            _rowIds(_pos) = id
            _edit = 0
            _buf = Nothing
        End Sub

        ''' <summary>
        ''' AffectRecords is ignored, so only the current row is ever deleted.
        ''' </summary>
        Public Sub Delete(Optional AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            CheckWritable()
            CheckRow()
            If _edit <> 2 Then _cn.Run("DELETE FROM " & _table & " WHERE rowid = ?", {CObj(_rowIds(_pos))})
            _rows.RemoveAt(_pos)
            _rowIds.RemoveAt(_pos)
            _edit = 0
            _deleted = True
        End Sub

        ''' <summary>Drops the pending AddNew or edit.</summary>
        Public Sub CancelUpdate()
            CheckOpen()
            If _edit = 2 Then
                _rows.RemoveAt(_pos)
                _rowIds.RemoveAt(_pos)
            End If
            _edit = 0
            _buf = Nothing
        End Sub

        ''' <summary>An edit not yet written by Update is dropped.</summary>
        Public Sub Close()
            CheckOpen()
            _open = False
            _edit = 0
            _buf = Nothing
            _rows.Clear()
            _rowIds.Clear()
            _cn = Nothing
        End Sub

        Private Sub CheckOpen()
            If Not _open Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub

        Private Sub CheckRow()
            CheckOpen()
            If _deleted OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        End Sub

        Private Sub CheckWritable()
            CheckOpen()
            If _table Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
        End Sub

        Private Sub BeginEdit(mode As Integer)
            _buf = CType(_rows(_pos).Clone(), Object())
            _changed = New Boolean(_names.Count - 1) {}
            _edit = mode
        End Sub

        Friend Function FieldIndex(index As Object) As Integer
            CheckOpen()
            Dim i As Integer
            If TypeOf index Is String Then
                If _index.TryGetValue(CStr(index), i) Then Return i
            Else
                i = CInt(index)
                If i >= 0 AndAlso i < _names.Count Then Return i
            End If
            Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & Convert.ToString(index))
        End Function

        Friend Function GetValue(i As Integer) As Object
            CheckRow()
            Return If(_edit <> 0, _buf(i), _rows(_pos)(i))
        End Function

        Friend Sub SetValue(i As Integer, v As Object)
            CheckWritable()
            CheckRow()
            If _edit = 0 Then BeginEdit(1)
            _buf(i) = If(v, DBNull.Value)
            _changed(i) = True
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly _rs As Recordset

        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub

        ''' <summary>By name (case-insensitive) or by ordinal.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(_rs, _rs.FieldIndex(Index))
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _i As Integer

        Friend Sub New(rs As Recordset, i As Integer)
            _rs = rs
            _i = i
        End Sub

        Public Property Value As Object
            Get
                Return _rs.GetValue(_i)
            End Get
            Set(value As Object)
                _rs.SetValue(_i, value)
            End Set
        End Property
    End Class

    Public Class Command
        Public Property ActiveConnection As Object
        Public Property CommandText As String = ""
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdUnknown
        Public ReadOnly Property Parameters As New Parameters

        ''' <summary>
        ''' Size and Direction are only stored, and Type matters only for adDate, which writes a
        ''' date-like value in the date text form. ADO converts each parameter to its declared type.
        ''' </summary>
        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adEmpty,
                                        Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput,
                                        Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    ''' <summary>Bound to the '?' markers in the order appended.</summary>
    Public Class Parameters
        Private ReadOnly _list As New List(Of Parameter)

        Public Sub Append(obj As Object)
            _list.Add(CType(obj, Parameter))
        End Sub

        Friend Function Values() As List(Of Object)
            Return _list.Select(Function(p) ToDb(p.Value, If(p.Type = DataTypeEnum.adDate, "DATE", Nothing))).ToList()
        End Function
    End Class

End Namespace

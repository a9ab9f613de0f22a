' Stand-in for ADODB, Microsoft ActiveX Data Objects over the Jet 4.0 OLE DB provider. The Jet
' databases are SQLite files here, opened through Mono.Data.Sqlite, and the program's Jet SQL is
' translated for SQLite before it runs (see Jet.Translate). A Recordset holds its rows in memory and
' writes edits back to its table by rowid.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    ''' <summary>A connection to one SQLite file. Recordsets opened on it share its transaction.</summary>
    Public Class Connection
        Private _connectionString As String = ""
        Private _db As SqliteConnection
        Private _inTransaction As Boolean

        Public ReadOnly Property State As Integer
            Get
                Return If(_db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ''' <summary>Opens the file named by Data Source or DBQ. With no argument it reopens the last one.
        ''' A missing file is an error, as with Jet.</summary>
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If _db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            If ConnectionString <> "" Then _connectionString = ConnectionString
            Dim settings As New SqliteConnectionStringBuilder With {.DataSource = Jet.FilePath(_connectionString), .FailIfMissing = True, .Pooling = False}
            Dim db As New SqliteConnection(settings.ToString())
            db.Open()
            _db = db
        End Sub

        ''' <summary>Closes the file, so that it can be replaced. An open transaction is rolled back.</summary>
        Public Sub Close()
            If _db Is Nothing Then Return
            _db.Dispose()
            _db = Nothing
            _inTransaction = False
        End Sub

        ''' <summary>Runs a Jet statement. A SELECT comes back as an open Recordset.</summary>
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim sql = Jet.Translate(CommandText)
            If Jet.IsSelect(sql) Then
                Dim rs As New Recordset
                rs.Open(CommandText, Me)
                Return rs
            End If
            RecordsAffected = If(sql = "", 0, Run(sql))
            Return Nothing
        End Function

        Public Function BeginTrans() As Integer
            Run("BEGIN")
            _inTransaction = True
            Return 1
        End Function

        ''' <summary>Does nothing when no transaction is open.</summary>
        Public Sub CommitTrans()
            If _inTransaction Then
                Run("COMMIT")
                _inTransaction = False
            End If
        End Sub

        ''' <summary>Does nothing when no transaction is open.</summary>
        Public Sub RollbackTrans()
            If _inTransaction Then
                Run("ROLLBACK")
                _inTransaction = False
            End If
        End Sub

        ''' <summary>A SQLite command with its arguments bound to @p0, @p1, …</summary>
        Friend Function NewCommand(sql As String, ParamArray args() As Object) As SqliteCommand
            If _db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Dim cmd = _db.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To args.Length - 1
                cmd.Parameters.Add(New SqliteParameter("@p" & i, args(i)))
            Next
            Return cmd
        End Function

        Friend Function Run(sql As String, ParamArray args() As Object) As Integer
            Using cmd = NewCommand(sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Function Query(sql As String, ParamArray args() As Object) As List(Of Object())
            Dim rows As New List(Of Object())
            Using cmd = NewCommand(sql, args), reader = cmd.ExecuteReader()
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    rows.Add(row)
                End While
            End Using
            Return rows
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String

        Public Function Execute() As Recordset
            Return ActiveConnection.Execute(CommandText)
        End Function
    End Class

    ''' <summary>
    ''' The rows of a query, read into memory by Open. Every cursor type may move both ways over them.
    ''' Unless the lock type is read-only and when the query reads one table, each row keeps its rowid:
    ''' field edits are written to that row by Update or when the cursor moves off the row, and AddNew
    ''' then Update inserts a row.
    ''' </summary>
    Public Class Recordset
        Private Class Row
            Public RowId As Object
            Public Values As Object()
            Public IsNew As Boolean
            Public ReadOnly Changed As New List(Of Integer)
        End Class

        Private _connection As Connection
        Private _readOnly As Boolean
        Private _table As String
        Private ReadOnly _names As New List(Of String)
        Private ReadOnly _types As New List(Of String)
        Private ReadOnly _rows As New List(Of Row)
        Private _view As New List(Of Row)
        Private _pos As Integer
        Private _filter As Object = ""

        Public Sub Open(Source As Object, ActiveConnection As Connection, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly, Optional LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly, Optional Options As Integer = -1)
            Close()
            _readOnly = (LockType = LockTypeEnum.adLockReadOnly)
            Dim sql = Jet.Translate(CStr(Source))
            Dim table = If(_readOnly, Nothing, Jet.SingleTable(sql))
            If table IsNot Nothing AndAlso ActiveConnection.Query("SELECT 1 FROM sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE", table).Count > 0 Then
                _table = table
                sql = Regex.Replace(sql, "^\s*SELECT\b", "SELECT _ROWID_,", RegexOptions.IgnoreCase)
            End If
            Dim first = If(_table Is Nothing, 0, 1)
            Using cmd = ActiveConnection.NewCommand(sql), reader = cmd.ExecuteReader()
                For i = first To reader.FieldCount - 1
                    _names.Add(reader.GetName(i))
                    _types.Add(reader.GetDataTypeName(i).ToUpperInvariant())
                Next
                While reader.Read()
                    Dim row As New Row With {.RowId = If(first = 1, reader.GetValue(0), Nothing), .Values = New Object(_names.Count - 1) {}}
                    For i = 0 To _names.Count - 1
                        row.Values(i) = Jet.ReadValue(reader, i + first)
                    Next
                    _rows.Add(row)
                End While
            End Using
            _connection = ActiveConnection
            _view = New List(Of Row)(_rows)
        End Sub

        ''' <summary>Drops the rows. An edit not yet saved is lost.</summary>
        Public Sub Close()
            _connection = Nothing
            _table = Nothing
            _names.Clear()
            _types.Clear()
            _rows.Clear()
            _view.Clear()
            _pos = 0
            _filter = ""
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= _view.Count OrElse _view.Count = 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return _view.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public Sub MoveFirst()
            MoveTo(0)
        End Sub

        Public Sub MoveLast()
            MoveTo(_view.Count - 1)
        End Sub

        Public Sub MoveNext()
            MoveTo(_pos + 1)
        End Sub

        Public Sub MovePrevious()
            MoveTo(_pos - 1)
        End Sub

        ''' <summary>Saves the current row's edits first, as ADO does on a move.</summary>
        Private Sub MoveTo(pos As Integer)
            Update()
            _pos = Math.Max(-1, Math.Min(pos, _view.Count))
        End Sub

        ''' <summary>ADO filter criteria ("Code = 1", AND, OR, parentheses). "" or 0 shows all rows again.</summary>
        Public Property Filter As Object
            Get
                Return _filter
            End Get
            Set(value As Object)
                Update()
                Dim criteria = If(value Is Nothing OrElse (TypeOf value IsNot String AndAlso CInt(value) = 0), "", CStr(value))
                If criteria.Trim() = "" Then
                    _view = New List(Of Row)(_rows)
                Else
                    Dim test = New Jet.Criteria(criteria, AddressOf IndexOf).Test
                    _view = _rows.Where(Function(r) test(r.Values)).ToList()
                End If
                _filter = value
                _pos = 0
            End Set
        End Property

        ''' <summary>Moves forward from the current row to the first row that meets the criteria, or to EOF.</summary>
        Public Sub Find(Criteria As String, Optional SkipRecords As Integer = 0, Optional SearchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward, Optional Start As Object = Nothing)
            Update()
            Dim test = New Jet.Criteria(Criteria, AddressOf IndexOf).Test
            Dim i = Math.Max(_pos, 0) + SkipRecords
            While i < _view.Count AndAlso Not test(_view(i).Values)
                i += 1
            End While
            _pos = i
        End Sub

        Public Sub AddNew()
            CheckUpdatable()
            Update()
            Dim row As New Row With {.IsNew = True, .Values = Enumerable.Repeat(Of Object)(DBNull.Value, _names.Count).ToArray()}
            _rows.Add(row)
            _view.Add(row)
            _pos = _view.Count - 1
        End Sub

        ''' <summary>Writes the current row's edits, or inserts the row made by AddNew.</summary>
        Public Sub Update()
            If _pos < 0 OrElse _pos >= _view.Count Then Return
            Dim row = _view(_pos)
            If Not row.IsNew AndAlso row.Changed.Count = 0 Then Return
            If _table Is Nothing Then Throw New InvalidOperationException("The recordset cannot be updated: its query does not read one table.")
            Dim columns = row.Changed.Select(Function(i) Jet.Quote(_names(i))).ToList()
            Dim args = row.Changed.Select(Function(i) Jet.ToDb(row.Values(i))).ToList()
            If row.IsNew Then
                Dim values = Enumerable.Range(0, columns.Count).Select(Function(i) "@p" & i)
                _connection.Run(If(columns.Count = 0, $"INSERT INTO {Jet.Quote(_table)} DEFAULT VALUES",
                    $"INSERT INTO {Jet.Quote(_table)} ({String.Join(", ", columns)}) VALUES ({String.Join(", ", values)})"), args.ToArray())
                row.RowId = _connection.Query("SELECT last_insert_rowid()")(0)(0)
                ' Read the row back, so that column defaults show as Jet shows them after Update.
                Dim stored = _connection.Query($"SELECT {String.Join(", ", _names.Select(AddressOf Jet.Quote))} FROM {Jet.Quote(_table)} WHERE _ROWID_ = @p0", row.RowId)(0)
                For i = 0 To _names.Count - 1
                    row.Values(i) = Jet.FromDb(stored(i), _types(i))
                Next
            Else
                Dim sets = Enumerable.Range(0, columns.Count).Select(Function(i) $"{columns(i)} = @p{i}")
                args.Add(row.RowId)
                _connection.Run($"UPDATE {Jet.Quote(_table)} SET {String.Join(", ", sets)} WHERE _ROWID_ = @p{columns.Count}", args.ToArray())
            End If
            row.IsNew = False
            row.Changed.Clear()
        End Sub

        ''' <summary>Deletes the current row from its table; the cursor stays on the position it had.</summary>
        Public Sub Delete()
            CheckUpdatable()
            Dim row = CurrentRow()
            If Not row.IsNew Then
                If _table Is Nothing Then Throw New InvalidOperationException("The recordset cannot be updated: its query does not read one table.")
                _connection.Run($"DELETE FROM {Jet.Quote(_table)} WHERE _ROWID_ = @p0", row.RowId)
            End If
            _rows.Remove(row)
            _view.Remove(row)
            ' As in ADO, the next MoveNext goes to the row after the deleted one.
            _pos -= 1
        End Sub

        ''' <summary>A field by position or by name. Names match ignoring case and width (ｶｳﾝﾄ = カウント,
        ''' １ = 1, （ = (); "Table.Column" also finds a field named Column.</summary>
        Friend Function IndexOf(index As Object) As Integer
            If TypeOf index Is String Then
                Dim key = Jet.Key(CStr(index))
                Dim i = _names.FindIndex(Function(n) Jet.Key(n) = key)
                If i < 0 AndAlso key.Contains(".") Then
                    key = key.Substring(key.LastIndexOf("."c) + 1)
                    i = _names.FindIndex(Function(n) Jet.Key(n) = key)
                ElseIf i < 0 AndAlso _names.Where(Function(n) Jet.Key(n).EndsWith("." & key)).Count = 1 Then
                    ' Jet names a column "A.B" of a saved query plain "B" where the statement holds it once.
                    i = _names.FindIndex(Function(n) Jet.Key(n).EndsWith("." & key))
                End If
                If i >= 0 Then Return i
            ElseIf IsNumeric(index) AndAlso CInt(index) >= 0 AndAlso CInt(index) < _names.Count Then
                Return CInt(index)
            End If
            Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(index))
        End Function

        Friend Function FieldName(index As Integer) As String
            Return _names(index)
        End Function

        Friend Function GetValue(index As Integer) As Object
            Return CurrentRow().Values(index)
        End Function

        ''' <summary>The value is converted to the column's declared type, as Jet does on assignment.</summary>
        Friend Sub SetValue(index As Integer, value As Object)
            CheckUpdatable()
            Dim row = CurrentRow()
            row.Values(index) = Jet.Coerce(value, _types(index))
            If Not row.Changed.Contains(index) Then row.Changed.Add(index)
        End Sub

        Private Sub CheckUpdatable()
            If _readOnly Then Throw New InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
        End Sub

        Private Function CurrentRow() As Row
            If _pos < 0 OrElse _pos >= _view.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return _view(_pos)
        End Function
    End Class

    Public Class Fields
        Private ReadOnly _recordset As Recordset

        Friend Sub New(recordset As Recordset)
            _recordset = recordset
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(_recordset, _recordset.IndexOf(Index))
            End Get
        End Property
    End Class

    ''' <summary>A column of a Recordset; Value is that column in the current row.</summary>
    Public Class Field
        Private ReadOnly _recordset As Recordset
        Private ReadOnly _index As Integer

        Friend Sub New(recordset As Recordset, index As Integer)
            _recordset = recordset
            _index = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _recordset.FieldName(_index)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return _recordset.GetValue(_index)
            End Get
            Set(value As Object)
                _recordset.SetValue(_index, value)
            End Set
        End Property
    End Class

    ''' <summary>Jet's ways, done over SQLite: file names, SQL, values and ADO filter criteria.</summary>
    Friend Module Jet
        ' A plain Jet name: a letter or _ first, then letters, digits, _ and full-width parentheses.
        Private Const Id As String = "[^\W\d][\w（）]*"
        Private Const Ignore As RegexOptions = RegexOptions.IgnoreCase

        ''' <summary>The name compared as Jet compares it on Japanese Windows: ignoring case and width.</summary>
        Friend Function Key(name As String) As String
            Return name.Normalize(NormalizationForm.FormKC).ToUpperInvariant()
        End Function

        Friend Function Quote(name As String) As String
            Return "[" & name & "]"
        End Function

        ''' <summary>The file of "Provider=…;Data Source=P" or "Driver=…;DBQ=P".</summary>
        Friend Function FilePath(connectionString As String) As String
            For Each part In connectionString.Split(";"c)
                Dim pair = part.Split(New Char() {"="c}, 2)
                Dim name = pair(0).Trim()
                If pair.Length = 2 AndAlso (name.Equals("Data Source", StringComparison.OrdinalIgnoreCase) OrElse name.Equals("DBQ", StringComparison.OrdinalIgnoreCase)) Then
                    Return LocalPath(pair(1))
                End If
            Next
            Throw New ArgumentException("The connection string names no Data Source or DBQ: " & connectionString)
        End Function

        ''' <summary>Backslashes become the local separator, and the file name is matched ignoring
        ''' case, as Windows does (SQLite opens the file itself, outside MONO_IOMAP).</summary>
        Private Function LocalPath(path As String) As String
            path = path.Trim().Trim(""""c).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim folder = IO.Path.GetDirectoryName(path)
            If folder <> "" AndAlso IO.Directory.Exists(folder) Then
                Dim files = IO.Directory.GetFiles(folder)
                If Not files.Contains(path) Then path = If(files.FirstOrDefault(Function(f) String.Equals(f, path, StringComparison.OrdinalIgnoreCase)), path)
            End If
            Return path
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite. Outside string literals: #date# (yyyy/M/d or Jet's US M/d/yyyy) becomes
        ''' a date text as stored; ALTER TABLE … ALTER COLUMN does nothing (gives ""); DELETE * FROM
        ''' drops the *; SELECT TOP n becomes LIMIT n; in a SELECT, "= TRUE" and "= FALSE" become
        ''' "&lt;&gt; 0" and "= 0" (Jet's True is -1); Q.A.B names the column "A.B" of the saved query Q, and
        ''' A.B where A is no table or alias of the statement names such a column too.
        ''' </summary>
        Friend Function Translate(jetSql As String) As String
            Dim literals As New List(Of String)
            Dim sql = Regex.Replace(jetSql, "'(?:[^']|'')*'|#[^#\r\n]*#",
                Function(m)
                    literals.Add(If(m.Value.StartsWith("#"), "'" & DateText(ParseDate(m.Value.Trim("#"c))) & "'", m.Value))
                    Return ChrW(1) & (literals.Count - 1) & ChrW(1)
                End Function).Trim()
            If Regex.IsMatch(sql, "^ALTER\s+TABLE\s+\S+\s+ALTER\s+COLUMN\b", Ignore) Then Return ""
            sql = Regex.Replace(sql, "^DELETE\s+\*\s*FROM\b", "DELETE FROM", Ignore)
            Dim top = Regex.Match(sql, "^SELECT\s+TOP\s+(\d+)\s", Ignore)
            If top.Success Then sql = "SELECT " & sql.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
            If IsSelect(sql) Then sql = Regex.Replace(sql, "=\s*(TRUE|FALSE)\b", Function(m) If(m.Groups(1).Value.ToUpperInvariant() = "TRUE", "<> 0", "= 0"), Ignore)
            sql = Regex.Replace(sql, $"(?<![\w.\[])({Id})\.({Id})\.({Id})(?![\w（）])", "$1.[$2.$3]")
            Dim sources As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each m As Match In Regex.Matches(sql, $"\b(?:FROM|JOIN|UPDATE|INTO)\s+\(*\s*({Id})(?:\s+AS\s+({Id}))?|\)\s*AS\s+({Id})", Ignore)
                For g = 1 To 3
                    sources.Add(m.Groups(g).Value)
                Next
            Next
            sql = Regex.Replace(sql, $"(?<![\w.\[])({Id})\.({Id})(?![\w（）.\[])", Function(m) If(sources.Contains(m.Groups(1).Value), m.Value, Quote(m.Value)))
            Return Regex.Replace(sql, ChrW(1) & "(\d+)" & ChrW(1), Function(m) literals(CInt(m.Groups(1).Value)))
        End Function

        Friend Function IsSelect(sql As String) As Boolean
            Return Regex.IsMatch(sql, "^\s*SELECT\b", Ignore)
        End Function

        ''' <summary>The table a simple SELECT reads (no join, subquery, DISTINCT or GROUP BY), else Nothing.</summary>
        Friend Function SingleTable(sql As String) As String
            If Regex.Matches(sql, "\bSELECT\b", Ignore).Count <> 1 OrElse Regex.IsMatch(sql, "\b(DISTINCT|GROUP\s+BY|UNION)\b", Ignore) Then Return Nothing
            Dim m = Regex.Match(sql, $"\bFROM\s+({Id})\s*(?:$|(?:WHERE|ORDER|LIMIT)\b)", Ignore)
            Return If(m.Success, m.Groups(1).Value, Nothing)
        End Function

        Private Function ParseDate(text As String) As Date
            Dim formats = {"yyyy/M/d", "yyyy/M/d H:m:s", "yyyy-M-d", "yyyy-M-d H:m:s", "M/d/yyyy", "M/d/yyyy H:m:s"}
            Return Date.ParseExact(text.Trim(), formats, CultureInfo.InvariantCulture, DateTimeStyles.None)
        End Function

        ''' <summary>How dates are stored: "yyyy-MM-dd", with " HH:mm:ss" when there is a time. Text
        ''' order is date order, and Mono.Data.Sqlite reads both back as Date from DATETIME columns.</summary>
        Friend Function DateText(d As Date) As String
            Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
        End Function

        Friend Function ReadValue(reader As SqliteDataReader, index As Integer) As Object
            Try
                Return FromDb(reader.GetValue(index), "")
            Catch ex As FormatException
                ' A DATETIME column holding text that Mono.Data.Sqlite does not parse.
                Return FromDb(reader.GetString(index), "DATE")
            End Try
        End Function

        ''' <summary>Whole numbers come as Integer, as Jet's LONG does; dates may come as text.</summary>
        Friend Function FromDb(value As Object, type As String) As Object
            If TypeOf value Is Long AndAlso CLng(value) >= Integer.MinValue AndAlso CLng(value) <= Integer.MaxValue Then Return CInt(value)
            If TypeOf value Is String AndAlso (type.Contains("DATE") OrElse type.Contains("TIME")) AndAlso IsDate(value) Then Return CDate(value)
            Return value
        End Function

        ''' <summary>A value assigned to a field, converted to the field's declared type.</summary>
        Friend Function Coerce(value As Object, type As String) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            If TypeOf value Is [Enum] Then value = Convert.ToInt32(value)
            If type.Contains("CHAR") OrElse type.Contains("TEXT") OrElse type.Contains("MEMO") Then Return CStr(value)
            If type.Contains("DATE") OrElse type.Contains("TIME") Then Return CDate(value)
            If type.Contains("BIT") OrElse type.Contains("BOOL") Then Return CBool(value)
            If type.Contains("CURRENCY") OrElse type.Contains("DECIMAL") OrElse type.Contains("NUMERIC") Then Return CDec(value)
            If type.Contains("DOUBLE") OrElse type.Contains("FLOAT") OrElse type.Contains("REAL") OrElse type.Contains("SINGLE") Then Return CDbl(value)
            If type.Contains("INT") OrElse type.Contains("LONG") OrElse type.Contains("BYTE") Then Return CInt(value)
            Return value
        End Function

        ''' <summary>A value as it is stored: True/False as 1/0, dates as DateText.</summary>
        Friend Function ToDb(value As Object) As Object
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is Date Then Return DateText(CDate(value))
            Return value
        End Function

        ''' <summary>ADO filter criteria: "field op value" terms (= &lt;&gt; &lt; &gt; &lt;= &gt;=) joined by AND and OR,
        ''' with parentheses. A value is a number, a 'string' or a #date#.</summary>
        Friend Class Criteria
            Private ReadOnly _tokens As List(Of String)
            Private ReadOnly _indexOf As Func(Of Object, Integer)
            Private _pos As Integer
            Public ReadOnly Test As Func(Of Object(), Boolean)

            Public Sub New(text As String, indexOf As Func(Of Object, Integer))
                _tokens = Regex.Matches(text, "\(|\)|<>|<=|>=|=|<|>|'(?:[^']|'')*'|#[^#]*#|[^\s()=<>]+").Cast(Of Match)().Select(Function(m) m.Value).ToList()
                _indexOf = indexOf
                Test = ParseOr()
                If _pos < _tokens.Count Then Throw New ArgumentException("Bad filter criteria: " & text)
            End Sub

            Private Function NextToken() As String
                If _pos >= _tokens.Count Then Throw New ArgumentException("Bad filter criteria: " & String.Join(" ", _tokens))
                _pos += 1
                Return _tokens(_pos - 1)
            End Function

            Private Function Peek(word As String) As Boolean
                Return _pos < _tokens.Count AndAlso _tokens(_pos).Equals(word, StringComparison.OrdinalIgnoreCase)
            End Function

            Private Function ParseOr() As Func(Of Object(), Boolean)
                Dim left = ParseAnd()
                While Peek("OR")
                    _pos += 1
                    Dim a = left, b = ParseAnd()
                    left = Function(v) a(v) OrElse b(v)
                End While
                Return left
            End Function

            Private Function ParseAnd() As Func(Of Object(), Boolean)
                Dim left = ParseTerm()
                While Peek("AND")
                    _pos += 1
                    Dim a = left, b = ParseTerm()
                    left = Function(v) a(v) AndAlso b(v)
                End While
                Return left
            End Function

            Private Function ParseTerm() As Func(Of Object(), Boolean)
                If Peek("(") Then
                    _pos += 1
                    Dim inner = ParseOr()
                    If NextToken() <> ")" Then Throw New ArgumentException("Bad filter criteria: " & String.Join(" ", _tokens))
                    Return inner
                End If
                Dim field = _indexOf(NextToken())
                Dim op = NextToken()
                Dim literal = ParseLiteral(NextToken())
                Return Function(v) Compare(v(field), op, literal)
            End Function

            Private Shared Function ParseLiteral(token As String) As Object
                If token.StartsWith("'") Then Return token.Substring(1, token.Length - 2).Replace("''", "'")
                If token.StartsWith("#") Then Return ParseDate(token.Trim("#"c))
                Return Double.Parse(token, CultureInfo.InvariantCulture)
            End Function

            Private Shared Function Compare(value As Object, op As String, literal As Object) As Boolean
                If value Is Nothing OrElse IsDBNull(value) Then Return False
                Dim c As Integer
                If TypeOf literal Is Double Then
                    If Not IsNumeric(value) Then Return False
                    c = CDbl(value).CompareTo(CDbl(literal))
                ElseIf TypeOf literal Is Date Then
                    c = CDate(value).CompareTo(CDate(literal))
                Else
                    c = String.Compare(CStr(value), CStr(literal), StringComparison.OrdinalIgnoreCase)
                End If
                Select Case op
                    Case "=" : Return c = 0
                    Case "<>" : Return c <> 0
                    Case "<" : Return c < 0
                    Case ">" : Return c > 0
                    Case "<=" : Return c <= 0
                    Case ">=" : Return c >= 0
                End Select
                Throw New ArgumentException("Unknown filter operator: " & op)
            End Function
        End Class
    End Module

End Namespace

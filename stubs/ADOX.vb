' Stand-in for ADOX, Microsoft ADO Ext. for DDL and Security: a Catalog on an ADODB.Connection lists
' the tables and views of the SQLite file and their columns, read from its schema on each use.
Imports System.Text.RegularExpressions

Namespace Global.ADOX

    Public Class Catalog
        Public Property ActiveConnection As ADODB.Connection

        Public Sub let_ActiveConnection(pVal As ADODB.Connection)
            ActiveConnection = pVal
        End Sub

        Public ReadOnly Property Tables As Tables
            Get
                If ActiveConnection Is Nothing Then Throw New InvalidOperationException("The catalog has no active connection.")
                Return New Tables(ActiveConnection)
            End Get
        End Property
    End Class

    Public Class Tables
        Implements IEnumerable
        Private ReadOnly _items As New List(Of Table)

        Friend Sub New(connection As ADODB.Connection)
            ' Only the file's own tables and views are listed here, with SQLite's internal tables
            ' left out, whereas ADOX on Jet also lists the MSys system tables, with Type "SYSTEM
            ' TABLE".
            For Each row In connection.Query("SELECT name FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite!_%' ESCAPE '!' ORDER BY name")
                _items.Add(New Table(connection, CStr(row(0))))
            Next
        End Sub

        ''' <summary>A table by position or by name (ignoring case).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                Return Lookup(_items, Index, Function(t) t.Name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class _Table
        Private ReadOnly _connection As ADODB.Connection

        Friend Sub New(connection As ADODB.Connection, name As String)
            _connection = connection
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(_connection, Name)
            End Get
        End Property
    End Class

    Public Class Table
        Inherits _Table

        Friend Sub New(connection As ADODB.Connection, name As String)
            MyBase.New(connection, name)
        End Sub
    End Class

    Public Class Columns
        Implements IEnumerable
        Private ReadOnly _items As New List(Of Column)

        Friend Sub New(connection As ADODB.Connection, table As String)
            ' Columns come in the table's declared order here, whereas ADOX on Jet returns them
            ' sorted by name.
            For Each row In connection.Query("SELECT name, type FROM pragma_table_info(@p0)", table)
                _items.Add(New Column(CStr(row(0)), CStr(row(1))))
            Next
        End Sub

        ''' <summary>A column by position or by name (ignoring case).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                Return Lookup(_items, Index, Function(c) c.Name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class _Column
        Friend Sub New(name As String, type As String)
            Me.Name = name
            Dim size = Regex.Match(type, "\(\s*(\d+)")
            DefinedSize = If(size.Success, CInt(size.Groups(1).Value), 0)
        End Sub

        Public ReadOnly Property Name As String

        ''' <summary>n of a TEXT(n) column, else 0.</summary>
        Public ReadOnly Property DefinedSize As Integer
    End Class

    Public Class Column
        Inherits _Column

        Friend Sub New(name As String, type As String)
            MyBase.New(name, type)
        End Sub
    End Class

    Friend Module CatalogItems
        Friend Function Lookup(Of T)(items As List(Of T), index As Object, name As Func(Of T, String)) As T
            If TypeOf index Is String Then
                Dim found = items.FindIndex(Function(x) String.Equals(name(x), CStr(index), StringComparison.OrdinalIgnoreCase))
                If found >= 0 Then Return items(found)
            ElseIf IsNumeric(index) AndAlso CInt(index) >= 0 AndAlso CInt(index) < items.Count Then
                Return items(CInt(index))
            End If
            Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(index))
        End Function
    End Module

End Namespace

' Stand-in for JRO, Microsoft Jet and Replication Objects: JetEngine.CompactDatabase writes a
' compacted copy of a database file, which for a SQLite file is VACUUM INTO.
Namespace Global.JRO

    Public Interface JetEngine
        Sub CompactDatabase(SourceConnection As String, Destconnection As String)
    End Interface

    Public Class JetEngineClass
        Implements JetEngine

        ''' <summary>Like Jet, fails when the destination file exists already.</summary>
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String) Implements JetEngine.CompactDatabase
            Dim destination = ADODB.Jet.FilePath(Destconnection)
            If IO.File.Exists(destination) Then Throw New IO.IOException("The destination database exists already: " & destination)
            Dim source As New ADODB.Connection
            source.Open(SourceConnection)
            Try
                source.Run("VACUUM INTO @p0", destination)
            Finally
                source.Close()
            End Try
        End Sub
    End Class

End Namespace

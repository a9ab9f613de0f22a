''' <summary>
''' Checks an ADOX catalog for a table by name, or for a column in a named table, by scanning each
''' collection and stopping at the first exact name match.
''' </summary>
Module ModuleAdo
	Public Function TableExist(ByRef cat As ADOX.Catalog, ByRef tableName As String) As Boolean
		Dim found As Boolean
        Dim table As ADOX.Table
        found = False
        For Each table In cat.Tables
            If table.Name = tableName Then
                found = True
                Exit For
            End If
        Next table
        TableExist = found
	End Function

	Public Function FieldExist(ByRef cat As ADOX.Catalog, ByRef tableName As String, ByRef fieldName As String) As Boolean
		Dim found As Boolean
        Dim column As ADOX.Column
        found = False
        ' Indexing Tables with a missing name raises an error, so confirm the table with
        ' TableExist first.
        For Each column In cat.Tables(tableName).Columns
            If column.Name = fieldName Then
                found = True
                Exit For
            End If
        Next column
        FieldExist = found
	End Function
End Module

Module ModuleAdo
	Public Function TableExist(ByRef cat As ADOX.Catalog, ByRef tableName As String) As Boolean
		Dim temp As Boolean
        Dim table As ADOX.Table
        temp = False
        ' Stops at the first match. A catalog with no tables returns False.
        For Each table In cat.Tables
            If table.Name = tableName Then
                temp = True
                Exit For
            End If
        Next table
        TableExist = temp
	End Function

	Public Function FieldExist(ByRef cat As ADOX.Catalog, ByRef tableName As String, ByRef fieldName As String) As Boolean
		Dim temp As Boolean
        Dim column As ADOX.Column
        temp = False
        ' tableName must name an existing table, because the Tables lookup fails on a missing
        ' name. Check with TableExist first.
        For Each column In cat.Tables(tableName).Columns
            If column.Name = fieldName Then
                temp = True
                Exit For
            End If
        Next column
        FieldExist = temp
	End Function
End Module

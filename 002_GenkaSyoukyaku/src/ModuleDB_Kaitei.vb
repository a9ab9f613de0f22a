' Copies depreciation rate values from the bundled Access file in the application's 改定 folder into
' the M_償却率 table on the shared DB connection. Each routine opens the bundled file through the
' ODBC Access driver and reads its whole M_償却率 table into a keyset recordset. It then walks the
' target rows, filters the source by the row's 耐用年数 and copies the matching columns. The H24
' routine first adds its three columns with ALTER TABLE, and skips all work when the first of them
' already exists. Both routines write inside a transaction on DB, which is committed after the
' copy loop and rolled back on any exception.
Option Explicit On 
Option Strict Off

Imports System.Text
Module ModuleDB_Kaitei


    ''' <summary>
    ''' Fills the four new straight-line and declining-balance rate columns of M_償却率 from the
    ''' bundled rate database, matched on 耐用年数. Nothing happens when the bundled file is absent. All
    ''' updates run inside one transaction on DB, and any exception rolls them back. Returns True once
    ''' the updates are committed.
    ''' </summary>
    Public Function DbKaitei200704Data() As Boolean

        '新定率・新定額の追加
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\改定\20120401償却率.mdb") = True Then
            ' The transaction starts before the Try, so a failure to begin it reaches the caller
            ' instead of the rollback below.
            DB.BeginTrans()
            Try
                Dim ActiveDS As New ADODB.Connection
                '償却率のMDBを開く
                ActiveDS.Open("Driver={Microsoft Access Driver (*.mdb)};DBQ=" & My.Application.Info.DirectoryPath & "\改定\20120401償却率.mdb", _
                              , , -1)

                Dim Sql As New System.Text.StringBuilder()
                Sql.AppendLine("SELECT")
                Sql.AppendLine("  *")
                Sql.AppendLine("FROM")
                Sql.AppendLine("  M_償却率")

                Dim Source As New ADODB.Recordset
                ' A keyset cursor lets Filter be reapplied to the whole source table for every
                ' target row, and adLockReadOnly leaves the bundled file unchanged.
                Source.Open(Sql.ToString(), ActiveDS, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Sql = New System.Text.StringBuilder()
                Sql.AppendLine("SELECT")
                Sql.AppendLine("  *")
                Sql.AppendLine("FROM")
                Sql.AppendLine("  M_償却率")
                Sql.AppendLine("WHERE")
                ' Only rows with 耐用年数 above 50 that lack at least one of the four rates are
                ' opened, so rates already present are never overwritten. With no such rows the
                ' loop body never runs and the commit still happens.
                Sql.AppendLine("  耐用年数 > 50")
                Sql.AppendLine("  AND (")
                Sql.AppendLine("    新定額法（償却率） IS NULL")
                Sql.AppendLine("    OR 新定率法（償却率） IS NULL")
                Sql.AppendLine("    OR 新定率法（改定償却率） IS NULL")
                Sql.AppendLine("    OR 新定率法（保証率） IS NULL")
                Sql.AppendLine("  )")
                Sql.AppendLine("ORDER BY")
                Sql.AppendLine("  耐用年数")

                Dim Target As New ADODB.Recordset
                Try
                    ' This open sits outside the Finally below, so on failure it closes the source
                    ' objects itself before rethrowing to the outer Catch, which rolls back.
                    Target.Open(Sql.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
                Catch
                    Source.Close()
                    ActiveDS.Close()
                    Throw
                End Try

                Try
                    While Target.EOF = False
                        ' Each assignment replaces the previous filter. When no bundled row has
                        ' that 耐用年数, EOF is True and the target row stays as it was.
                        Source.Filter = "耐用年数 = " & Target.Fields("耐用年数").Value.ToString()
                        If Source.EOF = False Then
                            Target.Fields("新定額法（償却率）").Value = Source.Fields("新定額法（償却率）").Value
                            Target.Fields("新定率法（償却率）").Value = Source.Fields("新定率法（償却率）").Value
                            Target.Fields("新定率法（改定償却率）").Value = Source.Fields("新定率法（改定償却率）").Value
                            Target.Fields("新定率法（保証率）").Value = Source.Fields("新定率法（保証率）").Value
                            ' Update writes the row under the pessimistic lock before MoveNext
                            ' leaves it.
                            Target.Update()
                        End If
                        Target.MoveNext()
                    End While
                Finally
                    ' Runs whether or not the loop throws. After cleanup an exception continues to
                    ' the outer Catch, so no row change is committed.
                    Source.Close()
                    Target.Close()
                    ActiveDS.Close()

                    Source = Nothing
                    Target = Nothing
                    ActiveDS = Nothing
                End Try
                ' Reached only after every selected target row has been visited. On any path that
                ' skips this, the result keeps its default of False.
                DB.CommitTrans()
                DbKaitei200704Data = True
            Catch ex As Exception
                DB.RollbackTrans()
            End Try
        End If


    End Function

    ''' <summary>
    ''' Returns False only when an exception is caught. It returns True after a successful import,
    ''' and also when the H24 columns already exist or the bundled file is missing.
    ''' </summary>
    Public Function DbKaitei201204Data() As Boolean
        '2012法定耐用年数改定
        'MDBが存在するかを確認して存在する場合には償却率を取り込んでいく

        Dim ResultFunc As Boolean = False

        Dim CatDB As New ADOX.Catalog

        ' Binding the catalog to DB makes FieldExist inspect the schema of the live table.
        CatDB.let_ActiveConnection(DB)

        Try

            '「新定率H24（償却率）」がM_償却率に存在するかチェック、なければ改定を行う
            If ModuleAdo.FieldExist(CatDB, "M_償却率", "新定率H24（償却率）") = False AndAlso
            IO.File.Exists(My.Application.Info.DirectoryPath & "\改定\20120401償却率.mdb") = True Then

                'MDBが存在する場合は改定処理をする
                Dim ActiveDS As ADODB.Connection
                Dim ActiveSet As ADODB.Recordset
                Dim TargetSet As ADODB.Recordset
                Dim WorkSql As StringBuilder
                ' The transaction covers the three ALTER TABLE statements as well as the row
                ' updates that follow.
                DB.BeginTrans()

                'カラムの追加
                WorkSql = New StringBuilder("ALTER TABLE M_償却率 ADD COLUMN 新定率H24（償却率） DOUBLE")
                ' The new DOUBLE columns start empty for every row. Rows whose 耐用年数 has no match
                ' in the bundled file keep them empty.
                DB.Execute(WorkSql.ToString())
                WorkSql = New StringBuilder("ALTER TABLE M_償却率 ADD COLUMN 新定率H24（改定償却率） DOUBLE")
                DB.Execute(WorkSql.ToString())
                WorkSql = New StringBuilder("ALTER TABLE M_償却率 ADD COLUMN 新定率H24（保証率） DOUBLE")
                DB.Execute(WorkSql.ToString())
                'MDBを取り込む
                ActiveDS = New ADODB.Connection


                ActiveDS.Open("Driver={Microsoft Access Driver (*.mdb)};DBQ=" & My.Application.Info.DirectoryPath & "\改定\20120401償却率.mdb", _
                              , , -1)

                WorkSql = New StringBuilder()
                WorkSql.AppendLine("SELECT")
                WorkSql.AppendLine("  *")
                WorkSql.AppendLine("FROM")
                WorkSql.AppendLine("  M_償却率")

                TargetSet = New ADODB.Recordset
                TargetSet.Open(WorkSql.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
                ActiveSet = New ADODB.Recordset
                ' The same SELECT text serves both recordsets because both databases name the
                ' table M_償却率. Only the source uses a keyset cursor, so its Filter can change for
                ' each row.
                ActiveSet.Open(WorkSql.ToString(), ActiveDS, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                Try
                    Do While TargetSet.EOF = False
                        ActiveSet.Filter = "耐用年数 = " & TargetSet.Fields("耐用年数").Value
                        ' Source column names use half-width parentheses while the target columns
                        ' use full-width ones, so each side must be spelled exactly as shown.
                        If ActiveSet.EOF = False Then
                            '上書き処理
                            TargetSet.Fields("新定率H24（償却率）").Value = ActiveSet.Fields("新定率H24(償却率)").Value
                            TargetSet.Fields("新定率H24（改定償却率）").Value = ActiveSet.Fields("新定率H24(改定償却率)").Value
                            TargetSet.Fields("新定率H24（保証率）").Value = ActiveSet.Fields("新定率H24(保証率)").Value
                            TargetSet.Update()
                        End If

                        TargetSet.MoveNext()
                    Loop
                Finally
                    ActiveSet.Close()
                    ActiveSet = Nothing

                    TargetSet.Close()
                    TargetSet = Nothing

                    ActiveDS.Close()
                    DbKaitei201204Data = False
                End Try

                ' Reached only when the copy loop finishes. Any exception in the ALTER, open or
                ' copy steps goes to the Catch, which rolls back and leaves ResultFunc False.
                DB.CommitTrans()
                ResultFunc = True
            Else
                'レガシー移行以外は、「新定率H24（償却率）」がM_償却率に存在してる
                ResultFunc = True
            End If
        Catch ex As Exception
            DB.RollbackTrans()
        End Try

        CatDB = Nothing

        Return ResultFunc

    End Function

End Module

''' <summary>
''' Brings the database schema up to the layout the rest of the program expects. DB_Update binds an
''' ADOX catalog to DB in the module field cat, runs Check001 to Check007 in that order, then drops
''' the catalog. Each check reads cat, so none of them can run outside DB_Update. Each check tests
''' the catalog for a column or table with FieldExist or TableExist (Check002 also tests a column
''' size), and only then issues ALTER TABLE, CREATE TABLE or CREATE INDEX through DB.Execute, so the
''' guarded statements are skipped on a later run. Check003 and Check005 also write data in the same
''' pass that adds their columns.
''' </summary>
Module ModuleDB_Update
    Private Const PROPERTY_NAME As String = "DB_Version"
    Public FieldType(1500) As Object, FieldTypeEnd As Short

    ''' <summary>
    ''' Catalog shared by every CheckNNN; it is only set between the first and last lines of
    ''' DB_Update.
    ''' </summary>
    Private cat As ADOX.Catalog

    Public Declare Function DeleteFileA Lib "FileLib.DLL" Alias "DeleteFile" (ByVal SourceFile As String, ByVal Warning As Boolean) As Boolean

    Public Sub DB_Update()

        '========================================================================================
        'システムプロパティーから、アップデートに必要な変更を行う。
        '========================================================================================
        cat = New ADOX.Catalog With {.ActiveConnection = DB}

        'DBバージョンのチェック
        Check001()
        ' An exception from a statement with no Try, such as the ALTER TABLE in Check001, leaves
        ' DB_Update at once, so the later checks and the release of cat below do not run.
        Check002()
        Check003()
        Check004()
        Check005()
        Check006()
        Check007()

        cat = Nothing

    End Sub

    ''' <summary>
    ''' ver.1.0.0.4対応
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check001()
        '補助金アップデート処理
        If Not FieldExist(cat, "M_基本情報", "補助金計算式") Then
            ' The new column is plain INTEGER with no default clause, so rows already in M_基本情報
            ' are not given a value here.
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("ALTER TABLE M_基本情報 ADD COLUMN 補助金計算式 INTEGER")
            DB.Execute(strSQL.ToString)

        End If

    End Sub

    ''' <summary>
    ''' 摘要欄文字数増加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check002()
        If FieldExist(cat, "RPT_管理台帳", "摘要") Then
            ' DefinedSize is the declared text length: a TEXT(50) column gives 50 and is widened,
            ' while one already at 255 is left alone, so this check does nothing on a second run.
            If cat.Tables("RPT_管理台帳").Columns("摘要").DefinedSize < 255 Then
                Dim strsql As New System.Text.StringBuilder

                strsql.AppendLine("ALTER TABLE RPT_管理台帳 ALTER COLUMN 摘要 TEXT(255)")
                ' A failed widening is ignored, so the size stays as it was and the remaining
                ' checks still run.
                Try
                    DB.Execute(strsql.ToString)

                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' 定額法（償却率,定率法（償却率,定率法（改定償却率,定率法（保証率追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check003()
        ' Starts empty and is replaced by the array that ArraySyoukyakuRitu returns for each row.
        Dim Ritu() As Double = {}
        ' Only the first of the four columns is tested; the four ALTER statements and the data
        ' fill that follows run together as one group.
        If Not FieldExist(cat, "M_償却率", "新定額法（償却率）") Then
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("ALTER TABLE M_償却率 ADD COLUMN 新定額法（償却率） DOUBLE")
            DB.Execute(strSQL.ToString)

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("ALTER TABLE M_償却率 ADD COLUMN 新定率法（償却率） DOUBLE")
            DB.Execute(strSQL.ToString)

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("ALTER TABLE M_償却率 ADD COLUMN 新定率法（改定償却率） DOUBLE")
            DB.Execute(strSQL.ToString)

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("ALTER TABLE M_償却率 ADD COLUMN 新定率法（保証率） DOUBLE")
            DB.Execute(strSQL.ToString)

            'データを更新
            Dim rec As ADODB.Recordset
            Dim fld As ADODB.Field


            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("SELECT")
            strSQL.AppendLine("  *")
            strSQL.AppendLine("FROM")
            strSQL.AppendLine("  M_償却率")
            strSQL.AppendLine("ORDER BY")
            strSQL.AppendLine("  耐用年数")

            rec = New ADODB.Recordset
            ' Forward-only cursor with optimistic locking: each row is changed in place and saved
            ' by rec.Update before MoveNext, walking the table in ascending 耐用年数.
            rec.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Try
                While Not rec.EOF
                    fld = rec.Fields("耐用年数")

                    ' The array is read at indexes 0 to 5 and mapped in order onto 定額法, 定率法 and
                    ' the four new columns, so the two older columns are overwritten as well as
                    ' the new ones filled.
                    Ritu = ArraySyoukyakuRitu(fld.Value)

                    ' IsArray is False when the call returned Nothing, and that row keeps its old
                    ' values.
                    If IsArray(Ritu) Then
                        rec.Fields("定額法").Value = Ritu(0)
                        rec.Fields("定率法").Value = Ritu(1)
                        rec.Fields("新定額法（償却率）").Value = Ritu(2)
                        rec.Fields("新定率法（償却率）").Value = Ritu(3)
                        rec.Fields("新定率法（改定償却率）").Value = Ritu(4)
                        rec.Fields("新定率法（保証率）").Value = Ritu(5)
                        rec.Update()
                    End If

                    rec.MoveNext()

                End While

            Finally
                ' Runs whether or not a field write threw, so the recordset is closed before any
                ' exception leaves Check003.
                rec.Close()
                rec = Nothing

            End Try
        End If


    End Sub

    ''' <summary>
    ''' 平成１９年度処理追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check004()
        ' Single INTEGER column; like Check001 it has no Try, so a failure here ends DB_Update.
        If Not FieldExist(cat, "M_資産", "平成19年処理") Then
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("ALTER TABLE M_資産 ADD COLUMN 平成19年処理 INTEGER")
            DB.Execute(strSQL.ToString)
        End If
    End Sub

    ''' <summary>
    ''' 拠点対応
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check005()
        If Not TableExist(cat, "M_拠点区分") Then
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("CREATE TABLE M_拠点区分 (")
            strSQL.AppendLine("  拠点ID INTEGER,")
            strSQL.AppendLine("  拠点名 TEXT(50)")
            strSQL.AppendLine(")")
            DB.Execute(strSQL.ToString)

            ' Plain CREATE INDEX, not UNIQUE, so several rows may share a 拠点ID; it runs only in
            ' the pass that created the table.
            DB.Execute("CREATE INDEX IDX_M_拠点区分 ON M_拠点区分 (拠点ID)")
        End If

        If Not TableExist(cat, "M_拠点区分明細") Then
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("CREATE TABLE M_拠点区分明細 (")
            strSQL.AppendLine("  拠点ID INTEGER,")
            strSQL.AppendLine("  区分ID INTEGER")
            strSQL.AppendLine(")")
            DB.Execute(strSQL.ToString)

            ' Two-column index on (拠点ID, 区分ID), again not unique.
            DB.Execute("CREATE INDEX IDX_M_拠点区分明細 ON M_拠点区分明細 (拠点ID, 区分ID)")
        End If

        ' Seven columns are added as one group keyed on 拠点ID; none of these statements has a Try,
        ' so a failure stops the rest of DB_Update.
        If Not FieldExist(cat, "RPT_集計表", "拠点ID") Then
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 拠点ID LONG")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 拠点名 TEXT(50)")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 期首補助金残高 CURRENCY")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 増加補助金額 CURRENCY")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 減少補助金額 CURRENCY")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 期末補助金残高 CURRENCY")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 償却累計補助金 CURRENCY")

        End If

        ' Tested separately from the group above, so a table that already has 拠点ID still gains
        ' these two columns.
        If Not FieldExist(cat, "RPT_集計表", "当期償却費") Then
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 当期償却費 CURRENCY")
            DB.Execute("ALTER TABLE RPT_集計表 ADD COLUMN 補助金当期償却費 CURRENCY")

        End If

        '100%取得価額追加
        If Not FieldExist(cat, "M_財務固定コード", "新会計") Then
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("ALTER TABLE M_財務固定コード ADD COLUMN 新会計 INTEGER")
            ' A failed ALTER is ignored so the four UPDATE statements below still run.
            Try
                DB.Execute(strSQL.ToString)

            Catch
            End Try

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("UPDATE M_財務固定コード SET")
            ' Row Code n takes ZaimuKamoku(n - 1), so Code 1 comes from index 0 and Code 4 from
            ' index 3. The codes are spliced in unquoted through ToString, so they enter the SQL
            ' as numeric literals, and each row gets 新会計 = 1.
            strSQL.AppendLine("  財務固定コード = " & ZaimuKamoku(0).KoteiCode.ToString & ",")
            strSQL.AppendLine("  財務科目コード = " & ZaimuKamoku(0).KamokuCode.ToString & ",")
            strSQL.AppendLine("  新会計 = 1")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  Code = 1")
            ' Each UPDATE has its own Try, so one failing row does not stop the others; a Code
            ' with no matching row simply updates nothing.
            Try
                DB.Execute(strSQL.ToString)

            Catch
            End Try

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("UPDATE M_財務固定コード SET")
            strSQL.AppendLine("  財務固定コード = " & ZaimuKamoku(1).KoteiCode.ToString & ",")
            strSQL.AppendLine("  財務科目コード = " & ZaimuKamoku(1).KamokuCode.ToString & ",")
            strSQL.AppendLine("  新会計 = 1")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  Code = 2")
            Try
                DB.Execute(strSQL.ToString)

            Catch
            End Try

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("UPDATE M_財務固定コード SET")
            strSQL.AppendLine("  財務固定コード = " & ZaimuKamoku(2).KoteiCode.ToString & ",")
            strSQL.AppendLine("  財務科目コード = " & ZaimuKamoku(2).KamokuCode.ToString & ",")
            strSQL.AppendLine("  新会計 = 1")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  Code = 3")
            Try
                DB.Execute(strSQL.ToString)

            Catch
            End Try

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("UPDATE M_財務固定コード SET")
            strSQL.AppendLine("  財務固定コード = " & ZaimuKamoku(3).KoteiCode.ToString & ",")
            strSQL.AppendLine("  財務科目コード = " & ZaimuKamoku(3).KamokuCode.ToString & ",")
            strSQL.AppendLine("  新会計 = 1")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  Code = 4")
            Try
                DB.Execute(strSQL.ToString)

            Catch
            End Try

        End If

        ' These two columns are tested and added one at a time, and a failure on either is
        ' ignored.
        If Not FieldExist(cat, "M_資産", "残存到達１円") Then
            Try
                DB.Execute("ALTER TABLE M_資産 ADD COLUMN 残存到達１円 INTEGER")

            Catch
            End Try
        End If

        If Not FieldExist(cat, "M_資産", "休眠資産") Then
            Try
                DB.Execute("ALTER TABLE M_資産 ADD COLUMN 休眠資産 INTEGER")
            Catch
            End Try

        End If

    End Sub

    ''' <summary>
    ''' ver.8.1.1.0で組み込む関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check006()
        ' Created without an index, unlike the tables in Check005; a CREATE failure is ignored.
        If Not TableExist(cat, "R_償還補助金") Then
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("CREATE TABLE R_償還補助金 (")
            strSQL.AppendLine("  拠点ID INTEGER,")
            strSQL.AppendLine("  処理年度 INTEGER,")
            strSQL.AppendLine("  期首金額 CURRENCY,")
            strSQL.AppendLine("  当期増加額 CURRENCY,")
            strSQL.AppendLine("  当期減少額 CURRENCY,")
            strSQL.AppendLine("  期末金額 CURRENCY")
            strSQL.AppendLine(")")
            Try
                DB.Execute(strSQL.ToString)

            Catch
            End Try

        End If

    End Sub

    ''' <summary>
    ''' 供用開始日
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Check007()
        ' DATE column; any error is swallowed, so DB_Update ends normally even if the column could
        ' not be added.
        If Not FieldExist(cat, "M_資産", "供用開始日") Then
            Try
                DB.Execute("ALTER TABLE M_資産 ADD COLUMN 供用開始日 DATE")

            Catch ex As Exception
            End Try
        End If

    End Sub

End Module

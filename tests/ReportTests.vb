Imports AdvanceSoftware.VBReport7

''' <summary>
''' 管理台帳, 資産明細書 and 償還補助金 on a small data set for 処理年度 2024 (2024/4/1 to 2025/3/31):
''' 経理区分 1 本部 and 2 デイサービス in site 1, 3 in site 2; 車輌運搬具 (20) and 器具及び備品 (21).
''' </summary>
Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes each test's instance after the test, so every form is disposed and the
    ''' connection closed before the next test opens a new database copy.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    ''' <summary>
    ''' Tests that pass 1 as yearMode expect era dates such as R6.10.31, and those that pass 0
    ''' expect dates such as 2024.05.01.
    ''' </summary>
    Private Shared Sub OpenDb(ByVal yearMode As Integer)
        OpenNewDb()
        Exec("UPDATE M_基本情報 SET 法人名 = '福祉会', 処理年度 = 2024, 年表示 = " & yearMode)
        ' SetKihon runs again because OpenNewDb ran it before this UPDATE wrote 処理年度 and 年表示.
        SetKihon()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, 'デイサービス'), (3, '保育所')")
        Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 償却種類, 使用) VALUES " &
             "(10, 1, 1, 1, '建物', 1, 1), (20, 2, 1, 1, '車輌運搬具', 1, 1), (21, 2, 1, 2, '器具及び備品', 1, 1), (30, 3, 1, 1, 'ソフトウェア', 1, 1)")
    End Sub

    ''' <summary>
    ''' Worked figures: a held asset's 累計 is 減価償却費 + 当期償却費 (厨房機器 200,000 + 100,000 = 300,000). Its
    ''' 期末 is 期首残高 - 当期償却費, or 取得価額 - 当期償却費 when it was bought this year (送迎車 3,000,000 - 500,000 =
    ''' 2,500,000).
    ''' </summary>
    Private Shared Sub InsertAssets()
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, Memo, 取得年月日, 分類, 数量, 償却方法, 耐用年数, 償却率, 取得価額, 取得補助金額, 期首残高, 補助金期首残, " &
             "当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 除売済み) VALUES " &
             "(2, 20, 1, '送迎車', '', #2024/6/10#, 1, 1, 3, 6, 0.167, 3000000, 0, 0, 0, 500000, 0, 0, 0, 0)," &
             "(3, 20, 1, '旧送迎車', '', #2019/4/1#, 1, 1, 3, 6, 0.167, 2000000, 0, 800000, 0, 100000, 0, 1200000, 0, 1)," &
             "(4, 21, 1, '厨房機器', '', #2022/7/1#, 1, 1, 3, 6, 0.167, 600000, 300000, 400000, 200000, 100000, 50000, 200000, 100000, 0)," &
             "(5, 21, 2, '入浴装置', '', #2021/4/1#, 1, 1, 3, 4, 0.25, 1000000, 0, 500000, 0, 250000, 0, 500000, 0, 0)," &
             "(6, 20, 1, '廃車', '', #2015/4/1#, 1, 1, 3, 6, 0.167, 900000, 0, 300000, 0, 50000, 0, 600000, 0, 1)," &
             "(7, 20, 3, '園バス', '', #2020/4/1#, 1, 1, 3, 6, 0.167, 1000000, 0, 600000, 0, 100000, 0, 400000, 0, 0)")
        ' 旧送迎車 has two history rows, and the ledger shows the 2024/10/31 one. 廃車 was disposed of
        ' on 2023/5/1, before the period, so it is absent from the ledger and from the statement's
        ' totals.
        Exec("INSERT INTO M_増減履歴 (資産コード, 減少処理日, 減少事由コード) VALUES (3, #2024/6/1#, 2), (3, #2024/10/31#, 1), (6, #2023/5/1#, 1)")
        Exec("INSERT INTO M_拠点区分 (拠点ID, 拠点名) VALUES (1, 'A拠点'), (2, 'B拠点')")
        ' A拠点 covers 経理区分 1 and 2 and B拠点 covers 3, so A拠点's totals take in 入浴装置 and leave out
        ' 園バス.
        Exec("INSERT INTO M_拠点区分明細 (拠点ID, 区分ID) VALUES (1, 1), (1, 2), (2, 3)")
    End Sub

    ''' <summary>
    ''' Each call shows a new main window and makes the form its MDI child. DoEvents lets the
    ''' pending load and show messages run before the test reads the form's controls.
    ''' </summary>
    Private Shared Function ShowChild(Of T As {Form, New})() As T
        Dim f As New T With {.MdiParent = ShowMainForm()}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The page-1 row whose first column reads the text, trimmed.</summary>
    Private Shared Function RowOf(ByVal doc As ReportDocument, ByVal text As String) As Integer
        ' Scans rows 1 to 60 of page 1 and returns the first match. First throws when no row
        ' matches, which fails the calling test.
        Return Enumerable.Range(1, 60).First(Function(r) doc.GetText(1, r, 1).Trim() = text)
    End Function

    <Fact>
    Public Sub LedgerPrintsSubtotalsGrandTotalAndDisposalInEraPeriod()
        OpenDb(1)
        InsertAssets()
        Dim f = ShowChild(Of frmRpt_Master)()
        Assert.Equal("R6", f._lblYear_0.Text)
        Dim doc = PrintAndRead(f.comPrint)

        Assert.Equal(1, doc.PageCount)
        Assert.Equal(StrConv("自 " & GetPrintDate(#4/1/2024#), VbStrConv.Wide), doc.GetText(1, 2, 8))
        Assert.Equal(StrConv("至 " & GetPrintDate(#3/31/2025#), VbStrConv.Wide), doc.GetText(1, 3, 8))
        ' Row 17's grand total adds 厨房機器 to 車輌運搬具: 取得 5,000,000 + 600,000 = 5,600,000, 累計 500,000
        ' + 300,000 = 800,000, and 期末 2,500,000 + 300,000 = 2,800,000.
        Dim names = Enumerable.Range(6, 12).Select(Function(r) doc.GetText(1, r, 1).Trim()).ToArray
        Assert.Equal({"その他の固定資産(有形固定資産)", "車輌運搬具", "旧送迎車", "送迎車", "【　計　】", "【　車輌運搬具の合計　】",
                      "器具及び備品", "厨房機器", "【　計　】", "【　器具及び備品の合計　】", "【その他の固定資産合計】", "【　固定資産合計　】"},
                     names)
        ' 旧送迎車 was disposed of in the period: no accumulated depreciation, closing 0.
        Assert.Equal({"2,000,000", "800,000", "100,000", "0", "0", "R6.10.31 除売済み"},
                     {doc.GetText(1, 8, 8), doc.GetText(1, 8, 10), doc.GetText(1, 8, 12), doc.GetText(1, 8, 14), doc.GetText(1, 8, 16), doc.GetText(1, 8, 18)})
        ' 送迎車, bought in the period, closes at cost less this year's depreciation.
        Assert.Equal({"10", "2,500,000"}, {doc.GetText(1, 9, 7), doc.GetText(1, 9, 16)})
        ' 車輌運搬具: 取得, 期首, 当期, 累計, 期末.
        Assert.Equal({"5,000,000", "800,000", "600,000", "500,000", "2,500,000"},
                     {8, 10, 12, 14, 16}.Select(Function(c) doc.GetText(1, 11, c)).ToArray)
        ' Grand total, with the subsidy columns.
        Assert.Equal({"5,600,000", "300,000", "1,200,000", "200,000", "700,000", "50,000", "800,000", "150,000", "2,800,000", "150,000"},
                     Enumerable.Range(8, 10).Select(Function(c) doc.GetText(1, 17, c)).ToArray)
    End Sub

    <Fact>
    Public Sub LedgerTakesEachAssetOnceWithNullCodesAndDates()
        OpenDb(0)
        InsertAssets()
        ' An account with no 名称コード; an asset with only 供用開始日.
        Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 償却種類, 使用) VALUES (22, 2, 1, NULL, '構築物', 1, 1)")
        ' 門扉 has a 供用開始日 but no 取得年月日. The test expects that date in column 2 of its row and an
        ' empty column 18, where a disposal note would go.
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, Memo, 供用開始日, 分類, 数量, 償却方法, 耐用年数, 償却率, 取得価額, 取得補助金額, 期首残高, 補助金期首残, " &
             "当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 除売済み) VALUES (8, 22, 1, '門扉', '', #2024/5/1#, 1, 1, 3, 10, 0.1, 400000, 0, 0, 0, 40000, 0, 0, 0, 0)")
        Dim doc = PrintAndRead(ShowChild(Of frmRpt_Master)().comPrint)
        Dim names = Enumerable.Range(7, 15).Select(Function(r) doc.GetText(1, r, 1).Trim()).ToArray
        Assert.Equal({"構築物", "門扉"}, names.Take(2))
        ' 旧送迎車 has two M_増減履歴 rows, yet it must print only once.
        Assert.Equal(1, names.Count(Function(n) n = "旧送迎車"))
        Assert.Equal({"2024.05.01", ""}, {doc.GetText(1, 8, 2), doc.GetText(1, 8, 18)})
        ' 取得 5,600,000 + 400,000 = 6,000,000, and 期末 2,800,000 + (400,000 - 40,000) = 3,160,000.
        Assert.Equal({"【　固定資産合計　】", "6,000,000", "3,160,000"}, {names(14), doc.GetText(1, 21, 8), doc.GetText(1, 21, 16)})
    End Sub

    <Fact>
    Public Sub LedgerWithNoDataShowsMessageAndNoPreview()
        OpenDb(0)
        Dim f = ShowChild(Of frmRpt_Master)()
        Using answers As New MsgBoxAnswers("OK")
            ' No assets were inserted, so no preview opens and PrintAndRead returns Nothing.
            ' MsgBoxAnswers clicks OK and records the box as caption:text.
            Assert.Null(PrintAndRead(f.comPrint))
            Assert.Equal({"固定資産管理台帳:印刷するデータはありませんでした。"}, answers.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub StatementPrintsSiteTotalsAndRepaymentSubsidy()
        OpenDb(0)
        InsertAssets()
        ' The four amounts keep 100,000 + 20,000 - 30,000 = 90,000, and the statement prints each
        ' of them negated.
        Exec("INSERT INTO R_償還補助金 VALUES (1, 2024, 100000, 20000, 30000, 90000)")
        Dim f = ShowChild(Of frmRpt_KyotenMeisai)()
        DirectCast(f.Controls.Find("CheckBoxSyoukanHojokin", True)(0), CheckBox).Checked = True
        Dim doc = PrintAndRead(DirectCast(f.Controls.Find("comPrint", True)(0), Button))

        Assert.Equal("拠 点 名：A拠点", doc.GetText(1, 3, 1))
        Assert.Equal(StrConv("自 " & GetPrintDate(#4/1/2024#), VbStrConv.Wide), doc.GetText(1, 2, 6))
        ' 車輌運搬具: 期首 800,000 (the one disposed of), 増加 3,000,000, 当期償却 500,000 + 100,000, 減少 700,000.
        Dim r = RowOf(doc, "車輌運搬具")
        ' 期末 2,500,000 = 800,000 + 3,000,000 - 600,000 - 700,000, where 700,000 is 旧送迎車's 期首
        ' 800,000 less its 当期 100,000.
        Assert.Equal({"800,000", "3,000,000", "600,000", "700,000", "2,500,000", "500,000", "3,000,000"},
                     {2, 4, 6, 8, 10, 12, 14}.Select(Function(c) doc.GetText(1, r, c)).ToArray)
        ' The site total: 期首, its subsidy, 増加, 減少, 期末, its subsidy; site 2's bus is left out.
        r = RowOf(doc, "A拠点合計")
        ' 期首 1,700,000 = 800,000 + 400,000 (厨房機器) + 500,000 (入浴装置), and 期末 3,050,000 = 2,500,000 +
        ' 300,000 + 250,000.
        Assert.Equal({"1,700,000", "200,000", "3,000,000", "700,000", "3,050,000", "150,000"},
                     {2, 3, 4, 8, 10, 11}.Select(Function(c) doc.GetText(1, r, c)).ToArray)
        Assert.Equal({"本部", "デイサービス"}, {doc.GetText(1, r + 1, 1).Trim(), doc.GetText(1, r + 2, 1).Trim()})
        Assert.Equal("550,000", doc.GetText(1, RowOf(doc, "器具及び備品"), 10))
        Assert.Equal("3,050,000", doc.GetText(1, RowOf(doc, "基本財産及びその他の固定資産計"), 10))
        ' The future repayment subsidy comes off the subsidy columns.
        r = RowOf(doc, "将来入金予定の償還補助金の額")
        Assert.Equal({"-100,000", "-20,000", "-30,000", "-90,000"}, {3, 5, 9, 11}.Select(Function(c) doc.GetText(1, r, c)).ToArray)
        ' 差引 reduces only the subsidy columns: 200,000 - 100,000 = 100,000 and 150,000 - 90,000 =
        ' 60,000. 期首 stays at 1,700,000.
        Assert.Equal({"差引", "1,700,000", "100,000", "60,000"}, {1, 2, 3, 11}.Select(Function(c) doc.GetText(1, r + 1, c)).ToArray)
    End Sub

    <Fact>
    Public Sub RepaymentSubsidyEditSavesRowAndClosingAmount()
        ' Only site 1 has an R_償還補助金 row, so editing site 2's grid row must insert one for 処理年度
        ' 2024.
        OpenDb(1)
        Exec("INSERT INTO M_拠点区分 (拠点ID, 拠点名) VALUES (1, 'A拠点'), (2, 'B拠点')")
        Exec("INSERT INTO R_償還補助金 VALUES (1, 2024, 100000, 0, 0, 100000)")
        Dim f As New frmRpt_KyotenSyoukanHojokin
        f.Show()
        Application.DoEvents()
        Dim dg = f.DataGridView1
        ' Each pass commits the previous cell and starts editing the target. It checks that a
        ' letter key is handled, so the editor takes no letters, then types an amount, with or
        ' without a comma, and commits it.
        For Each edit In {New With {.Row = 0, .Col = 4, .Text = "30,000"}, New With {.Row = 1, .Col = 3, .Text = "20000"}}
            dg.EndEdit()
            dg.CurrentCell = dg(edit.Col, edit.Row)
            dg.BeginEdit(True)
            Dim tb = DirectCast(dg.EditingControl, TextBox)
            Dim key As New KeyPressEventArgs("a"c)
            ' OnKeyPress is protected, so reflection raises it on the editing TextBox as a real
            ' key press would.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, {key})
            Assert.True(key.Handled)
            tb.Text = edit.Text
            dg.EndEdit()
        Next
        ' The grid recomputes 期末 as 100,000 - 30,000 = 70,000.
        Assert.Equal(70000D, CDec(dg(5, 0).Value))
        Assert.Equal({30000D, 70000D}, {CDec(Scalar("SELECT 当期減少額 FROM R_償還補助金 WHERE 拠点ID = 1")), CDec(Scalar("SELECT 期末金額 FROM R_償還補助金 WHERE 拠点ID = 1"))})
        ' Site 2: 0 + 20,000 - 0 = 20,000, saved under 処理年度 2024.
        Assert.Equal({20000D, 20000D}, {CDec(Scalar("SELECT 当期増加額 FROM R_償還補助金 WHERE 拠点ID = 2 AND 処理年度 = 2024")), CDec(Scalar("SELECT 期末金額 FROM R_償還補助金 WHERE 拠点ID = 2"))})
        ' Out of editing, Home goes to the row's first cell, which passes on to 期首金額.
        GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dg, {New KeyEventArgs(Keys.Home)})
        Assert.Equal(2, dg.CurrentCell.ColumnIndex)
    End Sub
End Class

Imports AdvanceSoftware.VBReport7

''' <summary>
''' 増加額内訳表, 減少額内訳表 and 集計表 for 経理区分 1 in 処理年度 2024 (2024/4/1 to 2025/3/31): a
''' building held, a desk (in the sub-account 事務機器) bought this year, a copier disposed of this
''' year, a car bought and disposed of this year. An asset of 経理区分 2 and one disposed of last year
''' stay out. The figures are worked out by hand in the comments.
''' </summary>
Public Class ReportSummaryTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    Private Sub OpenData()
        OpenNewDb()
        Exec("UPDATE M_基本情報 SET 処理年度 = 2024, 法人名 = 'テスト福祉会'")
        SetKihon()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, 'デイサービス')")
        Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 集計先コード, 償却種類, 使用) VALUES " &
             "(10, 1, 1, 1, '建物', 0, 1, 1), (20, 2, 1, 1, '器具及び備品', 0, 1, 1), (21, 2, 2, 1, '事務機器', 20, 1, 1), (30, 2, 1, 2, '車輌運搬具', 0, 1, 1)")
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, 取得年月日, 数量, 取得価額, 取得補助金額, 期首残高, 補助金期首残, " &
             "当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 除売済み) VALUES " &
             "(1, 10, 1, '本館', '2000-04-01', 1, 10000000, 4000000, 6000000, 2400000, 200000, 80000, 4000000, 1600000, 0), " &
             "(2, 21, 1, '事務机', '2024-06-01', 2, 300000, 100000, 0, 0, 50000, 16000, 0, 0, 0), " &
             "(3, 21, 1, '複写機', '2019-04-01', 1, 500000, 200000, 150000, 60000, 30000, 12000, 350000, 140000, 1), " &
             "(4, 30, 1, '公用車', '2024-05-01', 1, 800000, 0, 0, 0, 40000, 0, 0, 0, 1), " &
             "(5, 20, 2, '送迎用机', '2024-05-01', 1, 999000, 0, 0, 0, 0, 0, 0, 0, 0), " &
             "(6, 20, 1, '旧書庫', '2010-04-01', 1, 200000, 0, 10000, 0, 0, 0, 190000, 0, 1)")
        Exec("INSERT INTO M_増減履歴 VALUES (3, '2024-07-01', 2), (3, '2024-09-30', 1), (4, '2025-01-31', 1), (6, '2023-12-01', 1)")
        ShowMainForm()
    End Sub

    ''' <summary>Opens the report form from the menu as a user does, prints, and returns the preview's pages.</summary>
    Private Function PrintReport(ByVal f As Form) As ReportDocument
        f.MdiParent = MDIForm
        f.Show()
        Application.DoEvents()
        Return PrintAndRead(DirectCast(f.Controls("comPrint"), Button))
    End Function

    ''' <summary>The columns after the name of the first line whose name (trimmed) is Name; Nothing if none.</summary>
    Private Function Line(ByVal doc As ReportDocument, ByVal name As String) As String
        For p = 1 To doc.PageCount
            For Each l In doc.PageText(p).Split(ChrW(10))
                Dim c = l.Split(ChrW(9))
                If c(0).Trim("　"c, " "c) = name Then Return String.Join("|", c.Skip(1))
            Next
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub ZoukaListsThisYearsAcquisitionsWithTotals()
        OpenData()
        Dim doc = PrintReport(New frmRpt_Zouka)
        Assert.Equal("区 分 名：本部", doc.GetText(1, 3, 1))
        Assert.Equal("R06.06.01|2|300,000|100,000", Line(doc, "事務机"))
        ' 事務机 300,000 / 100,000
        Assert.Equal("||300,000|100,000", Line(doc, "【　器具及び備品の合計　】"))
        ' + 公用車 800,000 / 0
        Assert.Equal("||1,100,000|100,000", Line(doc, "【　固定資産合計　】"))
        Assert.Null(Line(doc, "本館"))
        Assert.Null(Line(doc, "送迎用机"))

        Application.OpenForms.OfType(Of frmRpt_Zouka).First.comClose.PerformClick()
        Assert.Equal(2, SubMenuMode)
        Assert.Equal("帳票出力メニュー", Application.OpenForms("frmSubMenu").Text)
    End Sub

    <Fact>
    Public Sub GensyouListsThisYearsDisposalsWithBookValueRemoved()
        OpenData()
        Dim doc = PrintReport(New frmRpt_Gensyou)
        ' 期首 150,000 - 当期償却 30,000; subsidy 60,000 - 12,000
        Assert.Equal("H31.04.01|R06.09.30|500,000|200,000|120,000|48,000", Line(doc, "複写機"))
        ' bought this year with no 期首残高: 取得価額 800,000 - 当期償却 40,000
        Assert.Equal("||800,000|0|760,000|0", Line(doc, "【　車輌運搬具の合計　】"))
        Assert.Equal("||1,300,000|200,000|880,000|48,000", Line(doc, "【　固定資産合計　】"))
        Assert.Null(Line(doc, "旧書庫"))
        Assert.Null(Line(doc, "事務机"))
    End Sub

    <Fact>
    Public Sub TotalGivesEachAccountsFiguresWithSubtotalAndTotal()
        OpenData()
        Dim doc = PrintReport(New frmRpt_Total)
        ' 期首, 増加, 減少, 当期償却, 期末, 償却累計, 帳簿価額, each with its subsidy part.
        ' 器具及び備品 = 事務机 + 複写機: 期首 0 + 150,000; 増加 300,000; 減少 150,000 - 30,000;
        ' 償却 50,000 + 30,000; 期末 150,000 + 300,000 - 80,000 - 120,000; 累計 0 + 50,000 (複写機 disposed)
        Assert.Equal("150,000|60,000|300,000|100,000|120,000|48,000|80,000|28,000|250,000|84,000|50,000|16,000|300,000|100,000",
                     Line(doc, "器具及び備品"))
        ' + 車輌運搬具 (公用車): 増加 800,000, 減少 760,000, 償却 40,000, 期末 0
        Assert.Equal("150,000|60,000|1,100,000|100,000|880,000|48,000|120,000|28,000|250,000|84,000|50,000|16,000|300,000|100,000",
                     Line(doc, "【　その他の固定資産(有形固定資産)の合計　】"))
        ' + 建物 (本館): 期首 6,000,000, 償却 200,000, 期末 5,800,000, 累計 4,000,000 + 200,000
        Assert.Equal("6,150,000|2,460,000|1,100,000|100,000|880,000|48,000|320,000|108,000|6,050,000|2,404,000|4,250,000|1,696,000|10,300,000|4,100,000",
                     Line(doc, "【　固定資産合計　】"))
    End Sub

    <Fact>
    Public Sub PeriodWithNoAcquisitionOrDisposalShowsNoDataMessage()
        OpenData()
        Exec("UPDATE M_基本情報 SET 処理年度 = 2026")
        SetKihon()
        For Each f As Form In {New frmRpt_Zouka, New frmRpt_Gensyou}
            Using answers As New MsgBoxAnswers("OK")
                Assert.Null(PrintReport(f))
                Assert.Equal({f.Text & ":印刷するデータはありませんでした。"}, answers.Shown)
            End Using
        Next
    End Sub
End Class

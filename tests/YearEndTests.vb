Imports System.IO

Public Class YearEndTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    ''' <summary>FY2023 with subsidies spread over the life, and the year-end screen opened from the main menu.</summary>
    Private Function OpenRenew() As frmRenew
        OpenNewDb()
        Exec("UPDATE M_基本情報 SET 処理年度 = 2023, 補助金計算式 = 1, 端数処理 = 0")
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部')")
        Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 償却種類) VALUES (1, 2, 1, 1, '器具及び備品', 1)")
        SetKihon()
        Dim main = ShowMainForm()
        ' Menu item 3 opens the year-end screen, and DoEvents lets it load before Single requires
        ' exactly one such child.
        main._comMenu_3.PerformClick()
        Application.DoEvents()
        Return main.MdiChildren.OfType(Of frmRenew).Single
    End Function

    Private Function Amount(ByVal code As Integer, ByVal field As String) As Decimal
        ' field is pasted into the SQL, so it must be a column name of M_資産, and the value is read
        ' as Decimal.
        Return CDec(Scalar("SELECT " & field & " FROM M_資産 WHERE Code = " & code))
    End Function

    <Fact>
    Public Sub RenewalCarriesAssetsIntoTheNextYear()
        Dim f = OpenRenew()
        ' Straight-line (2007 rules), life 6, rate 0.167 by rate: 200,400 a year on 1,200,000, subsidy 600,000 × 0.167 = 100,200.
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, 取得年月日, 分類, 数量, 償却方法, 残存割合, 計算方法, 耐用年数, 取得価額, 取得補助金額, 期首残高, 補助金期首残, 当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 平成19年処理, 残存到達１円, 休眠資産) " &
             "VALUES (1, 1, 1, '送迎車', #2021/04/01#, 1, 1, 3, 4, 0, 6, 1200000, 600000, 799200, 399600, 200400, 100200, 400800, 200400, 0, 0, 0)")
        ' Declining balance (200 %), life 10, rate 0.200: 200,000 in FY2022, 160,000 in FY2023, then 640,000 × 0.2 = 128,000.
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, 取得年月日, 分類, 数量, 償却方法, 残存割合, 計算方法, 耐用年数, 取得価額, 取得補助金額, 期首残高, 補助金期首残, 当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 平成19年処理, 残存到達１円, 休眠資産) " &
             "VALUES (2, 1, 1, '厨房機器', #2022/04/01#, 1, 1, 5, 4, 0, 10, 1000000, 0, 800000, 0, 160000, 0, 200000, 0, 0, 0, 0)")
        ' Dormant since its purchase in FY2023 (opening 0): it enters FY2024 at cost and with the whole subsidy.
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, 取得年月日, 分類, 数量, 償却方法, 残存割合, 計算方法, 耐用年数, 取得価額, 取得補助金額, 期首残高, 補助金期首残, 当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 平成19年処理, 残存到達１円, 休眠資産) " &
             "VALUES (3, 1, 1, '浴槽', #2023/10/01#, 1, 1, 3, 4, 0, 5, 500000, 100000, 0, 0, 0, 0, 0, 0, 0, 0, 1)")
        ' 処理年度 2023 shows as 令和5年 and the target year 2024 as 令和6年.
        Assert.Equal("令和5年", f.lblYear_1.Text)
        Assert.Equal("令和6年", f.lblYear_2.Text)
        ' Yes and OK are the replies for the boxes the renewal shows, and the run must end with
        ' the completion message.
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f.comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("年次更新を完了しました。"))
        End Using
        ' The year moves to 2024 both in M_基本情報 and in the main window's title.
        Assert.Equal(2024, CInt(Scalar("SELECT 処理年度 FROM M_基本情報")))
        Assert.EndsWith("令和6年", MDIForm.lblTitle.Text)
        ' The closed year's GENKA_DBNAME file is kept in a folder named 2023 beside the database.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(mdbName), "2023", GENKA_DBNAME)))
        ' For asset 1, accumulated depreciation is 400,800 + 200,400 = 601,200 and the opening
        ' balance 799,200 − 200,400 = 598,800, with 200,400 again next year. On the subsidy side
        ' it is 200,400 + 100,200 = 300,600 and 399,600 − 100,200 = 299,400, with 100,200 again.
        Assert.Equal({601200D, 598800D, 200400D, 300600D, 299400D, 100200D},
                     {Amount(1, "減価償却費"), Amount(1, "期首残高"), Amount(1, "当期償却費"), Amount(1, "補助金償却費"), Amount(1, "補助金期首残"), Amount(1, "補助金当期償却費")})
        ' For asset 2, accumulated depreciation is 200,000 + 160,000 = 360,000 and the opening
        ' balance 800,000 − 160,000 = 640,000, so next year's charge is 128,000.
        Assert.Equal({360000D, 640000D, 128000D}, {Amount(2, "減価償却費"), Amount(2, "期首残高"), Amount(2, "当期償却費")})
        ' Asset 3 opens FY2024 at its 500,000 cost and 100,000 subsidy, with 当期償却費 still 0.
        Assert.Equal({500000D, 100000D, 0D}, {Amount(3, "期首残高"), Amount(3, "補助金期首残"), Amount(3, "当期償却費")})
    End Sub

    <Fact>
    Public Sub RolledBackRenewalLeavesTheYear()
        ' No M_資産 rows are inserted, so the renewal finds no assets and stops.
        Dim f = OpenRenew()
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f.comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("資産レコードがみつかりませんした。処理を中止します。"))
        End Using
        ' After the stop, 処理年度 stays 2023 in the table, in OperateYear and in the title, so
        ' nothing of the new year is kept.
        Assert.Equal(2023, CInt(Scalar("SELECT 処理年度 FROM M_基本情報")))
        Assert.Equal(2023, OperateYear)
        Assert.EndsWith("令和5年", MDIForm.lblTitle.Text)
    End Sub

    <Fact>
    Public Sub AssetErrorRollsTheRenewalBack()
        Dim f = OpenRenew()
        ' This is the same 送迎車 as in RenewalCarriesAssetsIntoTheNextYear, but with 償却方法 NULL,
        ' which makes the renewal fail.
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, 取得年月日, 分類, 数量, 償却方法, 残存割合, 計算方法, 耐用年数, 取得価額, 取得補助金額, 期首残高, 補助金期首残, 当期償却費, 補助金当期償却費, 減価償却費, 補助金償却費, 平成19年処理, 残存到達１円, 休眠資産) " &
             "VALUES (1, 1, 1, '送迎車', #2021/04/01#, 1, 1, NULL, 4, 0, 6, 1200000, 600000, 799200, 399600, 200400, 100200, 400800, 200400, 0, 0, 0)")
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f.comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.Contains("年次更新に失敗しました。"))
        End Using
        ' After the failure, both the stored year and OperateYear are still 2023.
        Assert.Equal(2023, CInt(Scalar("SELECT 処理年度 FROM M_基本情報")))
        Assert.Equal(2023, OperateYear)
    End Sub
End Class

Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' 集計表: per account of one 経理区分, the columns of RPT_集計表 for the period, each with its
''' subsidy part, with subtotals per 資産コード and a total (集計表.XLT). 増加額 and 減少額 come from
''' GetZoukaPrice and GetGenPrice; 期首残高, 当期償却費 and 償却累計 from the assets as the ledger
''' reads them; 期末残高 and 帳簿価額 as 資産明細書 derives them.
''' </summary>
Friend Class frmRpt_Total
    Inherits frmRpt_Shisan

    Public Sub New()
        Me.Text = "集計表"
    End Sub

    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        Dim StartDate As Date = Me.StartDate
        Dim EndDate As Date = Me.EndDate
        Dim Report As New ClassShisanReport

        Report.Markers = New String() {"**期首残高", "**期首補助金残高", "**増加額", "**増加補助金額", "**減少額", "**減少補助金額", "**当期償却費", "**補助金当期償却費",
                                       "**期末残高", "**期末補助金残高", "**償却累計", "**償却累計補助金", "**帳簿価額", "**補助金帳簿価額"}
        ' 管理台帳と同じく、未処分の資産と期間内に除売却した資産
        Report.Include = Function(rd As Recordset) rd.Fields("除売済み").Value = False OrElse ClassShisanReport.IsGensyou(rd, StartDate, EndDate)
        Report.Kingaku = Function(rd As Recordset, k As frmRpt_KyotenMeisai.stKingaku) SyukeiKingaku(rd, k, ClassShisanReport.IsZouka(rd, StartDate, EndDate), ClassShisanReport.IsGensyou(rd, StartDate, EndDate))
        ' 期末残高 = 期首残高 + 増加額 - (当期償却費 + 減少額)、帳簿価額 = 期末残高 + 償却累計
        Report.Columns = Function(s() As Decimal) New Decimal() {s(0), s(1), s(2), s(3), s(4), s(5), s(6), s(7),
                                                                 s(0) + s(2) - s(6) - s(4), s(1) + s(3) - s(7) - s(5), s(8), s(9),
                                                                 s(0) + s(2) - s(6) - s(4) + s(8), s(1) + s(3) - s(7) - s(5) + s(9)}
        Report.Print(Me, cmbKeirikubun, StartDate, EndDate)
    End Sub

    ''' <summary>
    ''' An asset's 期首残高, 増加額, 減少額, 当期償却費 and 償却累計, each followed by its subsidy part.
    ''' 償却累計 is the ledger's: prior depreciation plus this period's, 0 once disposed of.
    ''' </summary>
    Private Function SyukeiKingaku(ByVal rd As Recordset, ByVal k As frmRpt_KyotenMeisai.stKingaku, ByVal Zouka As Boolean, ByVal Gensyou As Boolean) As Decimal()
        Dim Kisyu As Decimal = If(IsDBNull(rd.Fields("期首残高").Value), 0, rd.Fields("期首残高").Value)
        Dim KisyuHojo As Decimal = If(IsDBNull(rd.Fields("補助金期首残").Value), 0, rd.Fields("補助金期首残").Value)
        Dim Touki As Decimal = If(IsDBNull(rd.Fields("当期償却費").Value), 0, rd.Fields("当期償却費").Value)
        Dim ToukiHojo As Decimal = If(IsDBNull(rd.Fields("補助金当期償却費").Value), 0, rd.Fields("補助金当期償却費").Value)
        Dim Ruikei As Decimal = 0
        Dim RuikeiHojo As Decimal = 0

        If rd.Fields("除売済み").Value = False Then
            Ruikei = If(IsDBNull(rd.Fields("減価償却費").Value), 0, rd.Fields("減価償却費").Value) + Touki
            RuikeiHojo = If(IsDBNull(rd.Fields("補助金償却費").Value), 0, rd.Fields("補助金償却費").Value) + ToukiHojo
        End If

        Return New Decimal() {Kisyu, KisyuHojo,
                              If(Zouka, k.ZoukaGaku, 0), If(Zouka, k.ZoukaGaku_Hojokin, 0),
                              If(Gensyou, k.GensyouGaku, 0), If(Gensyou, k.GensyouGaku_Hojokin, 0),
                              Touki, ToukiHojo, Ruikei, RuikeiHojo}
    End Function
End Class

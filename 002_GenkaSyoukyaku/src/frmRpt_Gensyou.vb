Option Strict Off
Option Explicit On

Imports ADODB
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' 減少額内訳表: the assets of one 経理区分 disposed of in the period, grouped like the ledger, each
''' with its acquisition and disposal dates, 取得価額 and the book value removed (GetGenPrice), each
''' with the subsidy part, with subtotals and a total (減少額内訳表.XLT).
''' </summary>
Friend Class frmRpt_Gensyou
    Inherits frmRpt_Shisan

    Public Sub New()
        Me.Text = "減少額内訳表"
    End Sub

    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        Dim StartDate As Date = Me.StartDate
        Dim EndDate As Date = Me.EndDate
        Dim Report As New ClassShisanReport

        Report.Markers = New String() {"**取得価額", "**取得価額_補助金", "**減少額", "**減少額_補助金"}
        Report.Include = Function(rd As Recordset) ClassShisanReport.IsGensyou(rd, StartDate, EndDate)
        Report.Kingaku = Function(rd As Recordset, k As frmRpt_KyotenMeisai.stKingaku) New Decimal() {k.ToukiSyutokuGensyouGaku, k.ToukiSyutokuGensyouGaku_Hojokin, k.GensyouGaku, k.GensyouGaku_Hojokin}
        Report.Meisai = Sub(XLSReport As XlsReport, rd As Recordset, Row As Integer)
                            XLSReport.Cell("**取得年月日", 0, Row).Value = ClassShisanReport.PrintDay(rd.Fields("取得年月日").Value)
                            XLSReport.Cell("**減少処理日", 0, Row).Value = ClassShisanReport.PrintDay(rd.Fields("減少処理日").Value)
                        End Sub
        Report.Print(Me, cmbKeirikubun, StartDate, EndDate)
    End Sub
End Class

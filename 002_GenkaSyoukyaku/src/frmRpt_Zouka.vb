Option Strict Off
Option Explicit On

Imports ADODB
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' 増加額内訳表: the assets of one 経理区分 acquired in the period, grouped like the ledger, each with
''' its date, 数量, 取得価額 and the subsidy part, with subtotals and a total (増加額内訳表.XLT).
''' </summary>
Friend Class frmRpt_Zouka
    Inherits frmRpt_Shisan

    Public Sub New()
        Me.Text = "増加額内訳表"
    End Sub

    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        Dim StartDate As Date = Me.StartDate
        Dim EndDate As Date = Me.EndDate
        Dim Report As New ClassShisanReport

        Report.Markers = New String() {"**取得価額", "**取得価額_補助金"}
        Report.Include = Function(rd As Recordset) ClassShisanReport.IsZouka(rd, StartDate, EndDate)
        Report.Kingaku = Function(rd As Recordset, k As frmRpt_KyotenMeisai.stKingaku) New Decimal() {k.ZoukaGaku, k.ZoukaGaku_Hojokin}
        Report.Meisai = Sub(XLSReport As XlsReport, rd As Recordset, Row As Integer)
                            XLSReport.Cell("**取得年月日", 0, Row).Value = ClassShisanReport.PrintDay(rd.Fields("取得年月日").Value)
                            XLSReport.Cell("**数量", 0, Row).Value = rd.Fields("数量").Value
                        End Sub
        Report.Print(Me, cmbKeirikubun, StartDate, EndDate)
    End Sub
End Class

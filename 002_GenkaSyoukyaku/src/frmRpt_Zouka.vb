Option Strict Off
Option Explicit On

Imports ADODB
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' 増加額内訳表: the assets of one 経理区分 acquired in the period, grouped like the ledger, each with
''' its date, 数量, 取得価額 and the subsidy part, with subtotals and a total (増加額内訳表.XLT).
''' </summary>
Friend Class frmRpt_Zouka
    Inherits System.Windows.Forms.Form

    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        Dim StartDate As Date = CDate(_lblYear_0.Text & "/" & _lblMonth_0.Text & "/" & _lblDay_0.Text)
        Dim EndDate As Date = CDate(_lblYear_1.Text & "/" & _lblMonth_1.Text & "/" & _lblDay_1.Text)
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

    Private Sub frmRpt_Zouka_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ClassShisanReport.SetForm(Me, cmbKeirikubun, comPrint, {_lblYear_0, _lblYear_1}, {_lblMonth_0, _lblMonth_1}, {_lblDay_0, _lblDay_1})
    End Sub

    Private Sub frmRpt_Zouka_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim objSelectForm As New frmSubMenu

        SubMenuMode = 2
        objSelectForm.MdiParent = MDIForm
        objSelectForm.Show()
    End Sub
End Class

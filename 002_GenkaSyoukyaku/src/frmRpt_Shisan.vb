Option Strict Off
Option Explicit On

''' <summary>
''' The screen that 増加額内訳表, 減少額内訳表 and 集計表 share, in frmRpt_Master's pattern: the
''' 経理区分, the period, 印刷 (each report's own) and 閉じる, which returns to the report menu.
''' </summary>
Friend Class frmRpt_Shisan
    Inherits System.Windows.Forms.Form

    Protected ReadOnly Property StartDate As Date
        Get
            Return CDate(_lblYear_0.Text & "/" & _lblMonth_0.Text & "/" & _lblDay_0.Text)
        End Get
    End Property

    Protected ReadOnly Property EndDate As Date
        Get
            Return CDate(_lblYear_1.Text & "/" & _lblMonth_1.Text & "/" & _lblDay_1.Text)
        End Get
    End Property

    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    Private Sub frmRpt_Shisan_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ClassShisanReport.SetForm(Me, cmbKeirikubun, comPrint, {_lblYear_0, _lblYear_1}, {_lblMonth_0, _lblMonth_1}, {_lblDay_0, _lblDay_1})
    End Sub

    Private Sub frmRpt_Shisan_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim objSelectForm As New frmSubMenu

        SubMenuMode = enumSubMenuMode.Report
        objSelectForm.MdiParent = MDIForm
        objSelectForm.Show()
    End Sub
End Class

' Bare declaration until its issue writes this screen.
Friend Class frmRpt_Total
    Inherits System.Windows.Forms.Form
End Class

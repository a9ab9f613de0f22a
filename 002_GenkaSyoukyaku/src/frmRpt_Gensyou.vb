' Bare declaration until its issue writes this screen.
Friend Class frmRpt_Gensyou
    Inherits System.Windows.Forms.Form
End Class

' Bare declaration until its issue writes this screen.
Friend Class frmDen_Set
    Inherits System.Windows.Forms.Form
End Class

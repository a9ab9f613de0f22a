' Bare declaration until its issue writes this screen.
Friend Class frmMas_Basic
    Inherits System.Windows.Forms.Form
End Class

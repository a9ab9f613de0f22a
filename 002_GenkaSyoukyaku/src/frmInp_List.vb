' Bare declaration until the asset list issue writes this screen.
Friend Class frmInp_List
    Inherits System.Windows.Forms.Form
    Friend WithEvents MSFlexGrid1 As AxMSFlexGridLib.AxMSFlexGrid

    Public Sub Disp_Grid()
    End Sub
End Class

' Bare declarations until the reports issue writes these members.
Partial Public Class frmRpt_KyotenMeisai
    Private Sub GetKisyuZan(ByVal KubunCode As Integer, ByRef Syukei As stKyotenKeiriKubun)
    End Sub
    Private Function SumShisanVariable(ByVal ParamArray Kingaku() As stKingaku) As stKingaku
    End Function
    Private Sub Meisai_XLSPrint(ByVal StartDate As Date, ByVal EndDate As Date, ByVal NoneServiceKubun As Boolean)
    End Sub
    Private Class listCompare
        Implements System.Collections.IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        End Function
    End Class
End Class

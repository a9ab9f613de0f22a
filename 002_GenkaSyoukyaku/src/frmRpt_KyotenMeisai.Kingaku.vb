Imports ADODB

Partial Public Class frmRpt_KyotenMeisai

    ''' <summary>
    ''' GetZoukaPrice, GetGenPrice and GetTouSyutokuGenPrice for the rows of one 式Code in one 経理区分,
    ''' over the caller's recordset (as RS_3, RS_4 and RS_5) and period. 増加額内訳表, 減少額内訳表 and
    ''' 集計表 take their figures from here (ClassShisanReport).
    ''' </summary>
    Friend Function GetKeiriShisanKingaku(ByVal rs As Recordset, ByVal StartDate As Date, ByVal EndDate As Date, ByVal Code As Integer, ByVal KeiriID As Integer) As stKingaku
        Dim Keiri As stKeiriKubun
        Dim Kyoten As stKyotenKeiriKubun

        Keiri.KeiriID = KeiriID
        Kyoten.KeiriKubun = New ArrayList
        Kyoten.KeiriKubun.Add(Keiri)
        RS_3 = rs
        RS_4 = rs
        RS_5 = rs
        HeadDate = StartDate
        LastDate = EndDate
        ShisanKingaku = New stKingaku

        GetZoukaPrice(Code, Kyoten)
        GetGenPrice(Code, Kyoten)
        GetTouSyutokuGenPrice(Code, Kyoten)

        Return ShisanKingaku
    End Function

End Class

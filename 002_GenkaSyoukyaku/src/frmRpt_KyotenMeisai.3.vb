Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmRpt_KyotenMeisai
    Inherits System.Windows.Forms.Form

    '// 指定した会社の資産テーブル用レコードセット
    '// 指定した会社の増加・減少資産テーブル用レコードセット
    '// 指定した会社の更正資産テーブル用レコードセット

    ''' <summary>
    ''' Adds this year's acquisitions in one subject and the site's categories to each category's
    ''' totals and to the overall totals. The overall totals are reset here, but the per-category
    ''' totals keep adding up across calls.
    ''' </summary>
    Private Sub GetZoukaPrice(ByRef TargetKamoku As Integer, ByRef kyoten As stKyotenKeiriKubun)

        Dim strFilter As String
        Dim i As Integer
        Dim KeiriNo As Integer
        Dim KeiriKubun As stKeiriKubun
        Dim KeiriShisanKingaku As stKeiriShisanKingaku

        '-------------------------
        '増加価額（増加資産)取得
        '固定資産データがある場合
        '-------------------------
        ShisanKingaku.ZoukaGaku = 0
        ShisanKingaku.ZoukaGaku_Hojokin = 0

        strFilter = ""
        ' The filter ORs one subject-and-category pair per category of the site. With no
        ' categories it stays empty, which in ADO clears the filter, so every record is read.
        For i = 0 To kyoten.KeiriKubun.Count - 1
            KeiriKubun = DirectCast(kyoten.KeiriKubun.Item(i), stKeiriKubun)

            If i = 0 Then
                strFilter = "(式Code = " & TargetKamoku.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"
            Else
                strFilter = strFilter & " OR (式Code = " & TargetKamoku.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"

            End If

        Next i

        '// フィルター設定
        RS_3.Filter = strFilter

        ' Setting Filter moves ADO to the first matching record, so no MoveFirst is needed before
        ' this loop.
        Do Until RS_3.EOF
            '// 経理区分No取得
            KeiriNo = GetKeiriKubunNo(CInt(RS_3.Fields("経理区分").Value))
            ' A category not yet in the list gets a new entry with its ID and name. That entry is
            ' appended only after its amounts are added.
            If KeiriNo >= 0 Then
                KeiriShisanKingaku = DirectCast(KeiriShisanKingakuList(KeiriNo), stKeiriShisanKingaku)
            Else
                KeiriShisanKingaku = New stKeiriShisanKingaku
                KeiriShisanKingaku.KeiriID = CInt(RS_3.Fields("経理区分").Value)
                KeiriShisanKingaku.KeiriName = RS_3.Fields("経理区分名").Value.ToString()
            End If

            KeiriShisanKingaku.Shisan.ZoukaGaku = KeiriShisanKingaku.Shisan.ZoukaGaku + CDec(RS_3.Fields("取得価額の合計").Value)
            KeiriShisanKingaku.Shisan.ZoukaGaku_Hojokin = KeiriShisanKingaku.Shisan.ZoukaGaku_Hojokin + CDec(RS_3.Fields("取得補助金額の合計").Value)

            ' Storing the entry back at its index keeps the list holding the updated amounts.
            If KeiriNo >= 0 Then
                KeiriShisanKingakuList.Item(KeiriNo) = KeiriShisanKingaku
            Else
                KeiriShisanKingakuList.Add(KeiriShisanKingaku)
            End If

            ' Every record adds to both its category and the overall total, so the category totals
            ' add up to the overall one.
            ShisanKingaku.ZoukaGaku = ShisanKingaku.ZoukaGaku + CDec(RS_3.Fields("取得価額の合計").Value)
            ShisanKingaku.ZoukaGaku_Hojokin = ShisanKingaku.ZoukaGaku_Hojokin + CDec(RS_3.Fields("取得補助金額の合計").Value)
            RS_3.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Adds disposals to each category's totals and to the overall totals. The amount added is the
    ''' remaining book value after this year's depreciation.
    ''' </summary>
    Private Sub GetGenPrice(ByRef TargetKamoku As Integer, ByRef kyoten As stKyotenKeiriKubun)

        Dim strFilter As String
        Dim i As Integer
        Dim KeiriNo As Integer
        Dim KeiriKubun As stKeiriKubun
        Dim KeiriShisanKingaku As stKeiriShisanKingaku

        '-------------------------
        '減少価額（減少資産)取得
        '固定資産データがある場合
        '-------------------------
        ShisanKingaku.GensyouGaku = 0
        ShisanKingaku.GensyouGaku_Hojokin = 0

        strFilter = ""
        For i = 0 To kyoten.KeiriKubun.Count - 1
            KeiriKubun = DirectCast(kyoten.KeiriKubun.Item(i), stKeiriKubun)

            If i = 0 Then
                strFilter = "(式Code = " & TargetKamoku.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"
            Else
                strFilter = strFilter & " OR (式Code = " & TargetKamoku.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"

            End If

        Next i

        '// フィルター設定
        RS_4.Filter = strFilter

        Do Until RS_4.EOF
            '// 経理区分No取得
            KeiriNo = GetKeiriKubunNo(CInt(RS_4.Fields("経理区分").Value))
            If KeiriNo >= 0 Then
                KeiriShisanKingaku = DirectCast(KeiriShisanKingakuList(KeiriNo), stKeiriShisanKingaku)
            Else
                KeiriShisanKingaku = New stKeiriShisanKingaku
                KeiriShisanKingaku.KeiriID = CInt(RS_4.Fields("経理区分").Value)
                KeiriShisanKingaku.KeiriName = RS_4.Fields("経理区分名").Value.ToString()
            End If

            ' An asset acquired between HeadDate and LastDate inclusive, with no opening balance,
            ' is valued at this year's acquisition cost. Any other asset is valued at its opening
            ' balance. Example: bought this year for 1,000,000 and depreciated 100,000 gives
            ' 900,000. An opening balance of 600,000 less 50,000 gives 550,000.
            If CDate(RS_4.Fields("取得年月日").Value) >= HeadDate And CDate(RS_4.Fields("取得年月日").Value) <= LastDate And CDec(RS_4.Fields("期首残高").Value) = 0 Then
                KeiriShisanKingaku.Shisan.GensyouGaku = KeiriShisanKingaku.Shisan.GensyouGaku + (CDec(RS_4.Fields("当期取得価額").Value) - CDec(RS_4.Fields("当期償却費").Value))
            Else
                KeiriShisanKingaku.Shisan.GensyouGaku = KeiriShisanKingaku.Shisan.GensyouGaku + (CDec(RS_4.Fields("期首残高").Value) - CDec(RS_4.Fields("当期償却費").Value))
            End If
            KeiriShisanKingaku.Shisan.ToukiSyoukyakuGensyouGaku = KeiriShisanKingaku.Shisan.ToukiSyoukyakuGensyouGaku + CDec(RS_4.Fields("当期償却費").Value)

            ' The subsidy uses its own opening balance, so it can take the other branch from the
            ' asset itself.
            If CDate(RS_4.Fields("取得年月日").Value) >= HeadDate And CDate(RS_4.Fields("取得年月日").Value) <= LastDate And CDec(RS_4.Fields("補助金期首残").Value) = 0 Then
                KeiriShisanKingaku.Shisan.GensyouGaku_Hojokin = KeiriShisanKingaku.Shisan.GensyouGaku_Hojokin + (CDec(RS_4.Fields("当期取得金額_補助金").Value) - CDec(RS_4.Fields("補助金当期償却費").Value))
            Else
                KeiriShisanKingaku.Shisan.GensyouGaku_Hojokin = KeiriShisanKingaku.Shisan.GensyouGaku_Hojokin + (CDec(RS_4.Fields("補助金期首残").Value) - CDec(RS_4.Fields("補助金当期償却費").Value))
            End If
            KeiriShisanKingaku.Shisan.ToukiSyoukyakuGensyouGaku_Hojokin = KeiriShisanKingaku.Shisan.ToukiSyoukyakuGensyouGaku_Hojokin + CDec(RS_4.Fields("補助金当期償却費").Value)

            If KeiriNo >= 0 Then
                KeiriShisanKingakuList.Item(KeiriNo) = KeiriShisanKingaku
            Else
                KeiriShisanKingakuList.Add(KeiriShisanKingaku)
            End If
            '// 全体

            If CDate(RS_4.Fields("取得年月日").Value) >= HeadDate And CDate(RS_4.Fields("取得年月日").Value) <= LastDate And CDec(RS_4.Fields("期首残高").Value) = 0 Then
                ' The overall total repeats the category test above. Both tests must stay the
                ' same.
                ShisanKingaku.GensyouGaku = ShisanKingaku.GensyouGaku + (CDec(RS_4.Fields("当期取得価額").Value) - CDec(RS_4.Fields("当期償却費").Value))
            Else
                ShisanKingaku.GensyouGaku = ShisanKingaku.GensyouGaku + (CDec(RS_4.Fields("期首残高").Value) - CDec(RS_4.Fields("当期償却費").Value))
            End If

            If CDate(RS_4.Fields("取得年月日").Value) >= HeadDate And CDate(RS_4.Fields("取得年月日").Value) <= LastDate And CDec(RS_4.Fields("補助金期首残").Value) = 0 Then
                ShisanKingaku.GensyouGaku_Hojokin = ShisanKingaku.GensyouGaku_Hojokin + (CDec(RS_4.Fields("当期取得金額_補助金").Value) - CDec(RS_4.Fields("補助金当期償却費").Value))
            Else
                ShisanKingaku.GensyouGaku_Hojokin = ShisanKingaku.GensyouGaku_Hojokin + (CDec(RS_4.Fields("補助金期首残").Value) - CDec(RS_4.Fields("補助金当期償却費").Value))
            End If

            ShisanKingaku.ToukiSyoukyakuGensyouGaku = ShisanKingaku.ToukiSyoukyakuGensyouGaku + CDec(RS_4.Fields("当期償却費").Value)
            ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin = ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin + CDec(RS_4.Fields("補助金当期償却費").Value)

            RS_4.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Adds corrected acquisitions of this year to each category and to the overall totals. It uses
    ''' the same filter and list handling as the acquisitions.
    ''' </summary>
    Private Sub GetTouSyutokuGenPrice(ByRef TargetKamoku As Integer, ByRef kyoten As stKyotenKeiriKubun)

        Dim strFilter As String
        Dim i As Integer
        Dim KeiriNo As Integer
        Dim KeiriKubun As stKeiriKubun
        Dim KeiriShisanKingaku As stKeiriShisanKingaku

        '-------------
        '当期取得分
        '-------------
        ShisanKingaku.ToukiSyutokuGensyouGaku = 0
        ShisanKingaku.ToukiSyutokuGensyouGaku_Hojokin = 0

        strFilter = ""
        For i = 0 To kyoten.KeiriKubun.Count - 1
            KeiriKubun = DirectCast(kyoten.KeiriKubun.Item(i), stKeiriKubun)

            If i = 0 Then
                strFilter = "(式Code = " & TargetKamoku.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"
            Else
                strFilter = strFilter & " OR (式Code = " & TargetKamoku.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"

            End If

        Next i

        '// フィルター設定
        RS_5.Filter = strFilter

        Do Until RS_5.EOF
            '// 経理区分No取得
            KeiriNo = GetKeiriKubunNo(CInt(RS_5.Fields("経理区分").Value))
            If KeiriNo >= 0 Then
                KeiriShisanKingaku = DirectCast(KeiriShisanKingakuList(KeiriNo), stKeiriShisanKingaku)
            Else
                KeiriShisanKingaku = New stKeiriShisanKingaku
                KeiriShisanKingaku.KeiriID = CInt(RS_5.Fields("経理区分").Value)
                KeiriShisanKingaku.KeiriName = RS_5.Fields("経理区分名").Value.ToString()
            End If

            KeiriShisanKingaku.Shisan.ToukiSyutokuGensyouGaku = KeiriShisanKingaku.Shisan.ToukiSyutokuGensyouGaku _
            + CDec(RS_5.Fields("取得価額の合計").Value)
            KeiriShisanKingaku.Shisan.ToukiSyutokuGensyouGaku_Hojokin = KeiriShisanKingaku.Shisan.ToukiSyutokuGensyouGaku_Hojokin _
             + CDec(RS_5.Fields("取得補助金額の合計").Value)


            If KeiriNo >= 0 Then
                KeiriShisanKingakuList.Item(KeiriNo) = KeiriShisanKingaku
            Else
                KeiriShisanKingakuList.Add(KeiriShisanKingaku)
            End If

            '// 全体
            '// <<2008/03/05 追加>> 更正用追加データを使用するように
            ShisanKingaku.ToukiSyutokuGensyouGaku = ShisanKingaku.ToukiSyutokuGensyouGaku _
            + CDec(RS_5.Fields("取得価額の合計").Value)
            ShisanKingaku.ToukiSyutokuGensyouGaku_Hojokin = ShisanKingaku.ToukiSyutokuGensyouGaku_Hojokin _
             + CDec(RS_5.Fields("取得補助金額の合計").Value)

            RS_5.MoveNext()
        Loop

    End Sub


End Class

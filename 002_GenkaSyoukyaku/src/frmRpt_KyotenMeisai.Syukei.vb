' Adds up fixed-asset amounts for this report form, per accounting category and overall. Each
' routine narrows a recordset to rows whose 式Code equals the given code and whose 経理区分 is one of
' the location's categories, by OR-ing one clause per category into the ADO Filter. Each row's
' amounts go both into its category's entry in KeiriShisanKingakuList and into the form-level
' ShisanKingaku. Increases come from RS_3, decreases from RS_4, in-period acquisitions from RS_5,
' and opening balances and depreciation from a query GetKisyuZan runs itself. HeadDate and
' LastDate bound the period for the date tests, and SumShisanVariable adds whole stKingaku values
' field by field.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmRpt_KyotenMeisai
    Inherits System.Windows.Forms.Form

    '// 指定した会社の資産テーブル用レコードセット
    '// 指定した会社の増加・減少資産テーブル用レコードセット
    '// 指定した会社の更正資産テーブル用レコードセット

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
        ' Only the overall totals are reset here; category entries already in
        ' KeiriShisanKingakuList keep their values, and this routine adds onto them.
        ShisanKingaku.ZoukaGaku_Hojokin = 0

        ' With subject 10 and categories 1 and 3, the loop builds "(式Code = 10 AND 経理区分 = 1) OR
        ' (式Code = 10 AND 経理区分 = 3)".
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
        RS_3.Filter = strFilter

        ' Setting Filter moves the ADO cursor to the first matching record, so the loop starts at
        ' the top of the filtered set without an explicit MoveFirst.
        Do Until RS_3.EOF
            '// 経理区分No取得
            KeiriNo = GetKeiriKubunNo(CInt(RS_3.Fields("経理区分").Value))
            ' A non-negative KeiriNo is the category's position in KeiriShisanKingakuList;
            ' otherwise a new entry is built from the row's category ID and name and appended
            ' after the amounts are added.
            If KeiriNo >= 0 Then
                KeiriShisanKingaku = DirectCast(KeiriShisanKingakuList(KeiriNo), stKeiriShisanKingaku)
            Else
                KeiriShisanKingaku = New stKeiriShisanKingaku
                KeiriShisanKingaku.KeiriID = CInt(RS_3.Fields("経理区分").Value)
                KeiriShisanKingaku.KeiriName = RS_3.Fields("経理区分名").Value.ToString()
            End If

            KeiriShisanKingaku.Shisan.ZoukaGaku = KeiriShisanKingaku.Shisan.ZoukaGaku + CDec(RS_3.Fields("取得価額の合計").Value)
            KeiriShisanKingaku.Shisan.ZoukaGaku_Hojokin = KeiriShisanKingaku.Shisan.ZoukaGaku_Hojokin + CDec(RS_3.Fields("取得補助金額の合計").Value)

            If KeiriNo >= 0 Then
                ' The entry is taken out of the list, changed and stored back at the same index,
                ' so the list holds the updated amounts.
                KeiriShisanKingakuList.Item(KeiriNo) = KeiriShisanKingaku
            Else
                KeiriShisanKingakuList.Add(KeiriShisanKingaku)
            End If

            ' The same row amounts also go into the overall totals, so ShisanKingaku equals the
            ' sum over the categories this filter matched.
            ShisanKingaku.ZoukaGaku = ShisanKingaku.ZoukaGaku + CDec(RS_3.Fields("取得価額の合計").Value)
            ShisanKingaku.ZoukaGaku_Hojokin = ShisanKingaku.ZoukaGaku_Hojokin + CDec(RS_3.Fields("取得補助金額の合計").Value)
            RS_3.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Accumulates the book value leaving the books through disposals for one subject, from RS_4,
    ''' into each category's decrease totals and the overall ones, along with this period's
    ''' depreciation on those assets.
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
        ' Only the decrease amounts are reset; ToukiSyoukyakuGensyouGaku and its subsidy
        ' counterpart keep accumulating onto their current values.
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

            ' An asset acquired inside the period with no opening balance uses its acquisition
            ' cost as the base; any other asset uses its opening balance. For example, cost
            ' 1,000,000 and depreciation 200,000 add 800,000, while opening balance 500,000 and
            ' depreciation 50,000 add 450,000.
            If CDate(RS_4.Fields("取得年月日").Value) >= HeadDate And CDate(RS_4.Fields("取得年月日").Value) <= LastDate And CDec(RS_4.Fields("期首残高").Value) = 0 Then
                KeiriShisanKingaku.Shisan.GensyouGaku = KeiriShisanKingaku.Shisan.GensyouGaku + (CDec(RS_4.Fields("当期取得価額").Value) - CDec(RS_4.Fields("当期償却費").Value))
            Else
                KeiriShisanKingaku.Shisan.GensyouGaku = KeiriShisanKingaku.Shisan.GensyouGaku + (CDec(RS_4.Fields("期首残高").Value) - CDec(RS_4.Fields("当期償却費").Value))
            End If
            ' Depreciation of the disposed asset is kept separately, so the decrease amount above
            ' already has it subtracted.
            KeiriShisanKingaku.Shisan.ToukiSyoukyakuGensyouGaku = KeiriShisanKingaku.Shisan.ToukiSyoukyakuGensyouGaku + CDec(RS_4.Fields("当期償却費").Value)

            ' The subsidy part follows the same rule, using the subsidy opening balance, this
            ' period's subsidy acquisition and subsidy depreciation.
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
                ' The overall totals repeat the same conditions and formulas as the category
                ' totals, so both sides stay consistent row by row.
                ShisanKingaku.GensyouGaku = ShisanKingaku.GensyouGaku + (CDec(RS_4.Fields("当期取得価額").Value) - CDec(RS_4.Fields("当期償却費").Value))
            Else
                ShisanKingaku.GensyouGaku = ShisanKingaku.GensyouGaku + (CDec(RS_4.Fields("期首残高").Value) - CDec(RS_4.Fields("当期償却費").Value))
            End If

            If CDate(RS_4.Fields("取得年月日").Value) >= HeadDate And CDate(RS_4.Fields("取得年月日").Value) <= LastDate And CDec(RS_4.Fields("補助金期首残").Value) = 0 Then
                ShisanKingaku.GensyouGaku_Hojokin = ShisanKingaku.GensyouGaku_Hojokin + (CDec(RS_4.Fields("当期取得金額_補助金").Value) - CDec(RS_4.Fields("補助金当期償却費").Value))
            Else
                ShisanKingaku.GensyouGaku_Hojokin = ShisanKingaku.GensyouGaku_Hojokin + (CDec(RS_4.Fields("補助金期首残").Value) - CDec(RS_4.Fields("補助金当期償却費").Value))
            End If

            ' These two overall sums are added without being reset at the top of the routine.
            ShisanKingaku.ToukiSyoukyakuGensyouGaku = ShisanKingaku.ToukiSyoukyakuGensyouGaku + CDec(RS_4.Fields("当期償却費").Value)
            ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin = ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin + CDec(RS_4.Fields("補助金当期償却費").Value)

            RS_4.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Sums RS_5's acquisition cost and subsidy totals into ToukiSyutokuGensyouGaku for each
    ''' matched category and overall; only the overall pair is reset first.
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

            ' RS_5 supplies pre-summed values per row, so each row is added as is, with no date
            ' test.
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

    ''' <summary>
    ''' Adds the opening balances of the subject's assets acquired before HeadDate, and this year's and
    ''' the earlier accumulated depreciation of the assets still held, to each category's totals and to
    ''' the overall totals. Assets disposed within the period count in the opening balance only.
    ''' </summary>
    Private Sub GetKisyuZan(ByVal KubunCode As Integer, ByRef Syukei As stKyotenKeiriKubun)

        Dim strFilter As String
        Dim i As Integer
        Dim KeiriNo As Integer
        Dim KeiriKubun As stKeiriKubun
        Dim KeiriShisanKingaku As stKeiriShisanKingaku
        Dim SQL As New System.Text.StringBuilder
        Dim rs As New ADODB.Recordset

        SQL.AppendLine("SELECT")
        ' The column the filter matches is the subject code when 区分 is 1 and the aggregation
        ' target code otherwise, so one filter covers both kinds of subject.
        SQL.AppendLine("  IIF(区分 = 1, 科目コード, 集計先コード) AS 式Code,")
        SQL.AppendLine("  M_資産.経理区分,")
        SQL.AppendLine("  M_区分.区分名 AS 経理区分名,")
        SQL.AppendLine("  M_資産.取得年月日,")
        SQL.AppendLine("  M_資産.除売済み,")
        SQL.AppendLine("  M_増減履歴.減少処理日,")
        SQL.AppendLine("  M_資産.期首残高,")
        SQL.AppendLine("  M_資産.補助金期首残,")
        SQL.AppendLine("  M_資産.当期償却費,")
        SQL.AppendLine("  M_資産.補助金当期償却費,")
        SQL.AppendLine("  M_資産.減価償却費,")
        SQL.AppendLine("  M_資産.補助金償却費")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  ((M_資産")
        SQL.AppendLine("  INNER JOIN M_科目 ON M_資産.科目コード = M_科目.Code)")
        SQL.AppendLine("  INNER JOIN M_区分 ON M_資産.経理区分 = M_区分.Code)")
        ' The LEFT JOIN keeps assets with no history row; their 減少処理日 comes back as Null, which
        ' the date test in the loop has to allow for.
        SQL.AppendLine("  LEFT JOIN " & ZOUGEN_RIREKI_BY_ASSET & " ON M_資産.Code = M_増減履歴.資産コード")
        ' The recordset is read once, front to back, and only read, so a forward-only, read-only
        ' cursor is enough.
        rs.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        strFilter = ""
        For i = 0 To Syukei.KeiriKubun.Count - 1
            KeiriKubun = DirectCast(Syukei.KeiriKubun.Item(i), stKeiriKubun)

            If i = 0 Then
                strFilter = "(式Code = " & KubunCode.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"
            Else
                strFilter = strFilter & " OR (式Code = " & KubunCode.ToString & " AND 経理区分 = " & KeiriKubun.KeiriID.ToString & ")"
            End If
        Next i

        ' Close runs in Finally, so an exception raised while adding amounts still releases the
        ' recordset this routine opened.
        Try
            '// フィルター設定
            rs.Filter = strFilter

            Do Until rs.EOF
                ' An asset counts if it is still held, or if it was disposed and its disposal date
                ' falls inside the period. IsDate checks the Null from the LEFT JOIN before CDate,
                ' and AndAlso skips CDate when it fails.
                Dim Jyobai As Boolean = CBool(rs.Fields("除売済み").Value)
                '期中に除売却した資産と保有中の資産
                If Not Jyobai OrElse (IsDate(rs.Fields("減少処理日").Value) AndAlso CDate(rs.Fields("減少処理日").Value) >= HeadDate AndAlso CDate(rs.Fields("減少処理日").Value) <= LastDate) Then
                    KeiriNo = GetKeiriKubunNo(CInt(rs.Fields("経理区分").Value))
                    If KeiriNo >= 0 Then
                        KeiriShisanKingaku = DirectCast(KeiriShisanKingakuList(KeiriNo), stKeiriShisanKingaku)
                    Else
                        KeiriShisanKingaku = New stKeiriShisanKingaku
                        KeiriShisanKingaku.KeiriID = CInt(rs.Fields("経理区分").Value)
                        KeiriShisanKingaku.KeiriName = rs.Fields("経理区分名").Value.ToString()
                    End If

                    AddKisyuZan(KeiriShisanKingaku.Shisan, rs, Jyobai)
                    ' The overall ShisanKingaku is not reset here, so these amounts add onto what
                    ' it already holds.
                    AddKisyuZan(ShisanKingaku, rs, Jyobai)

                    If KeiriNo >= 0 Then
                        KeiriShisanKingakuList.Item(KeiriNo) = KeiriShisanKingaku
                    Else
                        KeiriShisanKingakuList.Add(KeiriShisanKingaku)
                    End If
                End If
                rs.MoveNext()
            Loop
        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Kingaku is ByRef, so the caller's structure, either a category's Shisan or the overall
    ''' totals, receives the additions directly.
    ''' </summary>
    Private Sub AddKisyuZan(ByRef Kingaku As stKingaku, ByVal rs As ADODB.Recordset, ByVal Jyobai As Boolean)
        ' The helper reads a field and returns 0 for a database Null, so an asset without a
        ' balance adds nothing rather than throwing.
        Dim Value As Func(Of String, Decimal) = Function(name) If(IsDBNull(rs.Fields(name).Value), 0D, CDec(rs.Fields(name).Value))

        '期首帳簿価額は期首より前に取得した資産
        If CDate(rs.Fields("取得年月日").Value) < HeadDate Then
            ' An asset acquired before HeadDate adds its opening balance; one acquired on or after
            ' HeadDate adds none, since it had no book value at the start.
            Kingaku.KisyuChouboGaku += Value("期首残高")
            Kingaku.KisyuChouboGaku_Hojokin += Value("補助金期首残")
        End If
        '除売却した資産の当期償却額は減少額の側で集計する
        If Not Jyobai Then
            ' For a held asset, this period's and the accumulated depreciation are added; for
            ' example, a disposed asset acquired before HeadDate contributes only its opening
            ' balance.
            Kingaku.ToukiSyoukyakuGaku += Value("当期償却費")
            Kingaku.ToukiSyoukyakuGaku_Hojokin += Value("補助金当期償却費")
            Kingaku.GenkaSyoukyakuGaku += Value("減価償却費")
            Kingaku.GenkaSyoukyakuGaku_Hojokin += Value("補助金償却費")
        End If
    End Sub

    ''' <summary>
    ''' Adds up every amount of the given totals, field by field.
    ''' </summary>
    Private Function SumShisanVariable(ByVal ParamArray Kingaku() As stKingaku) As stKingaku
        ' Sum is held as a ValueType, so the new stKingaku stays boxed in one object;
        ' FieldInfo.SetValue then changes that box instead of a discarded copy.
        Dim Sum As ValueType = New stKingaku

        ' Every public instance field is treated as an amount and converted with CDec, so each
        ' field must hold a value convertible to Decimal.
        For Each Field As Reflection.FieldInfo In GetType(stKingaku).GetFields()
            Dim Total As Decimal = 0
            For Each k As stKingaku In Kingaku
                Total += CDec(Field.GetValue(k))
            Next
            ' For example, ZoukaGaku of 100 and 50 in two arguments gives 150; with no arguments
            ' every field stays 0.
            Field.SetValue(Sum, Total)
        Next

        ' Unboxing returns the totals as a plain stKingaku.
        Return DirectCast(Sum, stKingaku)
    End Function

End Class

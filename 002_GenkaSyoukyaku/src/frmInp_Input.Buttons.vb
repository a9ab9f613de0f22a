' Handles the asset entry form's register, close, cancel and delete buttons, reading and writing
' the M_科目 and M_資産 tables through the ADODB connection DB. Registration checks each field in a
' fixed order and stops at the first failure, showing a message and selecting the faulty control.
' It then inserts a new M_資産 row or updates the existing one, depending on OpenMode. InputError is
' set when registration starts and is cleared only after a complete save, so the close handler can
' call registration and then tell whether it worked. InitData holds a snapshot of all control text
' taken with GetControlText. Close and cancel compare against it to find unsaved edits, and save
' and cancel take a new snapshot.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmInp_Input
    Inherits System.Windows.Forms.Form

    ' 登録ボタン
    Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click

        ' エラーフラグ
        InputError = True

        ' 入力チェック
        ' 資産コード
        If Not IsNumeric(txtNumber.Text) Then
            ' Each check ends the handler at the first failure, so the user only sees one error at
            ' a time. Checks further down may assume that the fields tested above hold numeric
            ' text.
            MsgBox("資産コードの値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtNumber
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If

        ' 科目コード
        If Not IsNumeric(Trim(txtKamokuCode.Text)) Then
            MsgBox("科目コードの値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtKamokuCode
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If

        ' 科目コード存在チェック
        Dim sSql As New System.Text.StringBuilder
        sSql.AppendLine("SELECT")
        sSql.AppendLine("  *")
        sSql.AppendLine("FROM")
        sSql.AppendLine("  M_科目")
        sSql.AppendLine("WHERE")
        ' The trimmed code text is placed directly into the WHERE clause as a numeric literal. The
        ' only thing tested is whether any matching row exists.
        sSql.AppendLine("  Code = " & txtKamokuCode.Text.Trim)
        Dim M_科目 As New Recordset
        M_科目.Open(sSql.ToString, DB, CursorTypeEnum.adOpenForwardOnly)
        ' Finally also runs when Exit Sub leaves from inside the Try, so the recordset is closed
        ' whether or not the code was found.
        Try
            If M_科目.EOF Then
                MsgBox("指定された科目コードが見つかりませんでした。", MsgBoxStyle.Critical, "資産登録")
                ' エラー個所を選択(全選択)
                With txtKamokuCode
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            End If
        Finally
            M_科目.Close()
            M_科目 = Nothing
        End Try

        ' 経理区分
        If cmbKeirikubun.SelectedIndex = -1 Then
            MsgBox("経理区分を指定してください。", MsgBoxStyle.Critical, "資産登録")
            cmbKeirikubun.Focus()
            Exit Sub
        End If

        ' 名称
        If Trim(txtName.Text) = "" Then
            MsgBox("名称を入力してください。", MsgBoxStyle.Critical, "資産登録")
            txtName.Focus()
            Exit Sub
        End If

        ' 取得年月日
        Dim dtGetDate As Date
        Dim dtLimitDate As Date
        Try
            ' Any conversion failure here, including one while building the limit date below,
            ' jumps to the Catch and is reported as a bad acquisition date.
            dtGetDate = CDate(Support.Format(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text, _
             "yyyy/MM/dd"))
            ' The limit is one year after OperateYear/EndMonth/EndDay, which is the end of the
            ' processing year. For example, year Y, month 3 and day 31 give a limit of Y+1/3/31. A
            ' date even one day later makes DateDiff return -1 and is rejected. This value is used
            ' again for bIsThisYear further down.
            dtLimitDate = DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay))
            If DateDiff(DateInterval.Day, dtGetDate, dtLimitDate) < 0 Then
                MsgBox("取得年月日が処理年度をこえています。", MsgBoxStyle.Critical, "資産登録")
                ' エラー個所を選択(全選択)
                With txtYear
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            End If
        Catch
            MsgBox("取得年月日が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtYear
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End Try

        ' 供用開始日
        Dim dtUseDay As Date?
        ' The start-of-use date is optional. It is parsed only when at least one of its three
        ' boxes has text. Otherwise dtUseDay stays without a value, and the column is later stored
        ' as DBNull.
        If Not (txtKyouyouYear.Text.Trim = "" AndAlso _
            txtKyouyouMonth.Text.Trim = "" AndAlso _
            txtKyouyouDay.Text.Trim = "") Then
            Try
                dtUseDay = CDate(Support.Format(txtKyouyouYear.Text & "/" & _
                    txtKyouyouMonth.Text & "/" & txtKyouyouDay.Text, _
                    "yyyy/mm/dd"))
                ' The same limit as for the acquisition date is recomputed here, so both dates
                ' must fall on or before the end of the processing year.
                dtLimitDate = DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay))
                If DateDiff(DateInterval.Day, dtUseDay.Value, dtLimitDate) < 0 Then
                    MsgBox("供用開始日が処理年度をこえています。", MsgBoxStyle.Critical, "資産登録")
                    ' エラー個所を選択(全選択)
                    With txtKyouyouYear
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                    Exit Sub
                End If
                ' A start-of-use date earlier than the acquisition date is rejected. A date equal
                ' to it passes.
                If dtGetDate > dtUseDay Then
                    MsgBox("供用開始日は取得年月日以降で設定してください。", _
                     MsgBoxStyle.Critical, "資産登録")
                    ' エラー個所を選択(全選択)
                    With txtKyouyouYear
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("供用開始日が不正です。", MsgBoxStyle.Critical, "資産登録")
                ' エラー個所を選択(全選択)
                With txtKyouyouYear
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            End Try
        End If

        ' 分類
        If cmbType.SelectedIndex = -1 Then
            MsgBox("分類を指定してください。", MsgBoxStyle.Critical, "資産登録")
            cmbType.Focus()
            Exit Sub
        End If

        ' 数量
        If Not IsNumeric(Trim(txtQty.Text)) Then
            MsgBox("数量の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtQty
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If
        ' After the numeric check, any value of zero or below is rejected. Any positive number
        ' passes.
        If CDbl(Trim(txtQty.Text)) <= 0 Then
            MsgBox("数量の値が不正です。1以上の数値を入力してください。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtQty
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If
        '平成19年度税制改正対応

        ' 取得価額
        If Not IsNumeric(txtGetPrice.Text) Then
            MsgBox("取得価額の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtGetPrice
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If
        ' 減価償却の場合、晩期価額10万円未満のものは、警告を出す
        If CDec(txtGetPrice.Text) < 100000 And GetItemData(cmbType, cmbType.SelectedIndex) = 1 Then
            ' 取得価額が10万円未満です。減価償却の処理をお仕倍化？
            If MsgBox("減価償却の対象金額は10万円以上です。この資産の減価償却を行います" & _
             "か？", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "資産登録") = MsgBoxResult.No Then
                ' エラー個所を選択(全選択)
                With txtGetPrice
                    ' Reached only when the acquisition price is below 100,000 and the type's item
                    ' value is 1, and the user answered No to the warning. Answering Yes lets the
                    ' checks continue with the low price.
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            End If
        End If

        ' うち国庫補助金等の額
        If Not IsNumeric(txtSupport.Text) Then
            MsgBox("うち国庫補助金等の額の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtSupport
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If

        ' 当期償却償却費
        If Not IsNumeric(txtSyoukyaku.Text) Then
            MsgBox("当期償却価額の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtSyoukyaku
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If

        ' 当期償却価額うち補助金
        If Not IsNumeric(txtHojyoSyoukyaku.Text) Then
            MsgBox("当期償却価額うち補助金の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            ' エラー個所を選択(全選択)
            With txtHojyoSyoukyaku
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If

        ' 期首残高チェック
        If Not IsNumeric(txtKisyuZan.Text) Then
            MsgBox("期首残高の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            With txtKisyuZan
                ' The message is shown and the save stops even if the box is disabled. The box is
                ' only selected and focused when it is enabled.
                If .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        ' 期首残高は取得価格を超えられない
        If CDec(txtGetPrice.Text) < CDec(txtKisyuZan.Text) Then
            ' The opening balance may not be larger than the acquisition price. A price of 500,000
            ' with an opening balance of 600,000 is rejected, while an equal value passes.
            MsgBox("期首残高の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            With txtKisyuZan
                If .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End If
            End With
            Exit Sub
        End If

        ' 補助金の期首残高をチェック
        If CDec(txtSupport.Text) < CDec(txtHojyoKisyuZan.Text) Then
            ' The same rule applies to the subsidy part: its opening balance may not exceed the
            ' subsidy amount.
            MsgBox("補助金の期首残高の値が不正です。", MsgBoxStyle.Critical, "資産登録")
            With txtHojyoKisyuZan
                If .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End If
            End With
            Exit Sub
        End If


        ' A residual-rate choice is required for every type except item value 2. The depreciation
        ' checks further down are skipped for item value 2 as well.
        If GetItemData(cmbType, cmbType.SelectedIndex) <> 2 Then
            ' 残存割合
            If cmbRestRate.SelectedIndex < 0 Then
                MsgBox("残存割合を指定してください。", MsgBoxStyle.Critical, "資産登録")
                cmbRestRate.Focus()
                Exit Sub
            End If
        End If

        ' 資産の種類が変更されていた場合、警告を出す
        If ChangeType = 1 Then
            ' ChangeType is tested against 1 only. On No, the handler returns with InputError
            ' still set.
            If MsgBox("資産の種類が変更されています。登録を続行しますか？", _
             MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
             Text) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim decGetPrice As Decimal
        ' The acquisition price was checked as numeric above, so CDec here and the calculations
        ' below work from a known number.
        decGetPrice = CDec(txtGetPrice.Text)
        If GetItemData(cmbType, cmbType.SelectedIndex) <> 2 Then
            ' 実際に適用する残存割合（少数値）を割り出す
            Dim dblRestPrice As Double
            ' For a price of 1,000,000: case 1 gives 100,000, case 2 gives 50,000, case 3 gives 0,
            ' and case 4 gives a memo value of 1. Any other item value leaves 0.
            Select Case GetItemData(cmbRestRate, cmbRestRate.SelectedIndex)
                Case 1
                    '10%
                    dblRestPrice = CDbl(decGetPrice) * 0.1
                Case 2
                    '5%
                    dblRestPrice = CDbl(decGetPrice) * 0.05
                Case 3
                    '0%
                    dblRestPrice = 0
                Case 4
                    ' 備忘価額
                    dblRestPrice = 1
            End Select

            ' 丸め区分（切り捨て）
            If Calc.Round = 0 Then
                ' Calc.Round picks how the residual amount is rounded: 0 rounds down, 1 rounds up,
                ' and any other value leaves it unrounded. A 5% residual on 333,333 is 16,666.65,
                ' which becomes 16,666 with value 0 and 16,667 with value 1.
                dblRestPrice = RoundDown(dblRestPrice, 0)
                ' 丸め区分（切り上げ）
            ElseIf Calc.Round = 1 Then
                dblRestPrice = RoundUp(dblRestPrice, 0)
            End If

            ' This runs only when both the opening balance and the current-period depreciation are
            ' nonzero. Example: a residual of 100,000, an opening balance of 150,000 and a current
            ' depreciation of 60,000 leave 90,000, which is below the residual. That is rejected
            ' when OperateYear is before 2007 and accepted from 2007 on.
            If CDec(txtKisyuZan.Text) <> 0 And CDec(txtSyoukyaku.Text) <> 0 Then
                If dblRestPrice > CDec(txtKisyuZan.Text) - CDec(txtSyoukyaku.Text) Then
                    If OperateYear < 2007 Then
                        MsgBox("当期償却価額の値が不正です。残存価額を超える設定です。", _
                         MsgBoxStyle.Critical, "資産登録")
                        With txtSyoukyaku
                            If .Enabled Then
                                .SelectionStart = 0
                                .SelectionLength = Len(.Text)
                                .Focus()
                            End If
                        End With
                        Exit Sub
                    End If
                End If
            End If

            ' The current subsidy depreciation may not exceed the subsidy opening balance. An
            ' opening balance of 50,000 with 60,000 gives -10,000 and is rejected. The check is
            ' skipped when either value is zero.
            If CDec(txtHojyoKisyuZan.Text) <> 0 And CDec(txtHojyoSyoukyaku.Text) <> 0 Then
                If (CDec(txtHojyoKisyuZan.Text) - CDec(txtHojyoSyoukyaku.Text)) < 0 Then
                    MsgBox("当期償却補助金額の値が不正です。補助金期首残高を超える設定です。", _
                     MsgBoxStyle.Critical, "資産登録")
                    With txtHojyoSyoukyaku
                        If .Enabled Then
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                            .Focus()
                        End If
                    End With
                    Exit Sub
                End If
            End If
        End If

        ' 償却方法
        '20160210
        If GetItemData(cmbType, cmbType.SelectedIndex) <> 2 Then
            ' The ElseIf chain stops at the first missing or bad value, in this order: method,
            ' useful life, rate label, residual rate.
            If cmbMethod.SelectedIndex = -1 Then
                MsgBox("償却方法を指定してください。", MsgBoxStyle.Critical, "資産登録")
                cmbMethod.Focus()
                Exit Sub

                ' 耐用年数
            ElseIf Not IsNumeric(Trim((txtLife.Text))) Then
                MsgBox("耐用年数の値が不正です。", MsgBoxStyle.Critical, "資産登録")
                ' エラー個所を選択(全選択)
                With txtLife
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            ElseIf CDbl(Trim(txtLife.Text)) < 2 Then
                MsgBox("耐用年数が1年未満です。", MsgBoxStyle.Critical, "資産登録")
                ' エラー個所を選択(全選択)
                With txtLife
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub

                '償却率
            ElseIf Not IsNumeric(lblRate.Text) Or lblRate.Text = "0" Then
                MsgBox("償却率が設定されていません。[基本マスター登録]－[償却率マスター]で確認してください。", MsgBoxStyle.Critical, "資産登録")
                ' エラー個所を選択(全選択)
                With txtLife
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub

                ' 残存額
            ElseIf cmbRestRate.SelectedIndex = -1 Then
                MsgBox("残存割合を指定してください。", MsgBoxStyle.Critical, "資産登録")
                cmbRestRate.Focus()
                Exit Sub
            End If
        End If

        ''' 登録処理

        Dim M_資産 As Recordset
        Dim lMaxPosition As Integer
        If OpenMode = enumOpenMode.AddNew Then
            ' This is used as the display order for a new row. It stays 1 if the query somehow
            ' returns no row.
            lMaxPosition = 1
            ' 表示順番の最大を取得
            sSql = New System.Text.StringBuilder
            sSql.AppendLine("SELECT")
            sSql.AppendLine("  MAX(M_資産.表示順番) AS 表示順番の最大")
            sSql.AppendLine("FROM")
            sSql.AppendLine("  M_資産")
            M_資産 = New Recordset
            M_資産.Open(sSql.ToString, DB, CursorTypeEnum.adOpenForwardOnly)
            Try
                If M_資産.EOF = False Then
                    ' MAX over an empty table returns NULL, which becomes 0 and then 1 after the
                    ' increment. Otherwise the new row goes after the current highest order, so a
                    ' maximum of 7 gives 8.
                    If IsDBNull(M_資産.Fields("表示順番の最大").Value) Then
                        lMaxPosition = 0
                    Else
                        lMaxPosition = M_資産.Fields("表示順番の最大").Value
                    End If
                    lMaxPosition = lMaxPosition + 1
                End If
            Finally
                M_資産.Close()
                M_資産 = Nothing
            End Try
        End If

        ' 取得年月日が今年のものかどうか
        Dim bIsThisYear As Boolean = False
        ' The acquisition falls in the current year when it lies from
        ' OperateYear/HeadMonth/HeadDay through dtLimitDate, with both ends included. This decides
        ' below whether the accumulated depreciation is forced to zero.
        If DateDiff(DateInterval.Day, CDate(OperateYear & "/" & HeadMonth & "/" & HeadDay), _
         dtGetDate) >= 0 And DateDiff(DateInterval.Day, dtGetDate, dtLimitDate) >= 0 Then
            bIsThisYear = True
        End If

        Dim lCodeKey As Integer = CInt(txtNumber.Text)

        ' 資産コード重複チェック
        sSql = New System.Text.StringBuilder
        sSql.AppendLine("SELECT")
        sSql.AppendLine("  *")
        sSql.AppendLine("FROM")
        sSql.AppendLine("  M_資産")
        sSql.AppendLine("WHERE")
        sSql.AppendLine("  Code = " & lCodeKey.ToString)
        M_資産 = New Recordset
        ' One pessimistically locked recordset serves three purposes: the duplicate check in add
        ' mode, the row to overwrite in edit mode, and the target of AddNew when no row matches.
        M_資産.Open(sSql.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
        Try
            If M_資産.EOF = False Then
                ' A row already existing with this code means a duplicate in add mode, or the
                ' record to update in edit mode.
                If OpenMode = enumOpenMode.AddNew Then
                    ' 新規追加モード
                    MsgBox("資産コードが重複しています。", MsgBoxStyle.Critical, "資産登録")
                    ' エラー個所を選択(全選択)
                    With txtNumber
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                    Exit Sub
                ElseIf OpenMode = enumOpenMode.Edit Then
                    ' 上書きモード
                    Try
                        ' In edit mode, Code, display order and unit are not written, so those
                        ' columns keep their stored values.
                        M_資産.Fields("科目コード").Value = txtKamokuCode.Text
                        M_資産.Fields("経理区分").Value = GetItemData(cmbKeirikubun, cmbKeirikubun.SelectedIndex)
                        M_資産.Fields("名称").Value = txtName.Text
                        M_資産.Fields("Memo").Value = Trim(txtMemo.Text)
                        M_資産.Fields("取得年月日").Value = dtGetDate
                        ' When the optional date was left empty, the Date? has no value and IsDate
                        ' returns False for it, so the column is set to DBNull.
                        If IsDate(dtUseDay) Then
                            M_資産.Fields("供用開始日").Value = dtUseDay
                        Else
                            M_資産.Fields("供用開始日").Value = DBNull.Value
                        End If
                        M_資産.Fields("分類").Value = GetItemData(cmbType, cmbType.SelectedIndex)
                        M_資産.Fields("数量").Value = txtQty.Text
                        If GetItemData(cmbType, cmbType.SelectedIndex) <> 2 Then
                            M_資産.Fields("償却方法").Value = GetItemData(cmbMethod, cmbMethod.SelectedIndex)
                            M_資産.Fields("残存割合").Value = GetItemData(cmbRestRate, cmbRestRate.SelectedIndex)
                        Else
                            M_資産.Fields("償却方法").Value = DBNull.Value
                            M_資産.Fields("残存割合").Value = DBNull.Value
                        End If
                        ' 計算方法
                        If _optWay_0.Checked = True Then
                            M_資産.Fields("計算方法").Value = 0
                        ElseIf _optWay_1.Checked = True Then
                            M_資産.Fields("計算方法").Value = 1
                        End If
                        '20160210
                        '平成20年度改正により固定資産は耐用年数等なし
                        If IsNumeric(txtLife.Text) Then
                            ' With Option Strict Off, a life or rate that is not numeric is stored
                            ' as DBNull instead of failing the update.
                            M_資産.Fields("耐用年数").Value = CShort(txtLife.Text)
                        Else
                            M_資産.Fields("耐用年数").Value = DBNull.Value
                        End If
                        If IsNumeric(lblRate.Text) Then
                            M_資産.Fields("償却率").Value = CDbl(lblRate.Text)
                        Else
                            M_資産.Fields("償却率").Value = DBNull.Value
                        End If
                        M_資産.Fields("取得価額").Value = txtGetPrice.Text
                        ' Blank amount boxes are stored as 0. Other text is assigned as it is, and
                        ' the field converts it.
                        M_資産.Fields("取得補助金額").Value = IIf(Trim(txtSupport.Text) = "", 0, txtSupport.Text)
                        M_資産.Fields("期首残高").Value = IIf(Trim(txtKisyuZan.Text) = "", 0, txtKisyuZan.Text)
                        M_資産.Fields("補助金期首残").Value = IIf(Trim(txtHojyoKisyuZan.Text) = "", 0, txtHojyoKisyuZan.Text)
                        M_資産.Fields("当期償却費").Value = IIf(Trim(txtSyoukyaku.Text) = "", 0, txtSyoukyaku.Text)
                        M_資産.Fields("補助金当期償却費").Value = IIf(Trim(txtHojyoSyoukyaku.Text) = "", 0, txtHojyoSyoukyaku.Text)
                        ' When the opening balance is zero and the acquisition falls in the
                        ' current year, both accumulated amounts are set to zero. Otherwise they
                        ' are price minus opening balance: a price of 1,000,000 with 600,000
                        ' remaining gives 400,000, and a subsidy of 200,000 with 120,000 remaining
                        ' gives 80,000.
                        If CDbl(txtKisyuZan.Text) = 0 AndAlso bIsThisYear = True Then
                            M_資産.Fields("減価償却費").Value = 0
                            M_資産.Fields("補助金償却費").Value = 0
                        Else
                            M_資産.Fields("減価償却費").Value = _
                             M_資産.Fields("取得価額").Value - _
                             M_資産.Fields("期首残高").Value
                            M_資産.Fields("補助金償却費").Value = _
                             M_資産.Fields("取得補助金額").Value - _
                             M_資産.Fields("補助金期首残").Value
                        End If
                        '20160210
                        '平成28年度改正により固定資産は手動設定できない
                        ' 手動設定
                        If chkManualSet.CheckState = System.Windows.Forms.CheckState.Checked Then
                            M_資産.Fields("手動設定").Value = True
                        Else
                            M_資産.Fields("手動設定").Value = False
                        End If
                        If chk5Kintou.Enabled Then
                            ' A stored value above 1 is never overwritten. Only null, 0 or 1
                            ' follow the checkbox, and only while the checkbox is enabled.
                            If If(IsDBNull(M_資産.Fields("平成19年処理").Value), 0, M_資産.Fields("平成19年処理").Value) <= 1 Then
                                If chk5Kintou.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    M_資産.Fields("平成19年処理").Value = 1
                                Else
                                    M_資産.Fields("平成19年処理").Value = 0
                                End If
                            End If
                        End If
                        ' 残存到達
                        If CheckBoxZanzon.Checked = True Then
                            M_資産.Fields("残存到達１円").Value = 1
                        Else
                            M_資産.Fields("残存到達１円").Value = 0
                        End If
                        '休眠資産
                        If CheckBoxKyumin.Checked = True Then
                            M_資産.Fields("休眠資産").Value = 1
                        Else
                            M_資産.Fields("休眠資産").Value = 0
                        End If
                        M_資産.Update()
                        ' These are set only after Update succeeds, so a failed write records
                        ' neither the flag nor the code.
                        SaveSyoukyaku = True
                        SaveShisanCodeList.Add(lCodeKey)
                    Catch ex As Exception
                        ' Exit Sub here still runs the outer Finally, which closes the recordset,
                        ' and it leaves InputError True.
                        MessageBox.Show(Me, "資産の登録に失敗しました。" + vbCrLf + ex.Message, Text, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
            Else
                If OpenMode = enumOpenMode.AddNew Then
                    ' 新規追加モード
                    Try
                        ' システム年度末を求める。
                        Dim dtEndDate As DateTime = DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay))
                        M_資産.AddNew()
                        ' A new row is the only place where Code, display order and unit are
                        ' written.
                        M_資産.Fields("Code").Value = lCodeKey
                        M_資産.Fields("科目コード").Value = txtKamokuCode.Text
                        M_資産.Fields("表示順番").Value = lMaxPosition
                        M_資産.Fields("経理区分").Value = GetItemData(cmbKeirikubun, cmbKeirikubun.SelectedIndex)
                        M_資産.Fields("名称").Value = txtName.Text
                        M_資産.Fields("Memo").Value = Trim(txtMemo.Text)
                        M_資産.Fields("取得年月日").Value = dtGetDate
                        If IsDate(dtUseDay) Then
                            M_資産.Fields("供用開始日").Value = dtUseDay
                        Else
                            M_資産.Fields("供用開始日").Value = DBNull.Value
                        End If
                        M_資産.Fields("分類").Value = GetItemData(cmbType, cmbType.SelectedIndex)
                        M_資産.Fields("数量").Value = txtQty.Text
                        M_資産.Fields("単位").Value = GetItemData(cmbUnit, cmbUnit.SelectedIndex)
                        If GetItemData(cmbType, cmbType.SelectedIndex) <> 2 Then
                            M_資産.Fields("償却方法").Value = GetItemData(cmbMethod, cmbMethod.SelectedIndex)
                            M_資産.Fields("残存割合").Value = GetItemData(cmbRestRate, cmbRestRate.SelectedIndex)
                        Else
                            M_資産.Fields("償却方法").Value = DBNull.Value
                            M_資産.Fields("残存割合").Value = DBNull.Value
                        End If
                        ' 計算方法
                        If _optWay_0.Checked = True Then
                            M_資産.Fields("計算方法").Value = 0
                        ElseIf _optWay_1.Checked = True Then
                            M_資産.Fields("計算方法").Value = 1
                        End If
                        '20160210
                        '固定資産は耐用年数、償却率は無し
                        M_資産.Fields("耐用年数").Value = IIf(IsNumeric(txtLife.Text), txtLife.Text, DBNull.Value)
                        M_資産.Fields("償却率").Value = IIf(IsNumeric(lblRate.Text), lblRate.Text, DBNull.Value)
                        M_資産.Fields("取得価額").Value = txtGetPrice.Text
                        M_資産.Fields("取得補助金額").Value = IIf(Trim(txtSupport.Text) = "", 0, txtSupport.Text)
                        ' Unlike the other amounts, the two opening balances are stored as typed,
                        ' without the blank-to-zero fallback.
                        M_資産.Fields("期首残高").Value = txtKisyuZan.Text
                        '20160210
                        '固定資産は補助金無し
                        M_資産.Fields("補助金期首残").Value = txtHojyoKisyuZan.Text
                        M_資産.Fields("当期償却費").Value = IIf(Trim(txtSyoukyaku.Text) = "", 0, txtSyoukyaku.Text)
                        M_資産.Fields("補助金当期償却費").Value = IIf(Trim(txtHojyoSyoukyaku.Text) = "", 0, txtHojyoSyoukyaku.Text)
                        If CDbl(txtKisyuZan.Text) = 0 AndAlso bIsThisYear = True Then
                            M_資産.Fields("減価償却費").Value = 0
                            M_資産.Fields("補助金償却費").Value = 0
                        Else
                            M_資産.Fields("減価償却費").Value = _
                             M_資産.Fields("取得価額").Value - _
                             M_資産.Fields("期首残高").Value
                            M_資産.Fields("補助金償却費").Value = _
                             M_資産.Fields("取得補助金額").Value - _
                             M_資産.Fields("補助金期首残").Value
                        End If
                        '20160210
                        '平成28年度改正により固定資産は手動設定できない
                        ' 手動設定
                        If chkManualSet.CheckState = System.Windows.Forms.CheckState.Checked Then
                            M_資産.Fields("手動設定").Value = True
                        Else
                            M_資産.Fields("手動設定").Value = False
                        End If
                        If chk5Kintou.Enabled = True And chk5Kintou.CheckState = System.Windows.Forms.CheckState.Checked Then

                            ' On a new row, this column is written only when the checkbox is both
                            ' enabled and checked.
                            If If(IsDBNull(M_資産.Fields("平成19年処理").Value), 0, M_資産.Fields("平成19年処理").Value) <= 1 Then
                                M_資産.Fields("平成19年処理").Value = 1
                            End If
                        End If
                        ' 残存到達
                        If CheckBoxZanzon.Checked = True Then
                            M_資産.Fields("残存到達１円").Value = 1
                        Else
                            M_資産.Fields("残存到達１円").Value = 0
                        End If
                        '休眠資産
                        If CheckBoxKyumin.Checked = True Then
                            M_資産.Fields("休眠資産").Value = 1
                        Else
                            M_資産.Fields("休眠資産").Value = 0
                        End If

                        M_資産.Update()
                        SaveSyoukyaku = True
                        SaveShisanCodeList.Add(lCodeKey)
                    Catch ex As Exception
                        MessageBox.Show(Me, "資産の登録に失敗しました。" + vbCrLf + ex.Message, Text, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                ElseIf OpenMode = enumOpenMode.Edit Then
                    ' Edit mode with no row for the entered code saves nothing and leaves
                    ' InputError set.
                    MsgBox("指定された資産コードの資産はみつかりませんでした。", MsgBoxStyle.Critical, "資産登録")
                    Exit Sub
                End If
            End If
        Finally
            ' Every path through the registration block reaches this Finally, so the recordset is
            ' always closed before the settings and screen reset below.
            M_資産.Close()
            M_資産 = Nothing
        End Try

        ' The chosen method index and calculation way are stored in the user's application
        ' settings under section FRM_INPUT. If neither option is checked, lCmdSet is stored as 0.
        If OpenMode = enumOpenMode.AddNew Then
            ' コマンドライン設定を保存
            SaveSetting(My.Application.Info.AssemblyName, "FRM_INPUT", _
              "CMB_MET_HOT", cmbMethod.SelectedIndex)
            Dim lCmdSet As Integer
            If _optWay_0.Checked = True Then
                lCmdSet = 0
            ElseIf _optWay_1.Checked = True Then
                lCmdSet = 1
            End If
            SaveSetting(My.Application.Info.AssemblyName, "FRM_INPUT", _
              "OPT_WAY", lCmdSet)
        End If

        '登録済みの表示
        If OpenMode = enumOpenMode.AddNew Then
            ' After an add, the form is cleared for the next entry, and a new snapshot is taken so
            ' close and cancel do not treat the empty form as an unsaved edit.
            ClearText()
            txtNumber.Focus()
            InitData = GetControlText(Me)
            ToukiSyoukyakuError = False
        ElseIf OpenMode = enumOpenMode.Edit Then
            ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        ' Cleared only after a complete save.
        InputError = False

    End Sub

    ' 閉じるボタン
    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        ' Any difference between the current control text and the snapshot counts as an unsaved
        ' edit. No closes without saving, and Cancel keeps the form open.
        If InitData <> GetControlText(Me) Then
            Select Case MsgBox("編集中の項目があります。登録をして終了しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, Text)
                Case MsgBoxResult.Yes
                    ' A failed check leaves InputError set and the form open. In edit mode a
                    ' successful save has already closed the dialog.
                    comEntery_Click(comEntery, New System.EventArgs())
                    If InputError Then Exit Sub
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If
        Me.Close()
    End Sub

    ' キャンセルボタン：入力内容を開いた時の状態に戻す
    Private Sub comCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCancel.Click
        ' The handler does nothing when the controls still match the snapshot.
        If InitData = GetControlText(Me) Then Exit Sub
        If MsgBox("入力内容を取り消しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Text) = MsgBoxResult.No Then Exit Sub
        ' FormLoadNow stays True while ClearText and DispData refill the controls, and it is set
        ' back to False afterwards.
        FormLoadNow = True
        ClearText()
        If OpenMode = enumOpenMode.Edit Then
            ' Edit mode reloads the stored record. Add mode simply leaves the cleared form.
            DispData()
        End If
        FormLoadNow = False
        ' A new snapshot makes the restored state the baseline for later close and cancel checks.
        InitData = GetControlText(Me)
        ToukiSyoukyakuError = False
    End Sub

    ' 削除ボタン（編集モード）
    Private Sub comDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comDelete.Click
        If MsgBox(txtName.Text & " を削除します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Text) = MsgBoxResult.No Then Exit Sub
        Dim M_資産 As New Recordset
        ' The whole table is opened and then narrowed with Filter to TargetCode, which is not the
        ' code in txtNumber. Only the current matching row is deleted, and a missing row is
        ' ignored.
        M_資産.Open("SELECT * FROM M_資産", DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
        Try
            M_資産.Filter = "Code = " & TargetCode
            If Not M_資産.EOF Then
                M_資産.Delete()
            End If
        Finally
            M_資産.Close()
            M_資産 = Nothing
        End Try
        ' The list is redrawn on closing.
        SaveSyoukyaku = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class

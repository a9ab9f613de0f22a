' Runs the year-end renewal of a fixed-asset depreciation database. The user may first save a
' backup through BackupLaunch; once the renewal is confirmed, the database file is copied into a
' folder named after the closing year. After that, one ADO transaction advances the processing
' year in M_基本情報 and recomputes every row of M_資産. For each asset, last year's current-period
' amounts are added to the accumulated totals, the opening balances are rolled forward, and new
' current-period depreciation and subsidy amounts come from the shared calculation helpers. The
' shared state OperateYear, Calc, DB and the MDI title is changed during the run, and OperateYear
' and the title are restored if the transaction is rolled back.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmRenew
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' True once a backup made with the backup button has succeeded in this session; it only
	''' changes the confirmation prompt.
	''' </summary>
	Dim ActBackUp As Boolean
	
	''' <summary>
	''' Reads the last backup path from the ini file only to choose the dialog's starting folder,
	''' then stores BackupLaunch's result in ActBackUp. A cancelled dialog leaves ActBackUp as it
	''' was, but a failed backup after an earlier success sets it back to False.
	''' </summary>
	Private Sub comBackU_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comBackU.Click
		
        Dim bkupFileName As String = ""
        Dim dlg As System.Windows.Forms.SaveFileDialog
		
        GetiniFile("Backup", "BackupFileName", bkupFileName)

        dlg = New System.Windows.Forms.SaveFileDialog()
        Try
            With dlg
                .Filter = "バックアップファイル|*.AZ4"
                ' An empty ini value leaves the dialog's starting folder at its default.
                If bkupFileName <> "" Then
                    .InitialDirectory = System.IO.Path.GetDirectoryName(bkupFileName)
                End If
                ' BackupLaunch runs only when the user confirms a file name; it receives the full
                ' path chosen in the dialog.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ActBackUp = BackupLaunch(.FileName)
                End If
            End With
        Finally
            ' Disposing in Finally releases the dialog even if BackupLaunch throws.
            dlg.Dispose()
        End Try

    End Sub

	
	Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
		' Closing raises FormClosing, which calls MainFormActive.
		Me.Close()
	End Sub
	
	''' <summary>
	''' Copies the database file itself, not through DB, so the copy holds the data exactly as it
	''' stood before the renewal. It is called before BeginTrans and outside the Try in
	''' comStart_Click, so the copy remains even if the renewal later rolls back, and an exception
	''' here stops the handler before anything in the database has changed.
	''' </summary>
	Private Sub CopyNendoBackup()
		
        Dim nendo_path As String
		
        ' OperateYear is still the closing year here because this runs before comStart_Click advances it;
        ' with year N the copy lands in a folder named N beside the database, and File.Copy
        ' overwrites a copy already there.
        nendo_path = System.IO.Path.GetDirectoryName(mdbName) & "\" & OperateYear.ToString
        If System.IO.Directory.Exists(nendo_path) = False Then
            System.IO.Directory.CreateDirectory(nendo_path)
        End If
        System.IO.File.Copy(mdbName, nendo_path & "\" & System.IO.Path.GetFileName(mdbName), True)

    End Sub
	
	
    ''' <summary>
    ''' Performs the renewal after confirmation. First it writes the new year, then it walks M_資産 in
    ''' Code order and updates each row, and finally it commits. Any exception is caught by the
    ''' outer Catch, which rolls back the transaction, restores OperateYear and refreshes the title.
    ''' </summary>
    Private Sub comStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comStart.Click

        Dim W_Shutokukakaku As Double
        Dim W_ZenkiKizanUriageSugaku As Double
        Dim W_ToukiSyoukyakuGaku As Decimal
        Dim W_Monthdate As Date
        Dim W_Hojokinritu As Decimal
        Dim r As Integer
        Dim SyoukyakuHouhou As Integer
        Dim bError As Boolean
        Dim W_ZanzonKingaku As Double
        Dim W_PaseSyori As Integer
        Dim BaseDate As Date
        Dim W_SyoukyakukaisuNow As Integer
        Dim CheckSakujyo As Boolean
        Dim W_HojoKinKimatu As Decimal
        Dim W_Calc As Decimal
        Dim W_SiyoTuki As Integer
        Dim W_HojoToukiSyoukyakuGaku As Decimal
        Dim W_HojoToukiSyoukyakuGaku_Sub As Decimal
        Dim W_ToukiSyoukyakuGaku_Sub As Double
        Dim W_H19SyoukyakuGaku As Decimal
        Dim W_Kyumin As Integer
        Dim W_HouhouCode As Integer
        Dim rHojo As Integer
        Dim W_HojoZan As Integer
        Dim kaisu As Integer
        Dim btnrtn As MsgBoxResult
        ' Captured before anything is changed, so both rollback paths can put OperateYear back.
        Dim W_OldYear As Integer = OperateYear

        ' Without a backup this session the prompt defaults to No (DefaultButton2), so pressing
        ' Enter cancels; after a backup, the default is Yes.
        If (ActBackUp = False) Then
            btnrtn = MsgBox("バックアップを行っていません。年次更新をおこないます。よろしいですか？", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Me.Text)
        Else
            btnrtn = MsgBox("年次更新をおこないます。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Me.Text)
        End If

        If btnrtn = MsgBoxResult.Yes Then

            ' Lets the message box finish closing and the form repaint before the long renewal
            ' work starts.
            System.Windows.Forms.Application.DoEvents()

            'コピー（04.01.12）
            CopyNendoBackup()


            'トランザクションスタート
            DB.BeginTrans()

            Try
                Dim stw As New System.Text.StringBuilder
                stw.AppendLine("SELECT")
                stw.AppendLine("  *")
                stw.AppendLine("FROM")
                stw.AppendLine("  M_基本情報")
                stw.AppendLine("WHERE")
                stw.AppendLine("  Code = 1")

                Dim KihonRS As New ADODB.Recordset
                ' A keyset cursor with pessimistic locking lets the basic-information row be
                ' edited and written back inside the transaction.
                KihonRS.Open(stw.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

                Try
                    If KihonRS.EOF = False Then
                        ' The new year is the year of Jan 1 of OperateYear plus one year;
                        ' OperateYear 2023 gives 2024.
                        KihonRS("処理年度").Value = VB.DateAndTime.Year(VB.DateAndTime.DateAdd(VB.DateInterval.Year, 1, CDate(OperateYear & "/1/1")))
                        ' OperateYear takes the new year before the assets are processed, so
                        ' BaseDate and the 供用開始 date check below use it.
                        OperateYear = KihonRS("処理年度").Value
                        ' In Gengou mode the "ggge" format shows the era name and era year of Jan
                        ' 1 of the new year.
                        If YearInputMode = enumYearInputMode.Seireki Then
                            MDIForm.lblTitle.Text = "減価償却管理システム　処理年度 " & OperateYear & "年"
                        ElseIf YearInputMode = enumYearInputMode.Gengou Then
                            MDIForm.lblTitle.Text = "減価償却管理システム　処理年度 " & VB6.Format(OperateYear & "/1/1", "ggge") & "年"
                        End If

                        ' Writes the new processing year within the transaction, so a later
                        ' rollback also undoes it.
                        KihonRS.Update()
                    Else
                        ' Without the basic-information row nothing has been changed in the
                        ' transaction yet; the Finally below still closes KihonRS.
                        DB.RollbackTrans()
                        MsgBox("基本情報レコードがみつかりませんした。処理を中止します。", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                Finally
                    KihonRS.Close()
                    KihonRS = Nothing
                End Try

                ' BaseDate is EndMonth/EndDay of the already advanced OperateYear plus one year;
                ' with a new year N, EndMonth 3 and EndDay 31 it is 3/31 of N+1. An EndMonth/EndDay
                ' that does not exist in that year makes CDate throw, which the outer Catch turns
                ' into a rollback.
                BaseDate = DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay))

                stw = New System.Text.StringBuilder
                stw.AppendLine("SELECT")
                stw.AppendLine("  Code,")
                stw.AppendLine("  償却種類")
                stw.AppendLine("FROM")
                stw.AppendLine("  M_科目")

                Dim KamokuRS As New ADODB.Recordset
                ' Read once and repositioned per asset through Filter in the asset loop.
                KamokuRS.Open(stw.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


                stw = New System.Text.StringBuilder
                stw.AppendLine("SELECT")
                stw.AppendLine("  *")
                stw.AppendLine("FROM")
                stw.AppendLine("  M_資産")
                stw.AppendLine("ORDER BY")
                stw.AppendLine("  Code")

                Dim RS As New ADODB.Recordset

                Try
                    RS.Open(stw.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
                Catch
                    ' The Finally below that closes KamokuRS is not reached yet.
                    KamokuRS.Close()
                    Throw
                End Try

                Try
                    If RS.EOF = False Then
                        Do
                            ' An exception for one asset is written to the console and thrown on,
                            ' so the outer Catch rolls the whole renewal back.
                            Try
                                ' The asset's subject code selects its M_科目 row. An asset whose
                                ' code has no subject row leaves KamokuRS at EOF and is skipped
                                ' without any update.
                                KamokuRS.Filter = "Code = " & RS("科目コード").Value
                                If KamokuRS.EOF = False Then

                                    '営業用以外の有形減価償却資産
                                    If RS("分類").Value = 1 Then
                                        ' Only 分類 1 rows that are not marked sold or disposed are
                                        ' recomputed; sold or disposed 分類 1 rows are left
                                        ' untouched.
                                        If Not CBool(RS("除売済み").Value) Then
                                            If CBool(RS("手動設定").Value) Then
                                                ' The manual-setting flag is cleared so that the new
                                                ' year's amounts are calculated rather than kept
                                                ' from manual entry.
                                                RS("手動設定").Value = False
                                            End If

                                            If RS("Code").Value = 2 Then
                                                W_PaseSyori = 0
                                            End If

                                            ' A null acquisition price or opening balance counts
                                            ' as 0 in the calculations below.
                                            W_Shutokukakaku = IIf(IsDBNull(RS("取得価額").Value), 0, RS("取得価額").Value)
                                            W_ZenkiKizanUriageSugaku = IIf(IsDBNull(RS("期首残高").Value), 0, RS("期首残高").Value)

                                            ' When SurvivalRate returns 99 the residual amount is
                                            ' fixed at 1; otherwise it is price times rate, e.g.
                                            ' 1,000,000 × 0.1 = 100,000.
                                            W_ZanzonKingaku = IIf(SurvivalRate(RS("残存割合").Value) = 99, 1, W_Shutokukakaku * SurvivalRate(RS("残存割合").Value))

                                            ' A null useful life is passed to the helpers as 0.
                                            W_SyoukyakukaisuNow = IIf(IsDBNull(RS("耐用年数").Value), 0, RS("耐用年数").Value)
                                            ' Months are counted from the first day of the
                                            ' acquisition month; a service start date (供用開始日)
                                            ' replaces this count.
                                            W_SiyoTuki = MonthDiff(CDate(VB6.Format(RS("取得年月日").Value, "yyyy") & "/" & VB6.Format(RS("取得年月日").Value, "M") & "/1"), BaseDate)

                                            '休止を組み込んだ修正(064bou00T72)
                                            If IsDate(RS("供用開始日").Value) = True Then
                                                '事業供用休止中の月数取得
                                                W_SiyoTuki = MonthDiff(CDate(VB6.Format(RS("供用開始日").Value, "yyyy") & "/" & VB6.Format(RS("供用開始日").Value, "M") & "/1"), BaseDate)
                                            End If

                                            ' A null 計算方法 counts as 0.
                                            SyoukyakuHouhou = IIf(IsDBNull(RS("計算方法").Value), 0, RS("計算方法").Value)
                                            ' Calc.UseLifeYear is shared state and is set per
                                            ' asset before any calculation uses it; 計算方法 0
                                            ' (by rate) is UseLifeYear 1, as on the input screen.
                                            Calc.UseLifeYear = 1 - SyoukyakuHouhou
                                            If (W_Shutokukakaku > 0) Then
                                                ' The subsidy ratio is the subsidy divided by the
                                                ' acquisition price; 200,000 of 1,000,000 gives 0.2.
                                                ' A zero or negative price gives 0 and avoids a
                                                ' division by zero.
                                                W_Hojokinritu = IIf(IsDBNull(RS("取得補助金額").Value), 0, RS("取得補助金額").Value) / W_Shutokukakaku
                                            Else
                                                W_Hojokinritu = 0
                                            End If

                                            ' Round 0 rounds down, 1 rounds up, any other value
                                            ' leaves amounts unrounded; the stored 当期償却費 is
                                            ' rounded before it is added to 減価償却費 below.
                                            If (Calc.Round = 0) Then
                                                W_ZanzonKingaku = RoundDown(W_ZanzonKingaku, 0)
                                                RS("当期償却費").Value = RoundDown(RS("当期償却費").Value, 0)
                                            ElseIf (Calc.Round = 1) Then
                                                W_ZanzonKingaku = RoundUp(W_ZanzonKingaku, 0)
                                                RS("当期償却費").Value = RoundUp(RS("当期償却費").Value, 0)
                                            End If

                                            bError = False

                                            ' The service start date, when present, replaces the
                                            ' acquisition date for the check below.
                                            W_Monthdate = CDate(RS("取得年月日").Value)

                                            If IsDate(RS("供用開始日").Value) = True Then
                                                W_Monthdate = CDate(RS("供用開始日").Value)
                                            End If

                                            ''供用開始
                                            If DateDiff(DateInterval.Day, CDate(OperateYear & "/" & HeadMonth & "/" & HeadDay), W_Monthdate) >= 0 And DateDiff(DateInterval.Day, W_Monthdate, BaseDate) >= 0 Then
                                                ' bError marks an asset whose start date falls,
                                                ' inclusively, between HeadMonth/HeadDay of the new
                                                ' year and BaseDate. It is passed to every
                                                ' SetHojokinSyoukyaku call and turns off the 2017
                                                ' one-yen handling further down.
                                                bError = True
                                            End If

                                            ' A non-zero 休眠資産 value makes this year's depreciation
                                            ' and the remaining floor zero in the branches below.
                                            W_Kyumin = If(IsDBNull(RS("休眠資産").Value), 0, CInt(RS("休眠資産").Value))
                                            ' A null 償却方法 throws here, and the renewal is rolled
                                            ' back.
                                            W_HouhouCode = RS("償却方法").Value

                                            '旧定額法、定額法、平成１９年処理
                                            Select Case W_HouhouCode
                                                ' Straight-line methods compute from acquisition
                                                ' price, residual, life and months used; nothing
                                                ' else is read here.
                                                Case enumSyoukyakuHouhou.Teigaku, enumSyoukyakuHouhou.H19_teigaku
                                                    If W_Kyumin = 0 Then
                                                        W_ToukiSyoukyakuGaku = GetSyoukyakuPrice_Teigaku(W_Shutokukakaku, W_ZanzonKingaku, W_SyoukyakukaisuNow, W_SiyoTuki, SyoukyakuHouhou, RS("償却方法").Value)
                                                    Else
                                                        W_ToukiSyoukyakuGaku = 0
                                                    End If

                                                    '旧定率法、定率法
                                                Case enumSyoukyakuHouhou.Teiritu, enumSyoukyakuHouhou.H24_teiritu, enumSyoukyakuHouhou.H19_teiritu
                                                    ' The declining-balance base is last year's opening
                                                    ' balance minus last year's current amount, e.g.
                                                    ' 800,000 − 200,000 = 600,000. A zero balance falls
                                                    ' back to the acquisition price, and a negative
                                                    ' result is clamped to 0.
                                                    If (W_ZenkiKizanUriageSugaku > 0) Then
                                                        W_ZenkiKizanUriageSugaku = W_ZenkiKizanUriageSugaku - RS("当期償却費").Value
                                                    Else
                                                        W_ZenkiKizanUriageSugaku = W_Shutokukakaku - RS("当期償却費").Value
                                                    End If
                                                    If W_ZenkiKizanUriageSugaku < 0 Then
                                                        W_ZenkiKizanUriageSugaku = 0
                                                    End If
                                                    If W_Kyumin = 0 Then
                                                        W_ToukiSyoukyakuGaku = GetSyoukyakuPrice_Teiritu(W_ZenkiKizanUriageSugaku, W_ZanzonKingaku, W_Shutokukakaku, W_SyoukyakukaisuNow, W_SiyoTuki, SyoukyakuHouhou, W_HouhouCode, W_SiyoTuki)
                                                    Else
                                                        W_ToukiSyoukyakuGaku = 0
                                                    End If

                                            End Select


                                            '実行フラグクリア
                                            CheckSakujyo = False

                                            ' Last year's 当期償却費 is added to the running totals
                                            ' here, before it is overwritten with this year's
                                            ' amount below; moving this below that write would add the new
                                            ' year's figure instead.
                                            RS("減価償却費").Value = RS("減価償却費").Value + RS("当期償却費").Value
                                            ' The subsidy total is accumulated the same way from
                                            ' last year's subsidy current amount.
                                            RS("補助金償却費").Value = RS("補助金償却費").Value + RS("補助金当期償却費").Value

                                            ' W_ToukiSyoukyakuGaku_Sub is the amount that must
                                            ' stay on the books; it starts as the residual amount.
                                            W_ToukiSyoukyakuGaku_Sub = W_ZanzonKingaku

                                            If W_Kyumin = 0 Then
                                                ' 数量対応（2004.12.24)

                                                kaisu = 1
                                                ' When CheckSuryou accepts the method, residual
                                                ' ratio and one-yen flag, the floor becomes 1 per
                                                ' unit: a quantity of 5 leaves 5. A non-numeric
                                                ' quantity counts as 1, and kaisu is also passed to
                                                ' the one-yen helper later.
                                                If CheckSuryou(RS("償却方法").Value, RS("残存割合").Value, If(IsDBNull(RS("残存到達1円").Value), 0, CInt(RS("残存到達1円").Value))) Then
                                                    kaisu = If(IsNumeric(RS("数量").Value), CInt(RS("数量").Value), 1)
                                                    W_ToukiSyoukyakuGaku_Sub = 1 * kaisu
                                                End If
                                            Else
                                                W_ToukiSyoukyakuGaku_Sub = 0
                                            End If

                                            '残存額を求める
                                            '供用月数24以下で期中異動売却の場合（if文は必須です）
                                            If W_SiyoTuki <= 24 Then
                                                ' A dormant asset with a zero declining base gets
                                                ' its opening balance reset to the full price, and
                                                ' its subsidy opening balance to the ratio times the
                                                ' price.
                                                If W_Kyumin <> 0 And W_ZenkiKizanUriageSugaku = 0 Then
                                                    RS("期首残高").Value = W_Shutokukakaku
                                                    RS("補助金期首残").Value = W_Hojokinritu * W_Shutokukakaku

                                                Else

                                                    '処理済みに更新された場合
                                                    If RS("当期償却費").Value <= 0 Then

                                                        ' A zero or negative last-year amount is subtracted
                                                        ' from the stored balance instead, so the balance
                                                        ' stays the same or grows.
                                                        RS("期首残高").Value = RS("期首残高").Value - RS("当期償却費").Value

                                                        RS("補助金期首残").Value = RS("補助金期首残").Value - RS("補助金当期償却費").Value
                                                    Else

                                                        ' With price 1,000,000 and last year's amount
                                                        ' 200,000, the new opening balance is 800,000; the
                                                        ' subsidy opening balance is likewise the subsidy
                                                        ' minus its last-year amount.
                                                        RS("期首残高").Value = W_Shutokukakaku - RS("当期償却費").Value

                                                        RS("補助金期首残").Value = IIf(IsDBNull(RS("取得補助金額").Value), 0, RS("取得補助金額").Value) - RS("補助金当期償却費").Value

                                                    End If
                                                End If
                                            Else
                                                ' Beyond 24 months both balances carry forward,
                                                ' reduced by last year's current amounts.
                                                RS("期首残高").Value = RS("期首残高").Value - RS("当期償却費").Value

                                                RS("補助金期首残").Value = RS("補助金期首残").Value - RS("補助金当期償却費").Value
                                            End If

                                            If Not CheckSakujyo Then
                                                '期首に残存額を当期償却額として設定した資産が通常償却を行うとマイナス値となる現象の修正
                                                If CDec(RS("期首残高").Value) < W_ToukiSyoukyakuGaku Then
                                                    W_ToukiSyoukyakuGaku = RS("期首残高").Value - W_ToukiSyoukyakuGaku_Sub
                                                    If W_ToukiSyoukyakuGaku < 0 Then
                                                        W_ToukiSyoukyakuGaku = 0
                                                    End If
                                                End If
                                            End If

                                            '残存額を僅かに残すための計算
                                            If Not CheckSakujyo Then
                                                '期末残存額に達しない場合
                                                If (CDec(RS("期首残高").Value) - W_ToukiSyoukyakuGaku_Sub) < W_ToukiSyoukyakuGaku Then
                                                    W_ToukiSyoukyakuGaku = CDec(RS("期首残高").Value) - W_ToukiSyoukyakuGaku_Sub
                                                End If
                                            End If

                                            '2004 / マイナス残高解消ロジック
                                            If (RS("期首残高").Value - W_ToukiSyoukyakuGaku <= W_ZanzonKingaku) Then
                                                If (IIf(IsDBNull(RS("平成19年処理").Value), 0, RS("平成19年処理").Value) >= 1) And (OperateYear >= 2007) Then

                                                    If RS("残存割合").Value = 1 Then
                                                        ' H19GenkaSyori calculates from the current opening
                                                        ' balance, and the residual amount used afterwards
                                                        ' becomes 1.
                                                        W_ZenkiKizanUriageSugaku = RS("期首残高").Value

                                                        ' CheckSakujyo was cleared above, so
                                                        ' W_ToukiSyoukyakuGaku is replaced only when
                                                        ' H19GenkaSyori sets it.
                                                        W_H19SyoukyakuGaku = H19GenkaSyori(W_ZenkiKizanUriageSugaku, W_ZanzonKingaku, W_Shutokukakaku, W_SyoukyakukaisuNow, W_SiyoTuki, SyoukyakuHouhou, RS("償却方法").Value, CheckSakujyo)
                                                        If CheckSakujyo Then
                                                            W_ToukiSyoukyakuGaku = W_H19SyoukyakuGaku
                                                        End If
                                                        W_ZanzonKingaku = 1
                                                    End If
                                                End If
                                            End If

                                            ' The final amount is rounded with the same Calc.Round
                                            ' rule as the stored amounts above.
                                            If Calc.Round = 0 Then
                                                W_ToukiSyoukyakuGaku = RoundDown(W_ToukiSyoukyakuGaku, 0)
                                            ElseIf Calc.Round = 1 Then
                                                W_ToukiSyoukyakuGaku = RoundUp(W_ToukiSyoukyakuGaku, 0)
                                            End If

                                            '補助金償却の処理
                                            W_HojoKinKimatu = SetHojokinSyoukyaku(W_Shutokukakaku, CDbl(W_ToukiSyoukyakuGaku), RS("取得補助金額").Value, RS("補助金期首残").Value, bError, W_SyoukyakukaisuNow, W_SiyoTuki, RS("償却方法").Value, False) 'mod20070406
                                            If (CDec(RS("補助金期首残").Value) < W_HojoKinKimatu) Then
                                                W_HojoKinKimatu = RS("補助金期首残").Value
                                            End If

                                            ' This test repeats the earlier sold-or-disposed check
                                            ' on the same row; sold or disposed rows get zero
                                            ' current amounts.
                                            If RS("除売済み").Value = False Then
                                                RS("補助金当期償却費").Value = W_HojoKinKimatu
                                                RS("当期償却費").Value = W_ToukiSyoukyakuGaku
                                            Else
                                                RS("補助金当期償却費").Value = 0
                                                RS("当期償却費").Value = 0
                                            End If

                                            '' 平成19年処理に１を加算
                                            If (If(IsDBNull(RS("平成19年処理").Value), 0, CInt(RS("平成19年処理").Value))) > 0 Then
                                                RS("平成19年処理").Value = RS("平成19年処理").Value + 1
                                            End If

                                            '２００７年対応年度変更処理
                                            If Not CBool(RS("除売済み").Value) Then

                                                ' Only the Teigaku and Teiritu methods enter the
                                                ' one-yen branch. The H19 and H24 methods go to Case
                                                ' Else, and any other code is left with the amounts
                                                ' stored above.
                                                Select Case W_HouhouCode
                                                    Case enumSyoukyakuHouhou.Teigaku, enumSyoukyakuHouhou.Teiritu

                                                        '2017 / 償却計算残存額到達資産対応
                                                        If bError OrElse SurvivalRate(RS("残存割合").Value) <> 0.1 OrElse (If(IsDBNull(RS("残存到達1円").Value), 0, CInt(RS("残存到達1円").Value)) <> 1) Then
                                                            Exit Select
                                                        End If

                                                        ' The amount is recomputed with 0 passed for the
                                                        ' method-related arguments, so it can differ from
                                                        ' W_ToukiSyoukyakuGaku.
                                                        W_Calc = 0
                                                        If W_HouhouCode = enumSyoukyakuHouhou.Teigaku Then
                                                            W_Calc = GetSyoukyakuPrice_Teigaku(W_Shutokukakaku, W_ZanzonKingaku, W_SyoukyakukaisuNow, W_SiyoTuki, SyoukyakuHouhou, 0)
                                                        Else
                                                            W_Calc = GetSyoukyakuPrice_Teiritu(W_ZenkiKizanUriageSugaku, W_ZanzonKingaku, W_Shutokukakaku, W_SyoukyakukaisuNow, W_SiyoTuki, 0, W_HouhouCode, 0)
                                                        End If

                                                        If Calc.Round = 0 Then
                                                            W_Calc = RoundDown(W_Calc, 0)
                                                        ElseIf Calc.Round = 1 Then
                                                            W_Calc = RoundUp(W_Calc, 0)
                                                        End If

                                                        '2017 / 残存到達1円後計算(補助金含む)
                                                        W_HojoToukiSyoukyakuGaku = SetHojokinSyoukyaku(W_Shutokukakaku, W_Calc, CDec(RS("取得補助金額").Value), CInt(RS("補助金期首残").Value), bError, W_SyoukyakukaisuNow, W_SiyoTuki, W_HouhouCode, True) 'mod20070406
                                                        ' CInt rounds to even and throws OverflowException
                                                        ' above Integer range; that exception rolls the
                                                        ' renewal back.
                                                        r = ToukiSyoukyakuZanzon_1Yen(CInt(W_Calc), CInt(W_ToukiSyoukyakuGaku), RS("期首残高").Value, kaisu)
                                                        ' A negative one-yen result is stored as 0.
                                                        If r < 0 Then
                                                            r = 0
                                                        End If
                                                        '2017 / 残存到達1円以降は１円挟み込み後、計算
                                                        If Calc.Round = 0 Then
                                                            r = RoundDown(r, 0)
                                                        ElseIf Calc.Round = 1 Then
                                                            r = RoundUp(r, 0)
                                                        End If
                                                        RS("当期償却費").Value = r

                                                        ' The subsidy amount passes through the zero-yen
                                                        ' helper and is clamped at 0 before it replaces the
                                                        ' one stored earlier.
                                                        rHojo = ToukiSyoukyakuHojokinZanzon_0Yen(CInt(W_HojoToukiSyoukyakuGaku), CInt(W_HojoKinKimatu), RS("補助金期首残").Value)
                                                        If rHojo < 0 Then
                                                            rHojo = 0
                                                        End If
                                                        RS("補助金当期償却費").Value = rHojo

                                                    Case Else

                                                        ' Recomputes the subsidy amount with the last
                                                        ' argument True, using this year's depreciation.
                                                        W_HojoToukiSyoukyakuGaku_Sub = SetHojokinSyoukyaku(W_Shutokukakaku, W_ToukiSyoukyakuGaku, CDec(RS("取得補助金額").Value), CInt(RS("補助金期首残").Value), bError, W_SyoukyakukaisuNow, W_SiyoTuki, W_HouhouCode, True)
                                                        W_HojoZan = 0

                                                        If W_ToukiSyoukyakuGaku > 0 AndAlso W_HojoToukiSyoukyakuGaku_Sub > 0 Then

                                                            ' The zero-yen helper is used only when both the
                                                            ' depreciation and the recomputed subsidy are
                                                            ' positive.
                                                            W_HojoZan = ToukiSyoukyakuHojokinZanzon_0Yen(CInt(W_HojoToukiSyoukyakuGaku_Sub), CInt(W_HojoKinKimatu), RS("補助金期首残").Value)

                                                        Else
                                                            ' Otherwise the whole subsidy opening balance
                                                            ' becomes this year's subsidy amount. W_HojoZan is
                                                            ' Integer, so a fractional balance is rounded to the
                                                            ' nearest whole number, with ties going to even.
                                                            W_HojoZan = RS("補助金期首残").Value
                                                        End If

                                                        If W_HojoZan < 0 Then
                                                            W_HojoZan = 0
                                                        End If

                                                        RS("補助金当期償却費").Value = W_HojoZan
                                                End Select
                                            End If

                                            ' Writes the row within the transaction; nothing is
                                            ' final until CommitTrans.
                                            RS.Update()
                                        End If
                                    ElseIf RS("分類").Value = 2 Then
                                        ' 分類 2 rows only get their opening balance reset to the
                                        ' acquisition price (0 if null); rows of any other 分類 are
                                        ' not changed.
                                        RS("期首残高").Value = IIf(IsDBNull(RS("取得価額").Value), 0, RS("取得価額").Value)
                                        RS.Update()
                                    End If
                                End If

                            Catch ex As Exception
                                Console.Write(ex.Message)
                                Throw
                            End Try

                            ' The loop ends when MoveNext reaches EOF after the last asset.
                            RS.MoveNext()
                        Loop Until RS.EOF = True
                    Else
                        ' Rolling back here also undoes the processing year already written to
                        ' M_基本情報, and OperateYear and the title go back with it.
                        MsgBox("資産レコードがみつかりませんした。処理を中止します。", MsgBoxStyle.Critical, Me.Text)
                        DB.RollbackTrans()
                        OperateYear = W_OldYear
                        MDIForm.SetTitle()
                        Exit Sub
                    End If
                    ' All asset updates are committed together; a failure in any asset or outside
                    ' the loop goes to the outer Catch and rolls back everything, including the new year.
                    DB.CommitTrans()
                    ' Refreshes the MDI title from the committed OperateYear before the form
                    ' closes.
                    MDIForm.SetTitle()
                    MsgBox("年次更新を完了しました。", MsgBoxStyle.Information, Me.Text)
                    Me.Close()
                Finally
                    ' Runs on every path, including the early Exit Sub after the no-assets
                    ' rollback and any exception, so both recordsets are closed before the outer
                    ' Catch runs.
                    RS.Close()
                    KamokuRS.Close()
                    RS = Nothing
                    KamokuRS = Nothing
                End Try
            Catch ex As Exception
                ' Catches failures from the year update, the asset loop or the commit, and undoes
                ' all of them in one rollback.
                DB.RollbackTrans()
                OperateYear = W_OldYear
                MDIForm.SetTitle()
                MsgBox("年次更新に失敗しました。" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)

            End Try
        End If

    End Sub
	
	''' <summary>
	''' Resets the backup flag for this session and shows the current year and the next year, in
	''' western or era form depending on YearInputMode.
	''' </summary>
	Private Sub frmRenew_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		ActBackUp = False
		If YearInputMode = enumYearInputMode.Seireki Then

            lblYear_1.Text = OperateYear & "年"
            ' The next year is found the same way comStart_Click computes it, so the label matches
            ' the year that will be written.
            lblYear_2.Text = VB.DateAndTime.Year(VB.DateAndTime.DateAdd(VB.DateInterval.Year, 1, CDate(OperateYear & "/1/1"))) & "年"

        ElseIf YearInputMode = enumYearInputMode.Gengou Then
            lblYear_1.Text = VB6.Format(OperateYear & "/1/1", "ggge") & "年"
            lblYear_2.Text = VB6.Format(VB.DateAndTime.DateAdd(VB.DateInterval.Year, 1, CDate(OperateYear & "/1/1")), "ggge") & "年"
        End If

		' CenteringForm positions the form after the labels are filled.
		Call CenteringForm(Me)
	End Sub

    ''' <summary>
    ''' Every close, whether after a finished renewal, the close button or the window, calls
    ''' MainFormActive.
    ''' </summary>
    Private Sub frmRenew_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        MainFormActive()

        ' Cancel is written back unchanged, so this handler does not stop the form from closing.
        eventArgs.Cancel = Cancel
    End Sub
End Class

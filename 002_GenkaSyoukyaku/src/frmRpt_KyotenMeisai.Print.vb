' Builds a location asset schedule when the print button is clicked. The period is read from the
' date labels and the work table RPT_集計表 is rebuilt row by row, then the period goes to
' Meisai_XLSPrint. Three period recordsets (RS_3, RS_4, RS_5) are opened first and stay open until
' the end. Accounts of 区分 1 are then walked in 資産コード, 名称コード order for the one location picked in
' ComboBoxKyotenKubun. Each account gets a detail row, optional per-category rows, a subtotal when
' the asset code changes, and combined totals after group 3. A location total and per-category
' grand totals follow unless CheckBoxNoneServiceKubun is checked.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRpt_KyotenMeisai
	Inherits System.Windows.Forms.Form

	Private Sub comPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comPrint.Click

		' The -1 starting values match no real code, so the first record always counts as a change
		' of location, asset code and name code and opens a new group.
		Dim intShisanCode_old As Integer = -1
		Dim intNameCode_old As Integer = -1
		Dim intKyotenID_old As Integer = -1

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


		' CDate raises an error if the label texts do not form a valid date. Re-formatting to
		' yyyy/MM/dd gives the text that is spliced between # marks as Jet/Access date literals in
		' every query below.
		HeadDate = CDate(_lblYear_0.Text & "/" & _lblMonth_0.Text & "/" & _lblDay_0.Text)
		HeadDate = VB6.Format(HeadDate, "yyyy/MM/dd")
		LastDate = CDate(_lblYear_1.Text & "/" & _lblMonth_1.Text & "/" & _lblDay_1.Text)
		LastDate = VB6.Format(LastDate, "yyyy/MM/dd")

		'処理に かなり時間がかかります。念のため。

		LabelStatus.Text = "集計の準備中です..."
		' DoEvents lets the status label repaint before the queries run on the UI thread.
		System.Windows.Forms.Application.DoEvents()

		Dim SQL As System.Text.StringBuilder

		'増減可能な資産から集計します。

		SQL = New System.Text.StringBuilder
		' RS_3 sums acquisition price and subsidy per grouping code and accounting category. It
		' covers assets acquired in the period that are either not yet in service or were put into
		' service within the same period.
		SQL.AppendLine("SELECT")
		' Accounts of 区分 1 are grouped under their own code, other accounts under their 集計先コード; an
		' account with 区分 2 and 集計先コード 15 lands in 式Code 15.
		SQL.AppendLine("  IIF(区分 = 1, 科目コード, 集計先コード) AS 式Code,")
		SQL.AppendLine("  M_資産.経理区分,")
		SQL.AppendLine("  M_区分.区分名 AS 経理区分名,")
		SQL.AppendLine("  SUM(M_資産.取得価額) AS 取得価額の合計,")
		SQL.AppendLine("  SUM(M_資産.取得補助金額) AS 取得補助金額の合計")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  (M_資産")
		SQL.AppendLine("  INNER JOIN M_科目 ON M_資産.科目コード = M_科目.Code)")
		SQL.AppendLine("  INNER JOIN M_区分 ON M_資産.経理区分 = M_区分.Code")
		SQL.AppendLine("WHERE")
		SQL.AppendLine("    (M_資産.取得年月日 BETWEEN #" & HeadDate & "# AND #" & LastDate & "# AND 供用開始日 IS NULL)")
		SQL.AppendLine("    OR (M_資産.取得年月日 BETWEEN #" & HeadDate & "# AND #" & LastDate & "# AND M_資産.供用開始日 BETWEEN #" & HeadDate & "# AND #" & LastDate & "#)")
		SQL.AppendLine("GROUP BY")
		SQL.AppendLine("  IIF(区分 = 1, 科目コード, 集計先コード),")
		SQL.AppendLine("  M_資産.経理区分,")
		SQL.AppendLine("  M_区分.区分名,")
		SQL.AppendLine("  M_科目.区分,")
		SQL.AppendLine("  M_科目.集計先コード")
		' This method never reads RS_3, RS_4 or RS_5 itself. They are opened before the
		' per-account helper calls, and every exit path closes them.
		RS_3 = New ADODB.Recordset
		RS_3.Open(SQL.ToString, DB)


		'増減可能な資産から集計します。

		SQL = New System.Text.StringBuilder
		' RS_4 returns ungrouped detail rows. It covers disposed assets whose reduction date falls
		' in the period, plus still-held assets acquired in the period.
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  IIF(区分 = 1, 科目コード, 集計先コード) AS 式Code,")
		SQL.AppendLine("  M_資産.経理区分,")
		SQL.AppendLine("  M_区分.区分名 AS 経理区分名,")
		SQL.AppendLine("  M_資産.取得年月日,")
		SQL.AppendLine("  M_資産.取得価額 AS 当期取得価額,")
		SQL.AppendLine("  M_資産.取得補助金額 AS 当期取得金額_補助金,")
		SQL.AppendLine("  M_資産.期首残高,")
		SQL.AppendLine("  M_資産.補助金期首残,")
		SQL.AppendLine("  M_資産.当期償却費,")
		SQL.AppendLine("  M_資産.補助金当期償却費")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  ((M_資産")
		' ZOUGEN_RIREKI_BY_ASSET is spliced in as a join source, and the ON and WHERE clauses
		' refer to it as M_増減履歴, so its text must expose that name.
		SQL.AppendLine("  INNER JOIN " & ZOUGEN_RIREKI_BY_ASSET & " ON M_資産.Code = M_増減履歴.資産コード)")
		SQL.AppendLine("  INNER JOIN M_科目 ON M_資産.科目コード = M_科目.Code)")
		SQL.AppendLine("  INNER JOIN M_区分 ON M_資産.経理区分 = M_区分.Code")
		SQL.AppendLine("WHERE")
		SQL.AppendLine("  (M_資産.除売済み = True AND M_増減履歴.減少処理日 BETWEEN #" & HeadDate & "# AND #" & LastDate & "#)")
		SQL.AppendLine("  OR (M_資産.除売済み = False AND M_資産.取得年月日 BETWEEN #" & HeadDate & "# AND #" & LastDate & "#)")
		RS_4 = New ADODB.Recordset
		RS_4.Open(SQL.ToString, DB)

		SQL = New System.Text.StringBuilder
		' RS_5 sums acquisition price and subsidy of disposed assets whose reduction date lies in
		' the period, grouped the same way as RS_3.
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  IIF(区分 = 1, 科目コード, 集計先コード) AS 式Code,")
		SQL.AppendLine("  M_資産.経理区分,")
		SQL.AppendLine("  M_区分.区分名 AS 経理区分名,")
		SQL.AppendLine("  SUM(M_資産.取得価額) AS 取得価額の合計,")
		SQL.AppendLine("  SUM(M_資産.取得補助金額) AS 取得補助金額の合計")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  ((M_資産")
		SQL.AppendLine("  INNER JOIN " & ZOUGEN_RIREKI_BY_ASSET & " ON M_資産.Code = M_増減履歴.資産コード)")
		SQL.AppendLine("  INNER JOIN M_科目 ON M_資産.科目コード = M_科目.Code)")
		SQL.AppendLine("  INNER JOIN M_区分 ON M_資産.経理区分 = M_区分.Code")
		SQL.AppendLine("WHERE")
		SQL.AppendLine("  M_増減履歴.減少処理日 BETWEEN #" & HeadDate & "# And #" & LastDate & "#")
		SQL.AppendLine("  AND M_資産.除売済み = True")
		SQL.AppendLine("GROUP BY")
		SQL.AppendLine("  IIF(区分 = 1, 科目コード, 集計先コード),")
		SQL.AppendLine("  M_資産.経理区分,")
		SQL.AppendLine("  M_区分.区分名,")
		SQL.AppendLine("  M_科目.区分,")
		SQL.AppendLine("  M_科目.集計先コード")
		RS_5 = New ADODB.Recordset
		RS_5.Open(SQL.ToString, DB)


		If KyotenKeiri.Count = 0 Then
			MsgBox("拠点区分を設定してください。", MsgBoxStyle.Critical, "資産明細表印刷")
			RS_3.Close()
			RS_4.Close()
			RS_5.Close()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If


		SQL = New System.Text.StringBuilder
		' This list of 区分 1 accounts drives the main loop; its ordering by 資産コード is what lets the
		' loop detect group boundaries by comparing with the previous record.
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  *")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  M_科目")
		SQL.AppendLine("WHERE")
		SQL.AppendLine("  区分 = 1")
		SQL.AppendLine("ORDER BY")
		SQL.AppendLine("  資産コード,")
		SQL.AppendLine("  名称コード")

		Dim RS As New ADODB.Recordset
		Dim RS2 As ADODB.Recordset

		' A keyset cursor is used so RecordCount gives a real count for the progress bar; a
		' forward-only ADO cursor reports -1.
		RS.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
		If RS.EOF Then
			LabelStatus.Text = "印刷データはありませんでした。"
			MsgBox("印刷データはありませんでした。", MsgBoxStyle.Critical)
			RS.Close()
			RS_3.Close()
			RS_4.Close()
			RS_5.Close()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If
		LabelStatus.Text = "集計中です..."
		System.Windows.Forms.Application.DoEvents()

		' Both lists are cleared so amounts from an earlier print cannot carry over.
		' SyukeiKeiriShisanKingakuList then accumulates across the whole run for the final
		' category totals.
		KeiriShisanKingakuList.Clear() '20130224 Init追加
		SyukeiKeiriShisanKingakuList.Clear() '20130224 Init追加
		' 作成用：初期化
		SQL = New System.Text.StringBuilder
		' The work table is emptied first, so the SUM over 名称コード 99 after the loop sees only rows
		' written in this run.
		SQL.AppendLine("DELETE")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  RPT_集計表")
		DB.Execute(SQL.ToString)

		SQL = New System.Text.StringBuilder
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  *")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  RPT_集計表")
		RS2 = New ADODB.Recordset
		' RS2 is opened updatable so AddNew and Update can append rows; it is never scrolled.
		RS2.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

		' Moving to the last record and back makes the keyset populate fully before RecordCount is
		' read.
		RS.MoveLast()
		RS.MoveFirst()

		ProgressBar1.Minimum = 0
		ProgressBar1.Value = 0
		' Maximum covers every location while only the selected one is walked below; the check
		' before incrementing keeps Value within range.
		ProgressBar1.Maximum = RS.RecordCount * KyotenKeiri.Count
		' Cnt is the sequential ID of each inserted row, starting at 1 and advanced after every
		' Update.
		Dim Cnt As Integer = 1

		Dim stSyukeiKeiri As stKyotenKeiriKubun

		' SelectedIndex is used as a position in KyotenKeiri, so the combo entries must be in the
		' same order as that collection.
		stSyukeiKeiri = KyotenKeiri.Item(ComboBoxKyotenKubun.SelectedIndex)

		Dim ShisanSyoukei1 As stKingaku
		Dim ShisanSyoukei2 As stKingaku
		Dim ShisanSyoukei3 As stKingaku

		ShisanKingaku = New stKingaku
		ShisanSyoukei1 = New stKingaku
		ShisanSyoukei2 = New stKingaku
		ShisanSyoukei3 = New stKingaku

		' Each record of RS is one account. It is processed if it starts a new (location, asset
		' code, name code) combination, and after MoveNext the loop checks whether the asset-code
		' group has ended.
		Do While Not RS.EOF
			' When the selected location has no categories, this whole block is skipped and the
			' previous codes are not updated.
			If stSyukeiKeiri.KeiriKubun.Count > 0 Then
				' The location never changes inside the loop, so this is true whenever the asset
				' code or name code differs from the previous record; a repeated pair is processed
				' only once.
				If intKyotenID_old <> stSyukeiKeiri.KyotenID OrElse intShisanCode_old <> RS.Fields("資産コード").Value OrElse intNameCode_old <> RS.Fields("名称コード").Value Then

					' ※会計区分ごと
					ShisanGokei = New stKingaku
					' ShisanGokei and the category list are per account, so both are reset for
					' each new record.
					KeiriShisanKingakuList.Clear()

					' Because RS is ordered by 資産コード, the heading row with blank amounts is
					' written once per asset-code group, before its first account.
					If intShisanCode_old <> RS.Fields("資産コード").Value Then
						ShisanSyoukei = New stKingaku

						RS2.AddNew()
						RS2.Fields("ID").Value = Cnt
						RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
						RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
						RS2.Fields("資産コード").Value = 0
						RS2.Fields("名称コード").Value = 0
						' Only codes from LBound + 1 to UBound of ShisanType get a type name; with
						' bounds 0 to 3, codes 1 to 3 are named and any other code gets a null
						' title.
						If LBound(ShisanType) + 1 <= RS.Fields("資産コード").Value And UBound(ShisanType) >= RS.Fields("資産コード").Value Then
							RS2.Fields("種類名称").Value = GetShisanType(RS.Fields("資産コード").Value)
						Else
							RS2.Fields("種類名称").Value = System.DBNull.Value
						End If
						RS2.Fields("区分コード").Value = 0
						RS2.Fields("区分名").Value = System.DBNull.Value
						RS2.Fields("期首残高").Value = System.DBNull.Value
						RS2.Fields("期首補助金残高").Value = System.DBNull.Value
						RS2.Fields("増加額").Value = System.DBNull.Value
						RS2.Fields("増加補助金額").Value = System.DBNull.Value
						RS2.Fields("当期償却費").Value = System.DBNull.Value
						RS2.Fields("補助金当期償却費").Value = System.DBNull.Value
						RS2.Fields("減少額").Value = System.DBNull.Value
						RS2.Fields("減少補助金額").Value = System.DBNull.Value
						RS2.Fields("期末残高").Value = System.DBNull.Value
						RS2.Fields("期末補助金残高").Value = System.DBNull.Value
						RS2.Fields("償却累計").Value = System.DBNull.Value
						RS2.Fields("償却累計補助金").Value = System.DBNull.Value
						RS2.Fields("帳簿価額").Value = System.DBNull.Value
						RS2.Fields("補助金帳簿価額").Value = System.DBNull.Value
						RS2.Update()
						Cnt += 1
					End If

					' Accounts that fail CheckShisan for this location get no detail row, but they
					' still update the previous codes and can close the group's subtotal.
					If CheckShisan(CInt(RS.Fields("Code").Value), stSyukeiKeiri) Then

						ShisanKingaku = New stKingaku

						Dim intCode As Integer = RS.Fields("Code").Value

						GetKisyuZan(intCode, stSyukeiKeiri)

						GetZoukaPrice(intCode, stSyukeiKeiri)

						GetGenPrice(intCode, stSyukeiKeiri)

						GetTouSyutokuGenPrice(intCode, stSyukeiKeiri)

						RS2.AddNew()
						RS2.Fields("ID").Value = Cnt
						RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
						RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
						RS2.Fields("資産コード").Value = RS.Fields("資産コード").Value
						' Both 名称コード and 区分コード receive the account's Code, not the 名称コード column of
						' RS.
						RS2.Fields("名称コード").Value = RS.Fields("Code").Value
						' The leading full-width space indents the detail row under its asset-code
						' heading.
						RS2.Fields("種類名称").Value = "　" & RS.Fields("表示名称").Value
						RS2.Fields("区分コード").Value = RS.Fields("Code").Value
						RS2.Fields("区分名").Value = System.DBNull.Value
						RS2.Fields("期首残高").Value = ShisanKingaku.KisyuChouboGaku
						' Each amount is written to the field and read back with CDec. It is added
						' both to ShisanGokei, which is per account, and to ShisanSyoukei, which
						' is per asset-code group.
						ShisanGokei.KisyuChouboGaku += CDec(RS2.Fields("期首残高").Value)
						ShisanSyoukei.KisyuChouboGaku += CDec(RS2.Fields("期首残高").Value)
						RS2.Fields("期首補助金残高").Value = ShisanKingaku.KisyuChouboGaku_Hojokin
						ShisanGokei.KisyuChouboGaku_Hojokin += CDec(RS2.Fields("期首補助金残高").Value)
						ShisanSyoukei.KisyuChouboGaku_Hojokin += CDec(RS2.Fields("期首補助金残高").Value)
						RS2.Fields("増加額").Value = ShisanKingaku.ZoukaGaku
						ShisanGokei.ZoukaGaku += CDec(RS2.Fields("増加額").Value)
						ShisanSyoukei.ZoukaGaku += CDec(RS2.Fields("増加額").Value)
						RS2.Fields("増加補助金額").Value = ShisanKingaku.ZoukaGaku_Hojokin
						ShisanGokei.ZoukaGaku_Hojokin += ShisanKingaku.ZoukaGaku_Hojokin
						ShisanSyoukei.ZoukaGaku_Hojokin += ShisanKingaku.ZoukaGaku_Hojokin
						' Depreciation shown is the regular part plus the disposal part. The same
						' combined figure is added to the ToukiSyoukyakuGaku of both totals, so
						' those totals already hold both parts.
						RS2.Fields("当期償却費").Value = ShisanKingaku.ToukiSyoukyakuGaku + ShisanKingaku.ToukiSyoukyakuGensyouGaku
						ShisanGokei.ToukiSyoukyakuGaku += ShisanKingaku.ToukiSyoukyakuGaku + ShisanKingaku.ToukiSyoukyakuGensyouGaku
						ShisanSyoukei.ToukiSyoukyakuGaku += ShisanKingaku.ToukiSyoukyakuGaku + ShisanKingaku.ToukiSyoukyakuGensyouGaku
						ShisanGokei.ToukiSyoukyakuGakuJokyobun += ShisanKingaku.ToukiSyoukyakuGakuJokyobun
						ShisanSyoukei.ToukiSyoukyakuGakuJokyobun += ShisanKingaku.ToukiSyoukyakuGakuJokyobun
						RS2.Fields("補助金当期償却費").Value = ShisanKingaku.ToukiSyoukyakuGaku_Hojokin + ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin
						ShisanGokei.ToukiSyoukyakuGaku_Hojokin += ShisanKingaku.ToukiSyoukyakuGaku_Hojokin + ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin
						ShisanSyoukei.ToukiSyoukyakuGaku_Hojokin += ShisanKingaku.ToukiSyoukyakuGaku_Hojokin + ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin
						ShisanGokei.ToukiSyoukyakuGakuJokyobun_Hojokin += ShisanKingaku.ToukiSyoukyakuGakuJokyobun_Hojokin
						ShisanSyoukei.ToukiSyoukyakuGakuJokyobun_Hojokin += ShisanKingaku.ToukiSyoukyakuGakuJokyobun_Hojokin
						RS2.Fields("減少額").Value = ShisanKingaku.GensyouGaku
						ShisanGokei.GensyouGaku += CDec(RS2.Fields("減少額").Value)
						ShisanSyoukei.GensyouGaku += CDec(RS2.Fields("減少額").Value)
						RS2.Fields("減少補助金額").Value = ShisanKingaku.GensyouGaku_Hojokin
						ShisanGokei.GensyouGaku_Hojokin += ShisanKingaku.GensyouGaku_Hojokin
						ShisanSyoukei.GensyouGaku_Hojokin += ShisanKingaku.GensyouGaku_Hojokin
						' Closing balance is (opening + increase) - (depreciation + decrease +
						' disposal depreciation); for 1000, 200, 100, 50 and 10 it is 1040.
						RS2.Fields("期末残高").Value = (ShisanKingaku.KisyuChouboGaku + ShisanKingaku.ZoukaGaku) - (ShisanKingaku.ToukiSyoukyakuGaku + ShisanKingaku.GensyouGaku + ShisanKingaku.ToukiSyoukyakuGensyouGaku)
						ShisanGokei.KimatuZan += CDec(RS2.Fields("期末残高").Value)
						ShisanSyoukei.KimatuZan += CDec(RS2.Fields("期末残高").Value)
						RS2.Fields("期末補助金残高").Value = (ShisanKingaku.KisyuChouboGaku_Hojokin + ShisanKingaku.ZoukaGaku_Hojokin) - (ShisanKingaku.ToukiSyoukyakuGaku_Hojokin + ShisanKingaku.GensyouGaku_Hojokin + ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin)
						ShisanGokei.KimatuZan_Hojokin += CDec(RS2.Fields("期末補助金残高").Value)
						ShisanSyoukei.KimatuZan_Hojokin += CDec(RS2.Fields("期末補助金残高").Value)
						' Accumulated depreciation is the prior accumulated amount plus the
						' regular current depreciation only; 300 and 100 give 400.
						RS2.Fields("償却累計").Value = ShisanKingaku.GenkaSyoukyakuGaku + ShisanKingaku.ToukiSyoukyakuGaku
						ShisanGokei.GenkaSyoukyakuGaku += CDec(RS2.Fields("償却累計").Value)
						ShisanSyoukei.GenkaSyoukyakuGaku += CDec(RS2.Fields("償却累計").Value)
						RS2.Fields("償却累計補助金").Value = ShisanKingaku.GenkaSyoukyakuGaku_Hojokin + ShisanKingaku.ToukiSyoukyakuGaku_Hojokin
						ShisanGokei.GenkaSyoukyakuGaku_Hojokin += CDec(RS2.Fields("償却累計補助金").Value)
						ShisanSyoukei.GenkaSyoukyakuGaku_Hojokin += CDec(RS2.Fields("償却累計補助金").Value)
						' Book value is closing balance plus accumulated depreciation, so 1040 and
						' 400 give 1440.
						RS2.Fields("帳簿価額").Value = CDec(RS2.Fields("期末残高").Value) + CDec(RS2.Fields("償却累計").Value)
						ShisanGokei.KimatuChoboGaku += CDec(RS2.Fields("帳簿価額").Value)
						ShisanSyoukei.KimatuChoboGaku += CDec(RS2.Fields("帳簿価額").Value)
						RS2.Fields("補助金帳簿価額").Value = CDec(RS2.Fields("期末補助金残高").Value) + CDec(RS2.Fields("償却累計補助金").Value)
						ShisanGokei.KimatuChoboGaku_Hojokin += CDec(RS2.Fields("補助金帳簿価額").Value)
						ShisanSyoukei.KimatuChoboGaku_Hojokin += CDec(RS2.Fields("補助金帳簿価額").Value)
						RS2.Update()
						Cnt += 1

						' The category entries are sorted with listCompare, so their rows follow
						' that comparer's order rather than the order the helpers added them.
						KeiriShisanKingakuList.Sort(New listCompare())

						' The checkbox suppresses both the per-category rows and their
						' accumulation into SyukeiKeiriShisanKingakuList; the final category
						' section is skipped in that case as well.
						If Not CheckBoxNoneServiceKubun.Checked Then
							For Each keiriShisan As stKeiriShisanKingaku In KeiriShisanKingakuList
								RS2.AddNew()
								RS2.Fields("ID").Value = Cnt
								RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
								RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
								RS2.Fields("資産コード").Value = 0
								RS2.Fields("名称コード").Value = 0
								RS2.Fields("種類名称").Value = "　　" + keiriShisan.KeiriName
								RS2.Fields("区分コード").Value = keiriShisan.KeiriID
								RS2.Fields("区分名").Value = System.DBNull.Value
								RS2.Fields("期首残高").Value = keiriShisan.Shisan.KisyuChouboGaku
								RS2.Fields("期首補助金残高").Value = keiriShisan.Shisan.KisyuChouboGaku_Hojokin
								RS2.Fields("増加額").Value = keiriShisan.Shisan.ZoukaGaku
								RS2.Fields("増加補助金額").Value = keiriShisan.Shisan.ZoukaGaku_Hojokin
								RS2.Fields("当期償却費").Value = keiriShisan.Shisan.ToukiSyoukyakuGaku + keiriShisan.Shisan.ToukiSyoukyakuGensyouGaku
								RS2.Fields("補助金当期償却費").Value = keiriShisan.Shisan.ToukiSyoukyakuGaku_Hojokin + keiriShisan.Shisan.ToukiSyoukyakuGensyouGaku_Hojokin
								RS2.Fields("減少額").Value = keiriShisan.Shisan.GensyouGaku
								RS2.Fields("減少補助金額").Value = keiriShisan.Shisan.GensyouGaku_Hojokin
								' The closing, accumulated and book values use the same formulas
								' as the detail row. They are kept in locals so the same numbers
								' can be added to the run-wide category totals below.
								Dim decKimatuZan As Decimal = (keiriShisan.Shisan.KisyuChouboGaku + keiriShisan.Shisan.ZoukaGaku) - (keiriShisan.Shisan.ToukiSyoukyakuGaku + keiriShisan.Shisan.GensyouGaku + keiriShisan.Shisan.ToukiSyoukyakuGensyouGaku)
								RS2.Fields("期末残高").Value = decKimatuZan
								Dim decKimatuZan_Hojokin As Decimal = (keiriShisan.Shisan.KisyuChouboGaku_Hojokin + keiriShisan.Shisan.ZoukaGaku_Hojokin) - (keiriShisan.Shisan.ToukiSyoukyakuGaku_Hojokin + keiriShisan.Shisan.GensyouGaku_Hojokin + keiriShisan.Shisan.ToukiSyoukyakuGensyouGaku_Hojokin)
								RS2.Fields("期末補助金残高").Value = decKimatuZan_Hojokin
								Dim decRuikei As Decimal = keiriShisan.Shisan.GenkaSyoukyakuGaku + keiriShisan.Shisan.ToukiSyoukyakuGaku
								RS2.Fields("償却累計").Value = decRuikei
								Dim decRuikei_Hojokin As Decimal = keiriShisan.Shisan.GenkaSyoukyakuGaku_Hojokin + keiriShisan.Shisan.ToukiSyoukyakuGaku_Hojokin
								RS2.Fields("償却累計補助金").Value = decRuikei_Hojokin
								Dim decChobo As Decimal = decKimatuZan + decRuikei
								RS2.Fields("帳簿価額").Value = decChobo
								Dim decChobo_Hojokin As Decimal = decKimatuZan_Hojokin + decRuikei_Hojokin
								RS2.Fields("補助金帳簿価額").Value = decChobo_Hojokin
								RS2.Update()
								Cnt += 1

								' A negative index means the category has no run-wide entry yet,
								' so a new one is started with this category's ID and name.
								Dim intSyukeiNo As Integer = GetSyukeiKeiriKubunNo(keiriShisan.KeiriID)
								Dim syukeiShisan As stKeiriShisanKingaku
								If intSyukeiNo >= 0 Then
									syukeiShisan = SyukeiKeiriShisanKingakuList(intSyukeiNo)
								Else
									syukeiShisan = New stKeiriShisanKingaku
									syukeiShisan.KeiriID = keiriShisan.KeiriID
									syukeiShisan.KeiriName = keiriShisan.KeiriName
								End If
								syukeiShisan.Shisan.KisyuChouboGaku += keiriShisan.Shisan.KisyuChouboGaku
								syukeiShisan.Shisan.KisyuChouboGaku_Hojokin += keiriShisan.Shisan.KisyuChouboGaku_Hojokin
								syukeiShisan.Shisan.ZoukaGaku += keiriShisan.Shisan.ZoukaGaku
								syukeiShisan.Shisan.ZoukaGaku_Hojokin += keiriShisan.Shisan.ZoukaGaku_Hojokin
								' Regular and disposal depreciation are stored together in
								' ToukiSyoukyakuGaku, which is why the grand-total rows at the end
								' write that field alone.
								syukeiShisan.Shisan.ToukiSyoukyakuGaku += keiriShisan.Shisan.ToukiSyoukyakuGaku + keiriShisan.Shisan.ToukiSyoukyakuGensyouGaku
								syukeiShisan.Shisan.ToukiSyoukyakuGaku_Hojokin += keiriShisan.Shisan.ToukiSyoukyakuGaku_Hojokin + keiriShisan.Shisan.ToukiSyoukyakuGensyouGaku_Hojokin
								syukeiShisan.Shisan.GensyouGaku += keiriShisan.Shisan.GensyouGaku
								syukeiShisan.Shisan.GensyouGaku_Hojokin += keiriShisan.Shisan.GensyouGaku_Hojokin
								syukeiShisan.Shisan.KimatuZan += decKimatuZan
								syukeiShisan.Shisan.KimatuZan_Hojokin += decKimatuZan_Hojokin
								syukeiShisan.Shisan.GenkaSyoukyakuGaku += decRuikei
								syukeiShisan.Shisan.GenkaSyoukyakuGaku_Hojokin += decRuikei_Hojokin
								syukeiShisan.Shisan.KimatuChoboGaku += decChobo
								syukeiShisan.Shisan.KimatuChoboGaku_Hojokin += decChobo_Hojokin
								' The entry is read, updated and stored back at the same index, so
								' the update reaches the list whether its element type is a
								' structure or a class.
								If intSyukeiNo >= 0 Then
									SyukeiKeiriShisanKingakuList(intSyukeiNo) = syukeiShisan
								Else
									SyukeiKeiriShisanKingakuList.Add(syukeiShisan)
								End If
							Next
						End If
					End If
				End If

				' The previous codes are updated even when CheckShisan rejected the account, so
				' the next record is compared against this one.
				intShisanCode_old = RS.Fields("資産コード").Value
				intNameCode_old = RS.Fields("名称コード").Value
				intKyotenID_old = stSyukeiKeiri.KyotenID

				' Without this guard the increment could exceed Maximum and raise an error.
				If ProgressBar1.Value < ProgressBar1.Maximum Then
					ProgressBar1.Value += 1
				End If
			End If

			' After advancing, the next record (or end of data) decides whether the current
			' asset-code group must be closed with a subtotal.
			RS.MoveNext()

			Dim GetNewRec As Boolean = False

			If RS.EOF Then
				GetNewRec = True
			Else
				If intShisanCode_old <> RS.Fields("資産コード").Value Then
					GetNewRec = True
				End If
			End If

			If GetNewRec Then

				'資産の部の最終行、流動資産計、有形固定資産計、固定資産計を追加します。
				Dim sumText As String

				' Codes within ShisanGokeiType's bounds get its label. Code 1 gets "合計" and the
				' others "計"; any code outside the bounds, including the initial -1, gets the
				' general total label.
				If LBound(ShisanGokeiType) <= intShisanCode_old And UBound(ShisanGokeiType) >= intShisanCode_old Then
					If intShisanCode_old = 1 Then
						sumText = ShisanGokeiType(intShisanCode_old) & "合計"
					Else
						sumText = ShisanGokeiType(intShisanCode_old) & "計"
					End If

					Select Case intShisanCode_old
						Case 1
							ShisanSyoukei1 = ShisanSyoukei
						Case 2
							ShisanSyoukei2 = ShisanSyoukei
						Case 3
							ShisanSyoukei3 = ShisanSyoukei
					End Select

				Else
					sumText = "【　合　計　】"

				End If

				' The label is centred in 38 LenB units. For a width of 11, (38 - 11) / 2 is 13.5,
				' which the implicit Integer conversion rounds to even, giving 14 spaces. A width
				' above 38 gives a negative count, which Space rejects with an error.
				sumText = Space((38 - LenB(sumText)) / 2) & sumText

				RS2.AddNew()
				RS2.Fields("ID").Value = Cnt
				RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
				RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
				RS2.Fields("資産コード").Value = 0
				' 名称コード 99 marks subtotal rows; the location total after the loop sums exactly
				' these rows.
				RS2.Fields("名称コード").Value = 99
				RS2.Fields("種類名称").Value = sumText
				RS2.Fields("区分コード").Value = 0
				RS2.Fields("区分名").Value = System.DBNull.Value
				RS2.Fields("期首残高").Value = ShisanSyoukei.KisyuChouboGaku
				RS2.Fields("期首補助金残高").Value = ShisanSyoukei.KisyuChouboGaku_Hojokin
				RS2.Fields("増加額").Value = ShisanSyoukei.ZoukaGaku
				RS2.Fields("増加補助金額").Value = ShisanSyoukei.ZoukaGaku_Hojokin
				RS2.Fields("当期償却費").Value = ShisanSyoukei.ToukiSyoukyakuGaku + ShisanGokei.ToukiSyoukyakuGensyouGaku
				RS2.Fields("補助金当期償却費").Value = ShisanSyoukei.ToukiSyoukyakuGaku_Hojokin + ShisanGokei.ToukiSyoukyakuGensyouGaku_Hojokin
				RS2.Fields("減少額").Value = ShisanSyoukei.GensyouGaku
				RS2.Fields("減少補助金額").Value = ShisanSyoukei.GensyouGaku_Hojokin
				RS2.Fields("期末残高").Value = ShisanSyoukei.KimatuZan
				RS2.Fields("期末補助金残高").Value = ShisanSyoukei.KimatuZan_Hojokin
				RS2.Fields("償却累計").Value = ShisanSyoukei.GenkaSyoukyakuGaku
				RS2.Fields("償却累計補助金").Value = ShisanSyoukei.GenkaSyoukyakuGaku_Hojokin
				RS2.Fields("帳簿価額").Value = ShisanSyoukei.KimatuChoboGaku
				RS2.Fields("補助金帳簿価額").Value = ShisanSyoukei.KimatuChoboGaku_Hojokin
				RS2.Update()
				Cnt += 1

				' The combined totals are written only right after group 3, which the ordering
				' places after groups 1 and 2. A group that had no rows contributes zeros, because
				' ShisanSyoukei1, ShisanSyoukei2 and ShisanSyoukei3 start as New instances.
				If intShisanCode_old = 3 Then
					Dim i As Integer

					' Indexes from 4 up to UBound of ShisanGokeiType each get a combined row.
					' Index 4 adds groups 2 and 3, and every higher index adds groups 1 to 3; if
					' UBound is below 4, none are written.
					For i = 4 To UBound(ShisanGokeiType)
						' This local hides the class-level ShisanKingaku inside the loop, so the
						' field keeps its last per-account value.
						Dim ShisanKingaku As stKingaku = Nothing

						If i = 4 Then
							ShisanKingaku = SumShisanVariable(ShisanSyoukei2, ShisanSyoukei3)
						Else
							ShisanKingaku = SumShisanVariable(ShisanSyoukei1, ShisanSyoukei2, ShisanSyoukei3)
						End If

						sumText = ShisanGokeiType(i) & "計"

						sumText = Space((38 - LenB(sumText)) / 2) & sumText

						RS2.AddNew()
						RS2.Fields("ID").Value = Cnt
						RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
						RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
						RS2.Fields("資産コード").Value = 0
						' 名称コード 98 keeps these combined rows out of the 99-only sum below, so
						' groups are not counted twice in the location total.
						RS2.Fields("名称コード").Value = 98
						RS2.Fields("種類名称").Value = sumText
						RS2.Fields("区分コード").Value = 0
						RS2.Fields("区分名").Value = System.DBNull.Value
						RS2.Fields("期首残高").Value = ShisanKingaku.KisyuChouboGaku
						RS2.Fields("期首補助金残高").Value = ShisanKingaku.KisyuChouboGaku_Hojokin
						RS2.Fields("増加額").Value = ShisanKingaku.ZoukaGaku
						RS2.Fields("増加補助金額").Value = ShisanKingaku.ZoukaGaku_Hojokin
						RS2.Fields("当期償却費").Value = ShisanKingaku.ToukiSyoukyakuGaku + ShisanKingaku.ToukiSyoukyakuGensyouGaku
						RS2.Fields("補助金当期償却費").Value = ShisanKingaku.ToukiSyoukyakuGaku_Hojokin + ShisanKingaku.ToukiSyoukyakuGensyouGaku_Hojokin
						RS2.Fields("減少額").Value = ShisanKingaku.GensyouGaku
						RS2.Fields("減少補助金額").Value = ShisanKingaku.GensyouGaku_Hojokin
						RS2.Fields("期末残高").Value = ShisanKingaku.KimatuZan
						RS2.Fields("期末補助金残高").Value = ShisanKingaku.KimatuZan_Hojokin
						RS2.Fields("償却累計").Value = ShisanKingaku.GenkaSyoukyakuGaku
						RS2.Fields("償却累計補助金").Value = ShisanKingaku.GenkaSyoukyakuGaku_Hojokin
						RS2.Fields("帳簿価額").Value = ShisanKingaku.KimatuChoboGaku
						RS2.Fields("補助金帳簿価額").Value = ShisanKingaku.KimatuChoboGaku_Hojokin
						RS2.Update()
						Cnt += 1
					Next
				End If
			End If

		Loop
		' 最後の合計の行に拠点名を記載
		If CheckBoxNoneServiceKubun.Checked = False Then
			' The location total is taken from the work table itself rather than from the
			' in-memory totals.
			ShisanGokei = New stKingaku
			SQL = New System.Text.StringBuilder
			SQL.AppendLine("SELECT")
			SQL.AppendLine("  RPT_集計表.拠点ID,")
			SQL.AppendLine("  RPT_集計表.拠点名,")
			SQL.AppendLine("  SUM(RPT_集計表.期首残高) AS 期首帳簿価額,")
			SQL.AppendLine("  SUM(RPT_集計表.期首補助金残高) AS 期首帳簿価額_補助金,")
			SQL.AppendLine("  SUM(RPT_集計表.増加額) AS 当期増加額,")
			SQL.AppendLine("  SUM(RPT_集計表.増加補助金額) AS 当期増加額_補助金,")
			SQL.AppendLine("  SUM(RPT_集計表.当期償却費) AS 当期減価償却額,")
			SQL.AppendLine("  SUM(RPT_集計表.補助金当期償却費) AS 当期減価償却額_補助金,")
			SQL.AppendLine("  SUM(RPT_集計表.減少額) AS 当期減少額,")
			SQL.AppendLine("  SUM(RPT_集計表.減少補助金額) AS 当期減少額_補助金,")
			SQL.AppendLine("  SUM(RPT_集計表.期末残高) AS 期末帳簿価額,")
			SQL.AppendLine("  SUM(RPT_集計表.期末補助金残高) AS 期末帳簿価額_補助金,")
			SQL.AppendLine("  SUM(RPT_集計表.償却累計) AS 減価償却累計額,")
			SQL.AppendLine("  SUM(RPT_集計表.償却累計補助金) AS 減価償却累計額_補助金,")
			SQL.AppendLine("  SUM(RPT_集計表.帳簿価額) AS 期末取得原価,")
			SQL.AppendLine("  SUM(RPT_集計表.補助金帳簿価額) AS 期末取得原価_補助金")
			SQL.AppendLine("FROM")
			SQL.AppendLine("  RPT_集計表")
			SQL.AppendLine("WHERE")
			SQL.AppendLine("  拠点ID = " & stSyukeiKeiri.KyotenID.ToString)
			' Only the subtotal rows are summed. Detail, category and combined rows are excluded,
			' so group subtotals of 500, 300 and 200 give a location total of 1000.
			SQL.AppendLine("  AND 名称コード = 99")
			SQL.AppendLine("GROUP BY")
			SQL.AppendLine("  RPT_集計表.拠点ID,")
			SQL.AppendLine("  RPT_集計表.拠点名")
			Dim RS_Kyoten As New ADODB.Recordset()
			RS_Kyoten.Open(SQL.ToString, DB)
			If Not RS_Kyoten.EOF Then
				' Cnt is advanced once before the location rows, so one ID value is skipped
				' between the last loop row and the location total.
				Cnt += 1
				While Not RS_Kyoten.EOF
					RS2.AddNew()
					RS2.Fields("ID").Value = Cnt
					RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
					RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
					RS2.Fields("資産コード").Value = 0
					RS2.Fields("名称コード").Value = 0
					RS2.Fields("種類名称").Value = RS_Kyoten.Fields("拠点名").Value.ToString() + "合計"
					' The -1 category code, together with the location name in 区分名, distinguishes
					' the location total row from the other rows.
					RS2.Fields("区分コード").Value = -1
					RS2.Fields("区分名").Value = stSyukeiKeiri.KyotenName
					RS2.Fields("期首残高").Value = RS_Kyoten.Fields("期首帳簿価額").Value
					RS2.Fields("期首補助金残高").Value = RS_Kyoten.Fields("期首帳簿価額_補助金").Value
					RS2.Fields("増加額").Value = RS_Kyoten.Fields("当期増加額").Value
					RS2.Fields("増加補助金額").Value = RS_Kyoten.Fields("当期増加額_補助金").Value
					RS2.Fields("当期償却費").Value = RS_Kyoten.Fields("当期減価償却額").Value
					RS2.Fields("補助金当期償却費").Value = RS_Kyoten.Fields("当期減価償却額_補助金").Value
					RS2.Fields("減少額").Value = RS_Kyoten.Fields("当期減少額").Value
					RS2.Fields("減少補助金額").Value = RS_Kyoten.Fields("当期減少額_補助金").Value
					RS2.Fields("期末残高").Value = RS_Kyoten.Fields("期末帳簿価額").Value
					RS2.Fields("期末補助金残高").Value = RS_Kyoten.Fields("期末帳簿価額_補助金").Value
					RS2.Fields("償却累計").Value = RS_Kyoten.Fields("減価償却累計額").Value
					RS2.Fields("償却累計補助金").Value = RS_Kyoten.Fields("減価償却累計額_補助金").Value
					RS2.Fields("帳簿価額").Value = RS_Kyoten.Fields("期末取得原価").Value
					RS2.Fields("補助金帳簿価額").Value = RS_Kyoten.Fields("期末取得原価_補助金").Value
					RS2.Update()
					Cnt += 1
					RS_Kyoten.MoveNext()
				End While
				' The run-wide category totals are sorted with the same comparer as the
				' per-account category rows.
				SyukeiKeiriShisanKingakuList.Sort(New listCompare())
				For Each keiriShisan As stKeiriShisanKingaku In SyukeiKeiriShisanKingakuList
					RS2.AddNew()
					RS2.Fields("ID").Value = Cnt
					RS2.Fields("拠点ID").value = stSyukeiKeiri.KyotenID
					RS2.Fields("拠点名").value = stSyukeiKeiri.KyotenName
					RS2.Fields("資産コード").Value = 0
					RS2.Fields("名称コード").Value = 0
					RS2.Fields("種類名称").Value = "　　" + keiriShisan.KeiriName
					RS2.Fields("区分コード").Value = keiriShisan.KeiriID
					RS2.Fields("区分名").Value = System.DBNull.Value
					RS2.Fields("期首残高").Value = keiriShisan.Shisan.KisyuChouboGaku
					RS2.Fields("期首補助金残高").Value = keiriShisan.Shisan.KisyuChouboGaku_Hojokin
					RS2.Fields("増加額").Value = keiriShisan.Shisan.ZoukaGaku
					RS2.Fields("増加補助金額").Value = keiriShisan.Shisan.ZoukaGaku_Hojokin
					RS2.Fields("当期償却費").Value = keiriShisan.Shisan.ToukiSyoukyakuGaku
					RS2.Fields("補助金当期償却費").Value = keiriShisan.Shisan.ToukiSyoukyakuGaku_Hojokin
					RS2.Fields("減少額").Value = keiriShisan.Shisan.GensyouGaku
					RS2.Fields("減少補助金額").Value = keiriShisan.Shisan.GensyouGaku_Hojokin
					RS2.Fields("期末残高").Value = keiriShisan.Shisan.KimatuZan
					RS2.Fields("期末補助金残高").Value = keiriShisan.Shisan.KimatuZan_Hojokin
					RS2.Fields("償却累計").Value = keiriShisan.Shisan.GenkaSyoukyakuGaku
					RS2.Fields("償却累計補助金").Value = keiriShisan.Shisan.GenkaSyoukyakuGaku_Hojokin
					RS2.Fields("帳簿価額").Value = keiriShisan.Shisan.KimatuChoboGaku
					RS2.Fields("補助金帳簿価額").Value = keiriShisan.Shisan.KimatuChoboGaku_Hojokin
					RS2.Update()
					Cnt += 1
				Next
			End If
			RS_Kyoten.Close()
			RS.MoveFirst()
		End If

		' All recordsets are closed before output, including RS_3, RS_4 and RS_5 from the start of
		' the method.
		RS.Close()
		RS = Nothing

		RS_3.Close()

		RS_4.Close()
		RS_5.Close()
		RS2.Close()

		ProgressBar1.Value = 0
		LabelStatus.Text = "印刷の準備中です..."

		System.Windows.Forms.Application.DoEvents()


		' RPT_集計表 is fully written and RS2 closed before this call, which receives the formatted
		' period strings and the checkbox state.
		Meisai_XLSPrint(HeadDate, LastDate, CheckBoxNoneServiceKubun.Checked)

		LabelStatus.Text = "印刷が完了しました。"
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

End Class

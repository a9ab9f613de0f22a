' Builds the fixed-asset ledger for one accounting category and shows it in a preview window. Load
' fills the date labels and the category combo box, and the print button does all the work. The
' print button reads the assets joined to their account hierarchy, writes one row per asset into
' the 管理台帳 sheet of an Excel template, and inserts heading rows when the asset code, account or
' sub-account changes. It also writes subtotal rows when a group ends and starts a new page every
' 54 rows through DaichouNextPage. The four stKingaku fields hold the running totals for that
' loop, and GetTakeOffDay is looked up once for each disposed asset that is printed.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Runtime.InteropServices
Imports ADODB
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls
Imports AdvanceSoftware.VBReport7.Formula
Imports AdvanceSoftware.VBReport7.Utility
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Closing this form always opens a report submenu (see FormClosing), so the form acts as one step
''' in a menu-to-report-to-menu cycle inside the MDI parent.
''' </summary>
Friend Class frmRpt_Master
    Inherits System.Windows.Forms.Form

    '集計処理用ユーザー型定義
    Private Structure stKingaku
        ''' <summary>
        ''' Five money columns of the ledger, each paired with its subsidy counterpart. They are
        ''' kept as Decimal so the sums of many Integer row amounts cannot overflow while they are
        ''' accumulated.
        ''' </summary>
        Dim SyutokuKingaku As Decimal
        Dim SyuhokuHojoKingaku As Decimal
        Dim KisyuKingaku As Decimal
        Dim KisyuHojoKingaku As Decimal
        Dim ToukiSyoukyakuKingaku As Decimal
        Dim ToukiSyoukyakuHojoKingaku As Decimal
        Dim RuikeiKingaku As Decimal
        Dim RuikeiHojoKingaku As Decimal
        Dim KimatuChouboKingaku As Decimal
        Dim KimatuChouboHojoKingaku As Decimal
    End Structure

    '集計処理用変数宣言
    Dim DaiKubunTotal As stKingaku
    ''' <summary>
    ''' Four running totals that the print loop updates from every detail row. SyouKubunTotal is
    ''' reset whenever any of the three group keys changes, ChuKubunTotal when the asset code or
    ''' account changes, DaiKubunTotal only when the asset code changes, and SouGoukei once at the
    ''' start of each print. Because they are fields, values from a previous print stay in them
    ''' until those resets run.
    ''' </summary>
    Dim ChuKubunTotal As stKingaku
    Dim SyouKubunTotal As stKingaku
    Dim SouGoukei As stKingaku

    '==========================================
    'フォーム上のコントロールの初期設定
    '　フォーム変数にコントロールを格納し。
    'ループで一括制御すれば、コードが冗長にならない
    '　それぞれ、1=開始、2=終了用
    '==========================================
    Dim lblYear() As System.Windows.Forms.Label
    ''' <summary>
    ''' The date labels are addressed by index so the load and print code can treat start and end
    ''' alike; index 0 is the start date and index 1 the end date.
    ''' </summary>
    Dim lblMonth() As System.Windows.Forms.Label
    Dim lblDay() As System.Windows.Forms.Label

    ''' <summary>
    ''' Must run before anything reads lblYear, lblMonth or lblDay, which is why Load calls it
    ''' first; the print handler later builds its date range from these same labels.
    ''' </summary>
    Private Sub SetControlInit()
        ' ReDim(2) gives three slots (0 to 2). Only slots 0 and 1 are filled, so slot 2 stays
        ' Nothing and must not be read.
        ReDim lblYear(2)
        lblYear(0) = _lblYear_0
        lblYear(1) = _lblYear_1
        ReDim lblMonth(2)
        lblMonth(0) = _lblMonth_0
        lblMonth(1) = _lblMonth_1
        ReDim lblDay(2)
        lblDay(0) = _lblDay_0
        lblDay(1) = _lblDay_1
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which opens the report submenu again.
    ''' </summary>
    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub


    '==========================================
    '　Excel雑帳は頻繁に「次ページ」の処理が入る。
    '　そのため、雑帳の見出し印刷処理を関数として分離する
    '==========================================
    Private Function DaichouNextPage(ByVal XLSReport As XlsReport, ByVal PageCount As Integer, ByVal startDate As Date, ByVal endDate As Date) As ErrorNo
        ' Starts a new page from the 管理台帳 sheet of the template and fills its heading cells. On
        ' every page after the first, the caller must call Page.End on the current page before
        ' calling this, and must reset its own row counter afterwards.
        XLSReport.Page.Start("管理台帳", "1")
        XLSReport.Cell("**法人名").Value = "法 人 名：" & CoName
        XLSReport.Cell("**区分名").Value = "区 分 名：" & cmbKeirikubun.Text
        ' The period lines are converted to full-width characters so the digits line up with the
        ' Japanese heading text.
        XLSReport.Cell("**開始年月日").Value = StrConv("自 " & GetPrintDate(startDate), VbStrConv.Wide)
        XLSReport.Cell("**終了年月日").Value = StrConv("至 " & GetPrintDate(endDate), VbStrConv.Wide)
        ' PadLeft(2) right-aligns page numbers below 10, so page 7 prints as "ﾍﾟｰｼﾞ： 7" and page
        ' 12 as "ﾍﾟｰｼﾞ：12"; from page 100 on the text simply grows.
        XLSReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString.PadLeft(2)

        ' Returns the report object's error number after the cell writes.
        Return XLSReport.ErrorNo
    End Function

    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        ' Runs the whole report. It queries the assets, walks the ordered records once, writes
        ' headings, detail rows and three levels of subtotal rows, then adds a grand total and
        ' opens the preview. Row is the 0-based offset of the next line below the named template
        ' cells, and PageCount is the number shown in each page heading.
        Dim rd As Recordset
        Dim Daiclassr As Integer
        Dim SyuClassr As Integer
        Dim ChuClassr As Integer
        Dim strChuClass As String
        Dim SyouKubunCountFlg As Boolean
        Dim ChuKubunCountFlg As Boolean
        Dim DaiKubunCountFlg As Boolean
        Dim strKubunName As String
        Dim ShokyakuFlg As Boolean
        Dim MonthCount As Integer
        Dim Sql As StringBuilder
        Dim PreviewForm As PPLib.frmPreview
        Dim Keirikubun As Integer

        Dim Row As Integer

        Dim PageCount As Integer = 0

        '変数初期化
        Row = 0

        '============================================
        'マウスポインタをビジー状態にする
        '============================================
        Cursor.Current = Cursors.WaitCursor

        ' Starting the saved keys at -1 makes the first record compare as a new asset code and
        ' account, so its heading rows are printed (unless a code in the data is itself -1).
        ' ChuClassr keeps the default Integer value 0.
        Daiclassr = -1
        SyuClassr = -1
        SyuClassr = -1

        SyouKubunCountFlg = False
        ShokyakuFlg = False

        ' The numeric code stored with the chosen combo item, not its text, is what filters the
        ' query by 経理区分.
        Keirikubun = VB6.GetItemData(cmbKeirikubun, cmbKeirikubun.SelectedIndex)

        'プレビュー表示
        Dim EndDate As Date
        Dim StartDate As Date
        ' The start and end dates are read back from the label texts as "year/month/day" and
        ' parsed by CDate. In era mode the year label holds the era form written by Load, so CDate
        ' must accept that form.
        StartDate = CDate(lblYear(0).Text & "/" & lblMonth(0).Text & "/" & lblDay(0).Text)
        StartDate = VB6.Format(StartDate, "yyyy/MM/dd")

        EndDate = CDate(lblYear(1).Text & "/" & lblMonth(1).Text & "/" & lblDay(1).Text)
        EndDate = VB6.Format(EndDate, "yyyy/MM/dd")

        ' The ORDER BY below is what the break logic depends on: every record of one asset code,
        ' then one account, then one sub-account comes in a single run, so a change in any key
        ' means that group has ended.
        Sql = New StringBuilder
        ' Fields qualified as M_科目 come from the account level and M_科目_1 from the sub-account
        ' level of Q_科目印刷; the loop reads them by these qualified names.
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  Q_科目印刷.式Code,")
        Sql.AppendLine("  M_資産.Code,")
        Sql.AppendLine("  M_資産.Memo,")
        Sql.AppendLine("  Q_科目印刷.M_科目.資産コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目.名称コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目.表示名称,")
        Sql.AppendLine("  Q_科目印刷.M_科目_1.名称コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目_1.表示名称,")
        Sql.AppendLine("  Q_科目印刷.M_科目.Code,")
        Sql.AppendLine("  Q_科目印刷.M_科目_1.Code,")
        Sql.AppendLine("  M_資産.名称,")
        Sql.AppendLine("  M_資産.取得年月日,")
        Sql.AppendLine("  M_資産.供用開始日,")
        Sql.AppendLine("  M_資産.分類,")
        Sql.AppendLine("  M_資産.数量,")
        Sql.AppendLine("  M_資産.償却方法,")
        Sql.AppendLine("  M_資産.耐用年数,")
        Sql.AppendLine("  M_資産.償却率,")
        Sql.AppendLine("  M_資産.取得価額,")
        Sql.AppendLine("  M_資産.取得補助金額,")
        Sql.AppendLine("  M_資産.期首残高,")
        Sql.AppendLine("  M_資産.補助金期首残,")
        Sql.AppendLine("  M_資産.減価償却費,")
        Sql.AppendLine("  M_資産.当期償却費,")
        Sql.AppendLine("  M_資産.補助金当期償却費,")
        Sql.AppendLine("  M_資産.除売済み,")
        Sql.AppendLine("  M_資産.補助金償却費,")
        Sql.AppendLine("  Q_科目印刷.償却種類,")
        Sql.AppendLine("  M_増減履歴.減少処理日,")
        Sql.AppendLine("  M_増減履歴.減少事由コード")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (Q_科目印刷")
        Sql.AppendLine("  INNER JOIN M_資産 ON Q_科目印刷.式Code = M_資産.科目コード)")
        ' The LEFT JOIN keeps assets that have no 増減履歴 row. An asset with several history rows
        ' comes back once, with its latest 減少処理日.
        Sql.AppendLine("  LEFT JOIN " & ZOUGEN_RIREKI_BY_ASSET & " ON M_資産.Code = M_増減履歴.資産コード")
        Sql.AppendLine("WHERE")
        ' Assets whose 経理区分 is NULL pass this filter for every category chosen in the combo box.
        Sql.AppendLine("  (M_資産.経理区分=" & Keirikubun.ToString & " OR M_資産.経理区分 IS NULL)")
        ' With the check box cleared, disposed assets are left out unless their reduction date
        ' falls within the printed period (BETWEEN includes both ends). With it checked, every
        ' asset of the category is printed, however long ago it was disposed.
        If chkPrintMode.CheckState = CheckState.Unchecked Then
            Sql.AppendLine("  AND (")
            Sql.AppendLine("    M_資産.除売済み = FALSE")
            ' The Date values are turned into text by implicit conversion and wrapped in # so the
            ' database reads them as date literals.
            Sql.AppendLine("    OR (M_資産.除売済み = TRUE AND M_増減履歴.減少処理日 BETWEEN #" & StartDate & "# AND #" & EndDate & "#)")
            Sql.AppendLine("  )")
        End If
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  Q_科目印刷.M_科目.資産コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目.名称コード,")
        Sql.AppendLine("  M_科目.Code,")
        Sql.AppendLine("  M_科目_1.Code,")
        Sql.AppendLine("  M_資産.取得年月日,")
        Sql.AppendLine("  M_資産.Code")

        rd = New Recordset
        ' Only EOF, Fields and MoveNext are used on this recordset, so the records are read
        ' strictly once, from first to last.
        rd.Open(Sql.ToString(), DB)

        ' An empty result shows a message and leaves without creating the report or the preview.
        If rd.EOF = False Then
            Dim XLSReport As XlsReport = New XlsReport
            ' The template's named cells (such as **資産名称 and **取得価額) are the anchors that every
            ' Cell(name, 0, Row) call below writes relative to.
            XLSReport.FileName = ReportDirectory & "\管理台帳.XLT"

            PreviewForm = New PPLib.frmPreview
            PreviewForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            PreviewForm.ViewerControl1.Clear()
            PreviewForm.DocumentTitle = "固定資産管理台帳"

            ' Report.Start and File must come before the first Page.Start inside DaichouNextPage;
            ' they are matched by Page.End and Report.End after the loop.
            XLSReport.Report.Start()
            XLSReport.Report.File()

            MonthCount = 1

            strKubunName = ""
            ' SouGoukei is reset only here, so the grand total covers every record of this print
            ' and nothing from earlier prints.
            SouGoukei = New stKingaku

            'ページカウント
            PageCount = PageCount + 1
            ' The first page is opened before the loop, so the loop only has to open later pages.
            DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)

            Dim TabCount As Integer = 0
            Dim TabString As String = ""


            ' Each pass handles one record: heading rows for changed keys, the detail row,
            ' MoveNext, a comparison of the saved keys with the next record, subtotal rows for the
            ' groups that end, and a final page check.
            Do While rd.EOF = False
                If strKubunName <> rd.Fields("M_科目_1.表示名称").Value.ToString Then
                    MonthCount = 1 '月別データカウント変数の初期化

                    strKubunName = rd.Fields("M_科目_1.表示名称").Value.ToString

                End If

                ' A null name code is read as 0, so consecutive records of an account without
                ' sub-accounts compare as the same group instead of as changed.
                Dim SyuClassCode As Integer = If(IsDBNull(rd.Fields("M_科目.名称コード").Value), 0, rd.Fields("M_科目.名称コード").Value)
                Dim ChuClassCode As Integer = If(IsDBNull(rd.Fields("M_科目_1.名称コード").Value), 0, rd.Fields("M_科目_1.名称コード").Value)

                '資産名項目にデータ設定
                If Daiclassr <> rd.Fields("資産コード").Value Or SyuClassr <> SyuClassCode Or ChuClassr <> ChuClassCode Then

                    ' Any key change starts a new innermost group: the indent is reset and the
                    ' sub-account subtotal starts from zero.
                    TabCount = 0

                    SyouKubunTotal = New stKingaku

                    '大区分が変わってから、みだしの設定
                    If Daiclassr <> rd.Fields("資産コード").Value Then

                        ' A new asset code clears its subtotal; the account and sub-account totals
                        ' are cleared by the blocks below, because a new asset code also passes
                        ' their conditions.
                        DaiKubunTotal = New stKingaku

                        '資産名称(大区分)の書き込み
                        If LBound(ShisanType) + 1 <= rd.Fields("資産コード").Value And UBound(ShisanType) >= rd.Fields("資産コード").Value Then
                            ' The asset code's name is written only when the code lies between
                            ' LBound+1 and UBound of ShisanType. For other codes the row below is
                            ' still used, so the heading line stays blank.
                            XLSReport.Cell("**資産名称", 0, Row).Value = ShisanType(rd.Fields("資産コード").Value)
                        End If

                        ' Row advances even when no name was written, so every asset-code heading
                        ' takes one line.
                        Row = Row + 1

                    End If

                End If

                '行数が54行を超えていたら次ページ
                If Row >= 54 Then
                    ' Rows 0 to 53 fit on one page. This check runs after each kind of heading, so
                    ' a heading is never written at row 54 or beyond.
                    XLSReport.Page.End()
                    'ページカウント
                    PageCount = PageCount + 1
                    DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                    '行数カウンタクリア
                    Row = 0
                End If

                '中区分が変わってから項目の書き込み
                If Daiclassr <> rd.Fields("資産コード").Value Or SyuClassr <> SyuClassCode Then

                    ' The account heading is indented by one; TabCount 1 only matters when no
                    ' sub-account heading follows, since it is then raised to 2.
                    TabCount = 1

                    ChuKubunTotal = New stKingaku

                    ' Saved for the account total label built below.
                    strChuClass = rd.Fields("M_科目.表示名称").Value.ToString
                    XLSReport.Cell("**資産名称", 0, Row).Value = "　" & rd.Fields("M_科目.表示名称").Value.ToString
                    Row = Row + 1

                End If

                '行数が54行を超えていたら次ページ
                If Row >= 54 Then
                    XLSReport.Page.End()
                    'ページカウント
                    PageCount = PageCount + 1
                    DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                    '行数カウンタクリア
                    Row = 0
                End If

                '小区分が変わってからの項目の書き込み
                If IsDBNull(rd.Fields("M_科目_1.名称コード").Value) = False _
                 And (Daiclassr <> rd.Fields("資産コード").Value Or SyuClassr <> SyuClassCode Or ChuClassr <> ChuClassCode) Then

                    ' A sub-account heading is written only when the record has a sub-account
                    ' code. The heading gets an indent of 2 and the assets under it an indent of
                    ' 3.
                    TabCount = 2

                    ' Space(2) converted to wide gives two full-width spaces, so the indent lines
                    ' up with the full-width text.
                    XLSReport.Cell("**資産名称", 0, Row).Value = StrConv(Space(TabCount), VbStrConv.Wide) & rd.Fields("M_科目_1.表示名称").Value.ToString
                    Row = Row + 1
                    TabCount = 3

                Else
                    ' When no new sub-account heading is written, TabCount stays at 3 inside an
                    ' ongoing sub-account group, or is raised from 0 or 1 to 2. For example, every
                    ' asset of an account with no sub-accounts prints with two full-width spaces,
                    ' and every asset under a sub-account prints with three.
                    If TabCount < 2 Then
                        TabCount = 2
                    End If
                End If

                '行数が54行を超えていたら次ページ
                If Row >= 54 Then
                    XLSReport.Page.End()
                    'ページカウント
                    PageCount = PageCount + 1
                    DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                    '行数カウンタクリア
                    Row = 0
                End If

                ' These keys must be saved after the header checks above and before MoveNext,
                ' because both the next header test and the subtotal flags compare against them. A
                ' null sub-account code is stored as 0 to match the comparisons with the next record.
                Daiclassr = rd.Fields("資産コード").Value

                ' ChuClassr is read straight from the field so that DBNull becomes 0, the same
                ' value that ChuClassCode holds.
                SyuClassr = SyuClassCode
                ChuClassr = IIf(IsDBNull(rd.Fields("M_科目_1.名称コード").Value), 0, rd.Fields("M_科目_1.名称コード").Value)

                ' ShokyakuFlg decides the code 3 total label below.
                If rd.Fields("資産コード").Value = 2 Then
                    ' Once a code 2 record has been printed, the flag stays True for the rest of
                    ' this print, because nothing clears it.
                    ShokyakuFlg = True
                ElseIf rd.Fields("資産コード").Value = 3 Then
                    SyouKubunCountFlg = True
                End If

                'タブを挿入して名称を書き込む
                XLSReport.Cell("**資産名称", 0, Row).Value = StrConv(Space(TabCount), VbStrConv.Wide) & rd.Fields("名称").Value.ToString

                '取得年月日が空白、有効な日付であれば項目転記Ver1.1
                If IsDate(rd.Fields("取得年月日").Value) = True _
                 AndAlso IsDate(rd.Fields("供用開始日").Value) = False Then

                    ' The date column shows the acquisition date only when it is valid and the
                    ' service-start date is not; in every other case it shows the service-start
                    ' date.
                    If YearInputMode = enumYearInputMode.Seireki Then
                        XLSReport.Cell("**取得年月日", 0, Row).Value = String.Format("{0:yyyy.MM.dd}", rd.Fields("取得年月日").Value)
                    ElseIf YearInputMode = enumYearInputMode.Gengou Then
                        ' "gee.MM.dd" prints the era letter and a two-digit era year through the
                        ' VB6 formatter; the Western branch above uses yyyy.MM.dd.
                        XLSReport.Cell("**取得年月日", 0, Row).Value = VB6.Format(rd.Fields("取得年月日").Value, "gee.MM.dd")
                    End If

                Else
                    If YearInputMode = enumYearInputMode.Seireki Then
                        XLSReport.Cell("**取得年月日", 0, Row).Value = String.Format("{0:yyyy.MM.dd}", rd.Fields("供用開始日").Value)
                    ElseIf YearInputMode = enumYearInputMode.Gengou Then
                        XLSReport.Cell("**取得年月日", 0, Row).Value = VB6.Format(rd.Fields("供用開始日").Value, "gee.MM.dd")
                    End If
                End If

                XLSReport.Cell("**数量", 0, Row).Value = rd.Fields("数量").Value

                '償却方法設定
                If IsDBNull(rd.Fields("償却方法").Value) = False Then
                    ' GetMethod is called only for non-null values, so a missing 償却方法 leaves the
                    ' cell empty.
                    XLSReport.Cell("**償却方法", 0, Row).Value = GetMethod(rd.Fields("償却方法").Value)
                End If

                XLSReport.Cell("**耐用年数", 0, Row).Value = rd.Fields("耐用年数").Value
                XLSReport.Cell("**償却率", 0, Row).Value = rd.Fields("償却率").Value

                Dim period As Integer = 0

                ' period is computed only for 分類 1 with a valid acquisition date. It counts months
                ' from the first day of the acquisition month to EndDate. In every other case it
                ' stays 0, which later sends the ending book value to the period <= 12 branch.
                If rd.Fields("分類").Value = 1 Then
                    ' 定額法の場合
                    If IsDate(rd.Fields("取得年月日").Value) = True Then
                        ' _ToDateはyyyy/MMでdayが正しく切り捨てられ意図した結果にならないため
                        period = MonthDiff(
                            CDate(VB6.Format(rd.Fields("取得年月日").Value, "yyyy") & "/" & VB6.Format(rd.Fields("取得年月日").Value, "M") & "/1"),
                            EndDate
                        )
                        XLSReport.Cell("**償却月数", 0, Row).Value = period
                    End If
                Else
                    ' 定率法の場合
                End If


                ' The 摘要 cell shows, in this order: the disposal date for a disposed asset,
                ' otherwise the memo, otherwise the acquisition date when it differs from the
                ' service-start date.
                If rd.Fields("除売済み").Value = True Then
                    If YearInputMode = enumYearInputMode.Seireki Then
                        '除売済みを摘要欄に書き込む
                        XLSReport.Cell("**摘要", 0, Row).Value = GetTakeOffDay(rd.Fields("M_資産.Code").Value) & " 除売済み"
                    ElseIf YearInputMode = enumYearInputMode.Gengou Then
                        ' GetTakeOffDay returns the default Date value when the asset has no
                        ' history row with a valid date, so that default is what gets printed.
                        XLSReport.Cell("**摘要", 0, Row).Value = VB6.Format(GetTakeOffDay(rd.Fields("M_資産.Code").Value), "ge.M.d") & " 除売済み"
                    End If
                ElseIf rd.Fields("Memo").Value.ToString.Trim <> "" Then
                    'メモが記入されている場合は印刷する
                    XLSReport.Cell("**摘要", 0, Row).Value = rd.Fields("Memo").Value.ToString
                Else
                    ' Both dates must be valid before they are compared, because CDate would raise
                    ' on a null or malformed value.
                    If IsDate(rd.Fields("供用開始日").Value) = True AndAlso IsDate(rd.Fields("取得年月日").Value) AndAlso CDate(rd.Fields("供用開始日").Value) <> CDate(rd.Fields("取得年月日").Value) Then
                        '取得年月と供用開始が異なる場合は取得年月を印刷する。
                        If YearInputMode = enumYearInputMode.Seireki Then
                            XLSReport.Cell("**摘要", 0, Row).Value = "取得日：" & String.Format("{0:yyyy.MM.dd}", rd.Fields("取得年月日").Value)
                        Else
                            XLSReport.Cell("**摘要", 0, Row).Value = "取得日：" & VB6.Format(rd.Fields("取得年月日").Value, "gee.MM.dd")
                        End If
                    End If
                End If

                ' Amounts are read into Integer under Option Strict Off. A null becomes 0, a
                ' fraction is rounded by the implicit conversion, and a value outside the Integer
                ' range raises an overflow exception that ends the print.
                Dim syutoukingaku As Integer
                syutoukingaku = If(IsDBNull(rd.Fields("取得価額").Value), 0, rd.Fields("取得価額").Value)
                XLSReport.Cell("**取得価額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**取得価額", 0, Row).Value = syutoukingaku
                ' Every amount goes into all four levels at once. The levels differ only in where
                ' they are reset: at a new sub-account, account or asset code, and once per print.
                SyouKubunTotal.SyutokuKingaku = SyouKubunTotal.SyutokuKingaku + New Decimal(syutoukingaku)
                ChuKubunTotal.SyutokuKingaku = ChuKubunTotal.SyutokuKingaku + New Decimal(syutoukingaku)
                DaiKubunTotal.SyutokuKingaku = DaiKubunTotal.SyutokuKingaku + New Decimal(syutoukingaku)
                SouGoukei.SyutokuKingaku = SouGoukei.SyutokuKingaku + New Decimal(syutoukingaku)

                '############################
                '補助金額 取得
                '############################
                Dim syuhokukingaku As Integer
                syuhokukingaku = If(IsDBNull(rd.Fields("取得補助金額").Value), 0, rd.Fields("取得補助金額").Value)
                XLSReport.Cell("**取得価額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**取得価額_補助金", 0, Row).Value = syuhokukingaku
                SyouKubunTotal.SyuhokuHojoKingaku = SyouKubunTotal.SyuhokuHojoKingaku + New Decimal(syuhokukingaku)
                ChuKubunTotal.SyuhokuHojoKingaku = ChuKubunTotal.SyuhokuHojoKingaku + New Decimal(syuhokukingaku)
                DaiKubunTotal.SyuhokuHojoKingaku = DaiKubunTotal.SyuhokuHojoKingaku + New Decimal(syuhokukingaku)
                SouGoukei.SyuhokuHojoKingaku = SouGoukei.SyuhokuHojoKingaku + New Decimal(syuhokukingaku)

                '############################
                '期首帳簿価額
                '############################
                Dim kisyukingaku As Integer
                ' The opening balance is written here but added to the totals only further down,
                ' after the 分類 2 block may overwrite this cell.
                kisyukingaku = If(IsDBNull(rd.Fields("期首残高").Value), 0, rd.Fields("期首残高").Value)
                XLSReport.Cell("**期首帳簿価額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**期首帳簿価額", 0, Row).Value = kisyukingaku


                Dim kisyuhojokingaku As Integer
                kisyuhojokingaku = If(IsDBNull(rd.Fields("補助金期首残").Value), 0, rd.Fields("補助金期首残").Value)
                XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Value = kisyuhojokingaku


                '############################
                '当期償却額
                '############################
                Dim toukisyoukyaku As Integer
                toukisyoukyaku = If(IsDBNull(rd.Fields("当期償却費").Value), 0, rd.Fields("当期償却費").Value)
                XLSReport.Cell("**当期償却額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**当期償却額", 0, Row).Value = toukisyoukyaku
                SyouKubunTotal.ToukiSyoukyakuKingaku = SyouKubunTotal.ToukiSyoukyakuKingaku + New Decimal(toukisyoukyaku)
                ChuKubunTotal.ToukiSyoukyakuKingaku = ChuKubunTotal.ToukiSyoukyakuKingaku + New Decimal(toukisyoukyaku)
                DaiKubunTotal.ToukiSyoukyakuKingaku = DaiKubunTotal.ToukiSyoukyakuKingaku + New Decimal(toukisyoukyaku)
                SouGoukei.ToukiSyoukyakuKingaku = SouGoukei.ToukiSyoukyakuKingaku + New Decimal(toukisyoukyaku)

                Dim toukihojosyoukyaku As Integer
                toukihojosyoukyaku = If(IsDBNull(rd.Fields("補助金当期償却費").Value), 0, rd.Fields("補助金当期償却費").Value)
                XLSReport.Cell("**当期償却額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**当期償却額_補助金", 0, Row).Value = toukihojosyoukyaku
                SyouKubunTotal.ToukiSyoukyakuHojoKingaku = SyouKubunTotal.ToukiSyoukyakuHojoKingaku + New Decimal(toukihojosyoukyaku)
                ChuKubunTotal.ToukiSyoukyakuHojoKingaku = ChuKubunTotal.ToukiSyoukyakuHojoKingaku + New Decimal(toukihojosyoukyaku)
                DaiKubunTotal.ToukiSyoukyakuHojoKingaku = DaiKubunTotal.ToukiSyoukyakuHojoKingaku + New Decimal(toukihojosyoukyaku)
                SouGoukei.ToukiSyoukyakuHojoKingaku = SouGoukei.ToukiSyoukyakuHojoKingaku + New Decimal(toukihojosyoukyaku)

                '############################
                '減価償却累計額
                '############################

                Dim ruikeikingaku As Integer = 0
                Dim ruikeihojokingaku As Integer = 0

                ' A disposed asset prints 0 for accumulated depreciation and adds nothing to the
                ' accumulated totals.
                If rd.Fields("除売済み").Value = True Then
                    XLSReport.Cell("**減価償却累計額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額", 0, Row).Value = ruikeikingaku

                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Value = ruikeihojokingaku
                Else
                    ' Accumulated depreciation is the stored prior amount plus this period's
                    ' depreciation; for example 300,000 + 50,000 prints 350,000.
                    ruikeikingaku = If(IsDBNull(rd.Fields("減価償却費").Value), 0, CInt(rd.Fields("減価償却費").Value)) + toukisyoukyaku
                    XLSReport.Cell("**減価償却累計額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額", 0, Row).Value = ruikeikingaku
                    SyouKubunTotal.RuikeiKingaku = SyouKubunTotal.RuikeiKingaku + New Decimal(ruikeikingaku)
                    ChuKubunTotal.RuikeiKingaku = ChuKubunTotal.RuikeiKingaku + New Decimal(ruikeikingaku)
                    DaiKubunTotal.RuikeiKingaku = DaiKubunTotal.RuikeiKingaku + New Decimal(ruikeikingaku)
                    SouGoukei.RuikeiKingaku = SouGoukei.RuikeiKingaku + New Decimal(ruikeikingaku)

                    ruikeihojokingaku = If(IsDBNull(rd.Fields("補助金償却費").Value), 0, CInt(rd.Fields("補助金償却費").Value)) + toukihojosyoukyaku
                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Value = ruikeihojokingaku

                End If

                ' These subsidy sums sit outside the If, but a disposed asset still adds nothing,
                ' because ruikeihojokingaku stays 0 on that path.
                SyouKubunTotal.RuikeiHojoKingaku = SyouKubunTotal.RuikeiHojoKingaku + New Decimal(ruikeihojokingaku)
                ChuKubunTotal.RuikeiHojoKingaku = ChuKubunTotal.RuikeiHojoKingaku + New Decimal(ruikeihojokingaku)
                DaiKubunTotal.RuikeiHojoKingaku = DaiKubunTotal.RuikeiHojoKingaku + New Decimal(ruikeihojokingaku)
                SouGoukei.RuikeiHojoKingaku = SouGoukei.RuikeiHojoKingaku + New Decimal(ruikeihojokingaku)

                Dim kimatukingaku As Integer = 0
                Dim kimatuhojokingaku As Integer = 0

                ' The ending book value depends on period. Up to 12 months (including the 0 left
                ' for non-分類 1 assets) it is cost minus this period's depreciation; beyond that it
                ' is the opening balance minus this period's depreciation. A disposed asset gets 0
                ' in both cases.
                If period <= 12 Then
                    'ただの1年で除売却されているケース
                    If rd.Fields("除売済み").Value = True Then
                        kimatukingaku = 0
                        kimatuhojokingaku = 0
                    Else
                        ' Example: cost 1,000,000 with 100,000 this period and period 8 gives
                        ' 900,000.
                        kimatukingaku = syutoukingaku - toukisyoukyaku
                        kimatuhojokingaku = syuhokukingaku - toukihojosyoukyaku
                    End If

                    XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Value = kimatukingaku

                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = kimatuhojokingaku
                Else
                    If rd.Fields("除売済み").Value = True Then
                        kimatukingaku = 0
                        kimatuhojokingaku = 0
                    Else
                        ' Example: period 30, opening balance 700,000 and 100,000 this period
                        ' gives 600,000.
                        kimatukingaku = kisyukingaku - toukisyoukyaku
                        kimatuhojokingaku = kisyuhojokingaku - toukihojosyoukyaku
                    End If

                    XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Value = kimatukingaku
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = kimatuhojokingaku

                End If

                ' For 分類 2 the ending book value is the cost itself, or 0 if disposed, and it
                ' replaces whatever the branches above wrote.
                If rd.Fields("分類").Value = 2 Then
                    If period > 12 Then
                        XLSReport.Cell("**期首帳簿価額", 0, Row).Attr.Format = "#,##0"
                        XLSReport.Cell("**期首帳簿価額", 0, Row).Value = syutoukingaku
                        XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                        XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Value = syuhokukingaku
                    End If
                    If rd.Fields("除売済み").Value = True Then
                        kimatukingaku = 0
                        kimatuhojokingaku = 0
                    Else
                        ' The ending totals below add this final kimatukingaku, so they follow the
                        ' 分類 2 override.
                        kimatukingaku = syutoukingaku
                        kimatuhojokingaku = syuhokukingaku
                    End If
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Value = kimatukingaku
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = kimatuhojokingaku
                End If

                ' The opening totals add the balance read from 期首残高, not the cost that 分類 2 may write
                ' into the cell.
                SyouKubunTotal.KisyuKingaku = SyouKubunTotal.KisyuKingaku + New Decimal(kisyukingaku)
                ChuKubunTotal.KisyuKingaku = ChuKubunTotal.KisyuKingaku + New Decimal(kisyukingaku)
                DaiKubunTotal.KisyuKingaku = DaiKubunTotal.KisyuKingaku + New Decimal(kisyukingaku)
                SouGoukei.KisyuKingaku = SouGoukei.KisyuKingaku + New Decimal(kisyukingaku)

                SyouKubunTotal.KisyuHojoKingaku = SyouKubunTotal.KisyuHojoKingaku + New Decimal(kisyuhojokingaku)
                ChuKubunTotal.KisyuHojoKingaku = ChuKubunTotal.KisyuHojoKingaku + New Decimal(kisyuhojokingaku)
                DaiKubunTotal.KisyuHojoKingaku = DaiKubunTotal.KisyuHojoKingaku + New Decimal(kisyuhojokingaku)
                SouGoukei.KisyuHojoKingaku = SouGoukei.KisyuHojoKingaku + New Decimal(kisyuhojokingaku)

                ' The ending book value totals are added last, after every branch that may change
                ' kimatukingaku has run.
                SyouKubunTotal.KimatuChouboKingaku = SyouKubunTotal.KimatuChouboKingaku + New Decimal(kimatukingaku)
                ChuKubunTotal.KimatuChouboKingaku = ChuKubunTotal.KimatuChouboKingaku + New Decimal(kimatukingaku)
                DaiKubunTotal.KimatuChouboKingaku = DaiKubunTotal.KimatuChouboKingaku + New Decimal(kimatukingaku)
                SouGoukei.KimatuChouboKingaku = SouGoukei.KimatuChouboKingaku + New Decimal(kimatukingaku)

                SyouKubunTotal.KimatuChouboHojoKingaku = SyouKubunTotal.KimatuChouboHojoKingaku + New Decimal(kimatuhojokingaku)
                ChuKubunTotal.KimatuChouboHojoKingaku = ChuKubunTotal.KimatuChouboHojoKingaku + New Decimal(kimatuhojokingaku)
                DaiKubunTotal.KimatuChouboHojoKingaku = DaiKubunTotal.KimatuChouboHojoKingaku + New Decimal(kimatuhojokingaku)
                SouGoukei.KimatuChouboHojoKingaku = SouGoukei.KimatuChouboHojoKingaku + New Decimal(kimatuhojokingaku)

                'ページが折り返されるまではデータの印字

                MonthCount = MonthCount + 1
                ' MoveNext comes before the break checks, because the flags compare the keys saved
                ' for this record with the next record's values.
                rd.MoveNext()

                Row = Row + 1

                '初期化
                SyouKubunCountFlg = False
                ' The flags are cleared and recomputed on every pass; only their values from this
                ' pass decide which subtotal rows follow.
                ChuKubunCountFlg = False
                DaiKubunCountFlg = False

                ' At the end of the records, every open group is closed, so all three subtotal
                ' rows print after the last asset.
                If rd.EOF = True Then
                    SyouKubunCountFlg = True
                    ChuKubunCountFlg = True
                    DaiKubunCountFlg = True
                Else
                    ' A null sub-account code on the next record is compared as 0, matching the keys saved above.
                    If Daiclassr <> rd.Fields("資産コード").Value Or _
                         SyuClassr <> If(IsDBNull(rd.Fields("M_科目.名称コード").Value), 0, CInt(rd.Fields("M_科目.名称コード").Value)) Or _
                         ChuClassr <> If(IsDBNull(rd.Fields("M_科目_1.名称コード").Value), 0, CInt(rd.Fields("M_科目_1.名称コード").Value)) Then
                        ' The flags are nested: a new asset code sets all three, a new account
                        ' sets the sub-account and account flags, and a new sub-account sets only
                        ' the first. Subtotals therefore print from the innermost group outwards.
                        SyouKubunCountFlg = True
                    End If
                    If Daiclassr <> rd.Fields("資産コード").Value Or SyuClassr <> If(IsDBNull(rd.Fields("M_科目.名称コード").Value), 0, CInt(rd.Fields("M_科目.名称コード").Value)) Then
                        ' A null account name code on the next record is also compared as 0.
                        ChuKubunCountFlg = True
                    End If
                    If Daiclassr <> rd.Fields("資産コード").Value Then
                        DaiKubunCountFlg = True
                    End If
                End If


                ' This 計 row prints at the end of every innermost group, including accounts with
                ' no sub-accounts, where it comes just before the account total.
                If SyouKubunCountFlg = True Then
                    '小区分項目の書き込み
                    If Row >= 54 Then
                        XLSReport.Page.End()
                        'ページカウント
                        PageCount = PageCount + 1
                        DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                        '行数カウンタクリア
                        Row = 0
                    End If

                    ' Overwriting strKubunName here means the next record always counts as a new
                    ' name at the top of the loop.
                    strKubunName = "【　計　】"

                    '小区分の合計
                    XLSReport.Cell("**資産名称", 0, Row).Attr.HorizontalAlignment = HorizontalAlignment.Center
                    ' Centering is set on this cell only, so detail rows keep the template's
                    ' alignment.
                    XLSReport.Cell("**資産名称", 0, Row).Value = strKubunName

                    '############################
                    '寄附金額 取得
                    '############################
                    XLSReport.Cell("**取得価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**取得価額", 0, Row).Value = SyouKubunTotal.SyutokuKingaku

                    '############################
                    '補助金額 取得
                    '############################
                    XLSReport.Cell("**取得価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**取得価額_補助金", 0, Row).Value = SyouKubunTotal.SyuhokuHojoKingaku

                    '############################
                    '期首帳簿価額
                    '############################
                    XLSReport.Cell("**期首帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期首帳簿価額", 0, Row).Value = SyouKubunTotal.KisyuKingaku

                    XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Value = SyouKubunTotal.KisyuHojoKingaku

                    '############################
                    '当期償却額
                    '############################
                    XLSReport.Cell("**当期償却額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**当期償却額", 0, Row).Value = SyouKubunTotal.ToukiSyoukyakuKingaku

                    XLSReport.Cell("**当期償却額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**当期償却額_補助金", 0, Row).Value = SyouKubunTotal.ToukiSyoukyakuHojoKingaku


                    '############################
                    '減価償却累計額
                    '############################
                    XLSReport.Cell("**減価償却累計額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額", 0, Row).Value = SyouKubunTotal.RuikeiKingaku

                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Value = SyouKubunTotal.RuikeiHojoKingaku

                    '############################
                    '期末帳簿価額
                    '############################
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Value = SyouKubunTotal.KimatuChouboKingaku

                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = SyouKubunTotal.KimatuChouboHojoKingaku

                    Row = Row + 1
                End If

                ' The account total uses the name saved when the account heading was written. Each
                ' new account writes its heading before its total can print, so that name is
                ' always set again first.
                If ChuKubunCountFlg = True Then
                    If Row >= 54 Then
                        XLSReport.Page.End()
                        'ページカウント
                        PageCount = PageCount + 1
                        DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                        '行数カウンタクリア
                        Row = 0
                    End If

                    strChuClass = "【　" & Replace(StrConv(strChuClass, VbStrConv.Narrow), " ", "") & "の合計　】"

                    '中区分の合計
                    XLSReport.Cell("**資産名称", 0, Row).Attr.HorizontalAlignment = HorizontalAlignment.Center
                    XLSReport.Cell("**資産名称", 0, Row).Value = strChuClass

                    '############################
                    '寄附金額 取得
                    '############################
                    XLSReport.Cell("**取得価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**取得価額", 0, Row).Value = ChuKubunTotal.SyutokuKingaku

                    '############################
                    '補助金額 取得
                    '############################
                    XLSReport.Cell("**取得価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**取得価額_補助金", 0, Row).Value = ChuKubunTotal.SyuhokuHojoKingaku

                    '############################
                    '期首帳簿価額
                    '############################
                    XLSReport.Cell("**期首帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期首帳簿価額", 0, Row).Value = ChuKubunTotal.KisyuKingaku

                    XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Value = ChuKubunTotal.KisyuHojoKingaku

                    '############################
                    '当期償却額
                    '############################
                    XLSReport.Cell("**当期償却額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**当期償却額", 0, Row).Value = ChuKubunTotal.ToukiSyoukyakuKingaku

                    XLSReport.Cell("**当期償却額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**当期償却額_補助金", 0, Row).Value = ChuKubunTotal.ToukiSyoukyakuHojoKingaku

                    '############################
                    '減価償却累計額
                    '############################
                    XLSReport.Cell("**減価償却累計額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額", 0, Row).Value = ChuKubunTotal.RuikeiKingaku

                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Value = ChuKubunTotal.RuikeiHojoKingaku

                    '############################
                    '期末帳簿価額
                    '############################
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Value = ChuKubunTotal.KimatuChouboKingaku

                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = ChuKubunTotal.KimatuChouboHojoKingaku

                    Row = Row + 1
                End If

                ' The asset-code total uses Daiclassr, which still holds the code of the group
                ' that just ended, even when rd already points to the next record.
                If DaiKubunCountFlg = True Then
                    If Row >= 54 Then
                        XLSReport.Page.End()
                        'ページカウント
                        PageCount = PageCount + 1
                        DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                        '行数カウンタクリア
                        Row = 0
                    End If

                    '大区分の合計
                    If LBound(ShisanGokeiType) <= Daiclassr And UBound(ShisanGokeiType) >= Daiclassr Then
                        ' Unlike the heading check against ShisanType, this one includes LBound. A
                        ' code outside the range gets the generic label and a debug message.
                        strKubunName = "【　" & ShisanGokeiType(Daiclassr) & "の合計　】"
                    Else
                        strKubunName = "【　合　計　】"
                        Debug.WriteLine("項目外の区分")
                    End If

                    ' Code 2 is relabelled only when it is the last group of the print. Code 3 is
                    ' relabelled when no code 2 record was printed before it, which the ascending
                    ' sort by 資産コード makes certain to be known by then.
                    If Daiclassr = 2 Then
                        If rd.EOF = True Then
                            strKubunName = "【その他の固定資産合計】"
                        End If
                    ElseIf Daiclassr = 3 Then
                        If ShokyakuFlg = False Then
                            strKubunName = "【その他の固定資産合計】"
                        End If
                    End If

                    '項目の書き込み
                    XLSReport.Cell("**資産名称", 0, Row).Attr.HorizontalAlignment = HorizontalAlignment.Center
                    XLSReport.Cell("**資産名称", 0, Row).Value = strKubunName

                    '############################
                    '寄附金額 取得
                    '############################
                    XLSReport.Cell("**取得価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**取得価額", 0, Row).Value = DaiKubunTotal.SyutokuKingaku

                    '############################
                    '補助金額 取得
                    '############################
                    XLSReport.Cell("**取得価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**取得価額_補助金", 0, Row).Value = DaiKubunTotal.SyuhokuHojoKingaku

                    '############################
                    '期首帳簿価額
                    '############################
                    XLSReport.Cell("**期首帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期首帳簿価額", 0, Row).Value = DaiKubunTotal.KisyuKingaku


                    XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Value = DaiKubunTotal.KisyuHojoKingaku


                    '############################
                    '当期償却額
                    '############################
                    XLSReport.Cell("**当期償却額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**当期償却額", 0, Row).Value = DaiKubunTotal.ToukiSyoukyakuKingaku

                    XLSReport.Cell("**当期償却額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**当期償却額_補助金", 0, Row).Value = DaiKubunTotal.ToukiSyoukyakuHojoKingaku


                    '############################
                    '減価償却累計額
                    '############################
                    XLSReport.Cell("**減価償却累計額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額", 0, Row).Value = DaiKubunTotal.RuikeiKingaku

                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Value = DaiKubunTotal.RuikeiHojoKingaku

                    '############################
                    '期末帳簿価額
                    '############################
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額", 0, Row).Value = DaiKubunTotal.KimatuChouboKingaku

                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                    XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = DaiKubunTotal.KimatuChouboHojoKingaku

                    Row = Row + 1
                End If

                ' This check after the totals means the next record's headings start on a new page
                ' once row 54 is reached.
                If Row >= 54 Then
                    XLSReport.Page.End()
                    'ページカウント
                    PageCount = PageCount + 1
                    DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                    Row = 0
                End If

            Loop

            '固定資産の合計行
            If SouGoukei.SyutokuKingaku > 0 Then
                ' The grand total row prints only when the summed acquisition cost is above zero,
                ' so a print whose costs total 0 or less ends without it.
                If Row >= 54 Then
                    XLSReport.Page.End()
                    'ページカウント
                    PageCount = PageCount + 1
                    DaichouNextPage(XLSReport, PageCount, StartDate, EndDate)
                    '行数カウンタクリア
                    Row = 0
                End If

                strKubunName = "【　固定資産合計　】"

                '項目の書き込み
                XLSReport.Cell("**資産名称", 0, Row).Attr.HorizontalAlignment = HorizontalAlignment.Center
                XLSReport.Cell("**資産名称", 0, Row).Value = strKubunName

                '############################
                '寄附金額 取得
                '############################
                XLSReport.Cell("**取得価額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**取得価額", 0, Row).Value = SouGoukei.SyutokuKingaku

                '############################
                '補助金額 取得
                '############################
                XLSReport.Cell("**取得価額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**取得価額_補助金", 0, Row).Value = SouGoukei.SyuhokuHojoKingaku

                '############################
                '期首帳簿価額
                '############################
                XLSReport.Cell("**期首帳簿価額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**期首帳簿価額", 0, Row).Value = SouGoukei.KisyuKingaku

                XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**期首帳簿価額_補助金", 0, Row).Value = SouGoukei.KisyuHojoKingaku

                '############################
                '当期償却額
                '############################
                XLSReport.Cell("**当期償却額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**当期償却額", 0, Row).Value = SouGoukei.ToukiSyoukyakuKingaku

                XLSReport.Cell("**当期償却額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**当期償却額_補助金", 0, Row).Value = SouGoukei.ToukiSyoukyakuHojoKingaku

                '############################
                '減価償却累計額
                '############################
                XLSReport.Cell("**減価償却累計額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**減価償却累計額", 0, Row).Value = SouGoukei.RuikeiKingaku

                XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**減価償却累計額_補助金", 0, Row).Value = SouGoukei.RuikeiHojoKingaku

                '############################
                '期末帳簿価額
                '############################
                XLSReport.Cell("**期末帳簿価額", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**期末帳簿価額", 0, Row).Value = SouGoukei.KimatuChouboKingaku

                XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell("**期末帳簿価額_補助金", 0, Row).Value = SouGoukei.KimatuChouboHojoKingaku

                Row = Row + 1

            End If

            ' The last page and the report are closed before the page count and document are
            ' handed to the preview. ShowDialog then blocks until the preview is closed.
            XLSReport.Page.End()
            XLSReport.Report.End()
            PreviewForm.TotalPage = XLSReport.Page.TotalCount
            PreviewForm.ViewerControl1.Document = XLSReport.Document
            PreviewForm.ShowDialog(Me)
        Else
            MsgBox("印刷するデータはありませんでした。", MsgBoxStyle.Critical, Me.Text)
            ' The empty-result path closes the recordset and restores the cursor itself, because
            ' it leaves before the shared cleanup below.
            rd.Close()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' On the print path the recordset is closed only after the modal preview has been closed.
        rd.Close()
        rd = Nothing
        Cursor.Current = Cursors.Default
    End Sub

    '==========================================
    '　除売却日を取得する
    '==========================================
    Private Function GetTakeOffDay(ByVal Code As Integer) As Date
        ' Returns the latest reduction date recorded for one asset, or the default Date value when
        ' there is no row or the date is not valid.
        Dim rd As Recordset
        Dim ret As Date
        Dim Sql As StringBuilder

        ' New Date is the value returned when no valid reduction date is found.
        ret = New Date


        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  M_増減履歴.資産コード,")
        Sql.AppendLine("  M_増減履歴.減少処理日")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  M_増減履歴")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  M_増減履歴.資産コード=" & Code.ToString)
        ' The descending sort puts the latest reduction date first, so only the first row is read.
        Sql.AppendLine("ORDER BY M_増減履歴.減少処理日 DESC")

        rd = New Recordset
        rd.Open(Sql.ToString(), DB)

        Try
            If rd.EOF = False Then
                ' A null or invalid date in the first row leaves the default in place instead of
                ' raising.
                If IsDate(rd.Fields("減少処理日").Value) Then
                    ret = rd.Fields("減少処理日").Value
                End If
            End If
        Finally
            ' Finally closes the recordset even if reading the field raises.
            rd.Close()
            rd = Nothing
        End Try

        Return ret
    End Function

    Private Sub frmRpt_Master_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' SetControlInit must come first, because the label arrays are written below.
        SetControlInit()

        'ラジオチェック
        chkPrintMode.CheckState = CheckState.Unchecked

        '経理区分コンボボックスをダータセットする
        If SetKeiriComboBox(cmbKeirikubun) = False Then
            ' Without any category in the combo box, printing is disabled, since the print handler
            ' needs a selected category code.
            MsgBox("経理区分データが見つかりません。", MsgBoxStyle.Critical, Me.Text)
            comPrint.Enabled = False
        End If

        PanelDate_0.BackColor = System.Drawing.SystemColors.Control
        PanelDate_1.BackColor = System.Drawing.SystemColors.Control

        ' The period covers OperateYear and the following year: in Western mode year Y becomes Y
        ' and Y+1, and in era mode the same two years are shown in era form ("ge").
        If YearInputMode = enumYearInputMode.Seireki Then
            lblYear(0).Text = OperateYear
            lblYear(1).Text = VB.Year(DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/1/1")))
        ElseIf YearInputMode = enumYearInputMode.Gengou Then
            lblYear(0).Text = VB6.Format(OperateYear & "/1/1", "ge")
            lblYear(1).Text = VB6.Format(DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/1/1")), "ge")
        End If

        ' The month and day labels come from the shared period settings and are printed as plain
        ' numbers without zero padding.
        lblMonth(0).Text = HeadMonth.ToString
        lblDay(0).Text = HeadDay.ToString
        lblMonth(1).Text = EndMonth.ToString
        lblDay(1).Text = EndDay.ToString

        CenteringForm(Me)

        ' The MDI parent's button panel stays disabled while this form is open.
        MDIForm.PanelBottuns.Enabled = False
    End Sub
    Private Sub frmRpt_Master_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is read and written back unchanged, so closing always goes ahead.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' A new submenu instance is created on every close.
        Dim objSelectForm As New frmSubMenu

        ' The mode is set before the submenu is shown, so the submenu opens in report mode.
        SubMenuMode = enumSubMenuMode.Report

        objSelectForm.MdiParent = MDIForm
        objSelectForm.Show()

        ' Writing back the original value leaves eventArgs.Cancel as it was, so the form closes.
        eventArgs.Cancel = Cancel
    End Sub
End Class

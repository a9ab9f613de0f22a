Option Strict Off
Option Explicit On

Imports System.Text
Imports ADODB
Imports AdvanceSoftware.VBReport7.Xls
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The body shared by 増加額内訳表 (frmRpt_Zouka), 減少額内訳表 (frmRpt_Gensyou) and 集計表
''' (frmRpt_Total): the assets of one 経理区分 in frmRpt_Master's grouping (資産コード, account,
''' sub-account), each with the figures of frmRpt_KyotenMeisai's GetZoukaPrice, GetGenPrice and
''' GetTouSyutokuGenPrice, printed on the pages of the template named after the report, with
''' subtotals and a total, and shown in the preview.
''' </summary>
Friend Class ClassShisanReport

    '１ページの明細行数
    Private Const PageLines As Integer = 40

    ''' <summary>The figure columns (markers) of a line.</summary>
    Public Markers() As String
    ''' <summary>Whether an asset of the 経理区分 is printed.</summary>
    Public Include As Func(Of Recordset, Boolean)
    ''' <summary>An asset's figures, from its row and the 資産明細書 helpers' figures for it.</summary>
    Public Kingaku As Func(Of Recordset, frmRpt_KyotenMeisai.stKingaku, Decimal())
    ''' <summary>Writes the rest of an asset's line; Nothing prints one line per account instead.</summary>
    Public Meisai As Action(Of XlsReport, Recordset, Integer)
    ''' <summary>The printed columns of a line from its (summed) figures; Nothing prints them as they are.</summary>
    Public Columns As Func(Of Decimal(), Decimal())

    Private XLSReport As XlsReport
    Private Title As String
    Private KubunName As String
    Private StartDate As Date
    Private EndDate As Date
    Private Row As Integer
    Private PageCount As Integer
    '資産コード、科目、内訳科目の順
    Private Keys(2) As Integer
    Private Names(2) As String
    '資産コード、科目、内訳科目、総合計の順
    Private Sums(3)() As Decimal

    ''' <summary>Acquired in the period and put to use in it, or not yet, as 資産明細書 counts an increase.</summary>
    Public Shared Function IsZouka(ByVal rd As Recordset, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
        Return InPeriod(rd.Fields("取得年月日").Value, StartDate, EndDate) _
            AndAlso (IsDBNull(rd.Fields("供用開始日").Value) OrElse InPeriod(rd.Fields("供用開始日").Value, StartDate, EndDate))
    End Function

    ''' <summary>Disposed of (除売済み) with its 減少処理日 in the period, as 資産明細書 counts a decrease.</summary>
    Public Shared Function IsGensyou(ByVal rd As Recordset, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
        Return rd.Fields("除売済み").Value AndAlso InPeriod(rd.Fields("減少処理日").Value, StartDate, EndDate)
    End Function

    Private Shared Function InPeriod(ByVal Value As Object, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
        Return IsDate(Value) AndAlso CDate(Value) >= StartDate AndAlso CDate(Value) <= EndDate
    End Function

    ''' <summary>A date as the ledger prints it, by 年表示.</summary>
    Public Shared Function PrintDay(ByVal Value As Object) As String
        If Not IsDate(Value) Then Return ""
        If YearInputMode = enumYearInputMode.Gengou Then Return VB6.Format(Value, "gee.MM.dd")
        Return String.Format("{0:yyyy.MM.dd}", Value)
    End Function

    ''' <summary>The form's Load, as frmRpt_Master's: the 経理区分 combo and the period labels.</summary>
    Public Shared Sub SetForm(ByVal Owner As Form, ByVal Combo As ComboBox, ByVal comPrint As Button, ByVal lblYear() As Label, ByVal lblMonth() As Label, ByVal lblDay() As Label)
        If SetKeiriComboBox(Combo) = False Then
            MsgBox("経理区分データが見つかりません。", MsgBoxStyle.Critical, Owner.Text)
            comPrint.Enabled = False
        End If
        If YearInputMode = enumYearInputMode.Seireki Then
            lblYear(0).Text = OperateYear
            lblYear(1).Text = OperateYear + 1
        Else
            lblYear(0).Text = VB6.Format(OperateYear & "/1/1", "ge")
            lblYear(1).Text = VB6.Format(DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/1/1")), "ge")
        End If
        lblMonth(0).Text = HeadMonth.ToString
        lblDay(0).Text = HeadDay.ToString
        lblMonth(1).Text = EndMonth.ToString
        lblDay(1).Text = EndDay.ToString
        CenteringForm(Owner)
        MDIForm.PanelBottuns.Enabled = False
    End Sub

    ''' <summary>The assets with their accounts from Q_科目印刷, in the ledger's order. 式Code is the
    ''' asset's Code, and the columns that the 資産明細書 helpers read are there under their names.</summary>
    Private Shared Function ShisanSql() As String
        Dim Sql As New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  Q_科目印刷.M_科目.資産コード AS 資産コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目.Code AS 科目Code,")
        Sql.AppendLine("  Q_科目印刷.M_科目.表示名称 AS 科目名,")
        Sql.AppendLine("  Q_科目印刷.M_科目_1.Code AS 内訳Code,")
        Sql.AppendLine("  Q_科目印刷.M_科目_1.表示名称 AS 内訳名,")
        Sql.AppendLine("  M_資産.Code AS 式Code,")
        Sql.AppendLine("  M_資産.経理区分,")
        Sql.AppendLine("  M_区分.区分名 AS 経理区分名,")
        Sql.AppendLine("  M_資産.名称,")
        Sql.AppendLine("  M_資産.取得年月日,")
        Sql.AppendLine("  M_資産.供用開始日,")
        Sql.AppendLine("  M_資産.数量,")
        Sql.AppendLine("  M_資産.取得価額 AS 取得価額の合計,")
        Sql.AppendLine("  M_資産.取得補助金額 AS 取得補助金額の合計,")
        Sql.AppendLine("  M_資産.取得価額 AS 当期取得価額,")
        Sql.AppendLine("  M_資産.取得補助金額 AS 当期取得金額_補助金,")
        Sql.AppendLine("  M_資産.期首残高,")
        Sql.AppendLine("  M_資産.補助金期首残,")
        Sql.AppendLine("  M_資産.当期償却費,")
        Sql.AppendLine("  M_資産.補助金当期償却費,")
        Sql.AppendLine("  M_資産.減価償却費,")
        Sql.AppendLine("  M_資産.補助金償却費,")
        Sql.AppendLine("  M_資産.除売済み,")
        Sql.AppendLine("  M_増減履歴.減少処理日")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  ((Q_科目印刷")
        Sql.AppendLine("  INNER JOIN M_資産 ON Q_科目印刷.式Code = M_資産.科目コード)")
        Sql.AppendLine("  INNER JOIN M_区分 ON M_資産.経理区分 = M_区分.Code)")
        Sql.AppendLine("  LEFT JOIN " & ZOUGEN_RIREKI_BY_ASSET & " ON M_資産.Code = M_増減履歴.資産コード")
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  Q_科目印刷.M_科目.資産コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目.名称コード,")
        Sql.AppendLine("  Q_科目印刷.M_科目.Code,")
        Sql.AppendLine("  Q_科目印刷.M_科目_1.Code,")
        Sql.AppendLine("  M_資産.取得年月日,")
        Sql.AppendLine("  M_資産.Code")
        Return Sql.ToString
    End Function

    ''' <summary>
    ''' Prints the report for the 経理区分 chosen in Combo and the period, from the template (and its
    ''' sheet) named as the Owner form's caption, and shows the preview; with no asset to print, the
    ''' ledger's message instead.
    ''' </summary>
    Public Sub Print(ByVal Owner As Form, ByVal Combo As ComboBox, ByVal StartDate As Date, ByVal EndDate As Date)
        Dim rd As New Recordset
        Dim rsKingaku As New Recordset
        Dim Calc As New frmRpt_KyotenMeisai
        Dim Keirikubun As Integer = VB6.GetItemData(Combo, Combo.SelectedIndex)

        Cursor.Current = Cursors.WaitCursor
        Title = Owner.Text
        KubunName = Combo.Text
        Me.StartDate = StartDate
        Me.EndDate = EndDate
        rd.Open(ShisanSql(), DB)
        rd.Filter = "経理区分 = " & Keirikubun.ToString
        rsKingaku.Open(ShisanSql(), DB)
        Try
            Do Until rd.EOF
                If Include(rd) Then
                    Dim NewKeys() As Integer = {rd.Fields("資産コード").Value, rd.Fields("科目Code").Value, If(IsDBNull(rd.Fields("内訳Code").Value), 0, rd.Fields("内訳Code").Value)}
                    Dim Level As Integer = 0
                    If XLSReport Is Nothing Then
                        XLSReport = New XlsReport
                        XLSReport.FileName = ReportDirectory & "\" & Title & ".XLT"
                        XLSReport.Report.Start()
                        XLSReport.Report.File()
                        NextPage()
                    Else
                        Do While Level < 3 AndAlso Keys(Level) = NewKeys(Level)
                            Level += 1
                        Loop
                        If Level < 3 Then EndGroups(Level)
                    End If

                    '変わった区分の見出し
                    For i As Integer = Level To 2
                        Keys(i) = NewKeys(i)
                        Sums(i) = Nothing
                    Next
                    Names(1) = rd.Fields("科目名").Value.ToString
                    Names(2) = rd.Fields("内訳名").Value.ToString
                    If Level = 0 Then PrintLine(GetShisanType(Keys(0)))
                    If Meisai IsNot Nothing Then
                        If Level <= 1 Then PrintLine("　" & Names(1))
                        If Level < 3 AndAlso Keys(2) <> 0 Then PrintLine("　　" & Names(2))
                    End If

                    Dim Figures() As Decimal = Kingaku(rd, Calc.GetKeiriShisanKingaku(rsKingaku, StartDate, EndDate, rd.Fields("式Code").Value, Keirikubun))
                    For i As Integer = 0 To 3
                        If Sums(i) Is Nothing Then ReDim Sums(i)(Figures.Length - 1)
                        For j As Integer = 0 To Figures.Length - 1
                            Sums(i)(j) += Figures(j)
                        Next
                    Next
                    If Meisai IsNot Nothing Then
                        Meisai(XLSReport, rd, PrintLine(If(Keys(2) = 0, "　　", "　　　") & rd.Fields("名称").Value.ToString, Figures))
                    End If
                End If
                rd.MoveNext()
            Loop

            If XLSReport Is Nothing Then
                MsgBox("印刷するデータはありませんでした。", MsgBoxStyle.Critical, Owner.Text)
            Else
                EndGroups(0)
                PrintLine("【　固定資産合計　】", Sums(3), True)
                XLSReport.Page.End()
                XLSReport.Report.End()

                Dim PreviewForm As New PPLib.frmPreview
                PreviewForm.WindowState = FormWindowState.Maximized
                PreviewForm.ViewerControl1.Clear()
                PreviewForm.DocumentTitle = Title
                PreviewForm.TotalPage = XLSReport.Page.TotalCount
                PreviewForm.ViewerControl1.Document = XLSReport.Document
                Cursor.Current = Cursors.Default
                PreviewForm.ShowDialog(Owner)
            End If
        Finally
            rd.Close()
            rsKingaku.Close()
            Calc.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>The totals of the groups that end, from the sub-account up to Level.</summary>
    Private Sub EndGroups(ByVal Level As Integer)
        If Meisai IsNot Nothing Then
            If Keys(2) <> 0 Then PrintLine("【　計　】", Sums(2), True)
            If Level <= 1 Then PrintLine("【　" & Names(1) & "の合計　】", Sums(1), True)
        ElseIf Level <= 1 Then
            PrintLine("　" & Names(1), Sums(1))
        End If
        If Level = 0 Then PrintLine("【　" & GetShisanType(Keys(0)) & "の合計　】", Sums(0), True)
    End Sub

    ''' <summary>Writes a line, on a new page when this one is full, and returns its row.</summary>
    Private Function PrintLine(ByVal Name As String, Optional ByVal Figures() As Decimal = Nothing, Optional ByVal Center As Boolean = False) As Integer
        If Row >= PageLines Then
            XLSReport.Page.End()
            NextPage()
        End If
        If Center Then XLSReport.Cell("**資産名称", 0, Row).Attr.HorizontalAlignment = HorizontalAlignment.Center
        XLSReport.Cell("**資産名称", 0, Row).Value = Name
        If Figures IsNot Nothing Then
            If Columns IsNot Nothing Then Figures = Columns(Figures)
            For i As Integer = 0 To Markers.Length - 1
                XLSReport.Cell(Markers(i), 0, Row).Attr.Format = "#,##0"
                XLSReport.Cell(Markers(i), 0, Row).Value = Figures(i)
            Next
        End If
        Row += 1
        Return Row - 1
    End Function

    '==========================================
    '　見出し印刷処理（frmRpt_Master の DaichouNextPage と同じ見出し）
    '==========================================
    Private Sub NextPage()
        PageCount += 1
        Row = 0
        XLSReport.Page.Start(Title, "1")
        XLSReport.Cell("**法人名").Value = "法 人 名：" & CoName
        XLSReport.Cell("**区分名").Value = "区 分 名：" & KubunName
        XLSReport.Cell("**開始年月日").Value = StrConv("自 " & GetPrintDate(StartDate), VbStrConv.Wide)
        XLSReport.Cell("**終了年月日").Value = StrConv("至 " & GetPrintDate(EndDate), VbStrConv.Wide)
        XLSReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString.PadLeft(2)
    End Sub

End Class

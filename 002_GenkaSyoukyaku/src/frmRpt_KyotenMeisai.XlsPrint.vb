' Builds the per-site fixed asset detail report from the RPT_集計表 table on an Excel template and
' shows it in a preview window. Meisai_XLSPrint filters the table to the site chosen in
' ComboBoxKyotenKubun, calls Meisai_NextPage to write each page header, and writes every amount
' through MeisaiKingaku, which turns a MeisaiField index into a template marker. SyoukanHojokin is
' reloaded by GetSyoukanHojokin whenever the site changes or the repayment subsidy dialog closes,
' and is read at print time only when CheckBoxSyoukanHojokin is ticked. The Shown handler closes
' the form when KyotenKeiri is empty.
Imports AdvanceSoftware.VBReport7.Xls
Imports AdvanceSoftware.VBReport7
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRpt_KyotenMeisai
    Inherits System.Windows.Forms.Form

#Region "構造体"

    ''' <summary>
    ''' Each amount is held twice: the full figure and the part of it that is national subsidy (the
    ''' _Hojokin field). stKeiriShisanKingaku embeds one of these for each accounting category.
    ''' </summary>
    Public Structure stKingaku
        '起首帳簿価額
        Public KisyuChouboGaku As Decimal
        '起首帳簿価額(補助金)
        Public KisyuChouboGaku_Hojokin As Decimal
        '減価償却額（償却額）(当期)
        Public GenkaSyoukyakuGaku As Decimal
        '減価償却額（償却額）(当期)(補助金)
        Public GenkaSyoukyakuGaku_Hojokin As Decimal
        '増加額（割賦購入による増加額を含む）
        Public ZoukaGaku As Decimal
        '増加額（割賦購入による増加額を含む）(補助金)
        Public ZoukaGaku_Hojokin As Decimal
        '減少額（取得価格）
        Public GensyouGaku As Decimal
        '減少額（取得価格）(補助金)
        Public GensyouGaku_Hojokin As Decimal
        '当期償却額
        Public ToukiSyoukyakuGaku As Decimal
        '当期償却額(補助金)
        Public ToukiSyoukyakuGaku_Hojokin As Decimal
        '当期償却額(減少額に係るもの)
        Public ToukiSyoukyakuGensyouGaku As Decimal
        '当期償却額(減少額に係るもの)(補助金)
        Public ToukiSyoukyakuGensyouGaku_Hojokin As Decimal
        '	当期償却額（除却分）
        Public ToukiSyoukyakuGakuJokyobun As Decimal
        '	当期償却額（除却分）(補助金)
        Public ToukiSyoukyakuGakuJokyobun_Hojokin As Decimal
        '当期末資産の帳簿価額
        Public ToukiSyutokuGensyouGaku As Decimal
        '当期末資産の帳簿価額(補助金)
        Public ToukiSyutokuGensyouGaku_Hojokin As Decimal
        '期末減価償却累計額または償却累計額
        Public KimatuZan As Decimal
        '期末減価償却累計額または償却累計額(補助金)
        Public KimatuZan_Hojokin As Decimal
        '期末帳簿価額
        Public KimatuChoboGaku As Decimal
        '期末帳簿価額(補助金)
        Public KimatuChoboGaku_Hojokin As Decimal
    End Structure

    ''' <summary>
    ''' Meisai_XLSPrint reads KisyuKingaku, ToukiZouka, ToukiGensyou and KimatuKingaku from
    ''' SyoukanHojokin; ToukiGenkaSyoukyaku is not printed there.
    ''' </summary>
    Private Structure stSyoukanHojokin
        Public KyotenID As Integer '拠点ID
        Public SyoriNendo As Integer '処理年度
        Public KisyuKingaku As Decimal '起首残高
        Public ToukiZouka As Decimal '当期増加額
        Public ToukiGenkaSyoukyaku As Decimal '当期減価償却
        Public ToukiGensyou As Decimal '当期減少額
        Public KimatuKingaku As Decimal '期末残高
    End Structure


    Private Structure stKeiriKubun
        Public KeiriID As Integer '会計区分ID
        Public KeiriName As String '会計区分名
    End Structure

    Private Structure stKyotenKeiriKubun
        Public KyotenID As Integer '拠点ID
        Public KyotenName As String '拠点名
        Public KeiriKubun As ArrayList '会計区分(stKeiriKubun)
    End Structure


    Public Structure stKeiriShisanKingaku
        Public KeiriID As Integer '会計区分ID
        Public KeiriName As String '会計区分名
        Public Shisan As stKingaku '資産金額
    End Structure

    ''' <summary>
    ''' Orders stKeiriShisanKingaku entries by category ID.
    ''' </summary>
    Private Class listCompare
        Implements IComparer

        ''' <summary>
        ''' Both arguments are unboxed with DirectCast, so any other boxed type throws
        ''' InvalidCastException. KeiriID 2 against 5 gives a negative result, so 2 sorts first.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return DirectCast(x, stKeiriShisanKingaku).KeiriID.CompareTo(DirectCast(y, stKeiriShisanKingaku).KeiriID)
        End Function
    End Class

#End Region

#Region "ワークシート制御メソッド"
    'ページ作成メソッド
    Private Function Meisai_NextPage(ByVal XLSReport As XlsReport, ByVal RS As Recordset, _
                                ByVal PageCount As Integer, _
                                ByVal startDate As Date, ByVal endDate As Date, _
                                ByVal NoneServiceKubun As Boolean) As ErrorNo

        ' Stays empty when there is no service category, so the title is then printed without the
        ' suffix.
        Dim SvKubun As String = ""
        'サービス区分ありのとき表示
        If NoneServiceKubun = False Then
            SvKubun = "　サービス区分"
        End If

        '帳票開始宣言
        XLSReport.Page.Start("固定資産明細書", "1")

        'ヘッダ
        XLSReport.Cell("**法人名").Value = "法 人 名：" & CoName

        '拠点名を表示
        If Not RS.EOF Then
            ' Because the recordset is filtered to one site, whichever record is current carries
            ' the same site name. At EOF the template cell is left as it is.
            XLSReport.Cell("**区分名").Value = "拠 点 名：" & RS.Fields("拠点名").Value.ToString

        End If

        'タイトル
        XLSReport.Cell("**タイトル").Value = "基本財産及びその他の固定資産（有形・無形固定資産）の明細書" & SvKubun
        '開始年月日・終了年月日
        XLSReport.Cell("**開始年月日").Value = StrConv("自 " & GetPrintDate(startDate), VbStrConv.Wide)
        ' The dates are formatted by GetPrintDate, then StrConv with Wide turns the whole text
        ' full-width.
        XLSReport.Cell("**終了年月日").Value = StrConv("至 " & GetPrintDate(endDate), VbStrConv.Wide)
        'ページ番号
        XLSReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString.PadLeft(2)

        ' The report's error number is read after all header cells have been set.
        Meisai_NextPage = XLSReport.ErrorNo
    End Function

    '明細書の列（印刷位置, RPT_集計表の項目）
    Private ReadOnly MeisaiMarker() As String = {"期首帳簿価額", "当期増加額", "当期減価償却額", "当期減少額", "期末帳簿価額", "減価償却累計額", "期末取得原価"}
    ''' <summary>
    ''' Fields come in pairs, and MeisaiMarker(i \ 2) is the column for both. Index 5, 補助金当期償却費, is
    ''' odd, so it goes to 当期減価償却額_補助金.
    ''' </summary>
    Private ReadOnly MeisaiField() As String = {"期首残高", "期首補助金残高", "増加額", "増加補助金額", "当期償却費", "補助金当期償却費", "減少額", "減少補助金額", "期末残高", "期末補助金残高", "償却累計", "償却累計補助金", "帳簿価額", "補助金帳簿価額"}
    ''' <summary>
    ''' Rows 0 to 39 fill a page; a 41st row starts a new page.
    ''' </summary>
    Private Const MeisaiLines As Integer = 40

    ''' <summary>
    ''' Prints the site's RPT_集計表 rows, one line each, 40 lines a page. With CheckBoxSyoukanHojokin
    ''' ticked, the future 償還補助金 line (as negative subsidy amounts) and the total less it follow.
    ''' </summary>
    Private Sub Meisai_XLSPrint(ByVal StartDate As Date, ByVal EndDate As Date, ByVal NoneServiceKubun As Boolean)
        Dim RS As New Recordset
        Dim XLSReport As New XlsReport
        Dim PreviewForm As PPLib.frmPreview
        Dim PageCount As Integer = 1
        Dim Row As Integer = 0
        Dim i As Integer
        ' Both arrays have 14 slots (0 to 13), one for each MeisaiField entry, so they are indexed
        ' the same way.
        Dim Gokei(13) As Decimal
        Dim Syoukan(13) As Decimal

        RS.Open("SELECT * FROM RPT_集計表 ORDER BY ID", DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        ' The site ID comes from the ItemData of the selected combo entry.
        RS.Filter = "拠点ID = " & VB6.GetItemData(ComboBoxKyotenKubun, ComboBoxKyotenKubun.SelectedIndex).ToString
        Try
            XLSReport.FileName = ReportDirectory & "\固定資産明細書.XLT"
            PreviewForm = New PPLib.frmPreview
            PreviewForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            PreviewForm.ViewerControl1.Clear()
            PreviewForm.DocumentTitle = Me.Text

            XLSReport.Report.Start()
            XLSReport.Report.File()
            ' The first header is written before the loop, so an empty site still yields one page.
            Meisai_NextPage(XLSReport, RS, PageCount, StartDate, EndDate, NoneServiceKubun)

            Do Until RS.EOF
                ' Page breaks happen before a row is written, so the header of each new page is
                ' written first.
                If Row >= MeisaiLines Then
                    XLSReport.Page.End()
                    PageCount += 1
                    Meisai_NextPage(XLSReport, RS, PageCount, StartDate, EndDate, NoneServiceKubun)
                    Row = 0
                End If

                XLSReport.Cell("**種類名称", 0, Row).Value = RS.Fields("種類名称").Value.ToString
                For i = 0 To MeisaiField.Length - 1
                    ' A DBNull value leaves the cell blank and adds nothing to Gokei.
                    If Not IsDBNull(RS.Fields(MeisaiField(i)).Value) Then
                        MeisaiKingaku(XLSReport, i, Row, CDec(RS.Fields(MeisaiField(i)).Value))
                        '資産の種類ごとの計（名称コード 99）の合計が拠点の合計
                        If RS.Fields("名称コード").Value = 99 Then Gokei(i) += CDec(RS.Fields(MeisaiField(i)).Value)
                    End If
                Next
                Row += 1
                RS.MoveNext()
            Loop

            '将来入金予定の償還補助金（国庫補助金等の期首・増加・減少・期末から差し引く）
            If CheckBoxSyoukanHojokin.Checked Then
                ' Only the subsidy columns for 期首, 増加, 減少 and 期末 are negated. The other slots stay
                ' 0, so 差引 equals Gokei there. Gokei(1) of 1,000,000 with a KisyuKingaku of
                ' 300,000 prints 差引 700,000.
                Syoukan(1) = -SyoukanHojokin.KisyuKingaku
                Syoukan(3) = -SyoukanHojokin.ToukiZouka
                Syoukan(7) = -SyoukanHojokin.ToukiGensyou
                Syoukan(9) = -SyoukanHojokin.KimatuKingaku
                ' Both lines must land on the same page. At Row 39, 41 > 40 breaks the page; at
                ' Row 38, both fit on rows 38 and 39.
                If Row + 2 > MeisaiLines Then
                    XLSReport.Page.End()
                    PageCount += 1
                    ' After the loop the recordset is at EOF. Moving back to the first record lets
                    ' Meisai_NextPage print the site name on the new page.
                    RS.MoveFirst()
                    Meisai_NextPage(XLSReport, RS, PageCount, StartDate, EndDate, NoneServiceKubun)
                    Row = 0
                End If
                XLSReport.Cell("**種類名称", 0, Row).Value = "将来入金予定の償還補助金の額"
                ' Only the four columns set above are printed on this line; the rest are left
                ' blank.
                For Each i In New Integer() {1, 3, 7, 9}
                    MeisaiKingaku(XLSReport, i, Row, Syoukan(i))
                Next
                XLSReport.Cell("**種類名称", 0, Row + 1).Value = "差引"
                For i = 0 To MeisaiField.Length - 1
                    MeisaiKingaku(XLSReport, i, Row + 1, Gokei(i) + Syoukan(i))
                Next
            End If

            ' The last page is closed before Report.End, so Page.TotalCount includes it when
            ' passed to the preview.
            XLSReport.Page.End()
            XLSReport.Report.End()
            PreviewForm.TotalPage = XLSReport.Page.TotalCount
            PreviewForm.ViewerControl1.Document = XLSReport.Document
            PreviewForm.ShowDialog(Me)
        Finally
            ' The recordset is closed even when the template or preview throws.
            RS.Close()
        End Try
    End Sub

    '金額の印刷（列番号は MeisaiField の位置。偶数が金額、奇数がうち国庫補助金等の額）
    Private Sub MeisaiKingaku(ByVal XLSReport As XlsReport, ByVal Index As Integer, ByVal Row As Integer, ByVal Kingaku As Decimal)
        ' Index 0 gives **期首帳簿価額, and index 1 gives **期首帳簿価額_補助金.
        Dim Marker As String = "**" & MeisaiMarker(Index \ 2) & If(Index Mod 2 = 1, "_補助金", "")
        ' Setting the format on every call applies the thousands separator to every cell written,
        ' the Syoukan and 差引 lines included.
        XLSReport.Cell(Marker, 0, Row).Attr.Format = "#,##0"
        XLSReport.Cell(Marker, 0, Row).Value = Kingaku
    End Sub

#End Region

#Region "フォームロード・クロース"

    Private Sub frmRpt_KyotenMeisai_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmRpt_KyotenMeisai_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Without any site category there is nothing to print, so the form closes itself as soon
        ' as it is shown.
        If KyotenKeiri.Count = 0 Then
            MsgBox("拠点区分を設定してください。", MsgBoxStyle.Critical, "資産明細表印刷")
            Me.Close()
        End If

    End Sub

#End Region

#Region "コントロールイベント"

    Private Sub ComboBoxKyotenKubun_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKyotenKubun.SelectedIndexChanged
        ' The selected entry's ItemData is the site ID used to reload the subsidy figures that
        ' printing reads.
        Dim KyotenID As Integer = VB6.GetItemData(ComboBoxKyotenKubun, ComboBoxKyotenKubun.SelectedIndex)

        '償却補助金取得
        If Not GetSyoukanHojokin(KyotenID) Then
        End If

    End Sub


    '償却割合計算　ボタン     

    Private Sub comSyoukanHojokin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comSyoukanHojokin.Click
        ' The dialog is modal, so the figures are reloaded only after it closes and is disposed,
        ' and the next print uses them.
        Dim frm As New frmRpt_KyotenSyoukanHojokin

        frm.ShowDialog(Me)
        frm.Dispose()

        Dim KyotenID As Integer = VB6.GetItemData(ComboBoxKyotenKubun, ComboBoxKyotenKubun.SelectedIndex)

        '償却補助金取得
        If Not GetSyoukanHojokin(KyotenID) Then
        End If


    End Sub


#End Region

End Class

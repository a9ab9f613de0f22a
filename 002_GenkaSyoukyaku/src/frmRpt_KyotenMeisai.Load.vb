' Sets up the per-site detail report dialog. On load it shows the processing period and fills the
' site combo from the database, and on close it reopens the sub-menu in report mode.
' SetComboKyoten builds the combo and the shared KyotenKeiri list in one pass, so both hold the
' sites in the same 拠点ID order, and each site carries its accounting divisions. CheckShisan uses
' such a site entry to test whether an account has any qualifying asset. GetSyoukanHojokin loads
' the shared SyoukanHojokin record for a site and year, and the two index lookups search the
' shared amount lists by division ID. Every query runs read-only and forward-only through the
' shared DB connection.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmRpt_KyotenMeisai
    Inherits System.Windows.Forms.Form

    Private WithEvents comPrint As System.Windows.Forms.Button
    Private WithEvents comClose As System.Windows.Forms.Button
    Private WithEvents CheckBoxSyoukanHojokin As System.Windows.Forms.CheckBox
    Private WithEvents comSyoukanHojokin As System.Windows.Forms.Button
    Private WithEvents Frame3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' PanelDate_0 holds the labels for the period start and PanelDate_1 those for the period end;
    ''' Load fills both.
    ''' </summary>
    Private WithEvents PanelDate_0 As System.Windows.Forms.Panel
    Private WithEvents _lblDay_0 As System.Windows.Forms.Label
    Private WithEvents _lblMonth_0 As System.Windows.Forms.Label
    Private WithEvents _lblYear_0 As System.Windows.Forms.Label
    Private WithEvents _lblLabelDay_0 As System.Windows.Forms.Label
    Private WithEvents _lblLabelYear_0 As System.Windows.Forms.Label
    Private WithEvents _lblLabelMonth_0 As System.Windows.Forms.Label
    Private WithEvents PanelDate_1 As System.Windows.Forms.Panel
    Private WithEvents _lblDay_1 As System.Windows.Forms.Label
    Private WithEvents _lblMonth_1 As System.Windows.Forms.Label
    Private WithEvents _lblYear_1 As System.Windows.Forms.Label
    Private WithEvents _lblLabelDay_1 As System.Windows.Forms.Label
    Private WithEvents _lblLabelMonth_1 As System.Windows.Forms.Label
    Private WithEvents _lblLabelYear_1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Frame2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each item carries the site name as text and 拠点ID as item data, and item positions match the
    ''' KyotenKeiri entries because both are added in the same loop.
    ''' </summary>
    Private WithEvents ComboBoxKyotenKubun As System.Windows.Forms.ComboBox
    Private WithEvents Image1 As System.Windows.Forms.PictureBox
    Private WithEvents CheckBoxNoneServiceKubun As System.Windows.Forms.CheckBox


#Region "イベント処理"

    Private Sub comClose_Click(sender As System.Object, e As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    Private Sub frmRpt_KyotenMeisai_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ChildForm As New frmSubMenu
        ' Set before Show so the sub-menu opens in report mode when this form closes.
        SubMenuMode = enumSubMenuMode.Report

        ' Attaching the sub-menu to MDIForm shows it inside the main window, and it is shown
        ' whenever this form closes, whatever the close reason.
        ChildForm.MdiParent = MDIForm
        ChildForm.Show()
    End Sub

#End Region
    Private Sub frmRpt_KyotenMeisai_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LabelStatus.Text = ""

        ' Both panels take the system's button-face colour.
        PanelDate_0.BackColor = Drawing.SystemColors.Control
        PanelDate_1.BackColor = Drawing.SystemColors.Control

        ' The period runs from HeadMonth/HeadDay of OperateYear to EndMonth/EndDay of the next
        ' year, so OperateYear 2020 gives the year labels 2020 and 2021. For any other mode
        ' neither branch runs and the year labels keep their designed text.
        If YearInputMode = enumYearInputMode.Seireki Then
            _lblYear_0.Text = OperateYear
            _lblYear_1.Text = VB.Year(VB.DateAdd(VB.DateInterval.Year, 1, CDate(OperateYear & "/1/1")))
        ElseIf YearInputMode = enumYearInputMode.Gengou Then

            ' The "ge" format writes the era name abbreviation followed by the year within that
            ' era, worked out from 1 January of each year.
            _lblYear_0.Text = VB6.Format(OperateYear & "/1/1", "ge", VB.FirstDayOfWeek.Sunday, VB.FirstWeekOfYear.Jan1)
            _lblYear_1.Text = VB6.Format(VB.DateAdd(VB.DateInterval.Year, 1, CDate(OperateYear & "/1/1")), "ge", VB.FirstDayOfWeek.Sunday, VB.FirstWeekOfYear.Jan1)

        End If
        _lblMonth_0.Text = HeadMonth
        _lblDay_0.Text = HeadDay

        _lblMonth_1.Text = EndMonth
        _lblDay_1.Text = EndDay


        '拠点コンボは初期化
        Call SetComboKyoten()

        ' The vbCrLf splits the caption over two lines on the button.
        comSyoukanHojokin.Text = "入金予定" & vbCrLf & "償還補助金"

        Call CenteringForm(Me)
        ' The main window's button panel is disabled while this dialog is open.
        MDIForm.PanelBottuns.Enabled = False
    End Sub
#Region "拠点コンボ"

    ''' <summary>
    ''' Loads the redemption subsidy row for KyotenID and OperateYear into the shared SyoukanHojokin
    ''' and returns True only if at least one of its four amounts is non-zero.
    ''' </summary>
    Private Function GetSyoukanHojokin(ByVal KyotenID As Integer) As Boolean
        Dim rtn As Boolean = False
        Dim rs As ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder

        ' The record is reset first, so a site with no row leaves it at its defaults instead of
        ' holding the previous site's values.
        SyoukanHojokin = Nothing

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  M_拠点区分.拠点ID,")
        strSQL.AppendLine("  M_拠点区分.拠点名,")
        strSQL.AppendLine("  R_償還補助金.処理年度,")
        strSQL.AppendLine("  R_償還補助金.期首金額,")
        strSQL.AppendLine("  R_償還補助金.当期増加額,")
        strSQL.AppendLine("  R_償還補助金.当期減少額,")
        strSQL.AppendLine("  R_償還補助金.期末金額")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_拠点区分")
        strSQL.AppendLine("  LEFT JOIN R_償還補助金 ON M_拠点区分.拠点ID = R_償還補助金.拠点ID")
        strSQL.AppendLine("WHERE")
        ' The filter is on R_償還補助金 columns, so a site with no row for the year returns no record,
        ' even with the LEFT JOIN.
        strSQL.AppendLine("  R_償還補助金.拠点ID = " & KyotenID.ToString)
        strSQL.AppendLine("  AND R_償還補助金.処理年度 = " & OperateYear.ToString)

        rs = New ADODB.Recordset
        rs.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            If Not rs.EOF Then

                SyoukanHojokin.KyotenID = rs.Fields("拠点ID").Value
                SyoukanHojokin.SyoriNendo = rs.Fields("処理年度").Value

                ' A NULL amount counts as 0 here and in the three lines below.
                SyoukanHojokin.KisyuKingaku = If(IsDBNull(rs.Fields("期首金額").Value), 0, CDec(rs.Fields("期首金額").Value))
                SyoukanHojokin.ToukiZouka = If(IsDBNull(rs.Fields("当期増加額").Value), 0, CDec(rs.Fields("当期増加額").Value))
                SyoukanHojokin.ToukiGensyou = If(IsDBNull(rs.Fields("当期減少額").Value), 0, CDec(rs.Fields("当期減少額").Value))
                SyoukanHojokin.KimatuKingaku = If(IsDBNull(rs.Fields("期末金額").Value), 0, CDec(rs.Fields("期末金額").Value))

                ' For example, amounts 0, 0, 0, 0 give False even though the record was filled,
                ' while 0, 500, 0, 500 give True.
                If SyoukanHojokin.KisyuKingaku <> 0 OrElse _
                    SyoukanHojokin.ToukiZouka <> 0 OrElse _
                    SyoukanHojokin.ToukiGensyou <> 0 OrElse _
                    SyoukanHojokin.KimatuKingaku <> 0 Then

                    rtn = True

                End If

            End If
        Finally
            rs.Close()
        End Try

        Return rtn

    End Function

    ''' <summary>
    ''' Clears and rebuilds both the combo and KyotenKeiri from M_拠点区分, running one extra query per
    ''' site to gather its divisions. The first site is selected when any exist.
    ''' </summary>
    Private Sub SetComboKyoten()
        Dim KyotenKubunRS As ADODB.Recordset
        Dim KeiriKubunRS As ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder

        KyotenKeiri.Clear()

        ComboBoxKyotenKubun.Items.Clear()

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_拠点区分")
        strSQL.AppendLine("ORDER BY")
        strSQL.AppendLine("  拠点ID")

        KyotenKubunRS = New ADODB.Recordset
        KyotenKubunRS.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            While Not KyotenKubunRS.EOF
                ComboBoxKyotenKubun.Items.Add(New VB6.ListBoxItem(KyotenKubunRS.Fields("拠点名").Value.ToString, KyotenKubunRS.Fields("拠点ID").Value))

                Dim Kyoten As stKyotenKeiriKubun
                Kyoten.KyotenID = KyotenKubunRS.Fields("拠点ID").Value
                Kyoten.KyotenName = KyotenKubunRS.Fields("拠点名").Value.ToString
                Kyoten.KeiriKubun = New ArrayList

                strSQL = New System.Text.StringBuilder

                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  M_拠点区分明細.区分ID,")
                strSQL.AppendLine("  M_区分.区分名")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  M_拠点区分明細")
                ' The LEFT JOIN keeps a division ID that has no M_区分 row; its name is then DBNull,
                ' which ToString turns into an empty string.
                strSQL.AppendLine("  LEFT JOIN M_区分 ON M_拠点区分明細.区分ID = M_区分.Code")
                strSQL.AppendLine("WHERE")
                strSQL.AppendLine("  M_拠点区分明細.拠点ID = " & Kyoten.KyotenID.ToString)

                KeiriKubunRS = New ADODB.Recordset
                KeiriKubunRS.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                While Not KeiriKubunRS.EOF
                    Dim Keiri As stKeiriKubun
                    Keiri.KeiriID = KeiriKubunRS.Fields("区分ID").Value
                    Keiri.KeiriName = KeiriKubunRS.Fields("区分名").Value.ToString
                    Kyoten.KeiriKubun.Add(Keiri)

                    KeiriKubunRS.MoveNext()
                End While
                KeiriKubunRS.Close()

                ' The site is added only after its division list is complete, so each KyotenKeiri
                ' entry is whole when stored.
                KyotenKeiri.Add(Kyoten)

                KyotenKubunRS.MoveNext()
            End While

            ' If M_拠点区分 is empty, the combo is left with no selection.
            If ComboBoxKyotenKubun.Items.Count > 0 Then
                ComboBoxKyotenKubun.SelectedIndex = 0
            End If

        Finally
            KyotenKubunRS.Close()
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Returns True when at least one asset recorded under KamokuCode, or under the accounts summed
    ''' into it, is still held or was disposed between HeadDate and LastDate, and also belongs to
    ''' one of the site's accounting divisions. Neither ByRef argument is changed.
    ''' </summary>
    Private Function CheckShisan(ByRef KamokuCode As Integer, ByRef kyoten As stKyotenKeiriKubun) As Boolean
        Dim rtn As Boolean = False
        Dim KeyField As String
        Dim rs As ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder
        Dim i As Integer
        Dim Keiri As stKeiriKubun

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_科目")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  集計先コード = " & KamokuCode.ToString)

        rs = New ADODB.Recordset
        rs.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' If any account names KamokuCode as its summary target, it is a summary account, so
            ' assets are matched on every account summed into it; otherwise only on the account
            ' itself.
            If Not rs.EOF Then
                KeyField = "M_科目.集計先コード"
            Else
                KeyField = "M_科目.Code"
            End If
        Finally
            rs.Close()
        End Try

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  M_科目.Code,")
        strSQL.AppendLine("  M_科目.表示名称")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  (M_科目")
        strSQL.AppendLine("  INNER JOIN M_資産 ON M_科目.Code = M_資産.科目コード)")
        ' The ON clause refers to the joined source as M_増減履歴. Its 減少処理日 is consulted only for
        ' disposed assets.
        strSQL.AppendLine("  LEFT JOIN " & ZOUGEN_RIREKI_BY_ASSET & " ON M_資産.Code = M_増減履歴.資産コード")
        strSQL.AppendLine("WHERE")
        ' For example, if accounts 101 and 102 have 集計先コード 100, passing 100 matches the assets of
        ' both; passing 101 matches only account 101's assets.
        strSQL.AppendLine(KeyField & " = " & KamokuCode.ToString)
        strSQL.AppendLine("  AND (")
        strSQL.AppendLine("    M_資産.除売済み = FALSE")
        strSQL.AppendLine("    OR (M_資産.除売済み = TRUE AND M_増減履歴.減少処理日 BETWEEN #" & HeadDate & "# AND #" & LastDate & "#)")
        strSQL.AppendLine("  )")
        strSQL.AppendLine("  AND (")
        ' Builds one OR chain from the site's division IDs, so divisions 1 and 3 produce "経理区分 = 1
        ' OR 経理区分 = 3".
        For i = 0 To kyoten.KeiriKubun.Count - 1
            Keiri = kyoten.KeiriKubun(i)
            If i = 0 Then
                strSQL.AppendLine(" 経理区分 = " & Keiri.KeiriID.ToString)
            Else
                strSQL.AppendLine(" OR 経理区分 = " & Keiri.KeiriID.ToString)
            End If
        Next
        strSQL.AppendLine("  )")
        ' Grouping collapses the assets to one row per account; only whether any row comes back
        ' matters for the result.
        strSQL.AppendLine("GROUP BY")
        strSQL.AppendLine("  M_科目.Code,")
        strSQL.AppendLine("  M_科目.表示名称")

        rs = New ADODB.Recordset
        rs.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                rtn = True
            End If
        Finally
            rs.Close()
            rs = Nothing
        End Try

        Return rtn

    End Function

    ''' <summary>
    ''' Returns the index in KeiriShisanKingakuList whose KeiriID equals the argument, or -1 if
    ''' there is none. The loop does not stop early, so with duplicates the last matching index
    ''' wins.
    ''' </summary>
    Private Function GetKeiriKubunNo(ByVal KeiriID As Integer) As Integer
        Dim rtn As Integer = -1
        Dim i As Integer

        For i = 0 To KeiriShisanKingakuList.Count - 1
            Dim Kingaku As stKeiriShisanKingaku = KeiriShisanKingakuList(i)
            If KeiriID = Kingaku.KeiriID Then rtn = i
        Next

        Return rtn

    End Function

    ''' <summary>
    ''' Runs the same search as GetKeiriKubunNo over SyukeiKeiriShisanKingakuList: -1 when the ID is
    ''' absent, and the last matching index when it appears more than once.
    ''' </summary>
    Private Function GetSyukeiKeiriKubunNo(ByVal KeiriID As Integer) As Integer
        Dim rtn As Integer = -1
        Dim i As Integer

        For i = 0 To SyukeiKeiriShisanKingakuList.Count - 1
            Dim Kingaku As stKeiriShisanKingaku = SyukeiKeiriShisanKingakuList(i)
            If KeiriID = Kingaku.KeiriID Then rtn = i
        Next

        Return rtn

    End Function

End Class

' Shows one grid row per site for the year in OperateYear, with the opening, increase, decrease
' and closing amounts of a redemption subsidy, and writes each edited amount straight to R_償還補助金
' through the shared DB connection. Loading runs a single query over the site master, so sites
' with no stored row for that year still appear with empty amounts. When an opening, increase or
' decrease cell changes, that amount is saved and the closing amount is recomputed as opening plus
' increase minus decrease. Writing the result into the grid raises the change event again, which
' saves the closing amount too. Saving inserts the year's row on the first edit for a site and
' updates it after that, while the other handlers keep the cursor on editable amount cells, filter
' keystrokes and format amounts with thousands separators.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports System.Text

Public Class frmRpt_KyotenSyoukanHojokin

    '列挙定数
    Private Enum enumGrid
        ''' <summary>
        ''' Values are the grid column indexes 0 to 5 in display order; handlers test them with
        ''' "&lt; Kisyu" and "between Kisyu and Kimatsu", so the four amount columns must stay
        ''' contiguous and after the two key columns.
        ''' </summary>
        KyotenID
        KyotanName
        Kisyu
        Zouka
        Gensyou
        Kimatsu
    End Enum

    ''' <summary>
    ''' Sets the heading and fills the grid once; the heading formats January 1 of OperateYear with
    ''' the ggge pattern only to get its era year, and the wait cursor is restored in Finally even
    ''' if the query fails.
    ''' </summary>
    Private Sub frmRpt_KyotenSyoukanHojokin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Try
            'タイトルあり
            Label1.Text = VB6.Format(OperateYear & "/1/1", "ggge") & "年度将来入金予定の償還補助金の額"

            '将来入金予定の償還補助金の額の表示
            GetSyoukanHojokin()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Setting DialogResult ends a ShowDialog call on this form; every edit has already been saved
    ''' as it was made, so nothing is written here.
    ''' </summary>
    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


    ''' <summary>
    ''' 将来入金予定の償還補助金の額表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetSyoukanHojokin()
        ' 全明細クリア
        DataGridView1.Rows.Clear()

        Dim adoRs As Recordset
        Dim SQL As New System.Text.StringBuilder
        ' One row per site from M_拠点区分 in 拠点ID order; each amount comes from its own correlated
        ' subquery on R_償還補助金 for the same site and OperateYear, so a site without a row still
        ' appears, and each subquery must find at most one row.
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  M_拠点区分.拠点ID,")
        SQL.AppendLine("  M_拠点区分.拠点名,")
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      期首金額")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_償還補助金")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      拠点ID = M_拠点区分.拠点ID")
        SQL.AppendLine("      AND 処理年度 = " & OperateYear.ToString)
        SQL.AppendLine("  ) AS 期首金額,")
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      当期増加額")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_償還補助金")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      拠点ID = M_拠点区分.拠点ID")
        SQL.AppendLine("      AND 処理年度 = " & OperateYear.ToString)
        SQL.AppendLine("  ) AS 当期増加額,")
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      当期減少額")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_償還補助金")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      拠点ID = M_拠点区分.拠点ID")
        SQL.AppendLine("      AND 処理年度 = " & OperateYear.ToString)
        SQL.AppendLine("  ) AS 当期減少額,")
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      期末金額")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_償還補助金")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      拠点ID = M_拠点区分.拠点ID")
        SQL.AppendLine("      AND 処理年度 = " & OperateYear.ToString)
        SQL.AppendLine("  ) AS 期末金額")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_拠点区分")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  M_拠点区分.拠点ID")

        adoRs = New Recordset
        ' Forward-only, read-only cursor: the rows are read once in order and nothing is written
        ' back through it.
        adoRs.Open(SQL.ToString(), DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            Do Until adoRs.EOF

                ' CreateCells builds cells matching the grid's columns, so the enumGrid indexes
                ' line up; the row joins the grid only after all its cells are filled.
                Dim DataGridViewRow1 As New DataGridViewRow()
                DataGridViewRow1.CreateCells(DataGridView1)

                DataGridViewRow1.Cells(frmRpt_KyotenSyoukanHojokin.enumGrid.KyotenID).Value = CInt(adoRs.Fields("拠点ID").Value)
                DataGridViewRow1.Cells(frmRpt_KyotenSyoukanHojokin.enumGrid.KyotanName).Value = adoRs.Fields("拠点名").Value.ToString
                ' A site with no R_償還補助金 row for this year gets NULL from every subquery. Its
                ' amount cells are left empty rather than 0.
                ' The editable amounts are held as text: an edited cell is parsed back to the type of
                ' its value, and only text takes the "#,0" form that CellFormatting shows in the editor.
                If Not IsDBNull(adoRs.Fields("期首金額").Value) Then
                    DataGridViewRow1.Cells(frmRpt_KyotenSyoukanHojokin.enumGrid.Kisyu).Value = CDec(adoRs.Fields("期首金額").Value).ToString
                End If
                If Not IsDBNull(adoRs.Fields("当期増加額").Value) Then
                    DataGridViewRow1.Cells(frmRpt_KyotenSyoukanHojokin.enumGrid.Zouka).Value = CDec(adoRs.Fields("当期増加額").Value).ToString
                End If
                If Not IsDBNull(adoRs.Fields("当期減少額").Value) Then
                    DataGridViewRow1.Cells(frmRpt_KyotenSyoukanHojokin.enumGrid.Gensyou).Value = CDec(adoRs.Fields("当期減少額").Value).ToString
                End If
                If Not IsDBNull(adoRs.Fields("期末金額").Value) Then
                    ' The closing amount is stored as a Decimal rather than text, the same type
                    ' SyoukanHojokinKimatsu later writes into this cell.
                    DataGridViewRow1.Cells(frmRpt_KyotenSyoukanHojokin.enumGrid.Kimatsu).Value = CDec(adoRs.Fields("期末金額").Value)
                End If
                DataGridView1.Rows.Add(DataGridViewRow1)

                adoRs.MoveNext()
            Loop
        Finally
            ' Closed in Finally so the recordset is released even if a field conversion throws
            ' partway through the loop.
            adoRs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the current cell off read-only cells on the same row: a read-only cell in the ID or
    ''' name column sends it to the opening amount, and any other read-only cell sends it to the
    ''' decrease amount.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.SelectionChanged
        Dim dg As DataGridView = CType(sender, DataGridView)

        '現在のカレントセルがあった場合
        If Not dg.CurrentCell Is Nothing Then
            If dg(dg.CurrentCell.ColumnIndex, dg.CurrentCell.RowIndex).ReadOnly Then
                If dg.CurrentCell.ColumnIndex < enumGrid.Kisyu Then
                    '拠点ID、拠点名カラムのときは期首金額に移動する
                    dg.CurrentCell = dg.Rows(dg.CurrentCell.RowIndex).Cells(enumGrid.Kisyu)
                Else
                    '他は当期減少に移動する
                    dg.CurrentCell = dg.Rows(dg.CurrentCell.RowIndex).Cells(enumGrid.Gensyou)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' 期末金額計算
    ''' </summary>
    ''' <param name="dg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SyoukanHojokinKimatsu(ByVal dg As DataGridView) As Decimal
        ' Closing amount is opening plus increase minus decrease, with any empty or non-numeric
        ' cell counted as 0; for example opening 1000, increase 200 and an empty decrease give
        ' 1200. The cells are read from the current cell's row, not a row passed in, so the
        ' caller's row must be current.
        Dim decKimatsuKingaku As Decimal = 0D

        '現在のカレントセルがあった場合
        decKimatsuKingaku = If(IsNumeric(dg(frmRpt_KyotenSyoukanHojokin.enumGrid.Kisyu, dg.CurrentCell.RowIndex).Value), CDec(dg(frmRpt_KyotenSyoukanHojokin.enumGrid.Kisyu, dg.CurrentCell.RowIndex).Value), 0)
        decKimatsuKingaku = decKimatsuKingaku + If(IsNumeric(dg(frmRpt_KyotenSyoukanHojokin.enumGrid.Zouka, dg.CurrentCell.RowIndex).Value), CDec(dg(frmRpt_KyotenSyoukanHojokin.enumGrid.Zouka, dg.CurrentCell.RowIndex).Value), 0)
        decKimatsuKingaku = decKimatsuKingaku - If(IsNumeric(dg(frmRpt_KyotenSyoukanHojokin.enumGrid.Gensyou, dg.CurrentCell.RowIndex).Value), CDec(dg(frmRpt_KyotenSyoukanHojokin.enumGrid.Gensyou, dg.CurrentCell.RowIndex).Value), 0)

        Return decKimatsuKingaku
    End Function

    ''' <summary>
    ''' グリッドでセル値が変わった際にDBに書き込む
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Dim dg As DataGridView = CType(sender, DataGridView)

        '現在のカレントセルがあった場合
        If Not dg.CurrentCell Is Nothing Then
            Dim KyotenID As Integer = CInt(dg(enumGrid.KyotenID, e.RowIndex).Value)
            ' Each amount column maps to its field name; a value that is not numeric, such as an
            ' emptied cell, is saved as 0 even though the grid goes on showing it empty.
            Select Case e.ColumnIndex
                Case enumGrid.Kisyu
                    Dim FieldName As String = "期首金額"
                    Dim Value As Decimal = 0
                    If IsNumeric(dg(e.ColumnIndex, e.RowIndex).Value) Then
                        Value = CDec(dg(e.ColumnIndex, e.RowIndex).Value)
                    End If
                    SaveSyoukanHojokin(KyotenID, FieldName, Value)

                    ' Writing the recomputed closing amount raises CellValueChanged again for the
                    ' Kimatsu column, which saves 期末金額 through the last case below, so one edit
                    ' here leads to two saves.
                    dg(enumGrid.Kimatsu, e.RowIndex).Value = SyoukanHojokinKimatsu(dg)

                Case enumGrid.Zouka
                    Dim FieldName As String = "当期増加額"
                    Dim Value As Decimal = 0
                    If IsNumeric(dg(e.ColumnIndex, e.RowIndex).Value) Then
                        Value = CDec(dg(e.ColumnIndex, e.RowIndex).Value)
                    End If
                    SaveSyoukanHojokin(KyotenID, FieldName, Value)

                    dg(enumGrid.Kimatsu, e.RowIndex).Value = SyoukanHojokinKimatsu(dg)

                Case enumGrid.Gensyou
                    Dim FieldName As String = "当期減少額"
                    Dim Value As Decimal = 0
                    If IsNumeric(dg(e.ColumnIndex, e.RowIndex).Value) Then
                        Value = CDec(dg(e.ColumnIndex, e.RowIndex).Value)
                    End If
                    SaveSyoukanHojokin(KyotenID, FieldName, Value)

                    dg(enumGrid.Kimatsu, e.RowIndex).Value = SyoukanHojokinKimatsu(dg)

                ' Reached both from a direct edit of the closing amount and from the
                ' recalculations above; it only saves, so a typed closing amount stays until one
                ' of the other three amounts changes.
                Case enumGrid.Kimatsu
                    Dim FieldName As String = "期末金額"
                    Dim Value As Decimal = 0
                    If IsNumeric(dg(e.ColumnIndex, e.RowIndex).Value) Then
                        Value = CDec(dg(e.ColumnIndex, e.RowIndex).Value)
                    End If
                    SaveSyoukanHojokin(KyotenID, FieldName, Value)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' 将来入金予定の償還補助金の額
    ''' </summary>
    ''' <param name="KyotenID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckRecord(ByVal KyotenID As Integer) As Boolean
        ' Returns True when R_償還補助金 already has a row for this site and OperateYear; only whether
        ' any row comes back matters, not its contents.
        Dim Result As Boolean = False

        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  拠点ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  R_償還補助金")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  拠点ID = " & KyotenID.ToString)
        SQL.AppendLine("  AND 処理年度 = " & OperateYear.ToString)

        Dim adoRs As New ADODB.Recordset
        adoRs.Open(SQL.ToString(), DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not adoRs.EOF Then
                Result = True
            End If
        Finally
            adoRs.Close()
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' 将来入金予定の償還補助金の額
    ''' </summary>
    ''' <param name="KyotenID"></param>
    ''' <param name="FieldName"></param>
    ''' <param name="Value"></param>
    ''' <remarks></remarks>
    Private Sub SaveSyoukanHojokin(ByVal KyotenID As Integer, ByVal FieldName As String, ByVal Value As Decimal)
        Me.Cursor = Cursors.WaitCursor
        Try

            Dim SQL As StringBuilder

            ' The first save for a site and year inserts a row holding the keys and this one
            ' field; every later save updates only that field. For example, a first opening-amount
            ' edit of 1000 inserts (拠点ID, 処理年度, 期首金額), and the closing-amount save that follows
            ' finds the row and updates it.
            If CheckRecord(KyotenID) = False Then
                Dim cms As New ADODB.Command
                cms.ActiveConnection = ModuleApplication.DB


                SQL = New StringBuilder
                SQL.AppendLine("INSERT INTO R_償還補助金 (")
                SQL.AppendLine("  拠点ID,")
                SQL.AppendLine("  処理年度,")
                ' FieldName goes into the SQL text as it is, so it must be one of the four column
                ' names passed from CellValueChanged.
                SQL.AppendLine(FieldName)
                SQL.AppendLine(") VALUES (")
                SQL.AppendLine(KyotenID.ToString & ",")
                SQL.AppendLine(OperateYear.ToString & ",")
                SQL.AppendLine(Value.ToString)
                SQL.AppendLine(")")

                cms.CommandText = SQL.ToString()
                cms.Execute()

            Else
                Dim cms As New ADODB.Command
                cms.ActiveConnection = ModuleApplication.DB

                SQL = New StringBuilder
                SQL.AppendLine("UPDATE R_償還補助金 SET")
                SQL.AppendLine(FieldName & "=" & Value.ToString)
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  拠点ID = " & KyotenID.ToString)
                SQL.AppendLine("  AND 処理年度 = " & OperateYear.ToString)

                cms.CommandText = SQL.ToString()
                cms.Execute()

            End If

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The grid reuses one text box editor across cells, so the key filter is removed first and
    ''' re-added only for the amount columns; without the removal, handlers would pile up on each
    ''' edit and stay attached when editing the ID or name columns.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Dim dg As DataGridView = CType(sender, DataGridView)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress

            If dg.CurrentCell.ColumnIndex >= enumGrid.Kisyu AndAlso dg.CurrentCell.ColumnIndex <= enumGrid.Kimatsu Then
                AddHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
            End If
        End If

    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Dim dg As DataGridView = CType(sender, DataGridView)

        '現在のカレントセルがあった場合
        If Not dg.CurrentCell Is Nothing Then
            ' Turns the input method off in the amount columns so keystrokes arrive as plain
            ' characters for the key filter.
            If e.ColumnIndex >= enumGrid.Kisyu AndAlso e.ColumnIndex <= enumGrid.Kimatsu Then
                dg.ImeMode = ImeMode.Disable


            End If
        End If

    End Sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' Used only for selected cells that are not read-only; read-only cells are grayed instead.
        Dim CUR_BACK_COLOR As Color = Color.Yellow    '選択行のカレントセルの色

        Select Case e.ColumnIndex

            '期首金額
            Case enumGrid.Kisyu
                ' The #,0 pattern adds thousands separators and shows no decimals, so 1234567
                ' becomes 1,234,567; empty or non-numeric values are left as they are.
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CDec(e.Value))
                End If

            '当期増加
            Case enumGrid.Zouka
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CDec(e.Value))
                End If

                '当期減少
            Case enumGrid.Gensyou
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CDec(e.Value))
                End If

                '期末金額
            Case enumGrid.Kimatsu
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CDec(e.Value))
                End If
        End Select

        ' Read-only cells are gray whether selected or not; among editable cells only the selected
        ' one turns yellow.
        If dg(e.ColumnIndex, e.RowIndex).ReadOnly Then
            e.CellStyle.BackColor = Color.Gainsboro
        ElseIf dg(e.ColumnIndex, e.RowIndex).Selected Then
            e.CellStyle.BackColor = CUR_BACK_COLOR
        End If

    End Sub

    ''' <summary>
    ''' Once the form is visible, the first row's opening amount becomes current and opens for
    ''' editing with its text selected, so typing replaces it; an empty grid is left with no current
    ''' cell.
    ''' </summary>
    Private Sub frmRpt_KyotenSyoukanHojokin_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        DataGridView1.Focus()

        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(enumGrid.Kisyu)
            DataGridView1.BeginEdit(True)
        End If

    End Sub

    ''' <summary>
    ''' 金額欄は数字とカンマだけを受け付ける
    ''' </summary>
    Private Sub DataGridViewCurrency_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The character IsKeyCurrency returns replaces the typed one, and vbNullChar means reject,
        ' in which case Handled stops the text box from taking the key.
        e.KeyChar = ClassShare.IsKeyCurrency(e.KeyChar)
        If e.KeyChar = vbNullChar Then
            e.Handled = True
        End If
    End Sub
End Class

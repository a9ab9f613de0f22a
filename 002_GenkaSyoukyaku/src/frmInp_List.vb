Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmInp_List
    Inherits System.Windows.Forms.Form

    '資産グリッドの見出しと列幅（enumShisanGrid の順）
    Private ReadOnly ColTitle() As String = {"コード", "資産の種類及び名称", "", "資産コード", "取得年月日", "数量", "償却方法", "耐用年数", "償却率", "残存割合", "1円", "取得価額", "うち補助金", "当期償却費"}
    Private ReadOnly ColWidth() As Integer = {600, 3300, 0, 1100, 1200, 500, 1000, 700, 700, 800, 400, 1500, 1400, 1400}

    ''' <summary>
    ''' Column widths are set by index, so ColWidth must have one entry per grid column; the zero
    ''' width at index 2 hides that column, whose title in ColTitle is empty.
    ''' </summary>
    Private Sub frmInp_List_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        For I = 0 To UBound(ColWidth)
            MSFlexGrid1.set_ColWidth(I, ColWidth(I))
        Next
        CenteringForm(Me)
        ' The first item's SelectedIndexChanged draws the grid.
        If SetKeiriComboBox(cmbKeirikubun) = False Then
            ' When SetKeiriComboBox returns False, no SelectedIndexChanged handler is relied on,
            ' so the grid is drawn here once.
            Disp_Grid()
        End If
    End Sub

    Private Sub cmbKeirikubun_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKeirikubun.SelectedIndexChanged
        ' BusinessType must be set before Disp_Grid, because the recordset filter in Disp_Grid
        ' reads it.
        BusinessType = VB6.GetItemData(cmbKeirikubun, cmbKeirikubun.SelectedIndex)
        Disp_Grid()
    End Sub

    ''' <summary>
    ''' 科目の行（STD_Disp_Grid）の下に、選択中の経理区分の資産を表示順番に並べる。
    ''' </summary>
    Public Sub Disp_Grid()
        Dim Row As Integer
        Dim I As Integer
        ' Cell spans every column up to ToukiSyoukyaku, so Join with tabs gives one full row for
        ' AddItem; the indexes never assigned stay empty, leaving the account code and hidden
        ' columns blank on asset rows.
        Dim Cell(enumShisanGrid.ToukiSyoukyaku) As String
        Dim RS As New ADODB.Recordset

        STD_Disp_Grid(MSFlexGrid1, 0)
        ' One forward-only, read-only recordset is opened for all accounts and narrowed by Filter
        ' per account row; ORDER BY 表示順番 keeps each account's assets in display order.
        RS.Open("SELECT * FROM M_資産 ORDER BY 表示順番", DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            With MSFlexGrid1
                Row = 1
                ' .Rows is read again on every pass because AddItem grows the grid; row 0 is the
                ' header.
                Do While Row < .Rows
                    ' Only account rows have a code in column 0. Their 名称コード is cleared so that
                    ' column 3 holds asset codes alone.
                    If IsNumeric(.get_TextMatrix(Row, enumShisanGrid.KamokuCode)) Then
                        .set_TextMatrix(Row, enumShisanGrid.ShisanCode, "")
                        RS.Filter = "経理区分 = " & BusinessType & " AND 科目コード = " & .get_TextMatrix(Row, enumShisanGrid.KamokuCode)
                        Do Until RS.EOF
                            ' The leading full-width spaces indent the asset name under its
                            ' account row.
                            Cell(enumShisanGrid.ShisanName) = "　　　" & RS.Fields("名称").Value.ToString
                            ' Codes are zero-padded to eight digits, e.g. 123 gives "00000123",
                            ' which comEdit_Click turns back into 123 with CInt.
                            Cell(enumShisanGrid.ShisanCode) = VB6.Format(RS.Fields("Code").Value, "00000000")
                            Cell(enumShisanGrid.GetDate) = VB6.Format(RS.Fields("取得年月日").Value, If(YearInputMode = enumYearInputMode.Gengou, "gee/MM/dd", "yyyy/MM/dd"))
                            Cell(enumShisanGrid.Suryou) = RS.Fields("数量").Value.ToString
                            Cell(enumShisanGrid.SyoukyakuHouhou) = GetSyoukyakuHouhouName(If(IsDBNull(RS.Fields("償却方法").Value), 0, RS.Fields("償却方法").Value))
                            Cell(enumShisanGrid.LifeYear) = RS.Fields("耐用年数").Value.ToString
                            Cell(enumShisanGrid.SyoukyakuRitu) = VB6.Format(RS.Fields("償却率").Value, "0.000")
                            Cell(enumShisanGrid.ZanzonWariai) = GetzanzonWariaiName(If(IsDBNull(RS.Fields("残存割合").Value), 0, RS.Fields("残存割合").Value))
                            ' The mark appears only when the field's text is "1".
                            Cell(enumShisanGrid.Syoukyaku1Yen) = If(RS.Fields("残存到達１円").Value.ToString = "1", "○", "")
                            Cell(enumShisanGrid.GetPrice) = VB6.Format(RS.Fields("取得価額").Value, "#,##0")
                            Cell(enumShisanGrid.GetPriceHojokin) = VB6.Format(RS.Fields("取得補助金額").Value, "#,##0")
                            Cell(enumShisanGrid.ToukiSyoukyaku) = VB6.Format(RS.Fields("当期償却費").Value, "#,##0")
                            ' Row is moved before AddItem so each asset lands directly below the
                            ' previous one. With an account on row 1 and two assets, they go to
                            ' rows 2 and 3, Row ends at 3, and the step below it moves to row 4,
                            ' the next account.
                            Row = Row + 1
                            .AddItem(Join(Cell, vbTab), Row)
                            RS.MoveNext()
                        Loop
                    End If
                    Row = Row + 1
                Loop
                ' Titles are written after the rows are built, replacing whatever row 0 held.
                For I = 0 To UBound(ColTitle)
                    .set_TextMatrix(0, I, ColTitle(I))
                Next
            End With
        Finally
            RS.Close()
            RS = Nothing
        End Try
    End Sub

    Private Sub comAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comAddNew.Click
        OpenInput(frmInp_Input.enumOpenMode.AddNew, 0)
    End Sub

    Private Sub comEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEdit.Click
        ' Only asset rows hold a code in column 3.
        Dim Code As String = MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, enumShisanGrid.ShisanCode)
        ' Account rows have column 3 cleared and the header holds text, so only asset rows open
        ' the editor.
        If IsNumeric(Code) Then
            OpenInput(frmInp_Input.enumOpenMode.Edit, CInt(Code))
        End If
    End Sub

    Private Sub MSFlexGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.DblClick
        comEdit_Click(comEdit, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' The input form redraws this list on closing after a save. Edit mode closes only through
    ''' DialogResult, so the form is shown modal.
    ''' </summary>
    Private Sub OpenInput(ByVal Mode As frmInp_Input.enumOpenMode, ByVal Code As Integer)
        ' Using disposes the input form once the modal dialog returns.
        Using frm As New frmInp_Input
            frm.SetOpenMode(Me, Mode, Code)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.Close()
        MainFormActive()
    End Sub
End Class

Option Explicit On
Imports ADODB
''' <summary>
''' Shows M_償却率 for useful lives 2 to 100 and corrects one rate at a time. SetRate reloads the
''' rate tables after each correction, so new calculations use it.
''' </summary>
Friend Class frmMas_Rate
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Grid column c (from 1) shows field RateField(c - 1), the columns SetRate reads. The last three
  ''' exist only with the 2012 revision (Kaitei201204).
  ''' </summary>
  Private ReadOnly RateField() As String = {"定額法", "定率法", "新定額法（償却率）", "新定率法（償却率）", "新定率法（改定償却率）", "新定率法（保証率）", "新定率H24（償却率）", "新定率H24（改定償却率）", "新定率H24（保証率）"}
  Private ReadOnly RateTitle() As String = {"旧定額法", "旧定率法", "定額法", "定率250%", "定率250%", "定率250%", "定率200%", "定率200%", "定率200%"}
  Private ReadOnly RateKind() As String = {"償却率", "償却率", "償却率", "償却率", "改定率", "保証率", "償却率", "改定率", "保証率"}
  Private RateCol As Integer

  Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
    ' フォームを閉じる
    Me.Close()
  End Sub

  Private Sub frmMas_Rate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    With MSFlexGrid1
      .Cols = If(Kaitei201204, 10, 7)
      ' Two caption rows: the method, then the kind of rate.
      .FixedRows = 2
      .RowHeight(-1) = 300
      .ColWidth(0) = 480
      .set_TextMatrix(0, 0, "耐用")
      .set_TextMatrix(1, 0, "年数")
      For Col As Integer = 1 To .Cols - 1
        .ColWidth(Col) = 825
        .set_TextMatrix(0, Col, RateTitle(Col - 1))
        .set_TextMatrix(1, Col, RateKind(Col - 1))
      Next
    End With
    Disp_Grid()
    CenteringForm(Me)
  End Sub

  ''' <summary>
  ''' Refills the rows below the captions from M_償却率 and keeps the selected cell.
  ''' </summary>
  Private Sub Disp_Grid()
    Dim Row As Integer = MSFlexGrid1.Row
    Dim Col As Integer = MSFlexGrid1.Col
    Dim R As New Recordset
    R.Open("SELECT * FROM M_償却率 ORDER BY 耐用年数", DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    Try
      MSFlexGrid1.Rows = 2
      Do Until R.EOF
        Dim Line As String = R.Fields("耐用年数").Value.ToString
        For Index As Integer = 0 To MSFlexGrid1.Cols - 2
          ' 保証率 has five decimals in the tables, the other rates three.
          Dim Value As Object = R.Fields(RateField(Index)).Value
          Line &= vbTab & If(IsDBNull(Value), "", Format(CDbl(Value), If(RateKind(Index) = "保証率", "0.00000", "0.000")))
        Next
        MSFlexGrid1.AddItem(Line)
        R.MoveNext()
      Loop
    Finally
      R.Close()
      R = Nothing
    End Try
    If Row >= 2 And Row < MSFlexGrid1.Rows Then
      MSFlexGrid1.Row = Row
      MSFlexGrid1.Col = Col
    End If
  End Sub

  Private Sub MSFlexGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.RowColChange, MSFlexGrid1.ClickEvent
    With MSFlexGrid1
      If .Row < 2 Or .Col < 1 Then Exit Sub
      RateCol = .Col
      lblLifeYear.Text = .get_TextMatrix(.Row, 0)
      lblRateName.Text = RateTitle(RateCol - 1) & " " & RateKind(RateCol - 1)
      txtRate.Text = .get_TextMatrix(.Row, RateCol)
    End With
  End Sub

  Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click
    '登録ボタン押下
    If lblLifeYear.Text = "" Then
      MsgBox("修正する償却率を一覧から選んでください。", MsgBoxStyle.Information, Me.Text)
      Exit Sub
    End If
    ' A rate lies between 0 and 1; 定率法 of a two-year life is 1.000.
    If Not IsNumeric(txtRate.Text) OrElse CDbl(txtRate.Text) < 0 OrElse CDbl(txtRate.Text) > 1 Then
      MsgBox("償却率の値が不正です。", MsgBoxStyle.Critical, Me.Text)
      With txtRate
        .SelectionStart = 0
        .SelectionLength = Len(.Text)
        .Focus()
      End With
      Exit Sub
    End If

    Dim R As New Recordset
    ' Keyset cursor with pessimistic locking, so Filter can pick the row and Update can write it back.
    R.Open("SELECT * FROM M_償却率", DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
    Try
      R.Filter = "耐用年数 = " & CStr(CInt(lblLifeYear.Text))
      If Not R.EOF Then
        R.Fields(RateField(RateCol - 1)).Value = CDbl(txtRate.Text)
        R.Update()
      End If
    Finally
      R.Close()
      R = Nothing
    End Try
    SetRate()
    Disp_Grid()
  End Sub

  Private Sub frmMas_Rate_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    SubMenuMode = enumSubMenuMode.MasterWork
    frmSubMenu.MdiParent = MDIForm
    frmSubMenu.Show()
  End Sub

  Private Sub txtRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress
    ' Enter registers the rate; only digits, "." and Backspace are typed.
    If eventArgs.KeyChar = Chr(13) Then
      eventArgs.Handled = True
      comEntery.PerformClick()
    ElseIf Not (eventArgs.KeyChar >= "0"c And eventArgs.KeyChar <= "9"c Or eventArgs.KeyChar = "."c Or eventArgs.KeyChar = Chr(8)) Then
      eventArgs.Handled = True
    End If
  End Sub
End Class

Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Edits the M_基本情報 row with Code = 1, the row SetKihon reads into the globals.
''' </summary>
Friend Class frmMas_Basic
  Inherits System.Windows.Forms.Form

  Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
    ' フォームを閉じる
    Me.Close()
  End Sub

  Private Sub frmMas_Basic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' The item data is the value stored in M_基本情報, as ModuleCalc, GetMethod and MDIFormMain.SetTitle read it.
    cmbYearMode.Items.Add(New ListBoxItem("西暦", enumYearInputMode.Seireki))
    cmbYearMode.Items.Add(New ListBoxItem("和暦", enumYearInputMode.Gengou))
    ' The item data is the enum value itself, so every method from Kyu_Teigaku to
    ' Shin_Teiritu200404 is listed in enum order.
    For Index As Integer = enumSyoukyakuHouhou.Kyu_Teigaku To enumSyoukyakuHouhou.Shin_Teiritu200404
      cmbMethod.Items.Add(New ListBoxItem(GetSyoukyakuHouhouName(Index), Index))
    Next
    cmbUseLifeYear.Items.Add(New ListBoxItem("耐用年数を使用して計算", 0))
    cmbUseLifeYear.Items.Add(New ListBoxItem("償却率を使用して計算", 1))
    cmbRound.Items.Add(New ListBoxItem("切り捨て", 0))
    cmbRound.Items.Add(New ListBoxItem("切り上げ", 1))
    cmbSubsidy.Items.Add(New ListBoxItem("取得価額に対する補助金の割合で按分", 0))
    cmbSubsidy.Items.Add(New ListBoxItem("補助金を耐用年数で均等に取崩", 1))
    cmbSubsidy.Items.Add(New ListBoxItem("補助金の90%を耐用年数で均等に取崩", 2))
    ' These five boxes take only digits, through txtNumber_KeyPress.
    For Each TxtBox As TextBox In New TextBox() {txtOperateYear, txtHeadMonth, txtHeadDay, txtEndMonth, txtEndDay}
      AddHandler TxtBox.KeyPress, AddressOf txtNumber_KeyPress
    Next

    Dim R As New Recordset
    ' The read-only open is only for display; saving reopens the row with a lock.
    R.Open("SELECT * FROM M_基本情報 WHERE Code = 1", DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    Try
      ' Null fields show the same defaults that SetKihon falls back to.
      If Not R.EOF Then
        txtCoName.Text = R.Fields("法人名").Value.ToString
        txtBranchName.Text = R.Fields("施設名").Value.ToString
        txtOperateYear.Text = If(IsDBNull(R.Fields("処理年度").Value), "", R.Fields("処理年度").Value.ToString)
        ' The fiscal period defaults to April 1 through March 31.
        txtHeadMonth.Text = If(IsDBNull(R.Fields("期首月").Value), 4, R.Fields("期首月").Value)
        txtHeadDay.Text = If(IsDBNull(R.Fields("期首日").Value), 1, R.Fields("期首日").Value)
        txtEndMonth.Text = If(IsDBNull(R.Fields("期末月").Value), 3, R.Fields("期末月").Value)
        txtEndDay.Text = If(IsDBNull(R.Fields("期末日").Value), 31, R.Fields("期末日").Value)
        SetComboBox(cmbYearMode, If(IsDBNull(R.Fields("年表示").Value), 1, R.Fields("年表示").Value))
        SetComboBox(cmbMethod, If(IsDBNull(R.Fields("償却方法").Value), 0, R.Fields("償却方法").Value))
        SetComboBox(cmbUseLifeYear, If(IsDBNull(R.Fields("計算種別").Value), 0, R.Fields("計算種別").Value))
        SetComboBox(cmbRound, If(IsDBNull(R.Fields("端数処理").Value), 0, R.Fields("端数処理").Value))
        SetComboBox(cmbSubsidy, If(IsDBNull(R.Fields("補助金計算式").Value), 0, R.Fields("補助金計算式").Value))
        chkAllCondition.Checked = CBool(R.Fields("個別計算").Value)
        chkConnectZaimu.Checked = CBool(R.Fields("財務連結").Value)
      End If
    Finally
      R.Close()
      R = Nothing
    End Try
    CenteringForm(Me)
  End Sub

  Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click
    '登録ボタン押下
    ' The dates are checked the way the other screens build them, as CDate(処理年度/月/日).
    If Len(Trim(txtOperateYear.Text)) <> 4 OrElse Not IsNumeric(txtOperateYear.Text) Then
      EntryError(txtOperateYear, "処理年度の値が不正です。")
      Exit Sub
    ElseIf Not IsDate(txtOperateYear.Text & "/" & txtHeadMonth.Text & "/" & txtHeadDay.Text) Then
      EntryError(txtHeadMonth, "期首の月日が不正です。")
      Exit Sub
    ElseIf Not IsDate(txtOperateYear.Text & "/" & txtEndMonth.Text & "/" & txtEndDay.Text) Then
      EntryError(txtEndMonth, "期末の月日が不正です。")
      Exit Sub
    End If
    ' An unselected combo would leave GetItemData without an index, so saving stops at the first
    ' one found.
    For Each Combo As ComboBox In New ComboBox() {cmbYearMode, cmbMethod, cmbUseLifeYear, cmbRound, cmbSubsidy}
      If Combo.SelectedIndex < 0 Then
        MsgBox("選択されていない項目があります。", MsgBoxStyle.Critical, Me.Text)
        Combo.Focus()
        Exit Sub
      End If
    Next

    Dim R As New Recordset
    ' Pessimistic locking, as in SetKihon, so AddNew and Update are allowed.
    R.Open("SELECT * FROM M_基本情報 WHERE Code = 1", DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
    Try
      ' A missing row is created here with Code = 1, so the first save also inserts the row.
      If R.EOF Then
        R.AddNew()
        R.Fields("Code").Value = 1
      End If
      R.Fields("法人名").Value = Trim(txtCoName.Text)
      R.Fields("施設名").Value = Trim(txtBranchName.Text)
      ' The CInt conversions rely on the checks above: the year is numeric and each month and day
      ' was accepted inside a valid date.
      R.Fields("処理年度").Value = CInt(txtOperateYear.Text)
      R.Fields("期首月").Value = CInt(txtHeadMonth.Text)
      R.Fields("期首日").Value = CInt(txtHeadDay.Text)
      R.Fields("期末月").Value = CInt(txtEndMonth.Text)
      R.Fields("期末日").Value = CInt(txtEndDay.Text)
      ' Each combo stores its item data, the enum value or number given at load, not the list
      ' position.
      R.Fields("年表示").Value = GetItemData(cmbYearMode, cmbYearMode.SelectedIndex)
      R.Fields("償却方法").Value = GetItemData(cmbMethod, cmbMethod.SelectedIndex)
      R.Fields("計算種別").Value = GetItemData(cmbUseLifeYear, cmbUseLifeYear.SelectedIndex)
      R.Fields("端数処理").Value = GetItemData(cmbRound, cmbRound.SelectedIndex)
      R.Fields("補助金計算式").Value = GetItemData(cmbSubsidy, cmbSubsidy.SelectedIndex)
      R.Fields("個別計算").Value = chkAllCondition.Checked
      R.Fields("財務連結").Value = chkConnectZaimu.Checked
      R.Update()
    Finally
      R.Close()
      R = Nothing
    End Try
    ' The globals, the title and the 施設名 panel follow the saved row at once.
    SetKihon()
    MDIForm.SetTitle()
    MDIForm.ViewSisetuName()
    ' フォームを閉じる
    Me.Close()
  End Sub

  ''' <summary>
  ''' Selecting all of the text lets the user retype the bad value directly.
  ''' </summary>
  Private Sub EntryError(ByVal TxtBox As TextBox, ByVal Msg As String)
    MsgBox(Msg, MsgBoxStyle.Critical, Me.Text)
    With TxtBox
      .SelectionStart = 0
      .SelectionLength = Len(.Text)
      .Focus()
    End With
  End Sub

  ''' <summary>
  ''' Every close, whether saved or not, returns to the sub menu in MasterWork mode.
  ''' </summary>
  Private Sub frmMas_Basic_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    SubMenuMode = enumSubMenuMode.MasterWork
    frmSubMenu.MdiParent = MDIForm
    frmSubMenu.Show()
  End Sub

  ''' <summary>
  ''' Enter moves to the next field; keys for which ClassShare.IsMaxLength returns Chr(0) are
  ''' dropped.
  ''' </summary>
  Private Sub txtName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCoName.KeyPress, txtBranchName.KeyPress
    If eventArgs.KeyChar = Chr(13) Then
      SendKeys.Send("{Tab}")
      eventArgs.Handled = True
    ElseIf ClassShare.IsMaxLength(CType(eventSender, TextBox), eventArgs.KeyChar) = Chr(0) Then
      eventArgs.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' The handler is attached in the Load event rather than by Handles, to the year and period boxes
  ''' only.
  ''' </summary>
  Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    ' Enter moves on as Tab does; only digits and Backspace are typed.
    If e.KeyChar = Chr(13) Then
      SendKeys.Send("{Tab}")
      e.Handled = True
    ElseIf Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
      e.Handled = True
    End If
  End Sub
End Class

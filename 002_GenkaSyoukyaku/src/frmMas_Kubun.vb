' Keeps the grid of M_区分 in step with edits. Choosing a row or pressing 追加 fills the code label
' and name box and sets EditMode, which 登録 reads to decide between updating the chosen row and
' adding a new one. Every save or delete ends in ClearText and Disp_Grid, so the edit controls are
' disabled again and the grid shows the table as stored. Deleting is refused while any asset still
' uses the Code, and closing the form returns to the sub-menu.
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Lists M_区分 and adds, renames and deletes its rows. Assets (経理区分), M_区分情報 and
''' M_拠点区分明細 refer to a row by Code. The main menu's items 0 to 3 follow the row count
''' through MainFormActive once the user is back at the menu.
''' </summary>
Friend Class frmMas_Kubun
  Inherits System.Windows.Forms.Form
  Dim EditMode As Boolean '編集MODEか追加MODEか

  Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
    ' フォームを閉じる
    Me.Close()
  End Sub

  Private Sub frmMas_Kubun_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    With MSFlexGrid1
      .RowHeight(-1) = 300
      .set_TextMatrix(0, 0, "番号")
      .set_TextMatrix(0, 1, "区  分  名")
      .ColWidth(0) = 600
      ' Column 1 takes the grid's width, converted to twips and less 20 pixels, minus column 0's
      ' 600 twips, so the two columns fill the grid between them.
      .ColWidth(1) = CInt(PixelsToTwipsX(.Width - 20) - .ColWidth(0))
    End With
    Call Disp_Grid()
    Call ClearText()
    CenteringForm(Me)
  End Sub

  Private Sub Disp_Grid()
    Dim R As New Recordset
    R.Open("SELECT * FROM M_区分 ORDER BY Code", DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    Try
      ' Setting Rows to 1 keeps only the caption row, so a refill replaces the old lines instead
      ' of adding to them.
      MSFlexGrid1.Rows = 1
      Do Until R.EOF
        MSFlexGrid1.AddItem(R.Fields("Code").Value.ToString & vbTab & R.Fields("区分名").Value.ToString)
        R.MoveNext()
      Loop
    Finally
      R.Close()
      R = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Choosing a row loads it for renaming or deleting.
  ''' </summary>
  Private Sub MSFlexGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.RowColChange, MSFlexGrid1.ClickEvent
    With MSFlexGrid1
      ' Row 0 is the caption row, so clicking it loads nothing and leaves the edit state as it
      ' was.
      If .Row < 1 Then Exit Sub
      lblCode.Text = .get_TextMatrix(.Row, 0)
      txtKubunName.Text = .get_TextMatrix(.Row, 1)
    End With
    TextMask(True)
    ' comEntery reads this flag: when it is True, the Code in the label is looked up and that row
    ' is renamed.
    EditMode = True '編集MODE
  End Sub

  Private Sub comAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comAddNew.Click
    ' The new Code is the first free number, so the Code of a deleted 区分 is used again.
    lblCode.Text = CStr(GetID("M_区分", "Code"))
    txtKubunName.Text = ""
    TextMask(True)
    comDelete.Enabled = False
    EditMode = False
    txtKubunName.Focus()
  End Sub

  Private Sub comCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCancel.Click
    Call ClearText()
  End Sub

  Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click
    If Trim(txtKubunName.Text) = "" Then
      MsgBox("区分名を入力してください。", MsgBoxStyle.Critical, Me.Text)
      txtKubunName.Focus()
      Exit Sub
    End If

    Dim R As New Recordset
    R.Open("SELECT * FROM M_区分", DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
    Try
      If EditMode Then R.Filter = "Code = " & CStr(CInt(lblCode.Text))
      ' In edit mode, a Code that the filter no longer finds leaves R at EOF, so the name is saved
      ' as a new row under that Code instead of the save failing.
      If Not EditMode Or R.EOF Then '新規Add
        R.AddNew()
        R.Fields("Code").Value = CInt(lblCode.Text)
        ' New rows start with 期首計算済み False, while a rename leaves the field as it was.
        R.Fields("期首計算済み").Value = False
      End If
      R.Fields("区分名").Value = Trim(txtKubunName.Text)
      R.Update()
    Finally
      R.Close()
      R = Nothing
    End Try
    Call ClearText()
    Call Disp_Grid()
  End Sub

  Private Sub comDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comDelete.Click
    Dim Code As Integer = CInt(lblCode.Text)
    ' A 区分 that still has assets stays; its Code would otherwise pass to the next new 区分.
    Dim RS As New Recordset
    RS.Open("SELECT Code, 経理区分 FROM M_資産", DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    Try
      ' Any single asset with this 経理区分 is enough to stop the delete, before the user is even
      ' asked to confirm.
      RS.Filter = "経理区分 = " & Code.ToString
      If Not RS.EOF Then
        MsgBox(txtKubunName.Text & " は資産登録があります。削除できません。", MsgBoxStyle.Critical, Me.Text)
        Exit Sub
      End If
    Finally
      RS.Close()
      RS = Nothing
    End Try
    If MsgBox(txtKubunName.Text & " を削除します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then Exit Sub

    ' The 区分, its account settings and its place in a 拠点 go together.
    DB.BeginTrans()
    Try
      ' DeleteRows opens each recordset on DB inside this transaction, so a failure in any of the
      ' three tables rolls back all of them.
      DeleteRows("M_区分", "Code", Code)
      DeleteRows("M_区分情報", "経理区分", Code)
      DeleteRows("M_拠点区分明細", "区分ID", Code)
      DB.CommitTrans()
    Catch ex As Exception
      DB.RollbackTrans()
      MsgBox("区分の削除に失敗しました。" & vbCr & ex.Message, MsgBoxStyle.Critical, Me.Text)
      Exit Sub
    End Try
    Call ClearText()
    Call Disp_Grid()
  End Sub

  Private Sub comKyoten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comKyoten.Click
    ' frmMas_Kyoten shows this form again when it closes.
    Dim fm As New frmMas_Kyoten
    fm.KubunForm = Me
    fm.MdiParent = MDIForm
    fm.Show()
    ' The form is hidden rather than closed, so FormClosing does not run and the sub-menu stays
    ' away while frmMas_Kyoten is open.
    Me.Hide()
  End Sub

  Private Sub ClearText()
    lblCode.Text = ""
    txtKubunName.Text = ""
    ' With TextMask(False), the name box and the 登録, 削除 and 取消 buttons stay disabled until a row
    ' or 追加 is chosen.
    TextMask(False)
  End Sub

  Private Sub TextMask(ByVal Value As Boolean)
    txtKubunName.Enabled = Value
    txtKubunName.BackColor = If(Value, System.Drawing.SystemColors.Window, System.Drawing.SystemColors.Control)
    comEntery.Enabled = Value
    comDelete.Enabled = Value
    comCancel.Enabled = Value
  End Sub

  Private Sub DeleteRows(ByVal Table As String, ByVal Field As String, ByVal Code As Integer)
    Dim R As New Recordset
    R.Open("SELECT * FROM " & Table, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
    Try
      R.Filter = Field & " = " & Code.ToString
      ' Each row matching the filter is deleted in turn, and when no row matches, the table is
      ' left unchanged.
      Do Until R.EOF
        R.Delete()
        R.MoveNext()
      Loop
    Finally
      R.Close()
    End Try
  End Sub

  Private Sub frmMas_Kubun_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Closing the form always hands control back to frmSubMenu in master-work mode.
    SubMenuMode = enumSubMenuMode.MasterWork
    frmSubMenu.MdiParent = MDIForm
    frmSubMenu.Show()
  End Sub

  Private Sub txtKubunName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKubunName.KeyPress
    ' Enter presses 登録, and a key for which ClassShare.IsMaxLength returns Chr(0) is swallowed, so
    ' it never reaches the box.
    If eventArgs.KeyChar = Chr(13) Then
      eventArgs.Handled = True
      comEntery.PerformClick()
    ElseIf ClassShare.IsMaxLength(CType(eventSender, TextBox), eventArgs.KeyChar) = Chr(0) Then
      eventArgs.Handled = True
    End If
  End Sub
End Class

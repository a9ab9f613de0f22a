' Edits the four rows of the M_財務固定コード table, each of which pairs a 財務固定コード and a 財務科目コード with one
' Code value. On load, InitControlArray gathers the eight text boxes into two parallel lists
' indexed 0 to 3, and the load handler fills them from the table, showing 0 or NULL as blank. The
' register button checks the fixed-code boxes, copies all eight values into ZaimuKamoku_1 to _4,
' writes them back to the table and closes the form. Both lists must be filled before either
' handler indexes them, and index n in each list belongs to the same row.
Option Explicit On
Friend Class frmMas_Denpyo
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Fixed-code boxes in the order InitControlArray adds them; index n here and in
  ''' txtZaimuKamokuCode refer to the same table row.
  ''' </summary>
  Private txtZaimuKoteiCode As New System.Collections.ArrayList
  Private txtZaimuKamokuCode As New System.Collections.ArrayList

  Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
    ' フォームを閉じる
    Me.Close()
  End Sub
  ''' <summary>
  ''' Validates, stores the values in the ZaimuKamoku structures, saves them to the table and
  ''' closes; the form stays open if validation fails.
  ''' </summary>
  Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click
    '登録ボタン押下
    Dim Index As Integer
    With Me
      ' 入力された値を取得する
      For Index = 0 To txtZaimuKoteiCode.Count - 1
        ' A blank box passes the check and is stored as 0 further down.
        If Trim(txtZaimuKoteiCode(Index).Text) = "" Then
        Else
          ' The first non-numeric fixed-code box stops the save before anything is written, with
          ' its text selected for retyping. Only the fixed-code boxes are checked here; a
          ' non-numeric subject code becomes 0 through the If expressions below.
          If Not IsNumeric(Trim(txtZaimuKoteiCode(Index).Text)) Then
            With txtZaimuKoteiCode(Index)
              MsgBox("財務固定コードの値が不正です。", MsgBoxStyle.Critical, Me.Text)
              .SelectionStart = 0
              .SelectionLength = Len(.Text)
              .Focus()
              Exit Sub
            End With
          End If
        End If
      Next Index

      ZaimuKamoku_1.KamokuName = "減価償却費"
      ' Blank or non-numeric text becomes 0: "" gives 0, "120" gives 120.
      ZaimuKamoku_1.KoteiCode = If(IsNumeric(txtZaimuKoteiCode(0).Text), CInt(txtZaimuKoteiCode(0).Text), 0)
      ZaimuKamoku_1.KamokuCode = If(IsNumeric(txtZaimuKamokuCode(0).Text), CInt(txtZaimuKamokuCode(0).Text), 0)
      ZaimuKamoku_2.KamokuName = "国庫補助金等特別積立金取崩額"
      ZaimuKamoku_2.KoteiCode = If(IsNumeric(txtZaimuKoteiCode(1).Text), CInt(txtZaimuKoteiCode(1).Text), 0)
      ZaimuKamoku_2.KamokuCode = If(IsNumeric(txtZaimuKamokuCode(1).Text), CInt(txtZaimuKamokuCode(1).Text), 0)
      ZaimuKamoku_3.KamokuName = "特別積立取崩整備"
      ZaimuKamoku_3.KoteiCode = If(IsNumeric(txtZaimuKoteiCode(2).Text), CInt(txtZaimuKoteiCode(2).Text), 0)
      ZaimuKamoku_3.KamokuCode = If(IsNumeric(txtZaimuKamokuCode(2).Text), CInt(txtZaimuKamokuCode(2).Text), 0)
      ZaimuKamoku_4.KamokuName = "国庫補助金等特別積立金取崩額(除去時)"
      ZaimuKamoku_4.KoteiCode = If(IsNumeric(txtZaimuKoteiCode(3).Text), CInt(txtZaimuKoteiCode(3).Text), 0)
      ZaimuKamoku_4.KamokuCode = If(IsNumeric(txtZaimuKamokuCode(3).Text), CInt(txtZaimuKamokuCode(3).Text), 0)

      ' SQL文の生成
      Dim SQL As New System.Text.StringBuilder
      SQL.AppendLine("SELECT")
      SQL.AppendLine("  *")
      SQL.AppendLine("FROM")
      SQL.AppendLine("  M_財務固定コード")
      SQL.AppendLine("ORDER BY")
      SQL.AppendLine("  Code")

      Dim R As ADODB.Recordset
      R = New ADODB.Recordset
      ' A keyset cursor with pessimistic locking lets rows be edited with Update and inserted with
      ' AddNew on the same recordset.
      R.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
      Try
        ' If the table has any rows, only the rows already present are changed, and a Code with no
        ' row is not added. An empty table gets all four rows inserted instead.
        If Not R.EOF Then
          ' Each Filter replaces the previous one and narrows the recordset to rows with that
          ' Code; EOF right after filtering means no such row exists.
          R.Filter = "Code = " & CStr(enumGenkaZaimu.GENKA_SYOUKYAKU)
          If Not R.EOF Then
            R.Fields("財務固定コード").Value = ZaimuKamoku_1.KoteiCode
            R.Fields("財務科目コード").Value = ZaimuKamoku_1.KamokuCode
            R.Update()
          End If
          R.Filter = "Code = " & CStr(enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TUMITATE)
          If Not R.EOF Then
            R.Fields("財務固定コード").Value = ZaimuKamoku_2.KoteiCode
            R.Fields("財務科目コード").Value = ZaimuKamoku_2.KamokuCode
            R.Update()
          End If
          R.Filter = "Code = " & CStr(enumGenkaZaimu.TOKUBETU_TUMITATE)
          If Not R.EOF Then
            R.Fields("財務固定コード").Value = ZaimuKamoku_3.KoteiCode
            R.Fields("財務科目コード").Value = ZaimuKamoku_3.KamokuCode
            R.Update()
          End If
          R.Filter = "Code = " & CStr(enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TORIKUZUSI)
          If Not R.EOF Then
            R.Fields("財務固定コード").Value = ZaimuKamoku_4.KoteiCode
            R.Fields("財務科目コード").Value = ZaimuKamoku_4.KamokuCode
            R.Update()
          End If
        Else
          ' On the insert path, Code has to be written explicitly, since it is the key that the
          ' load handler and the filters match on.
          R.AddNew()
          R.Fields("Code").Value = enumGenkaZaimu.GENKA_SYOUKYAKU
          R.Fields("財務固定コード").Value = ZaimuKamoku_1.KoteiCode
          R.Fields("財務科目コード").Value = ZaimuKamoku_1.KamokuCode
          R.Update()

          R.AddNew()
          R.Fields("Code").Value = enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TUMITATE
          R.Fields("財務固定コード").Value = ZaimuKamoku_2.KoteiCode
          R.Fields("財務科目コード").Value = ZaimuKamoku_2.KamokuCode
          R.Update()

          R.AddNew()
          R.Fields("Code").Value = enumGenkaZaimu.TOKUBETU_TUMITATE
          R.Fields("財務固定コード").Value = ZaimuKamoku_3.KoteiCode
          R.Fields("財務科目コード").Value = ZaimuKamoku_3.KamokuCode
          R.Update()

          R.AddNew()
          R.Fields("Code").Value = enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TORIKUZUSI
          R.Fields("財務固定コード").Value = ZaimuKamoku_4.KoteiCode
          R.Fields("財務科目コード").Value = ZaimuKamoku_4.KamokuCode
          R.Update()
        End If
      Finally
        ' Runs even if an Update throws; the exception then propagates and Me.Close below is
        ' skipped, so the form stays open.
        R.Close()
        R = Nothing
      End Try
      ' フォームを閉じる
      Me.Close()
    End With
  End Sub

  ''' <summary>
  ''' Collects the eight text boxes into the two lists, clears them, tags each with its row's enum
  ''' value and attaches the digit-only key filter. It runs once from the load handler; a second
  ''' call would add duplicate entries and duplicate handlers.
  ''' </summary>
  Private Sub InitControlArray()
    Me.SuspendLayout()
    Try
      '各 TextBox の参照をコレクションに追加する
      Dim TxtBox As System.Windows.Forms.TextBox

      TxtBox = txtZaimuKoteiCode_0
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.GENKA_SYOUKYAKU
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      ' The order of Add calls fixes the index: GENKA_SYOUKYAKU is 0, then the other three rows
      ' follow as 1 to 3.
      txtZaimuKoteiCode.Add(TxtBox)
      TxtBox = txtZaimuKoteiCode_1
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TUMITATE
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKoteiCode.Add(TxtBox)
      TxtBox = txtZaimuKoteiCode_2
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.TOKUBETU_TUMITATE
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKoteiCode.Add(TxtBox)
      TxtBox = txtZaimuKoteiCode_3
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TORIKUZUSI
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKoteiCode.Add(TxtBox)

      TxtBox = txtZaimuKamokuCode_0
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.GENKA_SYOUKYAKU
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKamokuCode.Add(TxtBox)
      TxtBox = txtZaimuKamokuCode_1
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TUMITATE
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKamokuCode.Add(TxtBox)
      TxtBox = txtZaimuKamokuCode_2
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.TOKUBETU_TUMITATE
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKamokuCode.Add(TxtBox)
      TxtBox = txtZaimuKamokuCode_3
      With TxtBox
        .Text = ""
        .Tag = enumGenkaZaimu.KOKKO_HOJOKIN_TOKUBETU_TORIKUZUSI
        AddHandler .KeyPress, AddressOf txtZaimuCode_KeyPress
      End With
      txtZaimuKamokuCode.Add(TxtBox)
    Finally
      ' In Finally so that layout resumes even if a control reference throws.
      Me.ResumeLayout()
    End Try
  End Sub

  Private Sub frmMas_Denpyo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' Must come first, because the loop below indexes the lists, which are empty until this call.
    InitControlArray()


    Dim Index As Integer
    ' SQL文の生成
    Dim SQL As New System.Text.StringBuilder
    SQL.AppendLine("SELECT")
    SQL.AppendLine("  *")
    SQL.AppendLine("FROM")
    SQL.AppendLine("  M_財務固定コード")
    SQL.AppendLine("ORDER BY")
    SQL.AppendLine("  Code")

    Dim R As ADODB.Recordset
    R = New ADODB.Recordset
    ' Forward-only and read-only, since the rows are only read here.
    R.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    Try
      '各項目の値をフォームに設定する
      If Not R.EOF Then
        Do While Not R.EOF
          ' Code minus 1 is the list index: Code 1 fills index 0, Code 4 fills index 3. Any other
          ' Code matches no Case and is skipped.
          Index = CInt(R.Fields("Code").Value) - 1
          Select Case Index
            Case Is = 0 '減価償却費
              ' NULL is read as 0, and 0 is shown as blank, so a box saved blank (stored as 0)
              ' reloads as blank.
              Dim KoteiCode As Integer = If(IsDBNull(R.Fields("財務固定コード").Value), 0, R.Fields("財務固定コード").Value)
              If KoteiCode <> 0 Then
                CType(txtZaimuKoteiCode.Item(0), TextBox).Text = KoteiCode.ToString
              Else
                CType(txtZaimuKoteiCode.Item(0), TextBox).Text = ""
              End If
              Dim KamokuCode As Integer = If(IsDBNull(R.Fields("財務科目コード").Value), 0, R.Fields("財務科目コード").Value)
              If KamokuCode <> 0 Then
                CType(txtZaimuKamokuCode.Item(0), TextBox).Text = KamokuCode.ToString
              Else
                CType(txtZaimuKamokuCode.Item(0), TextBox).Text = ""
              End If
            Case Is = 1 '国庫補助金等特別積立金取崩額
              Dim KoteiCode As Integer = If(IsDBNull(R.Fields("財務固定コード").Value), 0, R.Fields("財務固定コード").Value)
              If KoteiCode <> 0 Then
                CType(txtZaimuKoteiCode.Item(1), TextBox).Text = KoteiCode.ToString
              Else
                CType(txtZaimuKoteiCode.Item(1), TextBox).Text = ""
              End If
              Dim KamokuCode As Integer = If(IsDBNull(R.Fields("財務科目コード").Value), 0, R.Fields("財務科目コード").Value)
              If KamokuCode <> 0 Then
                CType(txtZaimuKamokuCode.Item(1), TextBox).Text = KamokuCode.ToString
              Else
                CType(txtZaimuKamokuCode.Item(1), TextBox).Text = ""
              End If
            Case Is = 2 '特別積立金整備
              Dim KoteiCode As Integer = If(IsDBNull(R.Fields("財務固定コード").Value), 0, R.Fields("財務固定コード").Value)
              If KoteiCode <> 0 Then
                CType(txtZaimuKoteiCode.Item(2), TextBox).Text = KoteiCode.ToString
              Else
                CType(txtZaimuKoteiCode.Item(2), TextBox).Text = ""
              End If
              Dim KamokuCode As Integer = If(IsDBNull(R.Fields("財務科目コード").Value), 0, R.Fields("財務科目コード").Value)
              If KamokuCode <> 0 Then
                CType(txtZaimuKamokuCode.Item(2), TextBox).Text = KamokuCode.ToString
              Else
                CType(txtZaimuKamokuCode.Item(2), TextBox).Text = ""
              End If
            Case Is = 3
              Dim KoteiCode As Integer = If(IsDBNull(R.Fields("財務固定コード").Value), 0, R.Fields("財務固定コード").Value)
              If KoteiCode <> 0 Then
                CType(txtZaimuKoteiCode.Item(3), TextBox).Text = KoteiCode.ToString
              Else
                CType(txtZaimuKoteiCode.Item(3), TextBox).Text = ""
              End If
              Dim KamokuCode As Integer = If(IsDBNull(R.Fields("財務科目コード").Value), 0, R.Fields("財務科目コード").Value)
              If KamokuCode <> 0 Then
                CType(txtZaimuKamokuCode.Item(3), TextBox).Text = KamokuCode.ToString
              Else
                CType(txtZaimuKamokuCode.Item(3), TextBox).Text = ""
              End If
          End Select
          R.MoveNext()
        Loop
      End If
    Finally
      R.Close()
      R = Nothing
    End Try
    ' Centering happens after the boxes are filled, once the form's content is set.
    CenteringForm(Me)
  End Sub

  ''' <summary>
  ''' Runs on every close, after a save or via the close button. It always brings the submenu back
  ''' under MDIForm with SubMenuMode = MasterWork. Cancel is written back unchanged, so closing is never
  ''' blocked.
  ''' </summary>
  Private Sub frmMas_Denpyo_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Dim Cancel As Boolean = eventArgs.Cancel
    Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
    SubMenuMode = enumSubMenuMode.MasterWork
    frmSubMenu.MdiParent = MDIForm
    frmSubMenu.Show()
    eventArgs.Cancel = Cancel
  End Sub

  ''' <summary>
  ''' Selects all of the box's text so that typing replaces the old value.
  ''' </summary>
  Private Sub txtZaimuCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    With CType(eventSender, TextBox)
      .SelectionStart = 0
      .SelectionLength = Len(.Text)
      .Focus()
    End With
  End Sub

  ''' <summary>
  ''' Lets only digits and backspace reach the box, and turns Enter into a move to the next control.
  ''' </summary>
  Private Sub txtZaimuCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Dim sAsc As Short = Asc(e.KeyChar)
    ' Enter (13) sends a Tab, which moves focus to the next control in tab order; the Enter key
    ' itself is then dropped by setting it to 0.
    If sAsc = 13 Then
      SendKeys.Send("{Tab}")
      sAsc = 0
    End If
    ' And binds tighter than Or, so the key passes if it is 0 to 9 (48 to 57) or backspace (8).
    ' For example, "a" (97) fails both tests and becomes 0.
    If Not (sAsc >= Asc("0") And sAsc <= Asc("9") Or sAsc = 8) Then
      sAsc = 0
    End If
    ' Writing Chr(0) together with Handled = True stops the rejected character from reaching the
    ' box.
    e.KeyChar = Chr(sAsc)
    If sAsc = 0 Then
      e.Handled = True
    End If
  End Sub
End Class

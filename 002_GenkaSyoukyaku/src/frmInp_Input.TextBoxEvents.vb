' Handles focus and keyboard events for the form's text and combo boxes. Enter handlers put a hint
' in StatusLabel1 and call SetFocusColor; Leave handlers reformat the text, call SetLostColor and
' mostly refresh the computed amount through SetSyoukyakuPrice_N. Leaving the account code box
' finds the code in TreeView1 and M_科目 through GetNode and GetTreeViewText, shows the result in
' lblShisanType and, in AddNew mode, presets cmbType, cmbRestRate and cmbMethod. Leaving the life
' box fills lblRate from a table chosen by cmbMethod. KeyPress handlers let most fields take only
' digits and backspace, and on a few Enter moves focus onward.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmInp_Input
	Inherits System.Windows.Forms.Form
#Region "Windowsフォーム デザイナで生成されたコード "
	''' <summary>
	''' Depth-first, pre-order search of the whole tree by node Name, so a parent is tested before
	''' its children and the first match in display order wins; returns Nothing when no node at any
	''' depth matches or the collection is empty.
	''' </summary>
	Public Function GetNode(ByVal nodes As TreeNodeCollection, ByVal key As String) As TreeNode
		Dim node, findNode As TreeNode
		For Each node In nodes
			If node.Name = key Then
				Return node
			End If
			' Recurse into this node's children before moving to its next sibling; a match found
			' there ends the search.
			findNode = GetNode(node.Nodes, key)
			If Not findNode Is Nothing Then
				Return findNode
			End If
		Next
		Return Nothing
	End Function
	''' <summary>
	''' Returns "" when the node is missing, when it has children, or when M_科目 has no row for the
	''' code; txtKamokuCode_Leave treats "" as "code not found".
	''' </summary>
	Private Function GetTreeViewText(ByRef KeyCode As Integer) As String
        ' Tree nodes are keyed by "Code_" plus the number, so code 123 is looked up as "Code_123".
        Dim node As TreeNode = GetNode(TreeView1.Nodes, "Code_" & KeyCode)
		Dim ret As String = ""
		Dim child As String = ""
		Dim shisanCode As Integer
        Dim rsW As ADODB.Recordset
        Dim parentName As String = ""
		If Not node Is Nothing Then
			' Only leaf nodes are looked up in the database; a node with children leaves ret
			' empty.
			If node.GetNodeCount(False) = 0 Then
				parentName = node.Parent.Text
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  M_科目.Code,")
                sql.AppendLine("  M_科目.資産コード,")
                sql.AppendLine("  M_科目.表示名称 AS 大科目名,")
                sql.AppendLine("  M_科目_1.表示名称 AS 中科目名,")
                sql.AppendLine("  M_科目.償却種類")
                sql.AppendLine("FROM")
                sql.AppendLine("  M_科目")
                ' The self-join reads the name of the row this account totals into (集計先コード); the
                ' LEFT JOIN keeps accounts that have none, giving a null 中科目名.
                sql.AppendLine("  LEFT JOIN M_科目 AS M_科目_1 ON M_科目.集計先コード = M_科目_1.Code")
                sql.AppendLine("WHERE")
                ' KeyCode is an Integer, so the text put into the WHERE clause can only be a
                ' number.
                sql.AppendLine("  M_科目.Code = " & KeyCode.ToString)
                rsW = New ADODB.Recordset
                rsW.Open(sql.ToString, DB)
                ' Stays 0 when there is no row or 償却種類 is null, so the AddNew presets below then
                ' take the 0 branch.
                Dim method As Integer = 0
                Try
                    If Not rsW.EOF Then
                        shisanCode = rsW.Fields("資産コード").Value
                        parentName = If(IsDBNull(rsW.Fields("大科目名").Value), "", rsW.Fields("大科目名").Value.ToString)
                        child = If(IsDBNull(rsW.Fields("中科目名").Value), "", rsW.Fields("中科目名").Value.ToString & " - ")
                        ' For code 123 with 中科目名 "X" and 大科目名 "Y" the label becomes the ShisanType
                        ' text, a line break, then "123:X - Y"; with no 中科目名 it is "123:Y".
                        ret = ShisanType(shisanCode) & vbCrLf & KeyCode & ":" & child & parentName
                        method = If(IsDBNull(rsW.Fields("償却種類").Value), 0, rsW.Fields("償却種類").Value)
                    End If
                Finally
                    ' The Finally closes the recordset even when reading a field throws, such as a
                    ' null 資産コード.
                    rsW.Close()
                    rsW = Nothing
                End Try
                ' Combo presets apply only when adding a record, so editing never overwrites saved
                ' choices; method values other than 0, 1 and 2 change nothing.
                If OpenMode = enumOpenMode.AddNew Then
                    Select Case method
                        Case 0 '普通償却資産
                            SetComboBox(cmbType, 1)
                            cmbType.Enabled = True
                            cmbRestRate.Enabled = True

                        Case 1 '繰延資産
                            SetComboBox(cmbType, 2)
                            ' For this type cmbType is locked after preset, so the user cannot
                            ' change it.
                            cmbType.Enabled = False
                            cmbRestRate.Enabled = True

                        Case 2 '一括償却資産
                            ' This case presets all three combos and, unlike the others, leaves
                            ' cmbRestRate's Enabled state as it was.
                            SetComboBox(cmbType, 1)
                            SetComboBox(cmbRestRate, 3)
                            SetComboBox(cmbMethod, 3)
                            cmbType.Enabled = True

                    End Select
                End If
            End If
        End If
        Return ret
	End Function
	
	Private Sub txtDay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDay.Enter
        StatusLabel1.Text = ""
        SetFocusColor(eventSender)
	End Sub
	
	
	Private Sub txtDay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDay.Leave
		SetLostColor(eventSender)

		Try
            ' Under Option Strict Off the formatted text is converted to DateTime; an incomplete
            ' or invalid date throws, the empty Catch swallows it, and both the check and the
            ' recalculation are skipped.
            Dim dtDate As DateTime = VB6.Format(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text, "yyyy/MM/dd")
			Call ChkNewSyutoku(dtDate)

            SetSyoukyakuPrice_N()
		Catch 
		End Try
	End Sub
    Private Sub ChkNewSyutoku(ByRef SyutokuDate As Date)
        ' Year * 100 + month turns a date into one integer that sorts like the calendar, so a year
        ' of 2010 and month 3 give 201003.
        Dim YM As Integer = DateAndTime.Year(SyutokuDate) * 100 + DateAndTime.Month(SyutokuDate)
        Select Case YM
            ' Either branch enables cmbRestRate.
            Case Is < 200704
                cmbRestRate.Enabled = True
            Case Else
                cmbRestRate.Enabled = True
        End Select
    End Sub

	Private Sub txtGetPrice_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGetPrice.Enter
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
	End Sub
	
	
	Private Sub txtGetPrice_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGetPrice.Leave
		' A blank box becomes 0 before formatting, so "" shows "0" and "1234567" shows
		' "1,234,567".
		txtGetPrice.Text = VB6.Format(IIf(Trim(txtGetPrice.Text) = "", 0, txtGetPrice.Text), "#,##0")

        SetSyoukyakuPrice_N()
		SetLostColor(eventSender)
	End Sub
	
    Private Sub txtHojyoKisyuZan_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHojyoKisyuZan.Enter
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
    End Sub
    Private Sub txtHojyoKisyuZan_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHojyoKisyuZan.Leave
        txtHojyoKisyuZan.Text = VB6.Format(IIf(Trim(txtHojyoKisyuZan.Text) = "", 0, txtHojyoKisyuZan.Text), "#,##0")
        SetLostColor(eventSender)
    End Sub
	Private Sub txtHojyoSyoukyaku_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHojyoSyoukyaku.Enter
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
	End Sub
	
	
	Private Sub txtHojyoSyoukyaku_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHojyoSyoukyaku.Leave
		txtHojyoSyoukyaku.Text = VB6.Format(IIf(Trim(txtHojyoSyoukyaku.Text) = "", 0, txtHojyoSyoukyaku.Text), "#,##0")
		SetLostColor(eventSender)
	End Sub
	
    Private Sub txtKamokuCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKamokuCode.TextChanged
        ' Marks the record as changed only in edit mode and only after loading ends, so filling
        ' the box while the form loads does not set ChangeType.
        If OpenMode = enumOpenMode.Edit And FormLoadNow = False Then
            ChangeType = 1
        End If
    End Sub
	
    Private Sub txtKamokuCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKamokuCode.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' And binds tighter than Or, so this reads as (digit 0-9) Or backspace; those keys pass
        ' through unchanged.
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        ' Any other key is replaced by Chr(0) and marked handled, so it never reaches the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
    Private Sub txtKamokuCode_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKamokuCode.Leave
        ' Empty or non-numeric text skips the lookup and leaves lblShisanType unchanged.
        If IsNumeric(Trim(txtKamokuCode.Text)) Then
            ' CShort throws an OverflowException for codes outside -32768 to 32767 such as 40000,
            ' and this handler has no Try around it.
            lblShisanType.Text = GetTreeViewText(CShort(Trim(txtKamokuCode.Text)))

            ' An empty result means the code was missing, not a leaf, or had no M_科目 row; the text
            ' is selected and focus returned so it can be retyped.
            If lblShisanType.Text = "" Then
                MsgBox("指定された科目コードがみつかりませんでした。", MsgBoxStyle.Critical, Text)
                With txtKamokuCode
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
            End If
        End If

        SetLostColor(eventSender)
    End Sub

	Private Sub txtKisyuZan_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKisyuZan.Enter
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
	End Sub
	
	
	Private Sub txtKisyuZan_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKisyuZan.Leave
		txtKisyuZan.Text = VB6.Format(IIf(Trim(txtKisyuZan.Text) = "", 0, txtKisyuZan.Text), "#,##0")
		SetLostColor(eventSender)
	End Sub
	
    Private Sub txtLife_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLife.Enter
        StatusLabel1.Text = "耐用年数の上限は100年です"
        SetFocusColor(eventSender)
    End Sub
	
    Private Sub txtLife_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLife.Leave
		SetLostColor(eventSender)
		
		' Non-numeric text skips both range checks and the rate lookup but still reaches
		' SetSyoukyakuPrice_N.
		If IsNumeric(txtLife.Text) Then
            ' Option Strict Off compares the trimmed text with the upper bound of FixedPrice's
            ' first dimension as numbers, so values past the end of the rate tables are rejected.
            If Trim(txtLife.Text) > UBound(FixedPrice, 1) Then
                MsgBox("耐用年数は100年までです。", MsgBoxStyle.Critical, "資産登録")
                With txtLife
                    .Focus()
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                End With
                ' Returning here leaves lblRate and the computed amount as they were, and the box
                ' keeps focus with its text selected.
                Return
            ElseIf CShort(txtLife.Text) < 2 Then
                MsgBox("耐用年数は2年以下を指定する事はできません。", MsgBoxStyle.Critical, "資産登録")
                With txtLife
                    .Focus()
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                End With
                Return
            End If
			' With no method selected lblRate is left as it was; otherwise the item data of the
			' chosen entry picks the table and the life is used as the index.
			If cmbMethod.SelectedIndex >= 0 Then
				If VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Kyu_Teigaku Then
                    lblRate.Text = FixedPrice(Trim(txtLife.Text))
				ElseIf VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Kyu_Teiritu Then 
                    lblRate.Text = FixedRate(Trim(txtLife.Text))
                ElseIf VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Shin_Teigaku Then
                    lblRate.Text = FixedPriceNew(Trim(txtLife.Text))
                ElseIf VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Shin_Teiritu Then
                    lblRate.Text = FixedRateNew(Trim(txtLife.Text))
                    '2012/04/01
                ElseIf VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Shin_Teiritu200404 Then
                    ' The Shin_Teiritu200404 method reads from FixedRateNew2012.
                    lblRate.Text = FixedRateNew2012(Trim(txtLife.Text))
				End If
			End If
		End If
        ' Recomputes after any valid or non-numeric life; only the two rejected ranges return
        ' before this.
        SetSyoukyakuPrice_N()

    End Sub

    Private Sub txtMonth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMonth.Enter
        StatusLabel1.Text = ""
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtMonth_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMonth.Leave
        SetLostColor(eventSender)

        Try
            ' Same date handling as txtDay_Leave: a bad or incomplete date is ignored without a
            ' message.
            Dim dtDate As DateTime = VB6.Format(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text, "yyyy/MM/dd")
            Call ChkNewSyutoku(dtDate)

            SetSyoukyakuPrice_N()
        Catch
        End Try
    End Sub

    Private Sub txtName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Enter
        Dim txt As System.Windows.Forms.TextBox = eventSender
        ' Puts the caret after the last character with nothing selected, so typing appends instead
        ' of replacing the text.
        txt.SelectionStart = txt.Text.Length
        txt.SelectionLength = 0
        StatusLabel1.Text = "名称は全角で24文字までです。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumber.Enter
        Dim txt As System.Windows.Forms.TextBox = eventSender
        txt.SelectionStart = txt.Text.Length
        txt.SelectionLength = 0
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumber.Leave
        ' Pads to eight digits, so "123" becomes "00000123"; longer input is kept as typed.
        txtNumber.Text = VB6.Format(txtNumber.Text, "00000000")
        SetLostColor(eventSender)
    End Sub
	
	Private Sub txtPrice_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrice.Enter
        Dim txt As System.Windows.Forms.TextBox = eventSender
        txt.SelectionStart = txt.Text.Length
        txt.SelectionLength = 0
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
	End Sub
	
	
	Private Sub txtPrice_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrice.Leave
		txtPrice.Text = VB6.Format(txtPrice.Text, "#,##0")

        ' The acquisition price must be recomputed before it is copied, or txtKisyuZan would get
        ' the old value.
        SettxtgetPrice()
		' The opening balance is overwritten with the acquisition price every time the unit price
		' box is left.
		txtKisyuZan.Text = txtGetPrice.Text

        ' Runs after both boxes are updated so the calculation sees the new amounts.
        SetSyoukyakuPrice_N()
		SetLostColor(eventSender)
	End Sub

    Private Sub txtQty_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQty.Enter
        StatusLabel1.Text = "有効桁数4桁です。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtQty_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQty.Leave
        SetLostColor(eventSender)

        SetSyoukyakuPrice_N()
    End Sub
    ''' <summary>
    ''' Sets txtGetPrice to unit price times quantity, for example "1,500" and 3 give "4,500".
    ''' </summary>
    Private Sub SettxtgetPrice()
        ' Both boxes must be numeric; IsNumeric and CDec accept the comma-grouped text written by
        ' the Leave handlers.
        If IsNumeric(txtPrice.Text) And IsNumeric(txtQty.Text) Then
            ' When both are zero txtGetPrice is left as it was; if only one is zero the product 0
            ' is written.
            If CDec(txtPrice.Text) <> 0 Or CDec(txtQty.Text) <> 0 Then
                txtGetPrice.Text = VB6.Format(CDbl(txtPrice.Text) * CDbl(txtQty.Text), "#,##0")
            End If
        End If
    End Sub
	
	Private Sub txtSupport_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSupport.Enter
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
	End Sub
	
	
    Private Sub txtSupport_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSupport.Leave
        ' Blank becomes 0, then grouped by thousands, before the amount is recomputed.
        txtSupport.Text = VB6.Format(IIf(Trim(txtSupport.Text) = "", 0, txtSupport.Text), "#,##0")

        SetSyoukyakuPrice_N()
        SetLostColor(eventSender)
    End Sub
	
	Private Sub txtSyoukyaku_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSyoukyaku.Enter
        StatusLabel1.Text = "有効桁数10桁です。"
        SetFocusColor(eventSender)
	End Sub
	
	
	Private Sub txtSyoukyaku_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSyoukyaku.Leave
		txtSyoukyaku.Text = VB6.Format(IIf(Trim(txtSyoukyaku.Text) = "", 0, txtSyoukyaku.Text), "#,##0")
		
		SetLostColor(eventSender)
	End Sub
	
	Private Sub txtYear_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYear.Enter
        ' The hint depends on YearInputMode, whose value decides whether an era-style or a
        ' four-digit entry example is shown.
        If YearInputMode = enumYearInputMode.Gengou Then
            StatusLabel1.Text = "入力例(平成12年の場合):  H24"
        Else
            StatusLabel1.Text = "入力例(平成12年の場合):  2012"
        End If
        SetFocusColor(eventSender)
    End Sub


    Private Sub txtYear_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYear.Leave
        SetLostColor(eventSender)

        Try
            ' Same date handling as txtDay_Leave, run again after the year changes.
            Dim dtDate As DateTime = VB6.Format(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text, "yyyy/MM/dd")
            Call ChkNewSyutoku(dtDate)

            SetSyoukyakuPrice_N()
        Catch
        End Try
    End Sub
	
	Private Sub ViewInputSupport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ViewInputSupport.Click

    End Sub
	
    Private Sub txtNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Enter sends Tab to move to the next control, then becomes 0 so the filter below drops
        ' it.
        If KeyAscii = 13 Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cmbKeirikubun_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbKeirikubun.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        Dim txt As System.Windows.Forms.TextBox = eventSender
        Dim KeyAscii As Integer
        KeyAscii = Asc(eventArgs.KeyChar)
        ' The key is dropped when ClassShare.IsMaxLength returns Chr(0) for this box and
        ' character; any other result lets the original key through.
        If ClassShare.IsMaxLength(txt, eventArgs.KeyChar) = Chr(0) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    Private Sub cmbMethod_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbMethod.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Uses the ByRef Short style: keys set to 0 are meant to be treated as rejected by whoever
    ''' calls it, and Enter sends Tab first.
    ''' </summary>
    Private Sub lblRate_KeyPress(ByRef KeyAscii As Short)
        If KeyAscii = 13 Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
    End Sub

    Private Sub cmbType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbType.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    Private Sub cmbUnit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbUnit.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Enter moves focus with Tab and is then dropped; other keys go through the digit and
        ' backspace filter.
        If KeyAscii = 13 Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    Private Sub txtDay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDay.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    Private Sub txtLife_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLife.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Only digits and backspace, so the life reaching txtLife_Leave is digits only unless
        ' pasted.
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    Private Sub txtMonth_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMonth.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    Private Sub txtQty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If 48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8 Then Exit Sub
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

#End Region
End Class

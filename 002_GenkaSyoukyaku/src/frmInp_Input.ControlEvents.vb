' Event handlers for the asset entry form that drive the current-period depreciation display.
' Enter and Leave handlers put a hint in StatusLabel1 and recolor the field through SetFocusColor
' and SetLostColor. KeyPress handlers filter input to digits. Changes to the calculation way,
' classification, method, residual rate, manual flag, 5-year flag and in-service date lead to
' SetSyoukyakuPrice_N, directly or through chained handlers. Most of those handlers test
' FormLoadNow first, so filling the controls during loading does not trigger a recalculation on
' every assignment.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmInp_Input
	Inherits System.Windows.Forms.Form
	
	'モードプロパティ
	Public Enum enumOpenMode
		''' <summary>
		''' AddNew is 0 and Edit takes the next value, 1.
		''' </summary>
		AddNew = 0 '新規追加モード
		Edit '編集モード
	End Enum
	
	''' <summary>
	''' The key code is converted and written back unchanged, so only a character whose code is
	''' already 0 is swallowed.
	''' </summary>
	Private Sub _optWay_0_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _optWay_0.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
	''' <summary>
	''' CheckedChanged fires for the button turning on and for its sibling turning off. The Checked
	''' test limits each switch to one recalculation. This button sets UseLifeYear to 0, and
	''' _optWay_0 sets it to 1.
	''' </summary>
	Private Sub _optWay_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optWay_1.CheckedChanged
        If Not FormLoadNow Then
            If eventSender.Checked Then
                Calc.UseLifeYear = 0
                SetSyoukyakuPrice_N()
            End If
        End If
    End Sub

    Private Sub _optWay_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optWay_0.CheckedChanged
        If Not FormLoadNow Then
            If eventSender.Checked Then
                Calc.UseLifeYear = 1
                SetSyoukyakuPrice_N()
            End If
        End If
    End Sub

    Private Sub txtKamokuCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKamokuCode.Enter
        ' Puts the caret after the existing text rather than selecting it, so typing appends to
        ' the current code.
        With CType(eventSender, System.Windows.Forms.TextBox)
            .SelectionStart = .Text.Length
            .SelectionLength = 0
        End With

        StatusLabel1.Text = "科目コードを入力するか資産の種類から選択してください。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub cmbKeirikubun_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKeirikubun.Enter
        StatusLabel1.Text = "経理区分を選択してください。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub cmbKeirikubun_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKeirikubun.Leave
        SetLostColor(eventSender)
    End Sub

    Private Sub txtName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Leave
        SetLostColor(eventSender)
    End Sub

    Private Sub txtMemo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMemo.Enter
        With CType(eventSender, System.Windows.Forms.TextBox)
            .SelectionStart = .Text.Length
            .SelectionLength = 0
        End With

        StatusLabel1.Text = "[Ctrl] + [Return]で改行できます。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtMemo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMemo.Leave
        SetLostColor(eventSender)
    End Sub

    Private Sub cmbType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbType.Enter
        StatusLabel1.Text = "分類を選択してください。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub cmbType_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbType.Leave
        SetLostColor(eventSender)
    End Sub

    Private Sub cmbMethod_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMethod.Enter
        StatusLabel1.Text = "償却方法を選択してください。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub cmbMethod_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMethod.Leave
        SetLostColor(eventSender)
    End Sub

    Private Sub _optWay_1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optWay_1.Enter
        StatusLabel1.Text = "耐用年数で計算します。"
    End Sub

    Private Sub _optWay_0_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optWay_0.Enter
        StatusLabel1.Text = "償却率で計算します。"
    End Sub

    Private Sub comCancel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCancel.Enter
        StatusLabel1.Text = ""
    End Sub

    Private Sub comEntery_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Enter
        StatusLabel1.Text = ""
    End Sub

    Private Sub comDelete_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comDelete.Enter
        StatusLabel1.Text = ""
    End Sub

    Private Sub comClose_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Enter
        StatusLabel1.Text = ""
    End Sub

    Private Sub txtMemo_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress

    End Sub

    ''' <summary>
    ''' Turns Return into a move to the next tab stop, wrapping at the end. Handled stops the
    ''' character from reaching the control. The form only sees keys typed into child controls when
    ''' its KeyPreview is on. Other characters, including those in txtMemo, pass through untouched.
    ''' </summary>
    Private Sub frmInp_Input_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If eventArgs.KeyChar = Chr(13) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmbRestRate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRestRate.Leave
        SetLostColor(eventSender)
    End Sub

    ''' <summary>
    ''' Owner-drawn items fill with the combo's own BackColor when selected, so the selection shows
    ''' no highlight color. Disabled items use a fixed color in both states. Index -1 means there is
    ''' no item to draw and is skipped.
    ''' </summary>
    Private Sub cmbRestRate_DrawItem(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DrawItemEventArgs) Handles cmbRestRate.DrawItem
        With CType(eventSender, System.Windows.Forms.ComboBox)
            If eventArgs.Index >= 0 Then
                If (eventArgs.State And DrawItemState.Selected) <> 0 Then
                    If .Enabled Then
                        Using fill As New SolidBrush(.BackColor)
                            eventArgs.Graphics.FillRectangle(fill, eventArgs.Bounds)
                        End Using
                    Else
                        Using fill As New SolidBrush(ColorTranslator.FromOle(&HE0E0E0))
                            eventArgs.Graphics.FillRectangle(fill, eventArgs.Bounds)
                        End Using
                    End If

                Else
                    If .Enabled Then
                        eventArgs.Graphics.FillRectangle(SystemBrushes.Window, eventArgs.Bounds)
                    Else
                        Using fill As New SolidBrush(ColorTranslator.FromOle(&HE0E0E0))
                            eventArgs.Graphics.FillRectangle(fill, eventArgs.Bounds)
                        End Using
                    End If
                End If

                Dim s As String = VB6.GetItemString(CType(eventSender, System.Windows.Forms.ComboBox), eventArgs.Index)
                ' The text brush is created per item and disposed right after drawing.
                Dim myBrush As Brush = New SolidBrush(SystemColors.WindowText)

                eventArgs.Graphics.DrawString(s, eventArgs.Font, myBrush, eventArgs.Bounds)
                myBrush.Dispose()

                eventArgs.DrawFocusRectangle()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Re-running the classification handler first refreshes the enabled state and, outside
    ''' loading, recalculates. Only then are the amounts checked.
    ''' </summary>
    Private Sub CheckBoxKyumin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxKyumin.CheckedChanged
        With CType(eventSender, System.Windows.Forms.CheckBox)
            cmbType_SelectedIndexChanged(cmbType, New System.EventArgs)
            If .Checked Then
                ' Blank or non-numeric text counts as 0. For example, "12,000" becomes 12000 under
                ' a culture that uses comma grouping.
                Dim syoukyakuGaku As Integer = If(Not IsNumeric(txtSyoukyaku.Text), 0, CInt(txtSyoukyaku.Text))
                Dim hojyoSyoukyakuGaku As Integer = If(Not IsNumeric(txtHojyoSyoukyaku.Text), 0, CInt(txtHojyoSyoukyaku.Text))

                ' The inner If yields 0 only when both amounts are 0. Any nonzero result is read
                ' as True. For example, 12000 and 0 gives 1, so the message shows and both boxes
                ' are set to "0". SetSyoukyakuPrice_5Kintou leaves these boxes alone while this
                ' box is ticked.
                If If(syoukyakuGaku = 0 AndAlso hojyoSyoukyakuGaku = 0, 0, 1) Then
                    MessageBox.Show(Me, "休眠資産のため当期償却額を０円に設定します。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    syoukyakuGaku = 0
                    hojyoSyoukyakuGaku = 0
                    txtSyoukyaku.Text = syoukyakuGaku.ToString
                    txtHojyoSyoukyaku.Text = hojyoSyoukyakuGaku.ToString
                End If
            End If
        End With
    End Sub

    Private Sub txtKyouyouYear_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKyouyouYear.Enter
        ' The hint follows YearInputMode: an era-letter form in Gengou mode, and a four-digit year
        ' otherwise.
        If YearInputMode = enumYearInputMode.Gengou Then
            StatusLabel1.Text = "入力例(平成12年の場合):  H24"
        Else
            StatusLabel1.Text = "入力例(平成12年の場合):  2012"
        End If

        SetFocusColor(eventSender)
    End Sub

    Private Sub txtKyouyouYear_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKyouyouYear.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        ' And binds tighter than Or, so this allows digits 48 to 57 or backspace 8. Outside
        ' Seireki mode every key passes, which lets the era letter be typed.
        If YearInputMode = enumYearInputMode.Seireki Then  '西暦
            If Not (48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8) Then
                KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the acquisition date from txtYear, txtMonth and txtDay is on or before
    ''' KyouyouDate. Equal dates pass. For example, acquired 2012/04/01 with in-service 2012/03/31
    ''' gives False. Any text that does not form a valid date throws and also gives False.
    ''' </summary>
    Private Function CheckKyouyouSyutokuDate(ByVal KyouyouDate As Date) As Boolean
        Try
            Dim syutokuDate As Date = CType(VB6.Format(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text, "yyyy/MM/dd"), Date)

            If syutokuDate > KyouyouDate Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The year, month and day Leave handlers share this logic. Each rebuilds the full in-service
    ''' date and recalculates only when it parses and is not before acquisition. The empty Catch
    ''' makes a half-typed date skip the recalculation without any message.
    ''' </summary>
    Private Sub txtKyouyouYear_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtKyouyouYear.Leave
        SetLostColor(eventSender)
        Try
            Dim _kyouyouDate As Date = CType(VB6.Format(txtKyouyouYear.Text & "/" & txtKyouyouMonth.Text & "/" & txtKyouyouDay.Text, "yyyy/MM/dd"), Date)

            If CheckKyouyouSyutokuDate(_kyouyouDate) Then
                SetSyoukyakuPrice_N()
            End If
        Catch
        End Try
    End Sub

    Private Sub txtKyouyouMonth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKyouyouMonth.Enter
        StatusLabel1.Text = ""
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtKyouyouMonth_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKyouyouMonth.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        ' Allows only digits and backspace. The same precedence applies as in the year handler.
        If Not (48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtKyouyouMonth_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtKyouyouMonth.Leave
        SetLostColor(eventSender)
        Try
            Dim _kyouyouDate As Date = CType(VB6.Format(txtKyouyouYear.Text & "/" & txtKyouyouMonth.Text & "/" & txtKyouyouDay.Text, "yyyy/MM/dd"), Date)

            If CheckKyouyouSyutokuDate(_kyouyouDate) Then
                SetSyoukyakuPrice_N()
            End If
        Catch
        End Try
    End Sub

    Private Sub txtKyouyouDay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKyouyouDay.Enter
        StatusLabel1.Text = ""
        SetFocusColor(eventSender)
    End Sub

    Private Sub txtKyouyouDay_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKyouyouDay.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If Not (48 <= KeyAscii And KeyAscii <= 57 Or KeyAscii = 8) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtKyouyouDay_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtKyouyouDay.Leave
        SetLostColor(eventSender)
        Try
            Dim _kyouyouDate As Date = CType(VB6.Format(txtKyouyouYear.Text & "/" & txtKyouyouMonth.Text & "/" & txtKyouyouDay.Text, "yyyy/MM/dd"), Date)

            If CheckKyouyouSyutokuDate(_kyouyouDate) Then
                SetSyoukyakuPrice_N()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' 分類 1（減価償却資産）だけが償却の入力を持つ。非償却固定資産では償却額を 0 にする。
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbType.SelectedIndexChanged
        ' An ItemData value of 1 marks the depreciable classification. Every other value disables
        ' the depreciation inputs.
        Dim Syoukyaku As Boolean = (VB6.GetItemData(cmbType, cmbType.SelectedIndex) = 1)
        Frame3.Enabled = Syoukyaku
        If Not Syoukyaku Then
            ' Unticking fires chk5Kintou_CheckStateChanged, which recalculates outside loading.
            chk5Kintou.CheckState = CheckState.Unchecked
        End If
        chkManualSet.Enabled = Syoukyaku
        txtKisyuZan.Enabled = Syoukyaku
        txtHojyoKisyuZan.Enabled = Syoukyaku
        ' Called directly so that the amount boxes follow the new chkManualSet.Enabled. Outside
        ' loading this also triggers the recalculation.
        chkManualSet_CheckStateChanged(chkManualSet, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' 手動設定の時だけ当期償却額を入力できる。外した時は計算し直す。
    ''' </summary>
    Private Sub chkManualSet_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkManualSet.CheckStateChanged
        ' Both conditions must hold. For example, a non-depreciable type disables chkManualSet,
        ' which locks both amount boxes even while it stays checked.
        txtSyoukyaku.Enabled = chkManualSet.Enabled And chkManualSet.CheckState = CheckState.Checked
        txtHojyoSyoukyaku.Enabled = txtSyoukyaku.Enabled
        If Not FormLoadNow Then
            SetSyoukyakuPrice_N()
        End If
    End Sub

    Private Sub chk5Kintou_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk5Kintou.CheckStateChanged
        If Not FormLoadNow Then
            SetSyoukyakuPrice_N()
        End If
    End Sub

    ''' <summary>
    ''' 平成19年度改正の５年均等償却（旧定額法・旧定率法）：H19GenkaSyori で当期の償却額を求める。
    ''' SetSyoukyakuPrice_N calls it while 5年均等 is ticked.
    ''' </summary>
    Private Sub SetSyoukyakuPrice_5Kintou()
        ' Missing selections or non-numeric price, opening balance or life end the routine without
        ' touching any field. txtSupport and txtHojyoKisyuZan are not in this guard and are
        ' converted with CDbl below.
        If cmbMethod.SelectedIndex < 0 Or cmbRestRate.SelectedIndex < 0 Or Not IsNumeric(txtGetPrice.Text) Or Not IsNumeric(txtKisyuZan.Text) Or Not IsNumeric(txtLife.Text) Then Exit Sub

        Dim GetPrice As Double = CDbl(txtGetPrice.Text)
        Dim Rest As Integer = VB6.GetItemData(cmbRestRate, cmbRestRate.SelectedIndex)
        Dim Method As Integer = VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex)
        Dim LifeYear As Integer = CInt(txtLife.Text)
        Dim UseMonths As Integer = 0
        Dim H19Zanzon As Boolean
        ' The residual argument is price times SurvivalRate(Rest), or 1 when that rate is 99. For
        ' example, 1,000,000 at 0.1 gives 100,000. UseMonths is fixed at 0. The way argument is 0
        ' when _optWay_0 is checked and 1 otherwise.
        Dim Syoukyakugaku As Double = H19GenkaSyori(CDbl(txtKisyuZan.Text), If(SurvivalRate(Rest) = 99, 1, GetPrice * SurvivalRate(Rest)), GetPrice, LifeYear, UseMonths, If(_optWay_0.Checked, 0, 1), Method, H19Zanzon)
        ' Calc.Round 1 rounds up to whole yen, and any other value truncates. For example,
        ' 33,333.4 becomes 33,334 or 33,333.
        If Calc.Round = 1 Then
            Syoukyakugaku = RoundUp(Syoukyakugaku, 0)
        Else
            Syoukyakugaku = RoundDown(Syoukyakugaku, 0)
        End If
        ' The subsidy portion uses the rounded main amount, so it must be computed after the
        ' rounding above.
        Dim HojoSyoukyakugaku As Double = SetHojokinSyoukyaku(GetPrice, Syoukyakugaku, CDbl(txtSupport.Text), CDbl(txtHojyoKisyuZan.Text), False, LifeYear, UseMonths, Method)

        ' The editable amounts are written only when JobaiZumi, manual entry and dormant are all
        ' off. This keeps a typed or zeroed value from being overwritten.
        If JobaiZumi = False And chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
            txtSyoukyaku.Text = VB6.Format(Syoukyakugaku, "#,##0")
            txtHojyoSyoukyaku.Text = VB6.Format(HojoSyoukyakugaku, "#,##0")
        End If
        ' The annual and monthly reference boxes update in every case. The monthly value is the
        ' annual amount divided by 12 and truncated. For example, 100,000 gives 8,333.
        TextBoxSyoukyakuYear.Text = String.Format("{0:#,##0}", Syoukyakugaku)
        TextBoxHojoSyoukyakuYear.Text = String.Format("{0:#,##0}", HojoSyoukyakugaku)
        TextBoxSyoukyakuMonth.Text = String.Format("{0:#,##0}", RoundDown(Syoukyakugaku / 12, 0))
        TextBoxHojoSyoukyakuMonth.Text = String.Format("{0:#,##0}", RoundDown(HojoSyoukyakugaku / 12, 0))
    End Sub

    ''' <summary>
    ''' ５年均等償却は旧定額法・旧定率法の資産だけ。償却率は方法と耐用年数から txtLife_Leave が引き直す。
    ''' </summary>
    Private Sub cmbMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMethod.SelectedIndexChanged
        ' The ItemData of the chosen item is the method code compared with enumSyoukyakuHouhou.
        Dim Method As Integer = VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex)
        chk5Kintou.Enabled = (Method = enumSyoukyakuHouhou.Kyu_Teigaku Or Method = enumSyoukyakuHouhou.Kyu_Teiritu)
        ' Unticking an ineligible 5-year flag fires its own handler, which recalculates outside
        ' loading.
        If Not chk5Kintou.Enabled Then
            chk5Kintou.CheckState = CheckState.Unchecked
        End If
        If Not FormLoadNow Then
            ' Passes txtLife as the sender, so the Leave logic runs as if the user had just left
            ' the life field.
            txtLife_Leave(txtLife, eventArgs)
        End If
    End Sub

    Private Sub cmbRestRate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRestRate.Enter
        StatusLabel1.Text = "残存割合を選択してください。"
        SetFocusColor(eventSender)
    End Sub

    Private Sub cmbRestRate_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRestRate.SelectedIndexChanged
        ' A new residual rate changes the residual value used in the calculation, so the amounts
        ' are recomputed.
        If Not FormLoadNow Then
            SetSyoukyakuPrice_N()
        End If
    End Sub
End Class

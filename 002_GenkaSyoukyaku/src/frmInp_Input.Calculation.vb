' Handles data entry and calculation for a Windows Forms asset input form. Most key-press handlers
' limit their fields to the digits 0–9 and Backspace, and a few also turn Enter into a Tab.
' SetSyoukyakuPrice_N reads the combo boxes, check boxes and text boxes, along with module-level
' values such as OperateYear, HeadMonth/HeadDay, EndMonth/EndDay, Calc.Round, OpenMode and
' JobaiZumi. For existing records it also reads a date from M_増減履歴 through DB. It passes these to
' GetSyoukyakuPrice_Teigaku or GetSyoukyakuPrice_Teiritu, then to the rounding helpers,
' SetHojokinSyoukyaku and the zanzon helpers, and writes the period, annual and monthly amounts
' and their subsidy counterparts back into text boxes. A negative period amount sets the
' form-level ToukiSyoukyakuError flag.
Option Strict Off
Option Explicit On

Partial Friend Class frmInp_Input
    Inherits System.Windows.Forms.Form
#Region "イベントプロシージャ"
    ''' <summary>
    ''' The filter applies only when YearInputMode is Seireki; in any other mode every key reaches
    ''' the box unchanged. A rejected key is zeroed, written back as Chr(0) and marked Handled, so
    ''' the text box ignores it.
    ''' </summary>
    Private Sub txtYear_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtYear.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        '"数字の入力モードが"0:制限なし"の場合のみフォーマットチェック
        If YearInputMode = enumYearInputMode.Seireki Then

            ' Codes 48–57 are the characters '0'–'9', and Keys.Back is 8, so for example 'a' (97)
            ' is rejected while '5' (53) passes.
            If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
                KeyAscii = 0
            Else '入力可能

            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter is turned into a Tab so focus moves on; every other non-digit key except Backspace is
    ''' discarded.
    ''' </summary>
    Private Sub ViewInputSupport_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ViewInputSupport.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = Keys.Return Then
            ' SendKeys queues a Tab keystroke. KeyAscii is then set to 0, which fails the digit
            ' test below, so the Enter itself is swallowed.
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same digit/Backspace filter, but without the Enter handling, so Enter (13) is rejected here
    ''' and does nothing.
    ''' </summary>
    Private Sub txtPrice_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrice.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtSupport_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSupport.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Typed input in the combo box is held to the same digit/Backspace rule as the text boxes.
    ''' </summary>
    Private Sub cmbRestRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbRestRate.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This uses the older signature, with no event arguments and no Handles clause, so the result
    ''' goes back through the ByRef KeyAscii: 0 means the key should be dropped. Handled is never
    ''' set here; whoever calls it must act on the zero.
    ''' </summary>
    Private Sub txtTotalPrice_KeyPress(ByRef KeyAscii As Short)
        If KeyAscii = Keys.Return Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
    End Sub

    ''' <summary>
    ''' Same contract as txtTotalPrice_KeyPress: Enter becomes a queued Tab, and any other non-digit
    ''' key except Backspace comes back to the caller as 0.
    ''' </summary>
    Private Sub txtTotalSupport_KeyPress(ByRef KeyAscii As Short)
        If KeyAscii = Keys.Return Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
    End Sub


    Private Sub txtKisyuZan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKisyuZan.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtHojyoKisyuZan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHojyoKisyuZan.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtSyoukyaku_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSyoukyaku.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtHojyoSyoukyaku_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHojyoSyoukyaku.KeyPress
        ' KeyAscii is a Short here, which is wide enough for the Asc result, and the test behaves
        ' the same as in the Integer versions.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtGetPrice_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGetPrice.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If Not (KeyAscii >= 48 And KeyAscii <= 57) And Not KeyAscii = Keys.Back Then
            KeyAscii = 0
        Else '入力可能

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Computes this period's depreciation, the annual and monthly figures, and the subsidy
    ''' equivalents, then writes them to the output text boxes. It returns early, leaving the
    ''' outputs as they were, whenever a required selection or number is missing.
    ''' </summary>
    Private Sub SetSyoukyakuPrice_N()

        '償却額の計算

        Dim EndDate As Date
        Dim LifeHanben As Integer
        Dim JT As Integer
        Dim RestPrice As Double
        Dim ToukiSyoukyakugaku As Double
        Dim HojoToukiSyoukyakugaku As Double
        Dim SyoukyakugakuHan As Decimal
        Dim SyoukyakugakuZennnou As Decimal
        Dim HojoSyoukyakugakuZennnou As Decimal
        Dim LifeYear As Integer
        Dim GoteiHantei As Boolean = False
        Dim iUD As Integer, iUH As Integer

        Dim GetPrice As Double

        Dim HojoKisyuZan As Integer
        ' iZanzon is the floor the balance must not fall below. It is 1 unless CheckSuryou accepts
        ' the method and rate, in which case it becomes the quantity, for example qty 3 gives a
        ' floor of 3.
        Dim iZanzon As Integer = 1 '残存価額の初期化
        Dim ZanzonKagaku As Double
        Dim iSyoukyakugaku As Integer
        Dim HojoGetPrice As Integer

        Dim iCheck As Integer


        iCheck = 0
        ' GetItemData is called below only when both combos have a selection, so it never receives
        ' index -1 here.
        If Not (cmbMethod.SelectedIndex < 0) And Not (cmbRestRate.SelectedIndex < 0) Then iCheck = 1

        If iCheck Then
            ' CInt(Checked = True) gives -1 when checked and 0 when not, because VB's True
            ' converts to -1.
            If ModuleCalc.CheckSuryou(CType(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), enumSyoukyakuHouhou), Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbRestRate, cmbRestRate.SelectedIndex), CInt(CheckBoxZanzon.Checked = True)) = True Then
                ' A blank or non-numeric quantity falls back to 1.
                iZanzon = If(IsNumeric(txtQty.Text), CInt(txtQty.Text), 1)
            End If

        End If

        ' With focus on Close or Cancel, nothing is recalculated and no output changes, unless the
        ' form is being filled again (Cancel restores the loaded asset).
        If (ActiveControl Is comClose Or ActiveControl Is comCancel) And Not FormLoadNow Then
        Else
            ' Any unselected combo ends the method before anything is written.
            If cmbRestRate.SelectedIndex < 0 Then
                Exit Sub
            End If

            If cmbType.SelectedIndex < 0 Then
                Exit Sub
            End If

            If cmbMethod.SelectedIndex < 0 Then
                Exit Sub
            End If

            If chk5Kintou.CheckState = CheckState.Checked Then

                ' With chk5Kintou checked, SetSyoukyakuPrice_5Kintou does the whole calculation and
                ' nothing below runs.
                SetSyoukyakuPrice_5Kintou()
            Else

                ' Item data above 1 in cmbType means no depreciation: period, annual and monthly
                ' amounts become 0, and the opening balances are copied from the acquisition price
                ' and the subsidy.
                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbType, cmbType.SelectedIndex) > 1 Then

                    txtSyoukyaku.Text = "0"
                    txtHojyoSyoukyaku.Text = "0"
                    txtKisyuZan.Text = txtGetPrice.Text
                    txtHojyoKisyuZan.Text = txtSupport.Text

                    Me.TextBoxSyoukyakuYear.Text = "0"
                    Me.TextBoxHojoSyoukyakuYear.Text = "0"
                    Me.TextBoxSyoukyakuMonth.Text = "0"
                    Me.TextBoxHojoSyoukyakuMonth.Text = "0"
                Else

                    ' A non-numeric acquisition price ends the method with no outputs changed.
                    If IsNumeric(txtGetPrice.Text) = True Then
                        GetPrice = CDec(txtGetPrice.Text)

                        '残価の計算に使用する
                        Select Case Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbRestRate, cmbRestRate.SelectedIndex)
                            ' Item data 1 sets the residual to 10% of the price and 2 sets it to
                            ' 5%; for example a price of 1,000,000 gives 100,000 or 50,000. Data 3
                            ' gives 0, data 4 gives 1, and any other value leaves the Double's
                            ' default of 0.
                            Case 1
                                RestPrice = GetPrice * 0.1
                            Case 2
                                RestPrice = GetPrice * 0.05
                            Case 3
                                RestPrice = 0
                            Case 4
                                RestPrice = 1
                        End Select
                        '残価の端数処理
                        If (Calc.Round = 0) Then
                            ' Calc.Round 0 truncates and 1 rounds up to whole units, and any other
                            ' value leaves the figure as is; for example 12,345 × 0.05 = 617.25
                            ' becomes 617 or 618.
                            iUD = 0
                            RestPrice = RoundDown(RestPrice, iUD)
                        ElseIf (Calc.Round = 1) Then
                            iUD = 0
                            RestPrice = RoundUp(RestPrice, iUD)
                        End If

                        ' In this block _optWay_1 maps to 0 and _optWay_0 to 1. The value is also
                        ' stored in Calc.UseLifeYear, so it is visible outside this method. The
                        ' straight-line case below sets JT again.
                        If _optWay_1.Checked = True Then
                            Calc.UseLifeYear = 0
                            JT = 0
                        ElseIf _optWay_0.Checked = True Then
                            Calc.UseLifeYear = 1
                            JT = 1
                        End If

                    Else
                        Exit Sub
                    End If
                    ' A non-numeric useful life ends the method before any output is written.
                    If IsNumeric(txtLife.Text) = True Then
                        LifeYear = CInt(txtLife.Text)
                    Else
                        Exit Sub
                    End If
                    ' EndDate is the end of the count. New records use one year after
                    ' OperateYear/EndMonth/EndDay. Existing records use the disposal date from
                    ' M_増減履歴 and fall back to that same default when there is no row.
                    If OpenMode = enumOpenMode.AddNew Then
                        ' EndDate is month EndMonth, day EndDay of OperateYear, moved one year
                        ' later.
                        EndDate = DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay))
                    Else
                        Dim rs As ADODB.Recordset
                        Dim SQL As New System.Text.StringBuilder
                        SQL.AppendLine("SELECT")
                        SQL.AppendLine("  M_増減履歴.資産コード,")
                        SQL.AppendLine("  M_増減履歴.減少処理日")
                        SQL.AppendLine("FROM")
                        SQL.AppendLine("  M_増減履歴")
                        SQL.AppendLine("WHERE")
                        ' The asset code is parsed with CDec and written in invariant culture, so
                        ' the SQL holds a plain numeric literal. A non-numeric txtNumber throws
                        ' here.
                        SQL.AppendLine("  資産コード = " & CDec(txtNumber.Text.Trim).ToString(System.Globalization.CultureInfo.InvariantCulture))

                        rs = New ADODB.Recordset
                        ' A forward-only, read-only cursor is enough because only the first row is
                        ' read.
                        rs.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If rs.EOF = False Then
                                EndDate = rs.Fields("減少処理日").Value
                            Else
                                EndDate = DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay))
                            End If
                        Finally
                            ' The Finally block closes the recordset even if reading the field
                            ' throws.
                            rs.Close()
                            rs = Nothing
                        End Try
                    End If
                    GoteiHantei = False

                    Dim StartDate As Date
                    Dim Hiduke As Object

                    ' The Format call reduces the year text to a four-digit year, and the string
                    ' is then converted to a Date implicitly under Option Strict Off.
                    StartDate = Microsoft.VisualBasic.Compatibility.VB6.Format(txtYear.Text & "/1/1", "yyyy") & "/" _
                         & txtMonth.Text & "/" & txtDay.Text

                    Try
                        ' The later of the two dates becomes StartDate. If the txtKyouyou fields
                        ' are blank or do not form a valid date, the exception is swallowed and
                        ' StartDate keeps the txtYear date.
                        Hiduke = Microsoft.VisualBasic.Compatibility.VB6.Format(txtKyouyouYear.Text & "/1/1", "yyyy") & "/" _
                             & txtKyouyouMonth.Text & "/" & txtKyouyouDay.Text
                        If StartDate < Hiduke Then

                            StartDate = Hiduke
                        End If
                    Catch ex As Exception
                    End Try

                    ' GoteiHantei is true only when StartDate lies within the period head and
                    ' EndDate, both ends included. That is, use began in this period.
                    If DateDiff(DateInterval.Day, CDate(OperateYear & "/" & HeadMonth & "/" & HeadDay), StartDate) >= 0 And DateDiff(DateInterval.Day, StartDate, EndDate) >= 0 Then

                        GoteiHantei = True

                    End If

                    If GoteiHantei = True Then
                        ' A start inside the period is moved to day 1 of its month, so a part
                        ' month counts in full; a start on the 15th, for example, counts from the
                        ' 1st. Otherwise counting begins at the period head.
                        StartDate = New Date(StartDate.Year, StartDate.Month, 1)
                    Else
                        StartDate = CDate(OperateYear & "/" & HeadMonth & "/" & HeadDay)
                    End If


                    If IsDate(StartDate) = True Then
                        If OpenMode = enumOpenMode.AddNew Then
                            ' LifeHanben is the month count from StartDate to EndDate, computed by
                            ' MonthDiff. It prorates the period amount and is also passed to the
                            ' calculators.
                            LifeHanben = MonthDiff(StartDate, EndDate)
                        Else
                            LifeHanben = MonthDiff(StartDate, EndDate)
                        End If
                    Else
                        Exit Sub
                    End If

                    ' iUH counts months from the first of the acquisition month to EndDate. Only
                    ' the declining-balance call with a non-zero opening balance uses it.
                    iUH = MonthDiff(CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(txtYear.Text & "/1/1", "yyyy") & "/" & txtMonth.Text & "/1"), EndDate)

                    SyoukyakugakuZennnou = CDec(0)
                    HojoSyoukyakugakuZennnou = CDec(0)
                    ' A blank or non-numeric 期首残高 counts as 0.
                    Dim kisuuZann As Decimal = If(IsNumeric(txtKisyuZan.Text), CDec(txtKisyuZan.Text), 0)
                    Select Case Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex)
                        Case enumSyoukyakuHouhou.Kyu_Teigaku, enumSyoukyakuHouhou.Shin_Teigaku

                            ' For straight-line methods _optWay_0 gives JT = 0 and _optWay_1 gives
                            ' JT = 1, which is the reverse of the mapping set above.
                            If _optWay_0.Checked = True Then
                                JT = 0
                            ElseIf _optWay_1.Checked = True Then
                                JT = 1
                            End If

                            If GoteiHantei = True Then
                                ' The period amount is computed only when JobaiZumi is False and
                                ' neither chkManualSet nor CheckBoxKyumin is checked. Otherwise it
                                ' stays 0 and txtSyoukyaku is not overwritten below.
                                If JobaiZumi = False And Me.chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
                                    ' When use began in this period, the annual amount is prorated
                                    ' by LifeHanben/12; for example 120,000 × 7 / 12 = 70,000.
                                    ToukiSyoukyakugaku = CDec(GetSyoukyakuPrice_Teigaku(GetPrice, RestPrice, LifeYear, LifeHanben, JT, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex)) * LifeHanben / 12)
                                End If
                                ' The annual amount is computed whatever the flags, because the
                                ' year and month boxes are always refreshed.
                                SyoukyakugakuZennnou = CDec(GetSyoukyakuPrice_Teigaku(GetPrice, RestPrice, LifeYear, LifeHanben, JT, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex))) '点検で全１円にしない
                            Else

                                If JobaiZumi = False And Me.chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
                                    ' When use began before this period, the full annual amount is
                                    ' the period amount, with no proration.
                                    ToukiSyoukyakugaku = GetSyoukyakuPrice_Teigaku(GetPrice, RestPrice, LifeYear, LifeHanben, JT, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex))
                                End If

                                SyoukyakugakuZennnou = CDec(GetSyoukyakuPrice_Teigaku(GetPrice, RestPrice, LifeYear, LifeHanben, JT, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex))) '点検で全１円にしない
                            End If

                        Case enumSyoukyakuHouhou.Kyu_Teiritu, enumSyoukyakuHouhou.Shin_Teiritu, enumSyoukyakuHouhou.Shin_Teiritu200404

                            ' With a zero opening balance the acquisition price is the base, and
                            ' the annual figure is kept only if use began in this period. With a
                            ' non-zero balance that balance is the base and iUH is passed.
                            If kisuuZann = 0 Then

                                If JobaiZumi = False And Me.chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
                                    ToukiSyoukyakugaku = CDec(GetSyoukyakuPrice_Teiritu(GetPrice, RestPrice, GetPrice, LifeYear, LifeHanben, 0, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), 0) * LifeHanben / 12)
                                End If
                                If GoteiHantei = True Then
                                    SyoukyakugakuZennnou = CDec(GetSyoukyakuPrice_Teiritu(GetPrice, RestPrice, GetPrice, LifeYear, LifeHanben, 0, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), 0)) '点検で全１円にしない
                                Else
                                    SyoukyakugakuZennnou = CDec(0)
                                End If
                            Else

                                If JobaiZumi = False And Me.chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
                                    ToukiSyoukyakugaku = CDec(GetSyoukyakuPrice_Teiritu(kisuuZann, RestPrice, GetPrice, LifeYear, LifeHanben, 0, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), iUH) * LifeHanben / 12)
                                End If
                                SyoukyakugakuZennnou = CDec(GetSyoukyakuPrice_Teiritu(kisuuZann, RestPrice, GetPrice, LifeYear, LifeHanben, 0, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), iUH))

                            End If

                            '1円残存のチェック
                            iSyoukyakugaku = CInt(ToukiSyoukyakugaku)
                            ' The floor check applies when the period amount is below the floor or
                            ' the balance is less than the annual amount. For example, with a
                            ' balance of 50,000, an annual amount of 60,000 and iZanzon 1,
                            ' iSyoukyakugaku = 1 − 50,000, which is ≤ 0, so the period amount
                            ' becomes 49,999 and leaves 1.
                            If ToukiSyoukyakugaku < 1 * iZanzon Or kisuuZann < SyoukyakugakuZennnou Then
                                iSyoukyakugaku = CInt(1 * iZanzon - kisuuZann)
                            End If
                            If iSyoukyakugaku <= 0 Then
                                ToukiSyoukyakugaku = kisuuZann - 1 * iZanzon
                            End If

                    End Select
                    '残存価額１円のチェック
                    If GoteiHantei = False Then
                        ' When use began before this period, the lower bound is RestPrice, or the
                        ' quantity if CheckSuryou passes. The period amount is capped so the
                        ' balance cannot drop below it, and a negative cap becomes 0.
                        iZanzon = 1

                        ZanzonKagaku = RestPrice
                        If CheckSuryou(CType(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), enumSyoukyakuHouhou), Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbRestRate, cmbRestRate.SelectedIndex), If(CheckBoxZanzon.Checked = False, 0, 1)) = True Then
                            iZanzon = If(IsNumeric(txtQty.Text), CInt(txtQty.Text), 1)
                            ZanzonKagaku = 1 * iZanzon
                        End If

                        ' For example, a balance of 30,000, a bound of 1 and an amount of 40,000
                        ' give 29,999.
                        If kisuuZann - ZanzonKagaku < ToukiSyoukyakugaku Then

                            ToukiSyoukyakugaku = kisuuZann - ZanzonKagaku
                            If ToukiSyoukyakugaku < 0 Then
                                ToukiSyoukyakugaku = 0
                            End If
                        End If
                    End If


                    ' The final period and annual amounts are rounded with the same Calc.Round
                    ' rule used for the residual.
                    If (Calc.Round = 0) Then
                        iUD = 0
                        ToukiSyoukyakugaku = RoundDown(ToukiSyoukyakugaku, iUD)
                        iUD = 0
                        SyoukyakugakuZennnou = CDec(RoundDown(SyoukyakugakuZennnou, iUD))
                    ElseIf (Calc.Round = 1) Then
                        iUD = 0
                        ToukiSyoukyakugaku = RoundUp(ToukiSyoukyakugaku, iUD)
                        iUD = 0
                        SyoukyakugakuZennnou = CDec(RoundUp(SyoukyakugakuZennnou, iUD))
                    End If


                    '期末金額が１円の場合の調整
                    If kisuuZann - ToukiSyoukyakugaku - (iZanzon * RestPrice) = 1 * iZanzon Then
                        ' If exactly the floor would be left after subtracting the amount and
                        ' iZanzon × RestPrice, the floor is added to the amount. For example, a
                        ' balance of 1,001, an amount of 1,000 and RestPrice 0 give 1, so the
                        ' amount becomes 1,001.
                        ToukiSyoukyakugaku = ToukiSyoukyakugaku + 1 * iZanzon
                    End If
                    ' A negative amount sets ToukiSyoukyakuError the first time, unless manual
                    ' entry is on, and the amount is always clamped to 0. Nothing in this method
                    ' sets the flag back to False.
                    If ToukiSyoukyakugaku < 0 Then
                        If chkManualSet.Checked = False And Me.ToukiSyoukyakuError = False Then

                            Me.ToukiSyoukyakuError = True

                        End If
                        ToukiSyoukyakugaku = 0
                    End If


                    '''''補助金額
                    If IsNumeric(txtSupport.Text) = True Then
                        ' A non-numeric subsidy or subsidy opening balance counts as 0.
                        HojoGetPrice = CInt(txtSupport.Text)
                    Else
                        HojoGetPrice = 0
                    End If

                    If IsNumeric(txtHojyoKisyuZan.Text) = True Then
                        HojoKisyuZan = CInt(txtHojyoKisyuZan.Text)
                    Else
                        HojoKisyuZan = 0
                    End If

                    If JobaiZumi = False And Me.chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
                        ' The subsidy's period amount comes from SetHojokinSyoukyaku using the
                        ' final period amount, with False as the last argument. The annual subsidy
                        ' figure below passes True.
                        txtSyoukyaku.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(ToukiSyoukyakugaku, "#,##0")
                        HojoToukiSyoukyakugaku = SetHojokinSyoukyaku(GetPrice, ToukiSyoukyakugaku, HojoGetPrice, HojoKisyuZan, GoteiHantei, LifeYear, LifeHanben, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), False)
                        txtHojyoSyoukyaku.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(HojoToukiSyoukyakugaku, "#,##0")
                    End If

                    HojoSyoukyakugakuZennnou = SetHojokinSyoukyaku(GetPrice, SyoukyakugakuZennnou, HojoGetPrice, HojoKisyuZan, GoteiHantei, LifeYear, LifeHanben, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex), True)

                    ' The year and month boxes are written whatever the flags. The monthly value
                    ' is the annual value divided by 12 and truncated; for example 100,000 gives
                    ' 8,333.
                    TextBoxSyoukyakuYear.Text = String.Format("{0:#,##0}", SyoukyakugakuZennnou)
                    TextBoxHojoSyoukyakuYear.Text = String.Format("{0:#,##0}", HojoSyoukyakugakuZennnou)
                    Me.TextBoxSyoukyakuMonth.Text = String.Format("{0:#,##0}", RoundDown(SyoukyakugakuZennnou / 12, 0))
                    Me.TextBoxHojoSyoukyakuMonth.Text = String.Format("{0:#,##0}", RoundDown(HojoSyoukyakugakuZennnou / 12, 0))

                    If JobaiZumi = False And Me.chkManualSet.Checked = False And CheckBoxKyumin.Checked = False Then
                        ' For the old straight-line and declining methods, when use began before
                        ' this period and CheckBoxZanzon is checked, the displayed period amounts
                        ' are replaced by the zanzon helper results, with negative values clamped
                        ' to 0.
                        If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Kyu_Teigaku Or Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cmbMethod, cmbMethod.SelectedIndex) = enumSyoukyakuHouhou.Kyu_Teiritu Then


                            If GoteiHantei = False Then
                                If Me.CheckBoxZanzon.Checked = True Then
                                    ' ToukiSyoukyakuZanzon_1Yen receives integer-converted annual,
                                    ' period and opening amounts plus the floor iZanzon.
                                    SyoukyakugakuHan = ToukiSyoukyakuZanzon_1Yen(CInt(SyoukyakugakuZennnou), CInt(ToukiSyoukyakugaku), CInt(kisuuZann), iZanzon)


                                    If SyoukyakugakuHan < 0 Then
                                        SyoukyakugakuHan = 0
                                    End If

                                    If (Calc.Round = 0) Then
                                        iUD = 0
                                        ToukiSyoukyakugaku = RoundDown(ToukiSyoukyakugaku, iUD)
                                        iUD = 0
                                        SyoukyakugakuZennnou = CDec(RoundDown(SyoukyakugakuZennnou, iUD))
                                    ElseIf (Calc.Round = 1) Then
                                        iUD = 0
                                        ToukiSyoukyakugaku = RoundUp(ToukiSyoukyakugaku, iUD)
                                        iUD = 0
                                        SyoukyakugakuZennnou = CDec(RoundUp(SyoukyakugakuZennnou, iUD))
                                    End If

                                    txtSyoukyaku.Text = String.Format("{0:#,##0}", SyoukyakugakuHan)


                                    ' The subsidy period amount is recomputed from the annual
                                    ' subsidy, the current subsidy amount and the opening subsidy
                                    ' balance text, then clamped at 0.
                                    Dim HojoSyoukyakugakuHan As Integer = ToukiSyoukyakuHojokinZanzon_0Yen(CInt(HojoSyoukyakugakuZennnou), CInt(HojoToukiSyoukyakugaku), CInt(txtHojyoKisyuZan.Text))
                                    If HojoSyoukyakugakuHan < 0 Then
                                        HojoSyoukyakugakuHan = 0
                                    End If

                                    txtHojyoSyoukyaku.Text = String.Format("{0:#,##0}", HojoSyoukyakugakuHan)
                                End If

                            End If
                        Else
                            ' For the other methods only the subsidy amount is recomputed, and
                            ' only when use began before this period.
                            If GoteiHantei = False Then
                                Dim HojoSyoukyakugakuHan As Integer = ToukiSyoukyakuHojokinZanzon_0Yen(CInt(HojoSyoukyakugakuZennnou), CInt(HojoToukiSyoukyakugaku), CInt(txtHojyoKisyuZan.Text))
                                If HojoSyoukyakugakuHan < 0 Then
                                    HojoSyoukyakugakuHan = 0
                                End If


                                txtHojyoSyoukyaku.Text = String.Format("{0:#,##0}", HojoSyoukyakugakuHan)
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Every key passes through unchanged. Handled is set only if the character is already Chr(0).
    ''' </summary>
    Private Sub _optWay_1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _optWay_1.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        'KeyAscii = 0をセットすると却下できる
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region
End Class

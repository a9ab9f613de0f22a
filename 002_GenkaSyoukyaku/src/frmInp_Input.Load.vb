' Shows the asset entry form, either blank for a new asset or filled from one stored asset.
' SetOpenMode must run before the form loads, because Load branches on OpenMode and DispData
' filters by TargetCode. Load fills the combo boxes and builds the account tree from M_科目. It then
' either applies new-mode defaults from saved settings or reads the asset through DispData.
' Finally it records the control text in InitData. On closing, the list form's grid is reloaded at
' its old scroll position when SaveSyoukyaku is True.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmInp_Input
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the caller's list form, mode and asset code in form fields for Load and FormClosing
    ''' to read; ViewCode defaults to 0 and is only used by DispData in edit mode.
    ''' </summary>
    Public Sub SetOpenMode(ByVal frmShisanList As frmInp_List, ByRef OpenData As frmInp_Input.enumOpenMode, Optional ByRef ViewCode As Integer = 0)
        FormShisanList = frmShisanList
        OpenMode = OpenData
        TargetCode = ViewCode
    End Sub
    Private Sub frmInp_Input_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Item data 2 is the "2:非償却固定資産" entry, so the type handler is re-run on every activation
        ' while that type is selected.
        If VB6.GetItemData(cmbType, cmbType.SelectedIndex) = 2 Then
            Call cmbType_SelectedIndexChanged(cmbType, New System.EventArgs())
        End If
    End Sub
    Private Sub SetComboBoxMethod()
        With cmbMethod
            ' Displayed numbers and item data differ, for example "4:旧定額法" carries data 1 and
            ' "1:定額法" carries 3, so the stored 償却方法 value that DispData passes to SetComboBox is
            ' the item data, not the displayed number.
            .Items.Add(New VB6.ListBoxItem("1:定額法", 3))
            .Items.Add(New VB6.ListBoxItem("2:定率法250", 4))
            .Items.Add(New VB6.ListBoxItem("3:定率法200", 5))
            .Items.Add(New VB6.ListBoxItem("4:旧定額法", 1))
            .Items.Add(New VB6.ListBoxItem("5:旧定率法", 2))
            .SelectedIndex = 0
        End With
    End Sub
    Private Sub frmInp_Input_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim RS As ADODB.Recordset
        Dim strSQL As System.Text.StringBuilder

        ' FormLoadNow stays True for the whole load and is cleared only on the last line.
        FormLoadNow = True
        ChangeType = 0
        StatusLabel1.Text = ""

        LabelSyoukyakuStatus.Visible = False
        LabelJobaiDate.Visible = False

        Call ClearText()
        Call DispTreeView()

        ' A False result only shows a message; loading continues and SetComboBox is still called
        ' with BusinessType.
        If SetKeiriComboBox(cmbKeirikubun) = False Then
            Call MsgBox("経理区分が設定されていません。経理区分を設定してください。", MsgBoxStyle.Critical, Me.Text)
        End If
        SetComboBox(cmbKeirikubun, BusinessType)

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_単位")

        RS = New ADODB.Recordset
        ' The Finally block closes the recordset even if adding an item fails, for example when
        ' Code cannot be converted by CInt. Each item shows "Code:  単位" and carries Code as its
        ' data.
        RS.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If RS.EOF = False Then
                Do Until RS.EOF = True
                    Call cmbUnit.Items.Add(New VB6.ListBoxItem(RS.Fields("Code").Value.ToString & ":  " & RS.Fields("単位").Value.ToString, CInt(RS.Fields("Code").Value)))
                    RS.MoveNext()
                Loop
            End If
        Finally
            RS.Close()
            RS = Nothing
        End Try

        ' An empty M_単位 leaves the unit combo with no selection.
        If cmbUnit.Items.Count > 0 Then
            cmbUnit.SelectedIndex = 0
        End If

        With cmbType
            Call .Items.Add(New VB6.ListBoxItem("1:減価償却資産", 1))
            Call .Items.Add(New VB6.ListBoxItem("2:非償却固定資産", 2))
            .SelectedIndex = 0
        End With

        Call SetComboBoxMethod()

        ' The residual-rate entries carry data 1 to 4 in display order, which is what DispData
        ' matches against 残存割合.
        With cmbRestRate
            .Items.Add(New VB6.ListBoxItem("1: 10%", 1))
            .Items.Add(New VB6.ListBoxItem("2:  5%", 2))
            .Items.Add(New VB6.ListBoxItem("3:  0%", 3))
            .Items.Add(New VB6.ListBoxItem("4:  1円", 4))
            .SelectedIndex = 0
        End With

        ' If YearInputMode is neither value, lblInputMsg keeps its designer text.
        If YearInputMode = enumYearInputMode.Seireki Then
            lblInputMsg.Text = "(西暦入力)"
        ElseIf YearInputMode = enumYearInputMode.Gengou Then
            lblInputMsg.Text = "(和暦入力)"
        End If

        lblInputMsg_1.Text = "事業資産としての開始日"

        If OpenMode = enumOpenMode.AddNew Then
            lblMode.Text = " 新規作成 モード"
            lblMode.BackColor = Color.Red
            comDelete.Enabled = False
            txtNumber.Enabled = True

            chkManualSet.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' The handler is called directly because assigning a CheckState that is already
            ' current raises no CheckStateChanged event.
            Call chkManualSet_CheckStateChanged(chkManualSet, New System.EventArgs())
            ' The saved value is an index into the five method items, defaulting to the first one;
            ' Option Strict Off lets the string from GetSetting be assigned to SelectedIndex.
            cmbMethod.SelectedIndex = GetSetting(My.Application.Info.AssemblyName, "FRM_INPUT", "CMB_MET_HOT", 0)

            ' The saved option defaults to 1; any value other than 0 or 1 leaves both radio
            ' buttons as the designer set them.
            I = CShort(GetSetting(My.Application.Info.AssemblyName, "FRM_INPUT", "OPT_WAY", 1))

            If I = 0 Then
                _optWay_0.Checked = True
            ElseIf I = 1 Then
                _optWay_1.Checked = True
            End If

        ElseIf OpenMode = enumOpenMode.Edit Then
            ' In edit mode the code box is disabled, so the asset's key cannot change, and
            ' DispData overwrites the defaults ClearText put in.
            lblMode.Text = " 編　　集 モード"
            lblMode.BackColor = Color.Blue
            comDelete.Enabled = True
            txtNumber.Enabled = False

            Call DispData()
        End If


        ' The panels follow the system's button-face colour.
        Frame1.BackColor = System.Drawing.SystemColors.Control
        Panel1.BackColor = System.Drawing.SystemColors.Control

        '高さを統一する（コンボボックスの高さ）
        Label13.Height = cmbKeirikubun.Height
        Label12.Height = cmbType.Height
        Label6.Height = cmbRestRate.Height
        lblMethod.Height = cmbMethod.Height
        Label22.Height = cmbUnit.Height

        '画面の中央に表示
        Call CenteringForm(Me)

        ' Taken after DispData, so InitData holds the loaded asset's values rather than the blank
        ' defaults.
        InitData = GetControlText(Me)

        '書き込み禁止を解除
        FormLoadNow = False
    End Sub
    ''' <summary>
    ''' Resets every input to its default. For example, an AddNew form opened on 5 March gets year,
    ''' month and day boxes of the current year, "3" and "5", with the year in "gee" era format in
    ''' Gengou mode. The number box gets GetMaxID padded to eight digits, so 42 becomes "00000042".
    ''' OpenMode must already be set by SetOpenMode.
    ''' </summary>
    Private Sub ClearText()
        txtNumber.Text = ""
        txtKamokuCode.Text = ""
        lblShisanType.Text = ""
        txtName.Text = ""

        If YearInputMode = enumYearInputMode.Seireki Then
            txtYear.Text = CStr(Year(Today()))
        ElseIf YearInputMode = enumYearInputMode.Gengou Then
            txtYear.Text = VB6.Format(Today(), "gee")
        End If
        txtMonth.Text = CStr(Month(Today()))
        txtDay.Text = CStr(System.DateTime.Today.Day)

        txtKyouyouYear.Text = ""
        txtKyouyouMonth.Text = ""
        txtKyouyouDay.Text = ""

        txtQty.Text = "1"
        txtLife.Text = ""
        lblRate.Text = ""
        txtPrice.Text = "0"
        txtGetPrice.Text = "0"
        txtSupport.Text = "0"
        txtKisyuZan.Text = "0"
        txtHojyoKisyuZan.Text = "0"
        txtSyoukyaku.Text = "0"
        txtHojyoSyoukyaku.Text = "0"

        txtMemo.Text = ""

        TextBoxSyoukyakuYear.Text = "0"
        TextBoxHojoSyoukyakuYear.Text = "0"
        TextBoxSyoukyakuMonth.Text = "0"
        TextBoxHojoSyoukyakuMonth.Text = "0"

        If OpenMode = enumOpenMode.AddNew Then
            txtNumber.Text = VB6.Format(GetMaxID("M_資産", "Code"), "00000000")
        End If
    End Sub
    ''' <summary>
    ''' 編集モード：M_資産 の TargetCode の資産を画面に表示する。The check boxes are set before the
    ''' amounts, so their handlers see the cleared amounts; the amounts are recalculated at the end.
    ''' </summary>
    Private Sub DispData()
        Dim RS As New ADODB.Recordset
        RS.Open("SELECT * FROM M_資産", DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' The filter is applied to the whole table on the client. If no row matches, Exit Sub
            ' still runs the Finally block, but SetSyoukyakuPrice_N is skipped.
            RS.Filter = "Code = " & TargetCode
            If RS.EOF Then Exit Sub
            With RS
                txtNumber.Text = VB6.Format(.Fields("Code").Value, "00000000")
                SetComboBox(cmbKeirikubun, CInt(.Fields("経理区分").Value))
                txtKamokuCode.Text = .Fields("科目コード").Value.ToString
                lblShisanType.Text = GetTreeViewText(CInt(.Fields("科目コード").Value))
                txtName.Text = .Fields("名称").Value.ToString
                txtMemo.Text = .Fields("Memo").Value.ToString
                SetDateText(.Fields("取得年月日").Value, txtYear, txtMonth, txtDay)
                SetDateText(.Fields("供用開始日").Value, txtKyouyouYear, txtKyouyouMonth, txtKyouyouDay)
                SetComboBox(cmbType, CInt(.Fields("分類").Value))
                txtQty.Text = .Fields("数量").Value.ToString
                If Not IsDBNull(.Fields("単位").Value) Then SetComboBox(cmbUnit, CInt(.Fields("単位").Value))
                If Not IsDBNull(.Fields("償却方法").Value) Then SetComboBox(cmbMethod, CInt(.Fields("償却方法").Value))
                If Not IsDBNull(.Fields("残存割合").Value) Then SetComboBox(cmbRestRate, CInt(.Fields("残存割合").Value))
                ' Only "0" or "1" checks an option; any other 計算方法 value, including Null, clears
                ' both.
                _optWay_0.Checked = (.Fields("計算方法").Value.ToString = "0")
                _optWay_1.Checked = (.Fields("計算方法").Value.ToString = "1")
                txtLife.Text = .Fields("耐用年数").Value.ToString
                lblRate.Text = .Fields("償却率").Value.ToString
                ' JobaiZumi decides below whether the disposal history is read.
                JobaiZumi = .Fields("除売済み").Value
                chkManualSet.CheckState = If(.Fields("手動設定").Value, CheckState.Checked, CheckState.Unchecked)
                ' A Null 平成19年処理 counts as 0, so only values of 1 or more, for example 2, check
                ' the box.
                chk5Kintou.CheckState = If(If(IsDBNull(.Fields("平成19年処理").Value), 0, .Fields("平成19年処理").Value) >= 1, CheckState.Checked, CheckState.Unchecked)
                CheckBoxZanzon.Checked = (.Fields("残存到達１円").Value.ToString = "1")
                CheckBoxKyumin.Checked = (.Fields("休眠資産").Value.ToString = "1")
                txtGetPrice.Text = VB6.Format(.Fields("取得価額").Value, "#,##0")
                txtSupport.Text = VB6.Format(.Fields("取得補助金額").Value, "#,##0")
                txtKisyuZan.Text = VB6.Format(.Fields("期首残高").Value, "#,##0")
                txtHojyoKisyuZan.Text = VB6.Format(.Fields("補助金期首残").Value, "#,##0")
                txtSyoukyaku.Text = VB6.Format(.Fields("当期償却費").Value, "#,##0")
                txtHojyoSyoukyaku.Text = VB6.Format(.Fields("補助金当期償却費").Value, "#,##0")
            End With
            ' 除売済みの資産は除売日を表示する
            If JobaiZumi Then
                ' The same recordset object is reused for the history table. Only the first row
                ' matching this asset supplies the date; with no match only the status label
                ' appears.
                RS.Close()
                RS.Open("SELECT * FROM M_増減履歴", DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                RS.Filter = "資産コード = " & TargetCode
                LabelSyoukyakuStatus.Text = "除売済み"
                LabelSyoukyakuStatus.Visible = True
                If Not RS.EOF Then
                    LabelJobaiDate.Text = VB6.Format(RS.Fields("減少処理日").Value, If(YearInputMode = enumYearInputMode.Gengou, "gee/MM/dd", "yyyy/MM/dd"))
                    LabelJobaiDate.Visible = True
                End If
            End If
        Finally
            ' Closes whichever recordset is open at this point, the asset table or the history
            ' table.
            RS.Close()
            RS = Nothing
        End Try
        ' Runs after the amounts have been filled, so the recalculation starts from the stored
        ' figures.
        SetSyoukyakuPrice_N()
    End Sub
    ''' <summary>
    ''' Splits a date into three boxes, giving the year in era form in Gengou mode. A value that is
    ''' not a date, such as Null, leaves the boxes untouched. A missing 取得年月日 therefore keeps
    ''' today's date from ClearText, and a missing 供用開始日 keeps the empty boxes.
    ''' </summary>
    Private Sub SetDateText(ByVal Value As Object, ByVal txtY As TextBox, ByVal txtM As TextBox, ByVal txtD As TextBox)
        If IsDate(Value) Then
            If YearInputMode = enumYearInputMode.Gengou Then
                txtY.Text = VB6.Format(Value, "gee")
            Else
                txtY.Text = CStr(Year(Value))
            End If
            txtM.Text = CStr(Month(Value))
            txtD.Text = CStr(CDate(Value).Day)
        End If
    End Sub
    ''' <summary>
    ''' Adds only accounts that no used account points to through 集計先コード. For each used account a
    ''' second query looks for children, and an empty result means it is a leaf and is added. This
    ''' costs one extra query per account row.
    ''' </summary>
    Private Sub SetKamokuCombo()
        Dim RS As ADODB.Recordset
        Dim RS2 As ADODB.Recordset
        Dim strSQL As System.Text.StringBuilder

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_科目")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  使用 = TRUE")
        strSQL.AppendLine("ORDER BY")
        strSQL.AppendLine("  資産コード,")
        strSQL.AppendLine("  名称コード")

        RS = New ADODB.Recordset
        RS.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Do Until RS.EOF = True
                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  *")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  M_科目")
                strSQL.AppendLine("WHERE")
                strSQL.AppendLine("  集計先コード = " & RS.Fields("Code").Value.ToString)
                strSQL.AppendLine("  AND 使用 = TRUE")

                RS2 = New ADODB.Recordset
                RS2.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Try
                    If RS2.EOF = True Then
                        cmbKamokuCode.Items.Add(New VB6.ListBoxItem(RS.Fields("Code").Value & ":" & RS.Fields("表示名称").Value, CInt(RS.Fields("Code").Value)))
                    End If
                Finally
                    RS2.Close()
                    RS2 = Nothing
                End Try

                RS.MoveNext()
            Loop
        Finally
            RS.Close()
            RS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tree in three passes whose order matters. Asset types from ShisanType become root
    ''' nodes keyed "Key_n". 区分 1 accounts hang under the root whose number equals 資産コード. 区分 2
    ''' accounts hang under the node keyed "Code_" plus 集計先コード. Find(...)(0) needs that parent to
    ''' exist already, so every 区分 2 row must point at an account added earlier.
    ''' </summary>
    Private Sub DispTreeView()
        Dim rec As ADODB.Recordset
        Dim strSQL As System.Text.StringBuilder
        Dim I As Integer
        With TreeView1
            .BeginUpdate()
            TreeView1.Nodes.Clear()
        End With

        ' ShisanType is read from index 1, and node n uses image index n-1.
        For I = 1 To UBound(ShisanType)
            ND = TreeView1.Nodes.Add("Key_" & I, ShisanType(I), I - 1)
        Next

        strSQL = New System.Text.StringBuilder

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_科目")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  使用 = TRUE")
        strSQL.AppendLine("  AND 区分 = 1")
        strSQL.AppendLine("ORDER BY")
        strSQL.AppendLine("  資産コード,")
        strSQL.AppendLine("  名称コード")

        rec = New ADODB.Recordset
        rec.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until rec.EOF = True
                ND = TreeView1.Nodes.Find("Key_" & rec.Fields("資産コード").Value, True)(0).Nodes.Add("Code_" & rec.Fields("Code").Value, rec.Fields("Code").Value & ":" & rec.Fields("表示名称").Value)
                rec.MoveNext()
            Loop
        Finally
            rec.Close()
            rec = Nothing
        End Try

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_科目")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  使用 = TRUE")
        strSQL.AppendLine("  AND 区分 = 2")
        strSQL.AppendLine("ORDER BY")
        strSQL.AppendLine("  資産コード,")
        strSQL.AppendLine("  名称コード")

        rec = New ADODB.Recordset
        rec.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until rec.EOF = True
                ND = TreeView1.Nodes.Find("Code_" & rec.Fields("集計先コード").Value, True)(0).Nodes.Add("Code_" & rec.Fields("Code").Value, rec.Fields("Code").Value & ":" & rec.Fields("表示名称").Value)
                rec.MoveNext()
            Loop
        Finally
            rec.Close()
            rec = Nothing
        End Try

        With TreeView1
            ' Nodes(0) needs at least one ShisanType entry. EndUpdate pairs with the BeginUpdate
            ' above.
            .ExpandAll()
            .Nodes(0).EnsureVisible()
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Cancel is copied in and written back unchanged, so closing is never stopped here. TopRow is
    ''' saved around Disp_Grid so the list grid keeps its scroll position after reloading.
    ''' </summary>
    Private Sub frmInp_Input_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Dim TopRow As Integer

        If FormShisanList Is Nothing = False Then
            If SaveSyoukyaku = True Then
                TopRow = FormShisanList.MSFlexGrid1.TopRow
                FormShisanList.Disp_Grid()
                FormShisanList.MSFlexGrid1.TopRow = TopRow
            End If
        End If
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Re-enables the tree once and then stops the timer, so it acts as a one-shot delay.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        TreeView1.Enabled = True
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Only a left click on a node without children is used. The text after the five-character
    ''' "Code_" prefix becomes the account code, so "Code_1203" gives "1203". An empty root such as
    ''' "Key_1" yields an empty string, so the label and focus change are skipped. CShort limits
    ''' usable codes to 32767.
    ''' </summary>
    Private Sub TreeView1_NodeClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
            With eventArgs.Node
                If .GetNodeCount(False) = 0 Then
                    txtKamokuCode.Text = Mid(.Name, 6)
                    If VB.Trim(txtKamokuCode.Text) <> "" Then
                        lblShisanType.Text = GetTreeViewText(CShort(VB.Trim(txtKamokuCode.Text)))
                        txtName.Focus()
                    End If
                    .Expand()
                End If
            End With
        End If
    End Sub

End Class

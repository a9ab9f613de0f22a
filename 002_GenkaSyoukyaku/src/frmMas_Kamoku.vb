' A maintenance screen for the M_科目 table, shown in MSFlexGrid1, with its edits sent through ADO
' recordsets and commands on the shared connection DB. Selecting a grid row loads it into the
' entry fields. comAddNew or comEdit then sets EditMode, and comEntery uses it to choose between
' an insert and an update. Delete removes a row together with the rows that point to it, and the
' up/down buttons reorder rows by swapping 名称コード. Printing rebuilds RPT_管理台帳 from a self-join of
' M_科目 and lays it out in a spreadsheet report. Closing fills in missing M_区分情報 rows and returns
' to frmSubMenu.
Imports ADODB
Imports ADOX
Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmMas_Kamoku
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' comAddNew sets this to False and comEdit sets it to True; comEntery reads it to pick the
    ''' duplicate-code check or the changed-code check, and to decide whether to add a new record.
    ''' </summary>
    Dim EditMode As Boolean '編集MODEか追加MODEか
    Dim TD As Table
    Dim FieldType(255) As Object
    Dim FieldTypeEnd As Short 'FieldType()の最後
    ''' <summary>
    ''' This is True only while Load runs, so the RowColChange events raised while the grid is first
    ''' filled do not call comEdit_Click.
    ''' </summary>
    Dim FormLoadNow As Boolean

    ''' <summary>
    ''' Writes the captions and widths of header row 0; Disp_Grid calls it after STD_Disp_Grid has
    ''' refilled the grid. Columns 2 and 3 get width 0, so they hold data without showing it, and
    ''' MSFlexGrid1_ClickEvent reads column 2.
    ''' </summary>
    Private Sub SetGridCaption()
        With MSFlexGrid1
            ' A row index of -1 applies the height to every row of the grid.
            .RowHeight(-1) = 300
            .Row = 0
            .Col = 0
            .Text = "コード"
            .ColWidth(0) = 800
            .CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
            'Col 1
            .Col = 1
            .Text = "資産の種類及び名称"
            .ColWidth(1) = 3800
            .CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
            'Col 2
            .Col = 2
            .Text = ""
            .ColWidth(2) = 0
            .CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
            'Col 3
            .Col = 3
            .Text = ""
            .ColWidth(3) = 0
            .CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
            'Col 4
            .Col = 4
            .Text = "償却分類"
            .ColWidth(4) = 1500
            .CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        End With
    End Sub

    ''' <summary>
    ''' Looks up the selected row's code in M_科目 to get 資産コード and 償却種類, then opens frmMas_Kamoku_Sub
    ''' as a modal dialog with a name built from the ShisanType text and the row's column 1 text;
    ''' the grid is refreshed only when that dialog returns OK.
    ''' </summary>
    Private Sub comAddChild_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comAddChild.Click
        With MSFlexGrid1
            ' Header and blank rows have no numeric code, so this test keeps a non-number out of
            ' both the SQL text and the CInt calls below.
            If IsNumeric(.TextMatrix(.Row, 0)) = True Then
                Dim RS As Recordset
                With New System.Text.StringBuilder
                    .AppendLine("SELECT")
                    .AppendLine("  *")
                    .AppendLine("FROM")
                    .AppendLine("  M_科目")
                    .AppendLine("WHERE")
                    .AppendLine("  Code = " & MSFlexGrid1.TextMatrix(MSFlexGrid1.Row, 0))
                    RS = New Recordset
                    RS.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                End With
                Try
                    If RS.EOF = False Then
                        Dim ShisanName As String
                        ShisanName = ShisanType(RS.Fields("資産コード").Value) & "　" & .TextMatrix(.Row, 1)
                        If IsNumeric(.TextMatrix(.Row, 0)) Then
                            Using frmMas_Kamoku_Sub As New frmMas_Kamoku_Sub
                                frmMas_Kamoku_Sub.SetOpenMode(CInt(.TextMatrix(.Row, 0)), CInt(RS.Fields("資産コード").Value), CInt(RS.Fields("償却種類").Value), ShisanName)
                                If frmMas_Kamoku_Sub.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                    Disp_Grid()
                                End If
                            End Using
                        End If
                    End If
                Finally
                    ' The Finally block closes the recordset whether the dialog ran, was skipped
                    ' or threw.
                    RS.Close()
                    RS = Nothing
                End Try
            Else
                MessageBox.Show(Me, "科目を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With
    End Sub

    ''' <summary>
    ''' ClearText runs first because it unchecks chkUse and locks the fields; the check box default
    ''' and the unlock are then applied on top of it, and EditMode False makes the next save an
    ''' insert.
    ''' </summary>
    Private Sub comAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comAddNew.Click
        ClearText()
        chkUse.CheckState = CheckState.Checked
        TextMask(True)
        EditMode = False
        ' TextMask(True) has just enabled comDelete; a new entry has nothing stored to delete yet,
        ' so it is switched off again.
        comDelete.Enabled = False
        txtCode.Focus()
    End Sub

    ''' <summary>
    ''' ClearText locks the entry fields through TextMask(False); comAddNew is re-enabled because
    ''' comEdit turns it off.
    ''' </summary>
    Private Sub comCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCancel.Click
        Call ClearText()
        comAddNew.Enabled = True
    End Sub

    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        ' The prompt appears only while txtCode is enabled, which is the case after comAddNew;
        ' comEdit disables txtCode, so an open edit closes without asking.
        If txtCode.Enabled = True Then
            ' Yes saves and then closes, No closes without saving, and Cancel keeps the form open.
            Dim Result As MsgBoxResult = MsgBox("編集中の項目があります。登録をして終了しますか？", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, Nothing)
            If Result = MsgBoxResult.Yes Then
                Call comEntery_Click(comEntery, New System.EventArgs)
                ' A save refused by a check leaves the entry open (txtCode enabled), so the form stays.
                If txtCode.Enabled = False Then Me.Close()
            ElseIf Result = MsgBoxResult.No Then
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns True as soon as the query finds one M_資産 row whose 科目コード equals the code; only
    ''' whether a row exists is tested, so no row is read beyond the first.
    ''' </summary>
    Private Function CheckShisan(ByVal KamokuCode As Integer) As Boolean
        With New System.Text.StringBuilder
            .AppendLine("SELECT")
            .AppendLine("  Code")
            .AppendLine("FROM")
            .AppendLine("  M_資産")
            .AppendLine("WHERE")
            .AppendLine("  科目コード = " & KamokuCode.ToString)
            Dim RS As New Recordset
            RS.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Try
                If RS.EOF = False Then
                    Return True
                End If
                Return False
            Finally
                ' The Finally block also runs after either Return, so the recordset is closed on
                ' both paths.
                RS.Close()
            End Try
        End With
    End Function
    ''' <summary>
    ''' When assets use the code, the user must first agree to a forced delete, and then confirm the
    ''' delete itself. The three deletes run in one transaction and remove the M_科目 row, the M_科目
    ''' rows whose 集計先コード points to it, and its M_区分情報 rows. M_資産 rows are not touched.
    ''' </summary>
    Private Sub comDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comDelete.Click
        Dim KamokuCode As Integer = CShort(txtCode.Text)
        If CheckShisan(KamokuCode) Then
            Dim result As MsgBoxResult
            result = MsgBox(txtViewTitle.Text & " は資産登録があります。" & vbCrLf & _
                            "強制的に削除しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, Text)
            If result = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim Msg As MsgBoxResult
        Msg = MsgBox(txtViewTitle.Text & " を削除します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Text)
        If Msg = MsgBoxResult.No Then Exit Sub ' メッセージボックス
        ' If any of the three statements throws, RollbackTrans undoes the ones already executed,
        ' so the master is never left half deleted.
        DB.BeginTrans()
        Try
            '科目マスタ
            Dim SQL As New System.Text.StringBuilder
            SQL.AppendLine("DELETE")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_科目")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  Code = " & KamokuCode.ToString)
            DB.Execute(SQL.ToString)
            '集計先マスタ(作成されるマスタ)
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("DELETE")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_科目")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  集計先コード = " & KamokuCode.ToString)
            DB.Execute(SQL.ToString)
            '科目区分マスタ
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("DELETE")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_区分情報")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  科目Code = " & KamokuCode.ToString)
            DB.Execute(SQL.ToString)
            ' Finish Transaction
            DB.CommitTrans()
        Catch ex As Exception
            DB.RollbackTrans()
            MsgBox("科目の削除に失敗しました。" & vbCr & ErrorToString(), MsgBoxStyle.Critical, "科目登録")
            Exit Sub
        End Try
        ' This is reached only after CommitTrans; the failure path exits inside Catch and leaves
        ' the form as it was.
        comAddNew.Enabled = True
        Call ClearText()
        Disp_Grid()
    End Sub

    ''' <summary>
    ''' Also runs on every grid row or column change through MSFlexGrid1_RowColChange. It fills the
    ''' fields from the stored row, unlocks them except for the code and the asset type, and
    ''' switches to edit mode.
    ''' </summary>
    Private Sub comEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEdit.Click
        Dim Row As Integer = MSFlexGrid1.Row
        If IsNumeric(MSFlexGrid1.TextMatrix(Row, 0)) = False Then
            Exit Sub
        End If
        Dim Code As Integer = CInt(MSFlexGrid1.TextMatrix(Row, 0))
        Dim RS As Recordset
        With New System.Text.StringBuilder
            .AppendLine("SELECT")
            .AppendLine("  *")
            .AppendLine("FROM")
            .AppendLine("  M_科目")
            .AppendLine("WHERE")
            .AppendLine("  M_科目.Code = " & Code.ToString)
            RS = New Recordset
            RS.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        End With
        Try
            If RS.EOF = False Then
                ' 資産コード 1 selects combo index 0, 2 selects index 1, and so on, so the order of the
                ' combo items is what maps the stored code to a selection.
                cmbShisanType.SelectedIndex = RS.Fields("資産コード").Value - 1
                txtCode.Text = Code
                ' lblOldCode keeps the code as it was loaded, so comEntery can tell whether the
                ' user typed a different one.
                lblOldCode.Text = Code
                txtViewTitle.Text = RS.Fields("表示名称").Value
                SetComboBox(cmbType, CInt(RS.Fields("償却種類").Value))
                If CBool(RS.Fields("使用").Value) Then
                    chkUse.CheckState = CheckState.Checked
                Else
                    chkUse.CheckState = CheckState.Unchecked
                End If
            End If
        Finally
            RS.Close()
            RS = Nothing
        End Try
        ' TextMask(True) enables txtCode, so the code box is locked again just after it; comAddNew
        ' stays off until the entry is saved or cancelled.
        Call TextMask(True)
        txtCode.Enabled = False
        txtCode.BackColor = System.Drawing.SystemColors.Control
        comAddNew.Enabled = False
        EditMode = True '編集MODE
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: a name is given, the code is numeric, and a type is chosen. A
    ''' new code must then be unused, and an edited code may change only if no M_資産 row uses the old
    ''' one. The row is then opened by Code and 資産コード with a lock, added when needed, given the
    ''' shared fields and written with Update.
    ''' </summary>
    Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click
        Dim NewCode As Integer
        Dim RS As Recordset, RS_Max As Recordset
        Dim ShisanCode As Integer
        Dim SQL As System.Text.StringBuilder
        If txtViewTitle.Text = "" Then
            MsgBox("表示名称を入力してください。", MsgBoxStyle.Critical, Nothing)
            txtViewTitle.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtCode.Text) Then
            MsgBox("番号の値が不正です。", MsgBoxStyle.Critical, Nothing)
            With txtCode
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        ElseIf cmbType.SelectedIndex < 0 Then
            MsgBox("分類が選択されていません。", MsgBoxStyle.Critical, Nothing)
            With cmbType
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
            Exit Sub
        End If

        ' This branch runs only for a new entry and rejects a code that already exists in M_科目,
        ' under any 資産コード.
        If Not EditMode Then 'New addの場合はNoのUniqueチェックを行います
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_科目")
            SQL.AppendLine("WHERE")
            ' The code is checked as it will be stored, rounded to a whole number (10.5 is 10).
            SQL.AppendLine("  Code = " & CInt(txtCode.Text).ToString)
            RS = New Recordset
            RS.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Try
                If RS.EOF = False Then
                    MsgBox("コードが重複しています。", MsgBoxStyle.Critical, Text)
                    With txtCode
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                    Exit Sub
                End If
            Finally
                RS.Close()
            End Try
        ElseIf CInt(txtCode.Text) <> CInt(lblOldCode.Text) Then
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  M_資産.科目コード")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_資産")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  M_資産.科目コード = " & CStr(CInt(lblOldCode.Text)))
            RS = New Recordset
            RS.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Try
                If RS.EOF = False Then
                    MsgBox("この科目は使用されています。コードの変更はできません。", MsgBoxStyle.Critical, Text)
                    With txtCode
                        .Text = lblOldCode.Text
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                    Exit Sub
                End If
            Finally
                RS.Close()
            End Try
        End If

        'UPDATE DATABASE 科目情報マスタ----->資産、科目コードも考慮して下さい
        'もしも同じ資産内で同じコードがあったときはそのレコードをUPDATE出来るようとするべきだ。
        ShisanCode = GetItemData(cmbShisanType, cmbShisanType.SelectedIndex)

        SQL = New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_科目")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  Code = " & txtCode.Text.Trim)
        SQL.AppendLine("  AND 資産コード = " & ShisanCode.ToString)

        RS = New Recordset
        ' The recordset is opened with adLockPessimistic so that AddNew and Update can be used on
        ' it; with a read-only lock they would fail.
        RS.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
        Try
            ' A row is added for a new entry, and also when editing finds no row that has both
            ' this code and this 資産コード.
            If Not EditMode Or RS.EOF Then '新規Add
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("SELECT")
                SQL.AppendLine("  MAX(M_科目.名称コード) AS 名称コードの最大")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  M_科目")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  M_科目.区分 = 1")
                SQL.AppendLine("  AND M_科目.資産コード = " & ShisanCode.ToString)
                RS_Max = New Recordset
                RS_Max.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try
                    If RS_Max.EOF = False Then
                        ' The new 名称コード is one past the highest among 区分 = 1 rows of the same
                        ' asset type: a highest value of 7 gives 8, and when there are no such
                        ' rows MAX returns NULL, which gives 1.
                        NewCode = If(IsDBNull(RS_Max.Fields("名称コードの最大").Value), 1, RS_Max.Fields("名称コードの最大").Value + 1)
                    Else
                        NewCode = 1
                    End If
                Finally
                    RS_Max.Close()
                End Try
                RS.AddNew()
                RS.Fields("Code").Value = CShort(txtCode.Text)
                RS.Fields("名称コード").Value = NewCode
                ' Rows created here always get 区分 1; comUpDown sorts by 区分, and LastCode groups by
                ' it.
                RS.Fields("区分").Value = 1
            End If
            RS.Fields("資産コード").Value = ShisanCode
            RS.Fields("表示名称").Value = Trim(txtViewTitle.Text)
            RS.Fields("償却種類").Value = GetItemData(cmbType, cmbType.SelectedIndex)
            ' An Indeterminate check state matches neither branch, so 使用 is left as it was.
            If chkUse.CheckState = CheckState.Unchecked Then
                RS.Fields("使用").Value = False
            ElseIf chkUse.CheckState = CheckState.Checked Then
                RS.Fields("使用").Value = True
            End If
            RS.Update()
        Finally
            RS.Close()
            RS = Nothing
        End Try

        comAddNew.Enabled = True
        comDelete.Enabled = True
        Call ClearText()
        Call Disp_Grid()
    End Sub

    ''' <summary>
    ''' Empties RPT_管理台帳 and refills it from a self-join of M_科目 with one row per parent and child
    ''' pair, then calls Kamoku_XLSPrint to lay that table out.
    ''' </summary>
    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        Cursor.Current = Cursors.WaitCursor
        MDIForm.StatusBar1.Items(0).Text = ""
        Dim SQL As System.Text.StringBuilder
        Dim RS_MotoDL As Recordset, RS_Report As Recordset
        Dim ID As Integer
        SQL = New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  M_科目.資産コード AS 大資産コード,")
        SQL.AppendLine("  M_科目.名称コード AS 大名称コード,")
        SQL.AppendLine("  M_科目.表示名称 AS 大表示名称,")
        SQL.AppendLine("  M_科目.Code AS 大Code,")
        SQL.AppendLine("  M_科目.償却種類 AS 大償却種類,")
        SQL.AppendLine("  M_科目_1.名称コード AS 中名称コード,")
        SQL.AppendLine("  M_科目_1.表示名称 AS 中表示名称,")
        SQL.AppendLine("  M_科目_1.Code AS 中Code")
        SQL.AppendLine("FROM")
        ' The RIGHT JOIN keeps every 区分 = 1 row as a parent even when no row points to it through
        ' 集計先コード; such parents get NULL in the 中 columns, and the IS NULL test keeps them, while
        ' children whose 使用 is False are dropped.
        SQL.AppendLine("  M_科目 AS M_科目_1")
        SQL.AppendLine("  RIGHT JOIN M_科目 ON M_科目_1.集計先コード = M_科目.Code")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  M_科目.区分 = 1")
        SQL.AppendLine("  AND (M_科目_1.使用 IS NULL OR M_科目_1.使用 = TRUE)")
        ' Sorting by asset, then parent 名称コード, then child 名称コード puts each parent's children
        ' directly after it, which is the order Kamoku_XLSPrint walks.
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  M_科目.資産コード,")
        SQL.AppendLine("  M_科目.名称コード,")
        SQL.AppendLine("  M_科目_1.名称コード")
        RS_MotoDL = New Recordset
        RS_MotoDL.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If RS_MotoDL.EOF = False Then
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("DELETE FROM RPT_管理台帳")
                DB.Execute(SQL.ToString)
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("SELECT")
                SQL.AppendLine("  *")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  RPT_管理台帳")
                RS_Report = New Recordset
                RS_Report.Open(SQL.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
                Try
                    ' ID numbers the report rows from 1 in the order the query returns them.
                    ID = 1
                    Do Until RS_MotoDL.EOF
                        RS_Report.AddNew()
                        RS_Report.Fields("ID").Value = ID
                        RS_Report.Fields("資産コード").Value = RS_MotoDL.Fields("大資産コード").Value
                        RS_Report.Fields("名称コード_1").Value = RS_MotoDL.Fields("大名称コード").Value
                        RS_Report.Fields("種類名称_1").Value = RS_MotoDL.Fields("大表示名称").Value
                        RS_Report.Fields("名称コード_2").Value = RS_MotoDL.Fields("中名称コード").Value
                        RS_Report.Fields("種類名称_2").Value = RS_MotoDL.Fields("中表示名称").Value
                        RS_Report.Fields("科目コード_1").Value = RS_MotoDL.Fields("大Code").Value
                        RS_Report.Fields("科目コード_2").Value = RS_MotoDL.Fields("中Code").Value
                        ' 償却種類 0, 1 and 2 are the item values cmbType receives in Load; any other
                        ' value leaves 名称 unset for that row.
                        Select Case RS_MotoDL.Fields("大償却種類").Value
                            Case 0
                                RS_Report.Fields("名称").Value = "減価償却資産"
                            Case 1
                                RS_Report.Fields("名称").Value = "非減価償却資産"
                            Case 2
                                RS_Report.Fields("名称").Value = "無形固定資産"
                        End Select


                        RS_Report.Update()
                        RS_MotoDL.MoveNext()
                        ID += 1
                    Loop
                Finally
                    RS_Report.Close()
                    RS_Report = Nothing
                End Try
            End If
        Finally
            RS_MotoDL.Close()
            RS_MotoDL = Nothing
        End Try
        Kamoku_XLSPrint()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Kamoku_XLSPrint()
        ' Starting both trackers at -1 makes a first record with any other code print its asset
        ' heading and its parent line.
        Dim BK_Shisan As Integer = -1
        Dim BK_NameCode1 As Integer = -1
        Dim XLSReport As AdvanceSoftware.VBReport7.Xls.XlsReport
        Dim RS_Report As Recordset
        Dim Kamoku As Integer
        With New System.Text.StringBuilder
            .AppendLine("SELECT")
            .AppendLine("  *")
            .AppendLine("FROM")
            .AppendLine("  RPT_管理台帳")
            .AppendLine("ORDER BY")
            .AppendLine("  資産コード,")
            .AppendLine("  名称コード_1")
            RS_Report = New Recordset
            RS_Report.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        End With
        Try
            If RS_Report.EOF = False Then
                XLSReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
                XLSReport.FileName = ReportDirectory & "\設定.XLT"
                Dim frmPreview As New PPLib.frmPreview
                frmPreview.WindowState = FormWindowState.Maximized
                frmPreview.ViewerControl1.Clear()
                frmPreview.DocumentTitle = "科目設定"
                XLSReport.Report.Start()
                XLSReport.Report.File()
                Dim I As Integer = 0

                Do Until RS_Report.EOF
                    ' A new page is started whenever the line counter stands at 0, which covers
                    ' the first record and the counter wrapping at the end of a child line.
                    If I = 0 Then
                        Kamoku_NextPage(XLSReport)
                    End If
                    If BK_Shisan <> CInt(RS_Report.Fields("資産コード").Value) Then
                        Dim Shisan As ModuleShisan.stShisan = GetShisan(CInt(RS_Report.Fields("資産コード").Value))
                        XLSReport.Cell("**資産科目名", 0, I).Value = Shisan.Name
                        BK_Shisan = RS_Report.Fields("資産コード").Value
                        ' Clearing the parent tracker makes the first parent under a new asset
                        ' print, even if its 名称コード_1 equals the last parent of the previous asset.
                        BK_NameCode1 = -1
                        I += 1
                    End If
                    If I > 51 Then
                        Call Kamoku_NextPage(XLSReport)
                        I = 0
                    End If
                    If BK_NameCode1 <> CInt(RS_Report.Fields("名称コード_1").Value) Then
                        ' One full-width space indents a parent line and two indent a child line,
                        ' under the unindented asset heading.
                        XLSReport.Cell("**資産科目名", 0, I).Value = "　" & RS_Report.Fields("種類名称_1").Value.ToString
                        Kamoku = If(IsDBNull(RS_Report.Fields("科目コード_1").Value), 0, CInt(RS_Report.Fields("科目コード_1").Value))
                        ' PadLeft(5) right-aligns the code, so 123 becomes two spaces followed by
                        ' 123; a NULL code is read as 0 and leaves the cell empty.
                        If Kamoku <> 0 Then XLSReport.Cell("**科目コード", 0, I).Value = Kamoku.ToString.PadLeft(5)
                        XLSReport.Cell("**償却種類", 0, I).Value = RS_Report.Fields("名称").Value.ToString
                        BK_NameCode1 = RS_Report.Fields("名称コード_1").Value
                        I += 1
                    End If
                    If I > 51 Then
                        Call Kamoku_NextPage(XLSReport)
                        I = 0
                    End If

                    If IsDBNull(RS_Report.Fields("種類名称_2").Value) = False Then
                        XLSReport.Cell("**資産科目名", 0, I).Value = "　　" & RS_Report.Fields("種類名称_2").Value.ToString
                        Kamoku = If(IsDBNull(RS_Report.Fields("科目コード_2").Value), 0, CInt(RS_Report.Fields("科目コード_2").Value))
                        If Kamoku <> 0 Then XLSReport.Cell("**科目コード", 0, I).Value = Kamoku.ToString.PadLeft(5)
                        ' The child line shows the parent's 名称, because each report row carries
                        ' only the parent's 償却種類 name.
                        If RS_Report.Fields("種類名称_2").Value.ToString <> "" Then XLSReport.Cell("**償却種類", 0, I).Value = RS_Report.Fields("名称").Value.ToString
                        I += 1
                        If I > 51 Then
                            I = 0
                        End If
                    End If
                    RS_Report.MoveNext()
                Loop
                ' The page and then the report are ended before the document and its page count
                ' are handed to the preview form.
                XLSReport.Page.End()
                XLSReport.Report.End()
                frmPreview.TotalPage = XLSReport.Page.TotalCount
                frmPreview.ViewerControl1.Document = XLSReport.Document
                frmPreview.ShowDialog(Me)

            Else
                MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            RS_Report.Close()
            RS_Report = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Starts a report page from the template sheet named 科目 and returns the report's ErrorNo after
    ''' the start.
    ''' </summary>
    Private Function Kamoku_NextPage(ByVal XLSReport As AdvanceSoftware.VBReport7.Xls.XlsReport) As AdvanceSoftware.VBReport7.ErrorNo
        XLSReport.Page.Start("科目", "1")
        Return XLSReport.ErrorNo
    End Function
    ''' <summary>
    ''' Index 0 is the up button and 1 the down button. The selected code is found in M_科目 sorted by
    ''' 資産コード, 区分 and 名称コード, and its 名称コード is swapped with the adjacent record's. The grid is then
    ''' refreshed and the same code reselected.
    ''' </summary>
    Private Sub comUpDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comUpDown.Click
        Dim Index As Short = comUpDown.GetIndex(eventSender)
        Dim I As Integer
        Dim LastKamokuCode As Integer
        With MSFlexGrid1
            If IsNumeric(.TextMatrix(.Row, 0)) Then
                LastKamokuCode = CInt(.TextMatrix(.Row, 0))

                Dim RS As Recordset
                With New System.Text.StringBuilder
                    .AppendLine("SELECT")
                    .AppendLine("  *")
                    .AppendLine("FROM")
                    .AppendLine("  M_科目")
                    .AppendLine("ORDER BY")
                    .AppendLine("  資産コード,")
                    .AppendLine("  区分,")
                    .AppendLine("  名称コード")
                    RS = New Recordset
                    RS.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
                End With
                Try
                    If RS.EOF = False Then
                        Dim CurrentNo As Integer, NeighbourNo As Integer
                        RS.Find("Code = " & LastKamokuCode.ToString, 0, SearchDirectionEnum.adSearchForward, 0)
                        If RS.EOF = False Then
                            If Index = 0 Then 'Up
                                ' 名称コード 1 counts as the top, so nothing moves; Exit Sub inside Try
                                ' still runs the Finally block, which closes RS.
                                If RS.Fields("名称コード").Value = 1 Then MSFlexGrid1.Focus() : Exit Sub
                                ' Example of moving up: the current record has 5 and the previous
                                ' one has 4. The previous record is written with 5 and the current
                                ' one with 4, so the two swap places in the ordering.
                                CurrentNo = RS.Fields("名称コード").Value
                                RS.MovePrevious()
                                NeighbourNo = RS.Fields("名称コード").Value
                                RS.Fields("名称コード").Value = CurrentNo
                                RS.Update()
                                RS.MoveNext()
                                RS.Fields("名称コード").Value = NeighbourNo
                                RS.Update()
                            ElseIf Index = 1 Then 'Down
                                ' LastCode gives the highest 名称コード for this record's 資産コード and 区分;
                                ' a record already holding it is treated as last and is not moved
                                ' down.
                                If LastCode(RS) = RS.Fields("名称コード").Value Then MSFlexGrid1.Focus() : Exit Sub
                                CurrentNo = RS.Fields("名称コード").Value
                                RS.MoveNext()
                                NeighbourNo = RS.Fields("名称コード").Value
                                RS.Fields("名称コード").Value = CurrentNo
                                RS.Update()
                                RS.MovePrevious()
                                RS.Fields("名称コード").Value = NeighbourNo
                                RS.Update()
                            End If
                        End If
                        Disp_Grid()
                    End If
                Finally
                    RS.Close()
                    RS = Nothing
                End Try
            End If
            ' Scans the refreshed grid from row 0 for the row whose column 0 equals the code just
            ' moved, so the selection and focus follow that record to its new position.
            Do
                If IsNumeric(.TextMatrix(I, 0)) Then
                    If LastKamokuCode = CDbl(.TextMatrix(I, 0)) Then
                        .Row = I
                        .Col = 1
                        .Focus()
                        Exit Do
                    End If
                End If
                I += 1
            Loop While I < .Rows
        End With
    End Sub
    ''' <summary>
    ''' Com_RS must be positioned on a record, because its 資産コード and 区分 pick the group whose highest
    ''' 名称コード is returned.
    ''' </summary>
    Private Function LastCode(ByRef Com_RS As Recordset) As Integer
        Dim MaxCode As Integer = 0
        Dim RS_Max As Recordset
        With New System.Text.StringBuilder
            .AppendLine("SELECT")
            .AppendLine("  MAX(M_科目.名称コード) AS 名称コードの最大")
            .AppendLine("FROM")
            .AppendLine("  M_科目")
            .AppendLine("WHERE")
            .AppendLine("  資産コード = " & Com_RS.Fields("資産コード").Value.ToString)
            .AppendLine("  AND 区分 = " & Com_RS.Fields("区分").Value.ToString)
            RS_Max = New Recordset
            RS_Max.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        End With
        Try
            If RS_Max.EOF = False Then
                MaxCode = RS_Max.Fields("名称コードの最大").Value
            End If
        Finally
            RS_Max.Close()
            RS_Max = Nothing
        End Try
        Return MaxCode
    End Function

    Private Sub frmMas_Kamoku_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' FormLoadNow is kept True for the whole load so that the grid fill does not trigger
    ''' comEdit_Click. TextMask(False) at the end locks the entry fields and resets cmbType to no
    ''' selection.
    ''' </summary>
    Private Sub frmMas_Kamoku_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormLoadNow = True
        Label1.Height = cmbShisanType.Height
        Label12.Height = cmbType.Height
        SetShisanCombo(cmbShisanType)
        cmbShisanType.SelectedIndex = 0
        Call ClearText()
        '種類
        With cmbType
            .Items.Clear()
            ' The item values 0 to 2 are what comEntery stores as 償却種類 through GetItemData, what
            ' comEdit selects through SetComboBox, and what comPrint maps to names.
            .Items.Add(New ListBoxItem("1:減価償却資産", 0))
            .Items.Add(New ListBoxItem("2:非償却固定資産", 1))
            .Items.Add(New ListBoxItem("3:無形固定資産", 2))
            .SelectedIndex = 0
        End With
        Call Disp_Grid()
        Call TextMask(False)
        With MDIForm.StatusBar1
            ' The two status bar panels split the form's width 80 to 20, with the value converted
            ' through twips and back to pixels.
            .Items(0).Width = TwipsToPixelsX(PixelsToTwipsX(Me.Width) * 0.8)
            .Items(1).Width = TwipsToPixelsX(PixelsToTwipsX(Me.Width) * (1 - 0.8))
            .Items(0).Text = "資産の種類を選択後、新規ボタンをクリックします。"
        End With
        MDIForm.PanelBottuns.Enabled = False '新規ボタンを押してくれ
        FormLoadNow = False
    End Sub

    ''' <summary>
    ''' Hides the grid while it is refilled and detaches the click and row-change handlers so that
    ''' STD_Disp_Grid's cursor moves do not call comEdit_Click. The handlers are attached again
    ''' before the scroll position and the selection are restored.
    ''' </summary>
    Private Sub Disp_Grid()
        MSFlexGrid1.Visible = False
        Try
            MSFlexGrid1.Clear()
            Dim TopRow As Integer
            TopRow = MSFlexGrid1.TopRow
            RemoveHandler MSFlexGrid1.ClickEvent, AddressOf MSFlexGrid1_ClickEvent
            RemoveHandler MSFlexGrid1.RowColChange, AddressOf MSFlexGrid1_RowColChange
            Call STD_Disp_Grid(MSFlexGrid1, 1)
            Call SetGridCaption() 'タイトル表示
            AddHandler MSFlexGrid1.ClickEvent, AddressOf MSFlexGrid1_ClickEvent
            AddHandler MSFlexGrid1.RowColChange, AddressOf MSFlexGrid1_RowColChange
            MSFlexGrid1.TopRow = TopRow
            ' When the selection is above row 2, row 2 is selected across all columns. Because the
            ' handlers are attached again by then, this also loads that row through comEdit_Click,
            ' except while FormLoadNow is set.
            If MSFlexGrid1.Row < 2 Then
                MSFlexGrid1.Row = 2
                MSFlexGrid1.Col = 0
                MSFlexGrid1.ColSel = MSFlexGrid1.Cols - 1
            End If
        Finally
        End Try
        MSFlexGrid1.Visible = True
    End Sub

    ''' <summary>
    ''' Blanks the text fields, unchecks chkUse and locks everything through TextMask(False), which
    ''' also clears the cmbType selection.
    ''' </summary>
    Private Sub ClearText()
        txtCode.Text = ""
        txtViewTitle.Text = ""
        chkUse.CheckState = CheckState.Unchecked
        TextMask(False)
    End Sub

    ''' <summary>
    ''' True opens an entry: the data fields and the save, cancel and delete buttons are enabled,
    ''' and the asset type combo is locked so the asset cannot change mid-entry. False reverses each
    ''' of these and clears cmbType.
    ''' </summary>
    Private Sub TextMask(ByVal Value As Boolean)
        If Value = True Then
            cmbShisanType.Enabled = False
            ' The Window background is used for editable fields and the Control one for locked ones
            ' throughout this form.
            cmbShisanType.BackColor = System.Drawing.SystemColors.Control
            txtCode.Enabled = True
            txtCode.BackColor = System.Drawing.SystemColors.Window
            txtViewTitle.Enabled = True
            txtViewTitle.BackColor = System.Drawing.SystemColors.Window
            comDelete.Enabled = True
            comEntery.Enabled = True
            comCancel.Enabled = True
            chkUse.Enabled = True
            cmbType.Enabled = True
            cmbType.BackColor = System.Drawing.SystemColors.Window
        Else
            cmbShisanType.Enabled = True
            cmbShisanType.BackColor = System.Drawing.SystemColors.Window
            txtCode.Enabled = False
            txtCode.BackColor = System.Drawing.SystemColors.Control
            txtViewTitle.Enabled = False
            txtViewTitle.BackColor = System.Drawing.SystemColors.Control
            comDelete.Enabled = False
            comEntery.Enabled = False
            comCancel.Enabled = False
            chkUse.Enabled = False
            cmbType.Enabled = False
            cmbType.BackColor = System.Drawing.SystemColors.Control
            cmbType.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Before the form closes, each M_科目 code with no M_区分情報 rows gets one row for every M_区分 code.
    ''' Codes that already have any row are left as they are. The sub-menu is then shown;
    ''' eventArgs.Cancel is written back with its own value, so the close goes ahead.
    ''' </summary>
    Private Sub frmMas_Kamoku_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Dim I As Integer
        ' The empty array has UBound -1, so the loop over Code below runs zero times when M_科目 has
        ' no rows.
        Dim Code() As Integer = {}

        Cursor.Current = Cursors.WaitCursor

        '科目マスタから全ての科目Codeを取り出す
        Dim RS_Kamoku As Recordset
        With New System.Text.StringBuilder
            .AppendLine("SELECT")
            .AppendLine("  *")
            .AppendLine("FROM")
            .AppendLine("  M_科目")
            RS_Kamoku = New Recordset
            RS_Kamoku.Open(.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        End With
        Try
            If RS_Kamoku.EOF = False Then
                'RecordCountメソッドで正確なレコ−ド数を事前に確認する
                RS_Kamoku.MoveLast()
                RS_Kamoku.MoveFirst()
                ReDim Code(RS_Kamoku.RecordCount - 1)
                For I = 0 To UBound(Code)
                    Code(I) = RS_Kamoku.Fields("Code").Value
                    RS_Kamoku.MoveNext()
                Next
            End If
        Finally
            RS_Kamoku.Close()
            RS_Kamoku = Nothing
        End Try

        '区分マスタを名称コードの若い順に取り出し、その上で作成された区分情報に登録されているコードかどうかを確認する。
        Dim RS_Kubun As Recordset, RS_KubunInfo As Recordset
        With New System.Text.StringBuilder
            .AppendLine("SELECT")
            .AppendLine("  *")
            .AppendLine("FROM")
            .AppendLine("  M_区分")
            .AppendLine("ORDER BY")
            .AppendLine("  Code")
            RS_Kubun = New Recordset
            RS_Kubun.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        End With
        Try
            If RS_Kubun.EOF = False Then
                With New System.Text.StringBuilder
                    .AppendLine("SELECT")
                    .AppendLine("  *")
                    .AppendLine("FROM")
                    .AppendLine("  M_区分情報")
                    RS_KubunInfo = New Recordset
                    RS_KubunInfo.Open(.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
                End With
                Try
                    For I = 0 To UBound(Code)
                        ' The Filter narrows the open recordset to this code; reaching EOF right
                        ' after filtering means the code has no rows yet.
                        RS_KubunInfo.Filter = "科目Code = " & Code(I)
                        If RS_KubunInfo.EOF Then
                            ' The previous code's loop leaves RS_Kubun at EOF, so it is rewound.
                            ' Do...Loop While runs at least once, which is allowed because
                            ' RS_Kubun was checked as non-empty above.
                            RS_Kubun.MoveFirst()
                            Do
                                RS_KubunInfo.AddNew()
                                RS_KubunInfo.Fields("経理区分").Value = RS_Kubun.Fields("Code").Value
                                RS_KubunInfo.Fields("科目Code").Value = Code(I)
                                RS_KubunInfo.Update()
                                RS_Kubun.MoveNext()
                            Loop While RS_Kubun.EOF = False
                        End If
                    Next
                Finally
                    RS_KubunInfo.Close()
                    RS_KubunInfo = Nothing
                End Try
            End If
        Finally
            RS_Kubun.Close()
            RS_Kubun = Nothing
        End Try

        Cursor.Current = Cursors.Default

        ' After the master rows are completed, the work returns to frmSubMenu in MasterWork mode
        ' as a child of MDIForm.
        SubMenuMode = enumSubMenuMode.MasterWork
        frmSubMenu.MdiParent = MDIForm
        frmSubMenu.Show()
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Keeps Frame2 in the bottom-right corner and Frame3 at the right edge, with 105-twip margins,
    ''' and stretches the grid to the bottom and up to Frame2, allowing 210 twips for the two gaps.
    ''' </summary>
    Private Sub frmMas_Kamoku_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Frame2.Left = TwipsToPixelsX(PixelsToTwipsX(Me.ClientRectangle.Width) - PixelsToTwipsX(Frame2.Width) - 105)
        Frame2.Top = TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(Frame2.Height) - 105)
        Frame3.Left = TwipsToPixelsX(PixelsToTwipsX(Me.ClientRectangle.Width) - PixelsToTwipsX(Frame3.Width) - 105)

        MSFlexGrid1.Height = TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(MSFlexGrid1.Top) - 105)
        MSFlexGrid1.Width = TwipsToPixelsX(PixelsToTwipsX(Me.ClientRectangle.Width) - PixelsToTwipsX(Frame2.Width) - PixelsToTwipsX(MSFlexGrid1.Left) - 210)
    End Sub

    ''' <summary>
    ''' A numeric value of 1 in hidden column 2 enables comAddChild and any other number disables
    ''' it; a non-numeric cell leaves the button as it was.
    ''' </summary>
    Private Sub MSFlexGrid1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.ClickEvent
        With MSFlexGrid1
            If IsNumeric(.TextMatrix(.Row, 2)) Then
                If CDbl(.TextMatrix(.Row, 2)) = 1 Then
                    comAddChild.Enabled = True
                Else
                    comAddChild.Enabled = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab; setting KeyChar to Chr(0) together with Handled keeps the key
    ''' out of the combo box.
    ''' </summary>
    Private Sub cmbShisanType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbShisanType.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then  'Enter key was pressed.
            System.Windows.Forms.SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub MSFlexGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.RowColChange
        If FormLoadNow = True Then Exit Sub
        ' Any change of grid cell loads that row for editing, so simply moving through the grid
        ' reopens entries in edit mode.
        comEdit_Click(comEdit, New System.EventArgs())
    End Sub

    Private Sub txtCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode.Enter
        MDIForm.StatusBar1.Items(1).Text = "小数点の使用にて科目の挿入が可能です。"
    End Sub


    Private Sub txtCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then  'Enter key was pressed.
            System.Windows.Forms.SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        ' Only digits (48 to 57), backspace (8) and the period (46) pass; Enter was already set to
        ' 0 above, so it is swallowed after the Tab is sent.
        If (Not (48 <= KeyAscii And KeyAscii <= 57) And KeyAscii <> 8 And KeyAscii <> 46) Then
            '数字と、バックスペースと、小数点以外の時は、イベントをキャンセルする
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txtStartMonth_KeyPress(ByRef KeyAscii As Short)
        If KeyAscii = 13 Then  'Enter key was pressed.
            System.Windows.Forms.SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        If (Not (48 <= KeyAscii And KeyAscii <= 57) And KeyAscii <> 8 And KeyAscii <> 46) Then
            '数字と、バックスペースと、小数点以外の時は、イベントをキャンセルする
            KeyAscii = 0
        End If
    End Sub

    Private Sub txtViewTitle_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtViewTitle.KeyPress
        Dim ArcObj As System.Windows.Forms.TextBox = eventSender
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter key was pressed.
            System.Windows.Forms.SendKeys.Send("{Tab}")
            KeyAscii = 0
        ElseIf ClassShare.IsMaxLength(ArcObj, eventArgs.KeyChar) = Chr(0) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub chkUse_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkUse.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then  'Enter key was pressed.
            System.Windows.Forms.SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Each time the form becomes visible it is placed at the top-left of the MDI client area and
    ''' sized to fill it; if GetMdiClient returns Nothing, the position and size are left unchanged.
    ''' </summary>
    Private Sub frmMas_Kamoku_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Dim MdiP As MdiClient = ModuleApplication.GetMdiClient(MdiParent)
            If MdiP Is Nothing Then
            Else
                Me.Location = New Point(0, 0)
                Me.Size = MdiP.ClientSize
            End If
        End If
    End Sub
End Class

' Maintains the site master: a combo of sites read from M_拠点区分 and, for the selected site, a grid
' of its service categories from M_拠点区分明細 joined to M_区分, shown beside a grid of candidate
' categories. Load builds the captions and the candidate grid; once the form is shown, the combo
' is filled and its selection drives the site grid through SelectedIndexChanged. Adding, renaming
' and deleting a site, and the single-row add and remove buttons, write to the database at once.
' The bulk move buttons only change the grid and rely on the register button, which rewrites every
' detail row of the site in one transaction. IsModified lets cancel warn before reloading, and
' InhComboBoxKyotenText silences the selection handler while an item is removed.
Imports System.Windows.Forms
Imports ADODB
Imports System.Environment
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Public Class frmMas_Kyoten

#Region " メンバー宣言 "
    ''' <summary>
    ''' While True, ComboBoxKyoten_SelectedIndexChanged returns at once; comDelete_Click sets it
    ''' only around the RemoveAt of the selected item and clears it right after.
    ''' </summary>
    Private InhComboBoxKyotenText As Boolean = False
#End Region

    Dim backKyoten As ComboBox

    ''' <summary>
    ''' Set to Edit when the combo is filled with at least one site and after a successful save;
    ''' comEntery_Click passes it to SetEditMode to enable the command buttons.
    ''' </summary>
    Private EditMode As enumEditMode
    Private Enum enumEditMode
        None
        AddNew
        Edit
    End Enum

    '変更されたかを記録
    Private IsModified As Boolean = False
    '選択していた拠点項目を記録
    Private KyotenSelectedIndex As Integer = -1

    '呼び出し元の地区フォームを受け取る変数
    Public KubunForm As Windows.Forms.Form = Nothing

    Private Sub comClose_Click(sender As Object, e As EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both grids get the same layout: a caption row plus one empty data row, which the loaders cut
    ''' back to Rows = 1 before filling. Column 1 takes the grid width less 20 pixels, in twips,
    ''' minus column 0, so the two columns fill the grid; at 15 twips per pixel, a 300-pixel grid
    ''' gives 280 × 15 − 480 = 3720.
    ''' </summary>
    Private Sub SetGridCaption()

        'サービス区分のグリッドを設定する
        '**** 拠点に所属するグリッドのキャプションを設定 ****
        '行数の設定
        Me.MSFlexGridKyotenService.Rows = 2
        '列数の設定
        Me.MSFlexGridKyotenService.Cols = 2
        '行の高さを設定
        Me.MSFlexGridKyotenService.RowHeight(-1) = 300
        'キャプション行の設定
        Me.MSFlexGridKyotenService.Row = 0
        '項目位置
        Me.MSFlexGridKyotenService.Col = 0
        '内容
        Me.MSFlexGridKyotenService.Text = "番号"
        'この桁の幅を設定する
        Me.MSFlexGridKyotenService.ColWidth(0) = 480
        ''配置
        Me.MSFlexGridKyotenService.CellAlignment = 4
        Me.MSFlexGridKyotenService.CellForeColor = Color.White
        '項目位置
        Me.MSFlexGridKyotenService.Col = 1
        '内容
        Me.MSFlexGridKyotenService.Text = "区  分  名"
        'この桁の幅を設定する
        Me.MSFlexGridKyotenService.ColWidth(1) = CInt(PixelsToTwipsX(Me.MSFlexGridKyotenService.Width - 20) - Me.MSFlexGridKyotenService.ColWidth(0))
        ''配置
        Me.MSFlexGridKyotenService.CellAlignment = 4
        Me.MSFlexGridKyotenService.CellForeColor = Color.White

        '**** 拠点に所属しないサービス区分のグリッドのキャプションを設定 ****
        '行数の設定
        Me.MSFlexGridNoneKyotenService.Rows = 2
        '列数の設定
        Me.MSFlexGridNoneKyotenService.Cols = 2
        '行の高さを設定
        Me.MSFlexGridNoneKyotenService.RowHeight(-1) = 300
        'キャプション行の設定
        Me.MSFlexGridNoneKyotenService.Row = 0
        '項目位置
        Me.MSFlexGridNoneKyotenService.Col = 0
        '内容
        Me.MSFlexGridNoneKyotenService.Text = "番号"
        'この桁の幅を設定する
        Me.MSFlexGridNoneKyotenService.ColWidth(0) = 480
        ''配置
        Me.MSFlexGridNoneKyotenService.CellAlignment = 4
        Me.MSFlexGridNoneKyotenService.CellForeColor = Color.White
        '項目位置
        Me.MSFlexGridNoneKyotenService.Col = 1
        '内容
        Me.MSFlexGridNoneKyotenService.Text = "区  分  名"
        'この桁の幅を設定する
        Me.MSFlexGridNoneKyotenService.ColWidth(1) = CInt(PixelsToTwipsX(Me.MSFlexGridNoneKyotenService.Width - 20) - Me.MSFlexGridNoneKyotenService.ColWidth(0))
        ''配置
        Me.MSFlexGridNoneKyotenService.CellAlignment = 4
        Me.MSFlexGridNoneKyotenService.CellForeColor = Color.White

    End Sub

    ''' <summary>
    ''' Shows the calling form again if one was set, whatever way this form is closed.
    ''' </summary>
    Private Sub frmMas_Kyoten_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.KubunForm IsNot Nothing Then
            Me.KubunForm.Visible = True
        End If

    End Sub

    Private Sub frmMas_Kyoten_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Captions are built before the candidate list because the loader writes rows below the
        ' caption row; the Finally restores the cursor even if a query throws.
        Me.Cursor = Cursors.WaitCursor

        Try

            ''画面のキャプション等を設定する
            Call Me.SetGridCaption()

            '拠点に属さないサービス区分一覧を取得
            Call SetNoneKyotenService()

            Call CenteringForm(Me)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 拠点に属さないサービス区分一覧を取得
    ''' </summary>
    Private Sub SetNoneKyotenService()
        Dim _kyotenID As Integer
        Dim _sql As New StringBuilder
        Dim _rec As Recordset

        '既存の一覧をクリア
        Me.MSFlexGridNoneKyotenService.Rows = 1

        ' With the ID fixed at -1, the left join with the IS NULL test drops only categories that
        ' have a detail row for site -1, so this list does not follow the combo selection; it is
        ' built once, at load.
        _kyotenID = -1

        _sql.AppendLine("SELECT")
        _sql.AppendLine("  M_区分.Code,")
        _sql.AppendLine("  M_区分.区分名")
        _sql.AppendLine("FROM")
        _sql.AppendLine("  M_区分")
        _sql.AppendLine("  LEFT JOIN (")
        _sql.AppendLine("    SELECT")
        _sql.AppendLine("      *")
        _sql.AppendLine("    FROM")
        _sql.AppendLine("      M_拠点区分明細")
        _sql.AppendLine("    WHERE")
        _sql.AppendLine("      拠点ID = " & _kyotenID.ToString)
        _sql.AppendLine("    ) AS MEISAI ON M_区分.Code = MEISAI.区分ID")
        _sql.AppendLine("WHERE")
        _sql.AppendLine("  MEISAI.区分ID IS NULL")
        _sql.AppendLine("ORDER BY")
        _sql.AppendLine("  M_区分.Code")

        _rec = New Recordset

        '該当拠点が属するサービス区分一覧を表示
        _rec.Open(_sql.ToString, DB)

        Try
            ' Data starts at row 1 under the caption, and Rows grows by one before each write so
            ' TextMatrix(i, …) stays in range; three records give Rows 2, 3 and 4, and none leave
            ' only the caption.
            Dim i As Integer = 1
            Do Until _rec.EOF
                Me.MSFlexGridNoneKyotenService.Rows = i + 1

                Me.MSFlexGridNoneKyotenService.TextMatrix(i, 0) = CStr(_rec.Fields("Code").Value)
                Me.MSFlexGridNoneKyotenService.TextMatrix(i, 1) = _rec.Fields("区分名").Value.ToString()

                i += 1

                _rec.MoveNext()
            Loop
        Finally
            ' Closes the recordset even if a field read throws; Open sits outside the Try, so a
            ' failed query leaves nothing to close.
            _rec.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Called from the Shown handler; fills the combo in site ID order and picks the first site or
    ''' starts a new one.
    ''' </summary>
    Private Sub SetComboKyotenKubun()
        '拠点名一覧をセット
        Dim _rec As Recordset

        Dim _sql As New StringBuilder

        Me.ComboBoxKyoten.Items.Clear()

        _sql.AppendLine("SELECT")
        _sql.AppendLine("  M_拠点区分.拠点ID,")
        _sql.AppendLine("  M_拠点区分.拠点名")
        _sql.AppendLine("FROM")
        _sql.AppendLine("  M_拠点区分")
        _sql.AppendLine("ORDER BY")
        _sql.AppendLine("  M_拠点区分.拠点ID")

        _rec = New Recordset

        _rec.Open(_sql.ToString, DB)

        Try

            Do Until _rec.EOF
                ' Each item holds the site name as its text and 拠点ID as its data, which
                ' GetItemData reads back in the other handlers.
                Me.ComboBoxKyoten.Items.Add(New ListBoxItem(_rec.Fields("拠点名").Value.ToString(), CInt(_rec.Fields("拠点ID").Value)))

                _rec.MoveNext()
            Loop
        Finally
            _rec.Close()
        End Try

        ' With no sites, clicking AddNew opens the name dialog; otherwise selecting index 0 raises
        ' SelectedIndexChanged, which loads that site's categories.
        If Me.ComboBoxKyoten.Items.Count = 0 Then
            'データがない場合は新規入力
            Me.comAddNew.PerformClick()
        Else
            EditMode = enumEditMode.Edit
            '拠点を設定
            Me.ComboBoxKyoten.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' The parameter shadows the field of the same name. AddNew disables the AddNew and Delete
    ''' buttons, Edit enables all four command buttons, and None disables all four.
    ''' </summary>
    Private Sub SetEditMode(ByVal EditMode As enumEditMode)
        Select Case EditMode
            Case enumEditMode.AddNew
                Me.comAddNew.Enabled = False
                Me.comEntery.Enabled = True
                Me.comCancel.Enabled = True
                Me.comDelete.Enabled = False


            Case enumEditMode.Edit
                Me.comAddNew.Enabled = True
                Me.comEntery.Enabled = True
                Me.comCancel.Enabled = True
                Me.comDelete.Enabled = True

            Case enumEditMode.None
                Me.comAddNew.Enabled = False
                Me.comEntery.Enabled = False
                Me.comCancel.Enabled = False
                Me.comDelete.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' Inserts the new site at once, then adds it to the combo and selects it; nothing happens if
    ''' the dialog is not closed with OK.
    ''' </summary>
    Private Sub comAddNew_Click(sender As Object, e As EventArgs) Handles comAddNew.Click
        Dim _kyotenName As String

        '新規区分名入力ダイアログを表示
        Using _dialogForm As New FrmMas_KyotenEdit

            _dialogForm.LabelMessage.Text = "新規の拠点名を入力してください。"
            _dialogForm.KyotenName = ""

            If _dialogForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                _kyotenName = _dialogForm.KyotenName

                Dim _sql As New StringBuilder
                Dim _insertKyotenId As Integer

                ' The new ID is the current maximum plus one: a largest ID of 5 gives 6, and an
                ' empty table gives 1.
                _insertKyotenId = Me.GetKyotenID()

                '新たな拠点名を挿入
                _sql.AppendLine("INSERT INTO M_拠点区分 (")
                _sql.AppendLine("  拠点ID,")
                _sql.AppendLine("  拠点名")
                _sql.AppendLine(") VALUES (")
                _sql.AppendLine(_insertKyotenId.ToString & ",")
                ' Single quotes in the name are doubled, so a name containing one is stored as
                ' typed instead of ending the SQL literal.
                _sql.AppendLine("'" & Replace(_kyotenName, "'", "''") & "'")
                _sql.AppendLine(")")

                DB.Execute(_sql.ToString)

                Dim _comboIndex As Integer

                '拠点名リスト項目を追加
                _comboIndex = Me.ComboBoxKyoten.Items.Add(New ListBoxItem(_kyotenName, _insertKyotenId))
                ' Selecting the new item raises SelectedIndexChanged, which loads the categories
                ' stored for the new ID into the site grid.
                Me.ComboBoxKyoten.SelectedIndex = _comboIndex

            End If
        End Using

    End Sub

    Private Sub comDelete_Click(sender As Object, e As EventArgs) Handles comDelete.Click

        Dim _cmd As ADODB.Command

        ' The name is read before any check because it is only used in the confirmation message.
        Dim _kyotenName As String = Me.ComboBoxKyoten.Text

        ' Nothing happens unless the combo is visible and has a selection.
        If Me.ComboBoxKyoten.Visible AndAlso Me.ComboBoxKyoten.SelectedIndex >= 0 Then
            Dim _kyotenID As Integer = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)

            If MessageBox.Show(Me, _kyotenName & "を削除してもよろしいですか？", "拠点区分", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The site row and its detail rows are deleted in one transaction, so either both
                ' go or neither does; the combo and grid are only changed after the commit.
                DB.BeginTrans()

                Try
                    _cmd = New ADODB.Command

                    _cmd.ActiveConnection = DB

                    Dim _sql As New StringBuilder
                    Dim _index As Integer

                    _sql.AppendLine("DELETE")
                    _sql.AppendLine("FROM")
                    _sql.AppendLine("  M_拠点区分")
                    _sql.AppendLine("WHERE")
                    _sql.AppendLine("  拠点ID = " & _kyotenID.ToString)

                    _cmd.CommandText = _sql.ToString
                    _cmd.Execute()

                    _sql = New StringBuilder

                    _sql.AppendLine("DELETE")
                    _sql.AppendLine("FROM")
                    _sql.AppendLine("  M_拠点区分明細")
                    _sql.AppendLine("WHERE")
                    _sql.AppendLine("  拠点ID = " & _kyotenID.ToString)

                    _cmd.CommandText = _sql.ToString
                    _cmd.Execute()

                    '実データを削除
                    DB.CommitTrans()

                    'グリッドをクリア
                    Me.MSFlexGridKyotenService.Rows = 1

                    ' After RemoveAt, this index holds the item that followed the deleted one; when the
                    ' last item went, the one before it is selected.
                    _index = Me.ComboBoxKyoten.SelectedIndex

                    '拠点名リスト項目を削除
                    ' Removing the selected item clears the selection, which must not clear the grid.
                    Me.InhComboBoxKyotenText = True
                    Me.ComboBoxKyoten.Items.RemoveAt(_index)
                    Me.InhComboBoxKyotenText = False

                    If Me.ComboBoxKyoten.Items.Count = 0 Then
                        'データがない場合は新規入力
                        Me.comAddNew.PerformClick()
                    Else
                        '拠点を設定
                        Me.ComboBoxKyoten.SelectedIndex = Math.Min(_index, Me.ComboBoxKyoten.Items.Count - 1)
                    End If

                Catch ex As Exception
                    ' On failure both deletes are undone and the error text is shown; the combo
                    ' and site grid keep their current contents.
                    DB.RollbackTrans()

                    MessageBox.Show(Me, "拠点の削除に失敗しました。" & vbCrLf & ex.Message, "拠点区分", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' 介護サービス区分一覧を表示
    ''' </summary>
    Private Sub SetGridKyotenService(ByVal kyotenID As Integer)
        ' Drawing of the site grid is suspended while rows are added one by one; the outer Finally
        ' turns it back on, refreshes the grid and restores the cursor even if the query fails.
        Dim _rec As Recordset

        Me.Cursor = Cursors.WaitCursor

        Call SetRedraw(MSFlexGridKyotenService.Handle, 0)

        Try
            'グリッドをクリア
            Me.MSFlexGridKyotenService.Rows = 1

            Dim _sql As New StringBuilder

            _sql.AppendLine("SELECT")
            _sql.AppendLine("  M_拠点区分明細.区分ID,")
            _sql.AppendLine("  M_区分.区分名")
            _sql.AppendLine("FROM")
            _sql.AppendLine("  M_拠点区分明細")
            _sql.AppendLine("  INNER JOIN M_区分 ON M_拠点区分明細.区分ID = M_区分.Code")
            _sql.AppendLine("WHERE")
            _sql.AppendLine("  M_拠点区分明細.拠点ID = " & kyotenID.ToString)
            _sql.AppendLine("ORDER BY")
            _sql.AppendLine("  M_拠点区分明細.区分ID")

            _rec = New Recordset

            '該当拠点が属するサービス区分一覧を表示
            _rec.Open(_sql.ToString, DB)

            Try
                If Not _rec.EOF Then
                    Dim i As Integer

                    i = 1
                    Do Until _rec.EOF

                        ' Same growth pattern as the candidate grid: row i exists before its two
                        ' cells are written.
                        Me.MSFlexGridKyotenService.Rows = i + 1

                        Me.MSFlexGridKyotenService.TextMatrix(i, 0) = CStr(_rec.Fields("区分ID").Value)
                        Me.MSFlexGridKyotenService.TextMatrix(i, 1) = _rec.Fields("区分名").Value.ToString()

                        i += 1

                        _rec.MoveNext()
                    Loop
                End If
            Finally
                _rec.Close()
            End Try
        Finally
            Call SetRedraw(MSFlexGridKyotenService.Handle, 1)
            Me.MSFlexGridKyotenService.Refresh()

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Also raised when code sets SelectedIndex (after filling, adding, deleting and saving), so
    ''' each of those reloads the site grid through here.
    ''' </summary>
    Private Sub ComboBoxKyoten_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxKyoten.SelectedIndexChanged
        '選択された拠点に所属するグリッドを設定

        Dim _control As ComboBox
        Dim _kyotenID As Integer

        _control = DirectCast(sender, ComboBox)

        If Me.InhComboBoxKyotenText Then
            Exit Sub
        End If

        If _control.SelectedIndex >= 0 Then

            KyotenSelectedIndex = _control.SelectedIndex

            _kyotenID = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)

            SetGridKyotenService(_kyotenID)

        Else
            ' Rows = 1 keeps the caption row, which later loads do not rebuild.
            Me.MSFlexGridKyotenService.Rows = 1
        End If


    End Sub

    ''' <summary>
    ''' Copies candidate rows into the site grid and takes them out of the candidate grid, without
    ''' touching the database; MSFlexGridNoneKyotenService_Enter enables this button only while the
    ''' site grid has no data rows.
    ''' </summary>
    Private Sub ButtonAllIns_Click(sender As Object, e As EventArgs) Handles ButtonAllIns.Click

        If Me.MSFlexGridNoneKyotenService.RowSel >= 1 Then

            Dim _row, _insertRow As Integer

            ' The loop bound is fixed at the starting number of data rows; each pass copies and
            ' removes whatever row RowSel then points to.
            For i As Integer = 1 To Me.MSFlexGridNoneKyotenService.Rows - 1
                _row = Me.MSFlexGridNoneKyotenService.RowSel
                ' A category already in the site grid (moved there one at a time) is not added again.
                If Not CheckKyotenDuplicate(Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 0)) Then
                    _insertRow = Me.MSFlexGridKyotenService.Rows
                    Me.MSFlexGridKyotenService.Rows = _insertRow + 1

                    Me.MSFlexGridKyotenService.TextMatrix(_insertRow, 0) = Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 0)
                    Me.MSFlexGridKyotenService.TextMatrix(_insertRow, 1) = Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 1)
                End If

                ' When only one data row is left, the grid is cut back to its caption row instead
                ' of calling RemoveItem.
                If Me.MSFlexGridNoneKyotenService.Rows > 2 Then
                    Me.MSFlexGridNoneKyotenService.RemoveItem(_row)
                Else
                    Me.MSFlexGridNoneKyotenService.Rows = 1
                End If

            Next
            ' Only the grids changed; comEntery's save writes them, and IsModified makes cancel
            ' ask first.
            IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Compares the value with the column 0 text of every row, including the caption row, and
    ''' returns True on the first match.
    ''' </summary>
    Private Function CheckKyotenDuplicate(KeiruID As Object) As Boolean

        For i As Integer = 0 To Me.MSFlexGridKyotenService.Rows - 1
            If KeiruID = Me.MSFlexGridKyotenService.TextMatrix(i, 0) Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Adds the selected candidate to the current site in the database at once and appends it to
    ''' the site grid; the candidate row stays, so the duplicate check stops the same category from
    ''' being added twice.
    ''' </summary>
    Private Sub ButtonIns_Click(sender As Object, e As EventArgs) Handles ButtonIns.Click

        If Me.MSFlexGridNoneKyotenService.RowSel >= 1 Then

            Dim _kyotenID, _row, _kubunID As Integer
            Dim _kubunName As String

            _row = Me.MSFlexGridNoneKyotenService.RowSel

            If CheckKyotenDuplicate(Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 0)) Then
                MessageBox.Show(Me, "すでに『" & Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 1) _
                                & "』は登録されています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.MSFlexGridNoneKyotenService.Focus()
                Exit Sub
            End If

            ' The site ID comes from the selected combo item's data; the category ID is parsed
            ' from the column 0 text of the candidate row.
            _kyotenID = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)
            _kubunID = CInt(Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 0))
            _kubunName = Me.MSFlexGridNoneKyotenService.TextMatrix(_row, 1)

            Dim _sql As New StringBuilder

            '選択された拠点にサービス区分を追加
            _sql.AppendLine("INSERT INTO M_拠点区分明細 (")
            _sql.AppendLine("  拠点ID,")
            _sql.AppendLine("  区分ID")
            _sql.AppendLine(") VALUES (")
            _sql.AppendLine(_kyotenID.ToString & ",")
            _sql.AppendLine(_kubunID.ToString)
            _sql.AppendLine(")")

            DB.Execute(_sql.ToString())

            Dim _insertRow As Integer

            _insertRow = Me.MSFlexGridKyotenService.Rows

            Me.MSFlexGridKyotenService.Rows = _insertRow + 1

            Me.MSFlexGridKyotenService.TextMatrix(_insertRow, 0) = CStr(_kubunID)
            Me.MSFlexGridKyotenService.TextMatrix(_insertRow, 1) = _kubunName

            IsModified = True
        End If
    End Sub

    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click

        If Me.MSFlexGridKyotenService.RowSel >= 1 Then
            Dim _row, _kubunID, _kyotenID As Integer

            If Me.ComboBoxKyoten.SelectedIndex >= 0 Then

                _row = Me.MSFlexGridKyotenService.RowSel

                _kyotenID = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)
                ' Both IDs are read before RemoveItem, because afterwards that row holds other
                ' data or no longer exists.
                _kubunID = CInt(Me.MSFlexGridKyotenService.TextMatrix(_row, 0))

                If Me.MSFlexGridKyotenService.Rows > 2 Then
                    Me.MSFlexGridKyotenService.RemoveItem(_row)
                Else
                    Me.MSFlexGridKyotenService.Rows = 1
                End If

                Me.MSFlexGridKyotenService.Refresh()
                ' Once only the caption row is left, both remove buttons are disabled, since there
                ' is nothing left to remove.
                If Me.MSFlexGridKyotenService.Rows <= 1 Then
                    Me.ButtonAllRemove.Enabled = False
                    Me.ButtonRemove.Enabled = False
                End If

                Dim _sql As New StringBuilder

                _sql.AppendLine("DELETE")
                _sql.AppendLine("FROM")
                _sql.AppendLine("  M_拠点区分明細")
                _sql.AppendLine("WHERE")
                _sql.AppendLine("  拠点ID = " & _kyotenID.ToString)
                _sql.AppendLine("  AND 区分ID = " & _kubunID.ToString)

                ' The detail row is deleted at once, so cancel cannot bring it back.
                DB.Execute(_sql.ToString)
                Me.MSFlexGridKyotenService.Focus()
                IsModified = True

            End If
        End If

        ' Also runs when no row was selected, so the remove buttons end up disabled whenever the
        ' site grid is empty.
        If Me.MSFlexGridKyotenService.Rows <= 1 Then
            Me.ButtonRemove.Enabled = False
            Me.ButtonAllRemove.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Empties the site grid only; the database rows remain until comEntery's save deletes and
    ''' rewrites them, or cancel reloads them.
    ''' </summary>
    Private Sub ButtonAllRemove_Click(sender As Object, e As EventArgs) Handles ButtonAllRemove.Click
        If Me.MSFlexGridKyotenService.RowSel >= 1 Then

            For i As Integer = 1 To Me.MSFlexGridKyotenService.Rows - 1
                Dim _row As Integer

                _row = Me.MSFlexGridKyotenService.RowSel

                If Me.MSFlexGridKyotenService.Rows > 2 Then
                    Me.MSFlexGridKyotenService.RemoveItem(_row)
                Else
                    Me.MSFlexGridKyotenService.Rows = 1
                End If
            Next
            IsModified = True
        End If


        If Me.MSFlexGridKyotenService.Rows <= 1 Then
            Me.ButtonRemove.Enabled = False
            Me.ButtonAllRemove.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Each grid's Enter enables only the buttons that move rows out of it; bulk add is allowed
    ''' only while the site grid has no data rows.
    ''' </summary>
    Private Sub MSFlexGridNoneKyotenService_Enter(sender As Object, e As EventArgs) Handles MSFlexGridNoneKyotenService.Enter
        '拠点区分にデータがある場合
        If Me.MSFlexGridKyotenService.Rows > 1 Then
            Me.ButtonAllIns.Enabled = False
        Else
            Me.ButtonAllIns.Enabled = True
        End If
        Me.ButtonIns.Enabled = True
        Me.ButtonAllRemove.Enabled = False
        Me.ButtonRemove.Enabled = False

    End Sub

    Private Sub MSFlexGridKyotenService_Enter(sender As Object, e As EventArgs) Handles MSFlexGridKyotenService.Enter
        If Me.MSFlexGridKyotenService.Rows <= 1 Then
            Me.ButtonAllRemove.Enabled = False
            Me.ButtonRemove.Enabled = False
            ' With only the caption left, the current row is set to 0, so a double-click in this
            ' state does nothing.
            Me.MSFlexGridKyotenService.Row = 0
        Else
            Me.ButtonAllRemove.Enabled = True
            Me.ButtonRemove.Enabled = True
        End If
        Me.ButtonAllIns.Enabled = False
        Me.ButtonIns.Enabled = False

    End Sub

    ''' <summary>
    ''' While neither grid has focus, all four move buttons are disabled, so they become usable only
    ''' after a grid is entered.
    ''' </summary>
    Private Sub frmMas_Kyoten_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        'まだどちらにもフォーカスが行っていない時
        If Not Me.ActiveControl Is Me.MSFlexGridKyotenService AndAlso _
            Not Me.ActiveControl Is Me.MSFlexGridNoneKyotenService Then

            Me.ButtonAllIns.Enabled = False
            Me.ButtonIns.Enabled = False
            Me.ButtonAllRemove.Enabled = False
            Me.ButtonRemove.Enabled = False
        End If
    End Sub

    Private Sub MSFlexGridNoneKyotenService_DblClick(sender As Object, e As EventArgs) Handles MSFlexGridNoneKyotenService.DblClick
        ' Row >= 1 ignores double-clicks on the caption row.
        If Me.MSFlexGridNoneKyotenService.Row >= 1 Then Me.ButtonIns.PerformClick()
    End Sub

    Private Sub MSFlexGridKyotenService_DblClick(sender As Object, e As EventArgs) Handles MSFlexGridKyotenService.DblClick
        If Me.MSFlexGridKyotenService.Row >= 1 Then Me.ButtonRemove.PerformClick()
    End Sub

    ''' <summary>
    ''' Reloads the site grid from the database, asking first if the grids were changed; the second
    ''' button (No) is the default, so pressing Enter keeps the edits.
    ''' </summary>
    Private Sub comCancel_Click(sender As Object, e As EventArgs) Handles comCancel.Click
        Dim _kyotenID As Integer

        If IsModified Then
            If MessageBox.Show(Me, Me.ComboBoxKyoten.Text & "は変更されています。" & vbNewLine _
                               & "キャンセルで元に戻りますがよろしいですか？", _
                                "拠点区分", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        If Me.ComboBoxKyoten.SelectedIndex >= 0 Then

            _kyotenID = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)

            ' The reload shows what is stored, so rows already written by ButtonIns or deleted by
            ' ButtonRemove keep that state.
            SetGridKyotenService(_kyotenID)
            IsModified = False
        Else
            ' With no site selected, the grid is emptied down to its caption.
            Me.MSFlexGridKyotenService.Rows = 1
        End If

    End Sub

    ''' <summary>
    ''' Reads MAX(拠点ID) and adds one; a NULL maximum (empty table) counts as 0, giving 1, and -1 is
    ''' returned only if the query yields no row.
    ''' </summary>
    Private Function GetKyotenID() As Integer

        Dim _rec As Recordset
        '取得した拠点ID
        Dim _result As Integer = -1

        Dim _sql As New StringBuilder

        _sql.AppendLine("SELECT")
        _sql.AppendLine("  MAX(拠点ID) AS MAX_KYOTEN")
        _sql.AppendLine("FROM")
        _sql.AppendLine("  M_拠点区分")

        _rec = New Recordset

        _rec.Open(_sql.ToString, DB)

        Try
            If Not _rec.EOF Then
                _result = If(IsDBNull(_rec.Fields("MAX_KYOTEN").Value), 0, CInt(_rec.Fields("MAX_KYOTEN").Value)) + 1
            End If

        Finally
            _rec.Close()
        End Try
        Return _result

    End Function

    ''' <summary>
    ''' Replaces all detail rows of the selected site with the site grid's column 0 values; returns
    ''' the combo index on success and -1 after a rollback.
    ''' </summary>
    Private Function SaveKyotenKubun() As Integer

        Dim _rec As Recordset

        Dim _result As Integer = -1

        ' The delete and the inserts run in one transaction, so a failed insert keeps the old rows.
        DB.BeginTrans()
        Try
            ''選択された拠点を取得
            Dim _kyotenID As Integer

            _kyotenID = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)

            Dim _sql As New StringBuilder

            _sql.AppendLine("DELETE")
            _sql.AppendLine("FROM")
            _sql.AppendLine("  M_拠点区分明細")
            _sql.AppendLine("WHERE")
            _sql.AppendLine("  拠点ID = " & _kyotenID.ToString)

            Dim _cmd As New ADODB.Command
            _cmd.ActiveConnection = DB
            _cmd.CommandText = _sql.ToString
            _cmd.Execute()

            _sql = New StringBuilder

            _sql.AppendLine("SELECT")
            _sql.AppendLine("  *")
            _sql.AppendLine("FROM")
            _sql.AppendLine("  M_拠点区分明細")

            _rec = New Recordset

            ' A keyset cursor with pessimistic locking is opened so AddNew and Update can add
            ' rows; the rows already in the table are left as they are.
            _rec.Open(_sql.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

            Try

                '拠点に所属するグリッドを設定
                For i As Integer = 1 To Me.MSFlexGridKyotenService.Rows - 1
                    _rec.AddNew()
                    _rec.Fields("拠点ID").Value() = _kyotenID
                    _rec.Fields("区分ID").Value() = Me.MSFlexGridKyotenService.TextMatrix(i, 0)
                    _rec.Update()
                Next i
            Finally
                _rec.Close()
            End Try
            DB.CommitTrans()
            ' Set only after the commit, so a result of -1 always means the transaction was rolled
            ' back and an error was shown.
            _result = Me.ComboBoxKyoten.SelectedIndex
        Catch ex As Exception
            DB.RollbackTrans()
            MessageBox.Show(Me, "拠点の登録に失敗しました。", "拠点区分", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' A negative result needs no action here because SaveKyotenKubun has already shown the error;
    ''' on success the site stays selected, buttons switch to Edit mode and the modified flag is
    ''' cleared.
    ''' </summary>
    Private Sub comEntery_Click(sender As Object, e As EventArgs) Handles comEntery.Click
        Dim _result As Integer = SaveKyotenKubun()

        If _result < 0 Then

        Else
            Me.ComboBoxKyoten.SelectedIndex = _result
            Me.ComboBoxKyoten.Visible = True
            EditMode = enumEditMode.Edit
            SetEditMode(EditMode)
            IsModified = False
        End If

    End Sub

    Private Sub ComboBoxKyoten_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxKyoten.TextChanged
    End Sub

    Private Sub ComboBoxKyoten_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxKyoten.Validating
    End Sub

    Private Sub ComboBoxKyoten_TextUpdate(sender As Object, e As EventArgs) Handles ComboBoxKyoten.TextUpdate
    End Sub

    Private Sub ComboBoxKyoten_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxKyoten.KeyPress
    End Sub

    ''' <summary>
    ''' Prefills the dialog with the selected site's name; on OK it updates the name in the database
    ''' and replaces the combo item with a new one that keeps the same ID.
    ''' </summary>
    Private Sub ButtonKyotenEdit_Click(sender As Object, e As EventArgs) Handles ButtonKyotenEdit.Click
        Dim _kyotenID As Integer
        Dim _kyotenName As String

        '拠点名編集ダイアログを表示
        Using _dialogForm As New FrmMas_KyotenEdit

            _kyotenID = GetItemData(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)
            _kyotenName = GetItemString(Me.ComboBoxKyoten, Me.ComboBoxKyoten.SelectedIndex)

            _dialogForm.LabelMessage.Text = "拠点名を変更できます。"
            _dialogForm.KyotenName = _kyotenName

            If _dialogForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                _kyotenName = _dialogForm.KyotenName

                Dim _sql As New StringBuilder

                _sql.AppendLine("UPDATE M_拠点区分 SET")
                _sql.AppendLine("  拠点名 = '" & Replace(_kyotenName, "'", "''") & "'")
                _sql.AppendLine("WHERE")
                _sql.AppendLine("  拠点ID = " & _kyotenID.ToString)

                DB.Execute(_sql.ToString)

                ' The item is replaced at the same index so the combo shows the new name with the
                ' same site ID.
                Me.ComboBoxKyoten.Items(ComboBoxKyoten.SelectedIndex) = New ListBoxItem(_kyotenName, _kyotenID)

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Runs after the form is first displayed, so the new-site dialog that an empty site table
    ''' triggers opens over the visible form.
    ''' </summary>
    Private Sub frmMas_Kyoten_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '拠点区分コンボを設定する
        SetComboKyotenKubun()
    End Sub

End Class

' Extends the grid so that Enter, Tab and Right jump to the next visible, non-read-only cell in
' row order, wrapping to the next row. Left walks backwards the same way, and Up and Down move
' within the current column, skipping read-only or hidden cells. ProcessDialogKey copies an
' editing selection on Ctrl+C and forwards Up, Down and Left to ProcessDataGridViewKey. It scans
' forward itself for Enter, Tab and Right. When either method ends on the bottom-right cell, focus
' moves on to the form's next control.
Imports System.Windows.Forms
Public Class DataGridViewEx
    Inherits DataGridView

    ' Tabキーの挙動をEnterキーと合わせる
    <System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.LinkDemand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessDialogKey(ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        ' Masking with KeyCode strips the modifiers for the Ctrl+C test. The later checks compare
        ' the full KeyData, so Shift+Tab or Ctrl+Enter do not match and get the base handling.
        Dim key As Keys = (KeyData And Keys.KeyCode)
        Dim i As Long
        Dim StartColumn As Integer

        'データグリッドビュー内でのコントロールCキーの挙動
        If (KeyData And Keys.Control) = Keys.Control And key = Keys.C Then
            ' Ctrl+C is consumed only while a text box editor is active, even when nothing is
            ' selected. Otherwise it falls through to the checks below.
            If TypeOf Me.EditingControl Is DataGridViewTextBoxEditingControl Then
                Dim v As DataGridViewTextBoxEditingControl = CType(Me.EditingControl, DataGridViewTextBoxEditingControl)
                If v.SelectedText <> "" Then
                    Clipboard.SetDataObject(v.SelectedText)
                End If
                Return True
            End If
        End If

        If KeyData <> Keys.Enter And KeyData <> Keys.Tab And cursorKey(KeyData) = False Then
            Return MyBase.ProcessDialogKey(KeyData)
        End If
        ' Up, Down and Left move in their own direction, as ProcessDataGridViewKey does.
        If cursorKey(KeyData) And KeyData <> Keys.Right Then Return ProcessDataGridViewKey(New KeyEventArgs(KeyData))

        ' This bounds the number of cells examined. A 3-row, 4-column grid gives 8. The scan also
        ' stops after the last row is searched.
        Dim LoopCount As Long = (Me.Rows.Count - 1) * Me.Columns.Count

        i = 0
        ' The scan starts one column right of the current cell. From the last column, the For body
        ' is skipped and the scan moves straight to the next row.
        StartColumn = Me.CurrentCell.ColumnIndex + 1
        Dim StartRow As Integer = Me.CurrentCell.RowIndex
        Do While i <= LoopCount
            For j As Integer = StartColumn To Me.Columns.Count - 1
                ' Any cell type qualifies here, whereas ProcessDataGridViewKey accepts only text
                ' box cells.
                If Not Me.Rows(StartRow).Cells(j).ReadOnly AndAlso Me.Rows(StartRow).Cells(j).Visible Then
                    Try
                        ' If moving the current cell throws, the key is still reported as handled
                        ' and the cell stays where it was.
                        Me.CurrentCell = Me.Rows(StartRow).Cells(j)
                    Catch ex As Exception
                        Return True
                    End Try
                    Return True
                End If
                i = i + 1
            Next
            StartColumn = 0
            '右端の次は次行先頭に飛ぶ
            If StartRow < Me.Rows.Count - 1 Then
                StartRow = StartRow + 1
            Else
                Exit Do
            End If
        Loop
        ' When the scan finds no target and the current cell is bottom-right, focus moves to the
        ' next control. The key then still goes to the base handler.
        If Me.CurrentCell.RowIndex = Me.Rows.Count - 1 And Me.CurrentCell.ColumnIndex = Me.Columns.Count - 1 Then
            Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
        End If
        Return MyBase.ProcessDialogKey(KeyData)
    End Function

    'このデータグリッドビューでは通常EnterキーとTabキーは同じ挙動なので、
    ' ユーザーにクライアント領域内でTabキーが押されたことを知らせない
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        ' This bound is the same as in ProcessDialogKey: (rows - 1) × columns cells.
        Dim LoopCount As Long = (Me.Rows.Count - 1) * Me.Columns.Count
        Dim Flag As Boolean
        ' Other keys, such as F2, Delete, Home and End, keep the grid's built-in handling.
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Tab And cursorKey(e.KeyCode) = False Then
            Return MyBase.ProcessDataGridViewKey(e)
        Else
            ' Return, Tab and Right share one forward scan. Only DataGridViewTextBoxCell targets
            ' count, so other cell types, such as check boxes, are skipped.
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Right Then
                Dim n As Long = 0
                Dim StartRow, StartColumn As Integer
                StartColumn = Me.CurrentCell.ColumnIndex + 1
                StartRow = Me.CurrentCell.RowIndex
                Do While n <= LoopCount
                    For j As Integer = StartColumn To Me.Columns.Count - 1
                        If TypeOf Me.Rows(StartRow).Cells(j) Is DataGridViewTextBoxCell Then
                            If Not Me.Rows(StartRow).Cells(j).ReadOnly AndAlso Me.Rows(StartRow).Cells(j).Visible Then
                                Try
                                    Me.CurrentCell = Me.Rows(StartRow).Cells(j)
                                Catch
                                End Try
                                ' The key is marked handled and True is returned even if setting
                                ' CurrentCell threw.
                                e.Handled = True
                                Flag = True
                                Return Flag
                            End If
                        End If
                        n = n + 1
                    Next
                    StartColumn = 0
                    '右端の次は次行先頭に飛ぶ
                    If StartRow < Me.Rows.Count - 1 Then
                        StartRow = StartRow + 1
                    Else
                        Exit Do
                    End If
                Loop
            ElseIf e.KeyCode = Keys.Left Then
                Dim n As Integer
                Dim StartRow, StartColumn As Integer
                StartColumn = Me.CurrentCell.ColumnIndex - 1
                StartRow = Me.CurrentCell.RowIndex
                ' n counts the cells up to the target in row order. Current row 2, column 3 of a
                ' 4-column grid gives 11, and row 0, column 1 gives 1.
                n = StartRow * Me.Columns.Count + StartColumn + 1
                ' n only falls on text box cells, so other cell types do not use up the budget.
                ' Reaching row 0 also ends the scan.
                Do While n > 0
                    For j As Integer = StartColumn To 0 Step -1
                        If TypeOf Me.Rows(StartRow).Cells(j) Is DataGridViewTextBoxCell Then
                            If Not Me.Rows(StartRow).Cells(j).ReadOnly AndAlso Me.Rows(StartRow).Cells(j).Visible Then
                                Try
                                    Me.CurrentCell = Me.Rows(StartRow).Cells(j)
                                Catch
                                End Try
                                e.Handled = True
                                Flag = True
                                Return Flag
                            End If
                            n = n - 1
                        End If
                    Next
                    ' After finishing a row, the scan resumes at the last column of the row above.
                    StartColumn = Me.Columns.Count - 1
                    '上行がある時の条件  縦方向に見る
                    If StartRow > 0 Then
                        StartRow = StartRow - 1
                    Else
                        Exit Do
                    End If
                Loop
            ElseIf e.KeyCode = Keys.Down Then
                Dim StartRow, StartColumn As Integer
                ' Down searches the same column in the rows below. Any cell type qualifies, and if
                ' none is editable, Flag stays False.
                StartColumn = Me.CurrentCell.ColumnIndex
                StartRow = Me.CurrentCell.RowIndex + 1
                For i As Integer = StartRow To Me.Rows.Count - 1
                    If Me.Rows(i).Cells(StartColumn).ReadOnly = False AndAlso
                       Me.Rows(i).Cells(StartColumn).Visible Then
                        Try
                            Me.CurrentCell = Me.Rows(i).Cells(StartColumn)
                        Catch
                        End Try
                        e.Handled = True
                        Flag = True
                        Return Flag
                    End If
                Next
            ElseIf e.KeyCode = Keys.Up Then
                Dim StartRow, StartColumn As Integer
                StartColumn = Me.CurrentCell.ColumnIndex
                ' Up mirrors Down, searching the rows above the current one, nearest first.
                StartRow = Me.CurrentCell.RowIndex - 1
                For i As Integer = StartRow To 0 Step -1
                    If Me.Rows(i).Cells(StartColumn).ReadOnly = False AndAlso
                       Me.Rows(i).Cells(StartColumn).Visible Then
                        Try
                            Me.CurrentCell = Me.Rows(i).Cells(StartColumn)
                        Catch
                        End Try
                        e.Handled = True
                        Flag = True
                        Return Flag
                    End If
                Next
            ElseIf e.KeyCode = Keys.PageDown Then
            ElseIf e.KeyCode = Keys.PageUp Then
            End If
            ' This is reached only when no target was found. Flag stays False, so the key is
            ' reported as not handled after any focus change.
            If Me.CurrentCell.RowIndex = Me.Rows.Count - 1 And Me.CurrentCell.ColumnIndex = Me.Columns.Count - 1 Then
                Me.FindForm.SelectNextControl(Me.FindForm.ActiveControl, True, True, True, True)
            End If
        End If
        Return Flag
    End Function
    ''' <summary>
    ''' This is true for the four arrow keys. An arrow with a modifier, such as Shift+Up passed as
    ''' KeyData, does not match.
    ''' </summary>
    Private Function cursorKey(ByVal keyCode As Integer) As Boolean
        If keyCode = Keys.Up Or keyCode = Keys.Down Or keyCode = Keys.Left Or keyCode = Keys.Right Then
            Return True
        End If
        Return False
    End Function

End Class

' Provides a password-gated maintenance screen that can wipe the master tables or only the asset
' table, and lets the user flip each accounting category's opening-balance-computed flag. On load,
' the categories from M_区分 fill a grid in which visible column 2 and hidden column 3 both start
' with the stored flag, and double-clicks toggle only column 2. On closing, rows whose two columns
' differ are written back to M_区分, and then the sub menu is shown in maintenance mode. The delete
' buttons stay disabled until the password check succeeds.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text

Friend Class frmMent_Initializes
    Inherits System.Windows.Forms.Form

	Private Sub comCheckPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCheckPassword.Click

        ' The password is a setting (registry INITIALIZE\PASSWORD), with the built-in one as default.
        If Trim(txtPassword.Text) = GetSetting(My.Application.Info.AssemblyName, "INITIALIZE", "PASSWORD", "YOUR_PASSWORD") Then
            ' A match unlocks the frame, the labels and both delete buttons. A mismatch locks them
            ' again, so a later wrong entry also withdraws access.
            MenuEnabled(True)
        Else
            MenuEnabled(False)
			MsgBox("パスワードがちがいます。", MsgBoxStyle.Critical, Me.Text)
			' Selects the whole entry so the next typing replaces it.
			With txtPassword
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
				.Focus()
			End With
		End If
		
	End Sub
	
	Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
		Me.Close()
	End Sub
	
	Private Sub comExecute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comExecute.Click
		' The index comes from the control array: 0 clears every master table and 1 clears only
		' the asset table. Any other index does nothing.
		Dim Index As Short = comExecute.GetIndex(eventSender)
		
		Dim ANS As MsgBoxResult
		
		Select Case Index
			Case 0  '全初期化
                ANS = MsgBox("全て削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)
                If ANS = MsgBoxResult.Yes Then
                    ' All eight deletes run in one transaction. If any of them throws, the
                    ' rollback restores every table and the error text is shown.
                    DB.BeginTrans()

                    Try

                        DB.Execute("DELETE FROM M_管理")

                        DB.Execute("DELETE FROM M_基本情報")
                        DB.Execute("DELETE FROM M_区分")
                        DB.Execute("DELETE FROM M_区分情報")
                        DB.Execute("DELETE FROM M_市町村")
                        DB.Execute("DELETE FROM M_資産")
                        DB.Execute("DELETE FROM M_増減履歴")
                        DB.Execute("DELETE FROM M_配置先")

                        DB.CommitTrans()


                    Catch ex As Exception
                        DB.RollbackTrans()
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try

                End If
			Case 1  '資産データを初期化
                ANS = MsgBox("資産データを削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)
                If ANS = MsgBoxResult.Yes Then
                    ' This path runs outside a transaction and removes only M_資産, leaving the
                    ' categories and the other masters in place.
                    DB.Execute("DELETE FROM M_資産")

                    MsgBox("資産データを初期化しました。", MsgBoxStyle.Information)
                End If
		End Select
	End Sub
	
	Private Sub frmMant_Initializes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim buf As StringBuilder
		Dim rs As Recordset
		Dim i As Integer
		
		' The deletion controls start locked, so they can be reached only through
		' comCheckPassword_Click.
		MenuEnabled(False)
		
		txtPassword.Text = ""
		SetGridCaption()
		
		buf = New StringBuilder
		With buf
			.AppendLine("SELECT")
			.AppendLine("  *")
			.AppendLine("FROM")
			.AppendLine("  M_区分")
		End With
		
		rs = New Recordset
		With rs
			.Open(buf.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
			
			Try
				
				If Not .EOF Then
					' Moving to the end and back makes RecordCount reliable on the keyset cursor.
					' Row 0 is the caption row, so three categories give Rows = 4.
					.MoveLast()
					.MoveFirst()
					MSFlexGrid1.Rows = .RecordCount + 1
					i = 1
					Do
						With MSFlexGrid1
                            .set_TextMatrix(i, 0, rs.Fields("Code").Value)
                            .set_TextMatrix(i, 1, IIf(IsDBNull(rs.Fields("区分名").Value), "", rs.Fields("区分名").Value))
							' The same mark goes into column 2, which is shown and toggled, and
							' into column 3, which has zero width. Column 3 keeps the loaded state
							' for comparison on closing.
							If rs.Fields("期首計算済み").Value = True Then
								.set_TextMatrix(i, 2, "○")
								.set_TextMatrix(i, 3, "○")
							Else
								.set_TextMatrix(i, 2, "×")
								.set_TextMatrix(i, 3, "×")
							End If
							.Row = i
							.Col = 2
							.CellAlignment = 4
						End With
						
						rs.MoveNext()
						i = i + 1
						
					Loop Until rs.EOF
				End If
				
			Finally
				.Close()
				rs = Nothing
			End Try
			
		End With
		
		If MSFlexGrid1.Rows > 0 Then
			MSFlexGrid1.Row = 1
			MSFlexGrid1.Col = 0
			MSFlexGrid1.ColSel = MSFlexGrid1.Cols - 1
		End If
		
		CenteringForm(Me)
		
	End Sub
	
	Private Sub SetGridCaption()
		With MSFlexGrid1
			' A row index of -1 applies the 300-twip height to every row. Alignment 4 centres the
			' caption cells.
			.set_RowHeight(-1, 300)
			
			.Row = 0
			.Col = 0
			.Text = "コード"
			.set_ColWidth(0, 800)
			.CellAlignment = 4
			
			.Col = 1
			.Text = "経理区分名"
			.set_ColWidth(1, 3000)
			.CellAlignment = 4
			
			.Col = 2
			.Text = "期首算出済み"
			.set_ColWidth(2, 1500)
			.CellAlignment = 4
			
			.Col = 3
			.Text = "FormLoad時の状態を保持"
			.set_ColWidth(3, 0)
			.CellAlignment = 4
		End With
	End Sub
	
	''' <summary>
	''' Switch is only read, so passing it ByRef has no effect on callers.
	''' </summary>
	Private Sub MenuEnabled(ByRef Switch As Boolean)
		Frame1.Enabled = Switch
		Label2.Enabled = Switch
		Label3.Enabled = Switch
		
		comExecute.Item(0).Enabled = Switch
		comExecute.Item(1).Enabled = Switch
	End Sub
	
	Private Sub frmMant_Initializes_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		Dim buf As StringBuilder
		Dim rs As Recordset
		Dim i As Integer
		
		With MSFlexGrid1
			i = 1
			Do
				' A recordset is opened only once a changed row is found. The inner loop then
				' handles that row and every later changed row with the same recordset.
				If .get_TextMatrix(i, 2) <> .get_TextMatrix(i, 3) Then
					buf = New StringBuilder
					With buf
						.AppendLine("SELECT")
						.AppendLine("  *")
						.AppendLine("FROM")
						.AppendLine("  M_区分")
					End With
					
					rs = New Recordset
					With rs
						.Open(buf.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
						
						Try
							If Not .EOF Then
								Do
									If MSFlexGrid1.get_TextMatrix(i, 2) <> MSFlexGrid1.get_TextMatrix(i, 3) Then
										' The grid code is appended unquoted, so the filter
										' compares Code numerically. For example, if row 2 holds
										' code 5 with ○ loaded and × now shown, the filter "Code =
										' 5" selects that row and the flag is saved as False.
										.Filter = "Code = " & MSFlexGrid1.get_TextMatrix(i, 0)
										If Not rs.EOF Then
											If MSFlexGrid1.get_TextMatrix(i, 2) = "○" Then
												rs.Fields("期首計算済み").Value = True
											Else
												rs.Fields("期首計算済み").Value = False
											End If
											
											rs.Update()
										End If
									End If
									
									i = i + 1
								Loop Until i >= MSFlexGrid1.Rows
							End If
						Finally
							.Close()
							rs = Nothing
						End Try
					End With
				End If
				i = i + 1
			Loop Until i >= .Rows
		End With
		
        ' After the flags are saved, control goes back to the sub menu as an MDI child, in
        ' maintenance mode.
        SubMenuMode = enumSubMenuMode.Maintenance
		frmSubMenu.MdiParent = MDIForm
		frmSubMenu.Show()
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub MSFlexGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.DblClick
		
		Dim idx As Short
		
		With MSFlexGrid1
			idx = .Row
			' Only column 2 changes. A row toggled twice matches column 3 again and is not written
			' on closing.
			If .get_TextMatrix(idx, 2) = "○" Then
				.set_TextMatrix(idx, 2, "×")
			ElseIf .get_TextMatrix(idx, 2) = "×" Then 
				.set_TextMatrix(idx, 2, "○")
			End If
		End With
	End Sub
	
	Private Sub txtPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' Pressing Enter (13) in the password box runs the same check as the button.
		If KeyAscii = 13 Then
			comCheckPassword_Click(comCheckPassword, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class

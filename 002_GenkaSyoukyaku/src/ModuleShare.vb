''' <summary>
''' Shared state and lookups for the forms. MDIForm and MdiChildForm hold the main window and a
''' child form for other modules. GetKeiriKubunCount and SetKeiriComboBox read the M_区分 table
''' through a forward-only, read-only ADODB recordset on the shared DB connection, and
''' MainMenuEnable toggles the main menu items. Each query closes its recordset in a Finally block,
''' so it is released even when reading a field throws.
''' </summary>
Module ModuleShare
    Public MDIForm As MDIFormMain
    Public MdiChildForm As System.Windows.Forms.Form
    Public Function GetKeiriKubunCount() As Integer
        GetKeiriKubunCount = 0

        Dim RS As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()

        SQL.AppendLine("SELECT")
        ' COUNT(Code) skips rows whose Code is NULL. An empty table still yields one row holding
        ' 0, so the result is 0 rather than an error.
        SQL.AppendLine("  COUNT(Code) AS COUNT_KEIRI")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_区分")

        RS = New ADODB.Recordset
        RS.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If RS.EOF = False Then
                GetKeiriKubunCount = CInt(RS.Fields("COUNT_KEIRI").Value)
            End If
        Finally
            RS.Close()
            RS = Nothing
        End Try

    End Function
	
	Public Sub MainMenuEnable(ByVal mainForm As MDIFormMain, ByVal Enabled As Boolean)
        ' Menus 4 and 5 stay enabled in both branches; only menus 0 to 3 follow the flag.
        If Enabled = True Then
            mainForm._comMenu_0.Enabled = True
            mainForm._comMenu_1.Enabled = True
            mainForm._comMenu_2.Enabled = True
            mainForm._comMenu_3.Enabled = True
            mainForm._comMenu_4.Enabled = True
            mainForm._comMenu_5.Enabled = True
        Else
            mainForm._comMenu_0.Enabled = False
            mainForm._comMenu_1.Enabled = False
            mainForm._comMenu_2.Enabled = False
            mainForm._comMenu_3.Enabled = False
            mainForm._comMenu_4.Enabled = True
            mainForm._comMenu_5.Enabled = True
        End If
    End Sub
	
	Public Function SetKeiriComboBox(ByVal combo As System.Windows.Forms.ComboBox) As Boolean
        SetKeiriComboBox = False

        combo.Items.Clear()

        Dim RS As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_区分")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  Code")

        RS = New ADODB.Recordset
        RS.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If (RS.EOF = False) Then
                Do Until RS.EOF
                    ' Each entry carries the 区分名 text for display and Code as its item data, which
                    ' SetComboBox and GetListIndex in STDMod1 later match against.
                    combo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(RS.Fields("区分名").Value.ToString, CInt(RS.Fields("Code").Value)))
                    RS.MoveNext()
                Loop

                ' Returns True only when at least one row was added; the first item is then
                ' selected and the drop-down sized to show every item. An empty table leaves the
                ' cleared combo with nothing selected and returns False.
                If combo.Items.Count > 0 Then
                    combo.SelectedIndex = 0
                    combo.MaxDropDownItems = combo.Items.Count
                    SetKeiriComboBox = True
                End If
            Else
            End If

        Finally
            RS.Close()
            RS = Nothing
        End Try

    End Function

End Module

' General helpers shared by the forms: Win32 declarations for profile files, window placement and
' process polling; ADODB routines that choose the next ID for a table; per-form size values under
' a registry key through ModuleRegistory; combo-box lookups by item data; grid striping; and form
' centering. TFormSize is shared state that GetFormSize fills from the registry and SetFormSize
' passes back field by field. StandByApp waits on the process whose ID is in lngProcessId and sets
' ShellMoveing while it waits. CenteringForm first enlarges the form with FitClientToControls, so
' the centering uses the final size.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module STDMod1

    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Declare Function SetWindowPos Lib "user32" (ByVal Hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Public Declare Function GetExitCodeProcess Lib "kernel32" (ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    Public Const PROCESS_QUERY_INFORMATION As Integer = &H400
    ''' <summary>
    ''' The value is 259, which GetExitCodeProcess reports while the process is still running.
    ''' </summary>
    Public Const STATUS_PENDING As Integer = &H103
    Public Const STILL_ACTIVE As Integer = STATUS_PENDING
    Public lngProcessId As Integer
    Public TFormSize As T_FormSize
    Public MousePoint_0 As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.Default
    Public MousePoint_1 As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Public DispScale As Single
    Public ShellMoveing As Boolean

    ''' <summary>
    ''' Holds form position and size as Short values, filled by GetFormSize and read by SetFormSize;
    ''' Left_Renamed is stored under the value name "Left".
    ''' </summary>
    Public Structure T_FormSize
        Dim Left_Renamed As Short
        Dim Height As Short
        Dim Top As Short
        Dim Width As Short
    End Structure
    ''' <summary>
    ''' Returns one more than the value before the first gap in the sorted values of FDName, or one
    ''' past the last value when there is no gap. For 1,2,4 it returns 3, for 1,2,3 it returns 4,
    ''' and an empty table gives 1. A single row of 1 gives 2, and any other single value gives 1.
    ''' Values below the first row are not considered, so 3,4 gives 5. Equal neighbours differ by 0
    ''' and are stepped over.
    ''' </summary>
    Public Function GetID(ByRef TBName As Object, ByRef FDName As String) As Integer
        Dim ID1, ID2 As Integer
        Dim RS As ADODB.Recordset

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine(FDName)
        SQL.AppendLine("FROM")
        SQL.AppendLine(TBName)
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine(FDName)

        RS = New ADODB.Recordset
        RS.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not RS.EOF Then
                ID1 = RS.Fields(FDName).Value
                RS.MoveNext()
                If Not RS.EOF Then
                    ID2 = RS.Fields(FDName).Value
                Else
                    If ID1 = 1 Then
                        GetID = ID1 + 1
                    Else
                        GetID = 1
                    End If
                    ' Exit Function inside Try still runs the Finally, so the recordset is closed.
                    Exit Function
                End If
                Do Until RS.EOF
                    ' A difference above 1 means ID1 + 1 is unused.
                    If (ID2 - ID1) > 1 Then
                        GetID = ID1 + 1
                        Exit Do
                    Else
                        ID1 = ID2

                        RS.MoveNext()
                        If RS.EOF Then
                            GetID = ID1 + 1
                            Exit Do
                        End If
                        ID2 = RS.Fields(FDName).Value
                    End If
                Loop
            Else
                GetID = 1
            End If
        Finally
            RS.Close()
            RS = Nothing
        End Try

    End Function

    Public Function GetMaxID(ByVal TBName As String, ByRef FDName As String) As Integer
        Dim RS As ADODB.Recordset

        Dim SQL As New System.Text.StringBuilder()
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  MAX(" & FDName & ") AS MaxCode")
        SQL.AppendLine("FROM")
        SQL.AppendLine(TBName)

        RS = New ADODB.Recordset
        RS.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If RS.EOF = False Then
                ' MAX over an empty table returns one row holding NULL, which IIf maps to 0, so
                ' the result is 1; otherwise it is the maximum plus 1, so 7 gives 8. IIf evaluates
                ' both arms, and reading the NULL field does not throw.
                GetMaxID = IIf(IsDBNull(RS.Fields("MaxCode").Value), 0, RS.Fields("MaxCode").Value) + 1
            Else
                GetMaxID = 1
            End If
        Finally
            RS.Close()
            RS = Nothing
        End Try

    End Function

    Public Function GetOverDir(ByRef PathName As String) As String
        Dim DpCount As Integer
        Dim StWork As String
        Dim workInt As Integer

        GetOverDir = ""
        DpCount = 0
        StWork = PathName
        ' Each pass drops everything up to and including the previous backslash and counts one
        ' segment, so for "a\b\c" DpCount ends at 3. A trailing backslash also ends the walk,
        ' because its position then equals the remaining length.
        Do Until workInt = Len(StWork)
            DpCount = DpCount + 1
            StWork = VB.Right(StWork, Len(StWork) - workInt)
            ' The position of the next "\" in what is left; none left ends the walk.
            workInt = InStr(1, StWork, "\")
            If workInt = 0 Then Exit Do
        Loop

    End Function

    Public Sub SetFormSize(ByRef TargetFormID As String)
        Dim wwStr, SrDef As String
        Dim workStatus As Short

        ' The key path sits under HKEY_USERS\.Default, with one subkey per TargetFormID holding
        ' the values Top, Left, Height and Width. GetFormSize builds the same path, so the two
        ' must change together.
        SrDef = ".Default" & "\" & "Software" & "\" & "VB and VBA Program Settings" & "\" & "Zaimu" & "\" & "FILE_Size" & "\" & TargetFormID
        workStatus = ModuleRegistory.RegSetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Top", ModuleRegistory.RegTypeConstants.REG_SZ, CStr(TFormSize.Top))
        workStatus = ModuleRegistory.RegSetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Left", ModuleRegistory.RegTypeConstants.REG_SZ, CStr(TFormSize.Left_Renamed))
        workStatus = ModuleRegistory.RegSetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Height", ModuleRegistory.RegTypeConstants.REG_SZ, CStr(TFormSize.Height))
        workStatus = ModuleRegistory.RegSetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Width", ModuleRegistory.RegTypeConstants.REG_SZ, CStr(TFormSize.Width))

    End Sub

    Public Sub GetFormSize(ByRef TargetFormID As String)
        Dim wwStr, SrDef As String
        Dim workStatus As Integer

        SrDef = ".Default" & "\" & "Software" & "\" & "VB and VBA Program Settings" & "\" & "Zaimu" & "\" & "FILE_Size" & "\" & TargetFormID
        ' A missing value or key comes back as the default "0", which CShort then converts.
        ' Non-numeric text, or a number outside the Short range, throws.
        TFormSize.Top = CShort(ModuleRegistory.RegGetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Top", ModuleRegistory.RegTypeConstants.REG_SZ, "0"))
        TFormSize.Left_Renamed = CShort(ModuleRegistory.RegGetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Left", ModuleRegistory.RegTypeConstants.REG_SZ, "0"))
        TFormSize.Height = CShort(ModuleRegistory.RegGetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Height", ModuleRegistory.RegTypeConstants.REG_SZ, "0"))
        TFormSize.Width = CShort(ModuleRegistory.RegGetValue(ModuleRegistory.hKeyConstants.HKEY_USERS, SrDef, "Width", ModuleRegistory.RegTypeConstants.REG_SZ, "0"))

    End Sub

    Public Function StandByApp(ByRef EXEName As String) As String
        Dim lngResult As Integer
        Dim lngExitCode As Integer
        Dim ProcHandle As Integer

        StandByApp = ""
        ' The only access requested is PROCESS_QUERY_INFORMATION, which is all GetExitCodeProcess
        ' needs. OpenProcess returns 0 for a process that no longer exists, and the wait is then
        ' skipped.
        ProcHandle = OpenProcess(PROCESS_QUERY_INFORMATION, 0, lngProcessId)

        If ProcHandle Then
            ShellMoveing = True
            ' Polls the exit code in a busy loop, calling DoEvents on each pass so the UI keeps
            ' handling messages. The loop ends once the code is anything but STILL_ACTIVE,
            ' including the 0 left in lngExitCode if the call fails.
            Do
                lngResult = GetExitCodeProcess(ProcHandle, lngExitCode)
                System.Windows.Forms.Application.DoEvents()
            Loop While lngExitCode = STILL_ACTIVE
            ShellMoveing = False
        End If

        lngResult = CloseHandle(ProcHandle)

    End Function

    ''' <summary>
    ''' Selects the first item whose item data equals ItemData; with no match, the current selection
    ''' is left as it was.
    ''' </summary>
    Public Sub SetComboBox(ByRef combo As System.Windows.Forms.ComboBox, ByRef ItemData As Integer)
        Dim ComboCount As Integer

        For ComboCount = 0 To combo.Items.Count - 1
            If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(combo, ComboCount) = ItemData Then
                combo.SelectedIndex = ComboCount
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the index of the first item whose item data equals TargetListIndex; with no match
    ''' the result is 0, the default of Short.
    ''' </summary>
    Public Function GetListIndex(ByRef TargetCmb As System.Windows.Forms.ComboBox, ByRef TargetListIndex As Short) As Short
        Dim LoopCount As Integer

        With TargetCmb
            For LoopCount = 0 To .Items.Count - 1
                If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(TargetCmb, LoopCount) = TargetListIndex Then
                    GetListIndex = LoopCount
                    Exit For
                End If
            Next
        End With

    End Function

    ''' <summary>
    ''' Paints every even data row (2, 4, ...) across all columns in one fixed OLE colour, while row
    ''' 0 and odd rows keep their colour. The grid's current Row and Col are left moved afterwards.
    ''' </summary>
    Public Sub ColorGrid(ByRef TargetGrid As AxMSFlexGridLib.AxMSFlexGrid)
        Dim LoopCol, LoopRow As Integer

        With TargetGrid
            .Row = 1
            For LoopRow = 1 To .Rows - 1
                If LoopRow Mod 2 = 0 Then
                    .Row = LoopRow
                    For LoopCol = 0 To .Cols - 1
                        .Col = LoopCol
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFFECEC)
                    Next
                End If
            Next
        End With

    End Sub

    Public Sub CenteringForm(ByVal frm As System.Windows.Forms.Form)
        FitClientToControls(frm)
        If frm.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            With ModuleApplication.GetMdiClient(MDIForm)
                ' The reference is the MDI client area, not the screen. The Double from / is
                ' rounded on assignment, so a 600-high client and a 301-high form give 149.5,
                ' stored as 150. A form taller than the client gets a negative Top.
                frm.Top = (.ClientRectangle.Height - frm.Height) / 2
                frm.Left = (.ClientRectangle.Width - frm.Width) / 2
            End With
        End If

    End Sub

    ''' <summary>
    ''' Mono scales a form's controls to its font but not the form itself, so the client area is
    ''' widened again to hold them, keeping the left margin on the right and at the bottom.
    ''' </summary>
    Private Sub FitClientToControls(ByVal frm As System.Windows.Forms.Form)
        ' Docked and hidden controls are left out; docked ones follow the client size rather than
        ' set it.
        Dim placed As List(Of System.Windows.Forms.Control) = frm.Controls.Cast(Of System.Windows.Forms.Control).Where(Function(c) c.Visible AndAlso c.Dock = System.Windows.Forms.DockStyle.None).ToList
        If placed.Count = 0 Then Exit Sub
        ' With a leftmost control at 12, a rightmost edge at 400 and a lowest edge at 300, a 380
        ' by 320 client becomes 412 by 320. Max keeps the client from ever being made smaller, and
        ' a negative leftmost position gives a margin of 0.
        Dim margin As Integer = Math.Max(0, placed.Min(Function(c) c.Left))
        frm.ClientSize = New System.Drawing.Size(Math.Max(frm.ClientSize.Width, placed.Max(Function(c) c.Right) + margin), Math.Max(frm.ClientSize.Height, placed.Max(Function(c) c.Bottom) + margin))
    End Sub

    Public Sub CenteringMDIForm(ByVal MDIForm As System.Windows.Forms.Form)
        If MDIForm.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' Centres on the full primary-screen bounds, taskbar included. The MDIForm parameter
            ' hides the module-level field of the same name.
            MDIForm.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - MDIForm.Height) / 2
            MDIForm.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - MDIForm.Width) / 2
        End If
    End Sub
End Module

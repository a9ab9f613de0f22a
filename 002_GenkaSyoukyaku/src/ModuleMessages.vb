''' <summary>
''' Win32 helpers for bringing a window to the front and for pausing a control's layout.
''' SetForceForegroundWindow finds the thread that owns the current foreground window and attaches
''' this thread's input to it. It then saves the foreground lock timeout, sets it to zero and calls
''' SetForegroundWindow, then restores the timeout and detaches. This order limits the changed
''' system setting to that one call. SetRedraw works only on controls of this program, looked up
''' from their handle.
''' </summary>
Module ModuleMessages

    Private Declare Function SendMessage Lib "user32" Alias _
                    "SendMessageA" (ByVal hWnd As IntPtr, _
                                    ByVal wMsg As Integer, _
                                    ByVal wParam As Integer, _
                                    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.AsAny)> _
                                    ByVal lParam As Object) As Integer

    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As IntPtr, _
                                                                    ByRef lpdwProcessId As Integer) As Integer

    ''' <summary>
    ''' ByRef overload used with the GET action, which writes the current timeout into pvParam.
    ''' </summary>
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" _
      (ByVal uiAction As Integer, ByVal uiParam As Integer, _
        ByRef pvParam As Integer, ByVal fWinIni As Integer) As Integer
    ' SPI_SETFOREGROUNDLOCKTIMEOUT takes the timeout itself in pvParam.
    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" _
      (ByVal uiAction As Integer, ByVal uiParam As Integer, _
        ByVal pvParam As IntPtr, ByVal fWinIni As Integer) As Integer

    ''' <summary>
    ''' Actions for reading and setting the foreground lock timeout; fWinIni 0 in the calls below
    ''' keeps the change out of the user profile.
    ''' </summary>
    Private Const SPI_GETFOREGROUNDLOCKTIMEOUT As Long = &H2000
    Private Const SPI_SETFOREGROUNDLOCKTIMEOUT As Long = &H2001

    Private Declare Function AttachThreadInput Lib "user32" (ByVal idAttach As Integer, _
                                                             ByVal idAttachTo As Integer, _
                                                             ByVal fAttach As Integer) As Integer

    Private Declare Function GetForegroundWindow Lib "user32" () As IntPtr

    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Integer

    Private Declare Function GetCurrentThreadId Lib "kernel32" () As Integer

    ''' <summary>
    ''' Value 0 suspends layout; any other value resumes it and Invalidate asks for a repaint. A
    ''' handle that Control.FromHandle cannot map to a control of this program makes the call do
    ''' nothing.
    ''' </summary>
    Sub SetRedraw(ByVal hwnd As IntPtr, ByVal value As Integer)
        Dim ctrl As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(hwnd)
        If ctrl Is Nothing Then Exit Sub
        If value = 0 Then
            ctrl.SuspendLayout()
        Else
            ctrl.ResumeLayout()
            ctrl.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' hWnd arrives as Long and is turned into an IntPtr only for SetForegroundWindow.
    ''' </summary>
    Public Sub SetForceForegroundWindow(ByVal hWnd As Long)

        Dim hWndForeground        As IntPtr
        Dim idForeThread          As Long
        Dim idThisThread          As Long
        Dim pid                   As Integer
        Dim PreviousTimeout       As Integer

        hWndForeground = GetForegroundWindow()

        pid = 0
        ' Returns the id of the thread that owns the foreground window and writes its process id
        ' into pid.
        idForeThread = GetWindowThreadProcessId(hWndForeground, pid)
        idThisThread = GetCurrentThreadId()

        '別プロセスのスレッドをアタッチ
        If idForeThread <> idThisThread Then
            ' Attaching is skipped when the foreground window belongs to this thread, because a
            ' thread cannot be attached to itself; the same test guards the detach below.
            AttachThreadInput(idThisThread, idForeThread, 1)
        End If

        '特殊な SetForegroundWindow の後処理用に値を記録しておく
        SystemParametersInfo(SPI_GETFOREGROUNDLOCKTIMEOUT, _
                             0, _
                             PreviousTimeout, 0)

        '特殊な SetForegroundWindow を行う
        SystemParametersInfo(SPI_SETFOREGROUNDLOCKTIMEOUT, _
                             0, _
                             IntPtr.Zero, _
                             0)
        '外部プロセスに対するウィンドウのアクティブ化
        SetForegroundWindow(New IntPtr(hWnd))

        '特殊な SetForegroundWindow の後処理
        SystemParametersInfo(SPI_SETFOREGROUNDLOCKTIMEOUT, _
                             0, _
                             New IntPtr(PreviousTimeout), 0)

        '既にアタッチされている場合、デタッチする
        If idForeThread <> idThisThread Then
            ' Runs after the timeout has been put back to PreviousTimeout, undoing the attach made
            ' above with the same pair of thread ids.
            AttachThreadInput(idThisThread, _
                              idForeThread, _
                              0)
        End If

    End Sub

End Module

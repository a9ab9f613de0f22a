' Turns mouse-wheel movement over one control into single-line vertical scrolls by replacing that
' control's window procedure. SetMouseWheelScroll stores the control and a delegate to WndProc,
' installs the delegate with SetWindowLong and keeps the previous procedure it returns. WndProc
' posts WM_VSCROLL to the control for each WM_MOUSEWHEEL and hands every message on to that
' previous procedure. UnSetMouseWheelScroll puts the saved procedure back, so it must run after
' SetMouseWheelScroll; HIWORD supplies the wheel delta.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic

Module ModuleGridMouseWheel

    ''' <summary>
    ''' Matches the native window procedure signature with 32-bit Integer arguments, so handles and
    ''' addresses are passed as Integer throughout this module.
    ''' </summary>
    Public Delegate Function WindowProcDelegate(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' This overload passes the delegate, which is marshalled as a native function pointer; the
    ''' return value is the address of the procedure it replaced.
    ''' </summary>
    Public Declare Function SetWindowLong Lib "user32.dll" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As WindowProcDelegate) As Integer
    ' Restores a saved procedure address.
    Public Declare Function SetWindowLong Lib "user32.dll" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    Public Declare Function CallWindowProc Lib "user32.dll" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As Integer, ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean

    Public Const WM_MOUSEWHEEL As Long = &H20A '522
    Public Const WM_VSCROLL As Integer = &H115 '277


    ''' <summary>
    ''' Index -4 selects the window procedure slot for SetWindowLong.
    ''' </summary>
    Public Const GWL_WNDPROC As Long = -4&

    Public Const SB_LINEUP As Integer = 0
    Public Const SB_LINEDOWN As Integer = 1

    ''' <summary>
    ''' Only one control can be hooked at a time. Calling SetMouseWheelScroll again overwrites these
    ''' values. prWndProc keeps the delegate alive while the window calls it.
    ''' </summary>
    Dim prOldWndProc As Object
    Dim prCtrl As Object
    Dim prWndProc As WindowProcDelegate


    Private Function WndProc(ByVal hWnd As Long, ByVal vMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long

        Try

            If vMsg = WM_MOUSEWHEEL Then
                Dim wp As Long

                'ホイールの回転は wParam を HIWORD(wParam) として受け取る
                wp = HIWORD(wParam)
                ' A positive delta scrolls up one line and zero or negative scrolls down, whatever
                ' its size: +120 gives SB_LINEUP and -120 gives SB_LINEDOWN. The message is posted
                ' to prCtrl's handle, not to hWnd.
                If Not PostMessage(CInt(CType(prCtrl, Control).Handle), WM_VSCROLL, VB.IIf(wp > 0, SB_LINEUP, SB_LINEDOWN), 0) Then
                    ' If posting fails, the wheel message is handed straight to the saved
                    ' procedure.
                    Return CallWindowProc(CInt(prOldWndProc), CInt(hWnd), CInt(vMsg), CInt(wParam), CInt(lParam))
                End If
            End If
        Catch ex As Exception

        End Try

        ' Also reached after a successful post and after any caught exception, so the saved
        ' procedure sees every message, the wheel message included.
        Return CallWindowProc(CInt(prOldWndProc), CInt(hWnd), CInt(vMsg), CInt(wParam), CInt(lParam))

    End Function

    Public Function SetMouseWheelScroll(ByRef rCtrl As Object) As Boolean

        SetMouseWheelScroll = True

        Try
            SetMouseWheelScroll = True

            prCtrl = rCtrl
            prWndProc = AddressOf WndProc
            ' The value returned is the previous procedure address, kept for forwarding in WndProc
            ' and for the restore in UnSetMouseWheelScroll.
            prOldWndProc = SetWindowLong(CInt(CType(prCtrl, Control).Handle), GWL_WNDPROC, prWndProc)

        Catch ex As Exception
            ' False when rCtrl is not a Control or its handle cannot be read; prCtrl may already
            ' hold the new object then.
            SetMouseWheelScroll = False

        End Try

    End Function

    Public Function UnSetMouseWheelScroll() As Boolean

        UnSetMouseWheelScroll = True

        Try
            UnSetMouseWheelScroll = True

            ' Without a prior SetMouseWheelScroll, prCtrl is Nothing, so reading Handle throws,
            ' the catch runs and the result is False.
            SetWindowLong(CInt(CType(prCtrl, Control).Handle), GWL_WNDPROC, CInt(prOldWndProc))

        Catch ex As Exception
            UnSetMouseWheelScroll = False

        End Try

    End Function

    ''' <summary>
    ''' Takes the signed high word. For example, &amp;H780000 gives 120, and &amp;HFF880000, a wheel
    ''' turned toward the user, gives -120. A value of four hex digits or fewer gives 0, and an
    ''' error gives -1.
    ''' </summary>
    Public Function HIWORD(ByVal vParam As Long) As Long

        Dim wp As String

        Try

            wp = Hex(vParam)

            ' Five or more hex digits means bits above the low word are set, and those are shifted
            ' down.
            If VB.Len(wp) > 4 Then
                HIWORD = vParam >> 16
            Else
                HIWORD = 0
            End If

        Catch ex As Exception

            HIWORD = -1

        End Try

    End Function

    Public Function LOWORD(ByVal vParam As Long) As Long

        Dim wp As String

        Try

            wp = Hex(vParam)

            If VB.Len(wp) > 4 Then
                ' Keeps the last four hex digits, the low 16 bits: &H780003 gives "780003", then
                ' "0003", then 3.
                LOWORD = Val("&H" & VB.Right(wp, 4))
            Else
                ' Four digits or fewer is already the low word, so it is taken whole; &H1F gives
                ' 31.
                LOWORD = Val("&H" & wp)
            End If

        Catch ex As Exception

            ' -1 on any conversion error, the same value HIWORD returns.
            LOWORD = -1

        End Try

    End Function


End Module

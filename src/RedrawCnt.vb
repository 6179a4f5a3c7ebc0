' Stops and restarts window painting for a control by sending WM_SETREDRAW through user32
' SendMessage. Calls come in pairs: BeginControlUpdate turns redraw off, and EndControlUpdate
' turns it back on and invalidates, so the changes made in between get painted.
Imports System.Runtime.InteropServices

Class RedrawCnt

    Const WM_SETREDRAW As Integer = &HB

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Public Shared Function SendMessage(ByVal hWnd As HandleRef,
            ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Public Shared Sub BeginControlUpdate(ByVal control As Control)
        SendMessage(New HandleRef(control, control.Handle), WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
    End Sub

    Public Shared Sub EndControlUpdate(ByVal control As Control)
        SendMessage(New HandleRef(control, control.Handle), WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
        control.Invalidate()

    End Sub

End Class

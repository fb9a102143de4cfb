Imports System.Runtime.InteropServices
Module RtfUpdateRout
    ''' <summary>
    ''' A single slot for the whole module. Begin and End must be paired and never nested or
    ''' overlapped across boxes, or the saved mask is overwritten.
    ''' </summary>
    Private OldEventMask As IntPtr
    Private Const WM_USER As Int32 = 1024
    Private Const EM_SETEVENTMASK As Int32 = WM_USER + &H45 '1093 (&H45)
    Private Const WM_SETREDRAW As Int32 = &HB '11

    Friend Sub RtfUpdateBegin(ByVal hwnd As IntPtr)
        ' Turns redraw off, then sets the event mask to 0 so change notifications stop. The
        ' previous mask is returned and kept.
        Dim result As IntPtr = NativeMethods.SendMessage(hwnd, WM_SETREDRAW, 0, IntPtr.Zero)
        OldEventMask = NativeMethods.SendMessage(hwnd, EM_SETEVENTMASK, 0, IntPtr.Zero)
    End Sub

    Friend Sub RtfUpdateEnd(ByVal hwnd As IntPtr)
        ' Turns redraw back on and restores the mask saved by RtfUpdateBegin.
        Dim Result As IntPtr = NativeMethods.SendMessage(hwnd, WM_SETREDRAW, 1, IntPtr.Zero)
        Result = NativeMethods.SendMessage(hwnd, EM_SETEVENTMASK, 0, OldEventMask)
    End Sub

    Friend NotInheritable Class NativeMethods
        Private Sub New()
        End Sub

        <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
        Friend Shared Function SendMessage(ByVal hwnd As IntPtr, _
                                           ByVal wMsg As Integer, _
                                           ByVal wParam As Integer, _
                                           ByVal lParam As IntPtr) As IntPtr
        End Function
    End Class

End Module

Module WindowRoutX

    ''' <summary>
    ''' A minimized form is restored to normal size; other states are left alone.
    ''' </summary>
    Public Sub WindowMakeSureNotMinimized(ByVal TheForm As Form)
        Try
            If TheForm Is Nothing OrElse TheForm.IsDisposed Then Exit Sub
            If TheForm.WindowState = FormWindowState.Minimized Then TheForm.WindowState = FormWindowState.Normal
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Brings the window of hWnd to the front and activates it, restoring it when minimized. A
    ''' handle that is not one of the program's windows is left alone.
    ''' </summary>
    Public Sub WindowBringToForeground(ByVal hWnd As IntPtr)
        Try
            Dim Ctl As Control = Control.FromHandle(hWnd)
            If Ctl Is Nothing Then Exit Sub
            Dim TheForm As Form = If(TryCast(Ctl, Form), Ctl.FindForm)
            If TheForm Is Nothing Then Ctl.BringToFront() : Exit Sub
            WindowMakeSureNotMinimized(TheForm)
            TheForm.BringToFront()
            TheForm.Activate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives the child window hWnd a sizing frame under Windows. Controls here are sized by their
    ''' anchors and splitters, so nothing is changed.
    ''' </summary>
    Public Sub WindowAllowResize(ByVal hWnd As IntPtr)
    End Sub

    ''' <summary>
    ''' Shows or hides the control box (system menu and close button) of the form's caption.
    ''' </summary>
    Public Sub WindowControlBoxVisiblePut(ByVal TheForm As Form, ByVal VisibleFlag As Boolean)
        Try
            If TheForm IsNot Nothing Then TheForm.ControlBox = VisibleFlag
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the system's sound and audio device settings (the Windows control panel applet).
    ''' Where there is none, nothing opens.
    ''' </summary>
    Public Sub WindowsSoundsAndAudioDevicesProperties()
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then Process.Start("control.exe", "mmsys.cpl")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Caption of the window hWnd when it is one of the program's; else an empty string.
    ''' </summary>
    Public Function WindowTitleBarTextGet(ByVal hWnd As IntPtr) As String
        Dim Ctl As Control = Control.FromHandle(hWnd)
        Return If(Ctl Is Nothing, String.Empty, Ctl.Text)
    End Function

    ''' <summary>
    ''' Maximizes the window hWnd when it is one of the program's forms.
    ''' </summary>
    Public Sub WindowMaximize(ByVal hWnd As IntPtr)
        Dim TheForm As Form = TryCast(Control.FromHandle(hWnd), Form)
        If TheForm IsNot Nothing Then TheForm.WindowState = FormWindowState.Maximized
    End Sub

    Private LockedControl As Control

    ''' <summary>
    ''' Holds the layout of window hWnd while it is changed in many steps; IntPtr.Zero releases the
    ''' window held before, which then lays out and redraws once.
    ''' </summary>
    Public Sub WindowLock(ByVal hWnd As IntPtr)
        If LockedControl IsNot Nothing AndAlso Not LockedControl.IsDisposed Then
            LockedControl.ResumeLayout(True)
            LockedControl.Refresh()
        End If
        LockedControl = If(hWnd = IntPtr.Zero, Nothing, Control.FromHandle(hWnd))
        If LockedControl IsNot Nothing Then LockedControl.SuspendLayout()
    End Sub

    ''' <summary>
    ''' Shows or hides the form's title bar; without it the form has no border either. The form
    ''' keeps its place and size.
    ''' </summary>
    Public Sub WindowTitleBarShow(ByVal TheForm As Form, ByVal ShowFlag As Boolean)
        If TheForm Is Nothing Then Exit Sub
        Dim R As Rectangle = TheForm.Bounds
        TheForm.FormBorderStyle = If(ShowFlag, FormBorderStyle.Sizable, FormBorderStyle.None)
        If TheForm.WindowState = FormWindowState.Normal Then TheForm.Bounds = R
    End Sub

    ''' <summary>
    ''' Keeps the form of hWnd above other windows.
    ''' </summary>
    Public Sub WindowSetTopmost(ByVal hWnd As IntPtr)
        Dim Ctl As Control = Control.FromHandle(hWnd)
        Dim TheForm As Form = TryCast(Ctl, Form)
        If TheForm Is Nothing AndAlso Ctl IsNot Nothing Then TheForm = Ctl.FindForm
        If TheForm IsNot Nothing Then TheForm.TopMost = True
    End Sub

    Public Sub WindowEnable(ByVal TheForm As Form, ByVal EnableFlag As Boolean)
        If TheForm IsNot Nothing Then TheForm.Enabled = EnableFlag
    End Sub

End Module

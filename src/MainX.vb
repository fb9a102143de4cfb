Module MainX
    ' Icons of the master image list that forms take as their caption icon.
    Public Enum MIL
        EDIT = 9
        EDIT_ITEM = 139
    End Enum

    ' The main window's image lists, shared by all forms.
    Public ReadOnly Property MasterImageList() As ImageList
        Get
            Return frmMain.imageMasterImageList
        End Get
    End Property

    Public ReadOnly Property GifImageList() As ImageList
        Get
            Return frmMain.ImageGifList
        End Get
    End Property

    ' Window handle of the main window (the players send their notifications to it).
    Public ReadOnly Property MainHwnd() As Integer
        Get
            Return frmMain.Handle.ToInt32
        End Get
    End Property

    ' Shows what the program is doing (at start-up and exit) on the main window. LastFlag marks
    ' the last step: the main window is then repainted at once, before the program goes on.
    Public Sub MainCurrentlyProcessing(ByVal ProcessingStr As String, ByVal LastFlag As Boolean)
        Try
            With frmMain.lblCurrentlyProcessing
                .Text = ProcessingStr
                .Left = (frmMain.ClientSize.Width - .Width) \ 2
                .Visible = (ProcessingStr.Length > 0)
                .Refresh()
            End With
            If LastFlag Then NetMisc.DoEvents()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Minimizes the main window (HideFlag True) while another window takes the screen, or brings
    ' it back.
    Public Sub MainHide(ByVal HideFlag As Boolean)
        Try
            If HideFlag Then
                frmMain.WindowState = FormWindowState.Minimized
            ElseIf frmMain.WindowState = FormWindowState.Minimized Then
                frmMain.WindowState = FormWindowState.Normal
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Makes the main window and its menu usable again after a window that kept them out of use.
    Public Sub MainMenuShow()
        Try
            MainHide(False)
            frmMain.MainMenu1.Enabled = True
            frmMain.MainMenu1.Visible = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

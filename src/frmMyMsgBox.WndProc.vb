Partial Friend Class frmMyMsgBox
    ' The window message for a left button press on the title bar (read in WndProc).
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
End Class

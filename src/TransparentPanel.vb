Option Explicit On
''' <summary>
''' A panel that paints no background of its own.
''' </summary>
Public Class TransparentPanel
    Inherits Panel

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H20 is WS_EX_TRANSPARENT, so the window paints after its siblings.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Left empty on purpose so nothing erases the area behind the panel.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
    End Sub

End Class

Partial Module CenterRout
    ' Centres the panel across a width of ScaleWidth, as LabelCenterX does for a label.
    Public Sub PanelCenterX(ByVal Pnl As Panel, ByVal ScaleWidth As Integer)
        Pnl.Left = (ScaleWidth - Pnl.Width) \ 2
    End Sub
End Module

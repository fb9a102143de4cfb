Module SystemMetricsX

    ''' <summary>
    ''' The system metrics the program asks for, numbered as the Windows SM_ constants.
    ''' </summary>
    Public Enum SM
        XVSCROLL = 2
        YHSCROLL = 3
        YCAPTION = 4
        XFULLSCREEN = 16
        YFULLSCREEN = 17
        XSIZEFRAME = 32
        YSIZEFRAME = 33
        XEDGE = 45
    End Enum

    ''' <summary>
    ''' Size in pixels of the given part of the screen or window frame.
    ''' </summary>
    Public Function SystemMetric(ByVal Which As SM) As Integer
        Select Case Which
            Case SM.XVSCROLL : Return SystemInformation.VerticalScrollBarWidth
            Case SM.YHSCROLL : Return SystemInformation.HorizontalScrollBarHeight
            Case SM.YCAPTION : Return SystemInformation.CaptionHeight
            Case SM.XFULLSCREEN : Return SystemInformation.WorkingArea.Width
            Case SM.YFULLSCREEN : Return SystemInformation.WorkingArea.Height - SystemInformation.CaptionHeight
            Case SM.XSIZEFRAME : Return SystemInformation.FrameBorderSize.Width
            Case SM.YSIZEFRAME : Return SystemInformation.FrameBorderSize.Height
            Case SM.XEDGE : Return SystemInformation.Border3DSize.Width
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Position and size of the primary screen's working area (the screen less the task bar).
    ''' OptionMask 1 gives the whole screen instead.
    ''' </summary>
    Public Sub ScreenGetDimensions(ByRef ScreenLeft As Integer, ByRef ScreenTop As Integer, ByRef ScreenWidth As Integer, ByRef ScreenHeight As Integer, ByVal OptionMask As Integer)
        Dim R As Rectangle
        If (OptionMask And 1) <> 0 Then
            R = Screen.PrimaryScreen.Bounds
        Else
            R = Screen.PrimaryScreen.WorkingArea
        End If
        ScreenLeft = R.Left
        ScreenTop = R.Top
        ScreenWidth = R.Width
        ScreenHeight = R.Height
    End Sub

End Module

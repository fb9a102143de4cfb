Module DisplayRecSetZoomX
    ''' <summary>
    ''' Display settings of PassedForm (PRFROUT2X.DisplayRecInitialize), with the grid's ranges
    ''' widened and its spots made smaller when one of the NDancer positions XCoord, YCoord lies
    ''' outside the usual range, so every dancer stays inside the form. OptionMask 1 keeps the
    ''' centre at the middle of the form; otherwise the centre moves to the middle of the dancers.
    ''' </summary>
    Public Sub SetZoom(ByVal PassedForm As Form, ByVal FormId As PRFROUT2X.FID, ByRef DisplayRec As CSDS1.DisplayRecord, ByVal NDancer As Integer, ByRef XCoord() As Short, ByRef YCoord() As Short, ByVal OptionMask As Short)
        Try
            PRFROUT2X.DisplayRecInitialize(PassedForm, FormId, DisplayRec, 0)
            Dim MinX, MaxX, MinY, MaxY As Integer
            For I As Integer = 1 To NDancer
                If I = 1 OrElse XCoord(I) < MinX Then MinX = XCoord(I)
                If I = 1 OrElse XCoord(I) > MaxX Then MaxX = XCoord(I)
                If I = 1 OrElse YCoord(I) < MinY Then MinY = YCoord(I)
                If I = 1 OrElse YCoord(I) > MaxY Then MaxY = YCoord(I)
            Next I
            Dim MidX As Integer = 0, MidY As Integer = 0
            If (OptionMask And 1) = 0 AndAlso NDancer > 0 Then MidX = (MinX + MaxX) \ 2 : MidY = (MinY + MaxY) \ 2
            Dim Reach As Integer = Math.Max(Math.Max(Math.Abs(MinX - MidX), Math.Abs(MaxX - MidX)), Math.Max(Math.Abs(MinY - MidY), Math.Abs(MaxY - MidY))) + 1
            With DisplayRec
                If Reach > .XRange Then
                    Dim Area As Rectangle = PassedForm.ClientRectangle
                    .XRange = Reach
                    .YRange = Reach
                    .XGridSpot = Math.Max(4, Math.Min(Area.Width, Area.Height) \ (2 * Reach + 2))
                    .YGridSpot = .XGridSpot
                    .LittleXGridSpot = .XGridSpot \ 2
                    .LittleYGridSpot = .YGridSpot \ 2
                End If
                .XCen -= MidX * .XGridSpot
                .YCen += MidY * .YGridSpot
                .XCenOff = .XCen - If(.NormalDisplayFlag, .LargeDancerSize, .SmallDancerSize) \ 2
                .YCenOff = .YCen - If(.NormalDisplayFlag, .LargeDancerSize, .SmallDancerSize) \ 2
                .MinXRangeSpotCen = .XCen - .XRange * .XGridSpot
                .MaxXRangeSpotCen = .XCen + .XRange * .XGridSpot
                .MinYRangeSpotCen = .YCen - .YRange * .YGridSpot
                .MaxYRangeSpotCen = .YCen + .YRange * .YGridSpot
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

''' <summary>
''' Dancer names, opposite dancers and the drawing grid of the formation displays (snapshot edit
''' and view, square-database range display).
''' </summary>
Module PRFROUT2X

  ''' <summary>
  ''' The forms that draw a formation with a DisplayRecord.
  ''' </summary>
  Public Enum FID
    SNAP_EDIT_REC = 1
    SNAP_VIEW_REC = 2
    SQDB_RANGE_DISPLAY = 3
  End Enum

  ' Half-width of the drawn floor in grid units; a squared set uses -3 to 3.
  Private Const DISPLAY_RANGE As Integer = 6

  ''' <summary>
  ''' OptionMask 0: "Boy 1" / "Girl 1"; 1: "1B" / "1G"; 2: "Couple 1 boy". Phantoms and dots are
  ''' named as such.
  ''' </summary>
  Public Function GetDancerIdStr(ByVal Couple As Integer, ByVal Sex As Integer, ByVal OptionMask As Short) As String
    Select Case Sex
      Case SEX_PHANTOM : Return If(OptionMask = 1, "P", "Phantom")
      Case SEX_DOT : Return If(OptionMask = 1, "D", "Dot")
    End Select
    Dim IsBoy As Boolean = (Sex = SEX_BOY)
    Select Case OptionMask
      Case 1 : Return Couple & If(IsBoy, "B", "G")
      Case 2 : Return "Couple " & Couple & If(IsBoy, " boy", " girl")
      Case Else : Return If(IsBoy, "Boy ", "Girl ") & Couple
    End Select
  End Function

  ''' <summary>
  ''' Opposite(i) is the dancer standing at (-X(i), -Y(i)), across the centre, or 0 if none.
  ''' Arrays are 1-based.
  ''' </summary>
  Public Sub GetOppositeArray(ByRef X() As Short, ByRef Y() As Short, ByRef Opposite() As Short, ByVal NDancer As Integer)
    For i As Integer = 1 To NDancer
      Opposite(i) = 0
      For j As Integer = 1 To NDancer
        If X(j) = -X(i) AndAlso Y(j) = -Y(i) AndAlso (j <> i OrElse (X(i) = 0 AndAlso Y(i) = 0)) Then
          Opposite(i) = CShort(j)
          Exit For
        End If
      Next
    Next
  End Sub

  ''' <summary>
  ''' Sets the scale and centre of the formation drawing for the form's client area, using the
  ''' large or the small dancer size (NormalDisplayFlag). OptionMask bit 16 leaves the right half
  ''' of the form to other controls.
  ''' </summary>
  Public Sub DisplayRecInitialize(ByVal PassedForm As Form, ByVal FormId As FID, ByRef DisplayRec As CSDS1.DisplayRecord, ByVal OptionMask As Short)
    Try
      Dim Area As Rectangle = PassedForm.ClientRectangle
      If (OptionMask And 16) <> 0 Then Area.Width \= 2
      With DisplayRec
        .SmallDancerSize = If(CSDS1.GlobSmallDancerSize > 0, CSDS1.GlobSmallDancerSize, CSDS1.DEFAULT_DANCER_SIZE_SMALL)
        .LargeDancerSize = If(CSDS1.GlobLargeDancerSize > 0, CSDS1.GlobLargeDancerSize, CSDS1.DEFAULT_DANCER_SIZE_LARGE)
        .HalfSmallDancerSize = .SmallDancerSize \ 2
        .HalfLargeDancerSize = .LargeDancerSize \ 2
        Dim Size As Integer = If(.NormalDisplayFlag, .LargeDancerSize, .SmallDancerSize)
        .XRange = DISPLAY_RANGE
        .YRange = DISPLAY_RANGE
        .XHalf = Area.Width \ 2
        .YHalf = Area.Height \ 2
        .XCen = Area.Left + .XHalf
        .YCen = Area.Top + .YHalf
        ' One grid unit is half the distance between neighbouring dancers.
        .XGridSpot = Math.Max(Size \ 2, Math.Min(Area.Width, Area.Height) \ (2 * DISPLAY_RANGE + 2))
        .YGridSpot = .XGridSpot
        .LittleXGridSpot = .XGridSpot \ 2
        .LittleYGridSpot = .YGridSpot \ 2
        .LittleXHalf = .XHalf \ 2
        .LittleYHalf = .YHalf \ 2
        .XCenOff = .XCen - Size \ 2
        .YCenOff = .YCen - Size \ 2
        .MinXRangeSpotCen = .XCen - .XRange * .XGridSpot
        .MaxXRangeSpotCen = .XCen + .XRange * .XGridSpot
        .MinYRangeSpotCen = .YCen - .YRange * .YGridSpot
        .MaxYRangeSpotCen = .YCen + .YRange * .YGridSpot
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Draws the grid lines of the formation area when DisplayGridFlag is set.
  ''' </summary>
  Public Sub DrawGrid(ByVal PassedForm As Form, ByVal G As Graphics, ByRef DisplayRec As CSDS1.DisplayRecord)
    Try
      With DisplayRec
        If Not .DisplayGridFlag OrElse .XGridSpot <= 0 Then Exit Sub
        Using P As New Pen(Color.LightGray)
          For i As Integer = -.XRange To .XRange
            G.DrawLine(P, .XCen + i * .XGridSpot, .MinYRangeSpotCen, .XCen + i * .XGridSpot, .MaxYRangeSpotCen)
          Next
          For i As Integer = -.YRange To .YRange
            G.DrawLine(P, .MinXRangeSpotCen, .YCen + i * .YGridSpot, .MaxXRangeSpotCen, .YCen + i * .YGridSpot)
          Next
        End Using
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

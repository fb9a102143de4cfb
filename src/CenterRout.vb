''' <summary>
''' Positions WinForms controls. The typed ...Move wrappers all forward to MeMove, which sets the
''' location and optionally the width through SetBounds. The centring and spacing routines compute a
''' Left from widths using integer division. None of them changes a control's height.
''' </summary>
Module CenterRout
    ' The ...Move routines place a control at Left, Top; a Width of -1 (or less) keeps its width.
    Private Sub MeMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer)
        If Ctl Is Nothing Then Exit Sub
        ' SetBounds with BoundsSpecified.Location ignores the zero width and height passed, so the
        ' size stays; the other branch also applies Width, still leaving Height alone.
        If Width < 0 Then
            Ctl.SetBounds(Left, Top, 0, 0, BoundsSpecified.Location)
        Else
            Ctl.SetBounds(Left, Top, Width, 0, BoundsSpecified.Location Or BoundsSpecified.Width)
        End If
    End Sub

    ''' <summary>
    ''' Like each typed wrapper below, this forwards unchanged to MeMove, so a Nothing control is
    ''' ignored and the default Width of -1 keeps the width.
    ''' </summary>
    Public Sub ButtonMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub LabelMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub ToolbarMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub PanelMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub PictureBoxMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub GroupBoxMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub CheckBoxMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub RadioButtonMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub TextBoxMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    Public Sub ComboBoxMove(ByVal Ctl As Control, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal Width As Integer = -1)
        MeMove(Ctl, Left, Top, Width)
    End Sub

    ' Centres the label across a width of ScaleWidth.
    Public Sub LabelCenterX(ByVal Lbl As Label, ByVal ScaleWidth As Integer)
        ' Integer division floors the margin: ScaleWidth 400 and Width 101 give Left 149; a label
        ' wider than ScaleWidth gets a negative Left.
        Lbl.Left = (ScaleWidth - Lbl.Width) \ 2
    End Sub

    ' Lines up the buttons given (Nothing for unused ones) 8 pixels apart on the row of the first.
    ' RightAlignFlag: the last visible button ends at Edge; otherwise the first starts at Edge.
    Public Sub ButtonConsistentSpacing(ByVal RightAlignFlag As Boolean, ByVal Edge As Integer, ByVal Button1 As Control, _
                                       ByVal Button2 As Control, ByVal Button3 As Control, ByVal Button4 As Control)
        Try
            Const GAP As Integer = 8
            Dim List As New List(Of Control)
            For Each B As Control In New Control() {Button1, Button2, Button3, Button4}
                If B IsNot Nothing Then List.Add(B)
            Next
            If List.Count = 0 Then Exit Sub
            ' Starting at -GAP counts one gap fewer than there are buttons: widths 75, 75 and 75
            ' give -8 + 3 × 83 = 241, that is 225 plus two gaps.
            Dim TotalWidth As Integer = -GAP
            For Each B As Control In List
                TotalWidth += B.Width + GAP
            Next
            ' Right alignment starts the row TotalWidth left of Edge: with Edge 500 the first
            ' button goes at 259 and the last ends at 259 + 241 = 500.
            Dim X As Integer = If(RightAlignFlag, Edge - TotalWidth, Edge)
            ' Every button takes the first non-Nothing button's Top, so the row shares one line;
            ' only locations change, sizes are kept.
            Dim Top As Integer = List(0).Top
            For Each B As Control In List
                B.SetBounds(X, Top, 0, 0, BoundsSpecified.Location)
                X += B.Width + GAP
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

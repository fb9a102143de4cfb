Option Strict Off
Option Explicit On

Module SixteenX
    '
    ' Routines to do two-square G/S.
    '
    ' TwoSquaresJoin(ByRef PassedStateData As StateDataRecord)
    ' TwoSquaresSplit(ByRef PassedStateData As StateDataRecord, ByVal HorizontalFlag As Boolean)
    '
    '-----------------------------------------------------------------------------
    Public Sub TwoSquaresJoin(ByRef PassedStateData As StateDataRecord)
        '
        ' Collapse two squares into one, i.e., two-square squeeze.
        '
        Dim I As Integer
        ' Gap between the innermost dancers on each side, less 2, halved, is how far each side
        ' moves inward. Example: innermost at X=5 and X=-5 gives 8, halved to 4, so they end at 1
        ' and -1. A gap of 2 or less gives 0 or below, and that axis is left alone.
        Dim X As Integer
        Dim Y As Integer
        Dim NegX As Integer
        Dim NegY As Integer
        Dim PosX As Integer
        Dim PosY As Integer
        Dim XRange As Integer
        Dim YRange As Integer
        Dim XRangeOK As Boolean
        Dim YRangeOK As Boolean
        '
        Try
            '
            Call GetXYPosNeg(PassedStateData, PosX, NegX, PosY, NegY)
            '
            XRange = PosX - NegX - 2
            YRange = PosY - NegY - 2
            XRangeOK = XRange > 0
            YRangeOK = YRange > 0
            ' When both axes could collapse, only the one with the larger gap does. Equal gaps
            ' collapse both.
            If XRangeOK And YRangeOK Then ' if both are OK.
                If XRange > YRange Then ' if we split to min distance.
                    YRangeOK = False
                ElseIf YRange > XRange Then
                    XRangeOK = False
                End If
            End If
            '
            ' we do each dimension, just in case one of the dimensions
            ' is impossible, in which case we collapse the other one anyway.
            '
            If XRangeOK Then
                ' Integer halving, so an odd gap such as 7 moves each side by 3.
                XRange = XRange \ 2
                For I = 1 To PassedStateData.NDancer
                    X = PassedStateData.X(I)
                    ' Both sides move toward the axis by the same amount, so spacing within each
                    ' square is kept.
                    If X > 0 Then
                        X = X - XRange
                    Else
                        X = X + XRange
                    End If
                    PassedStateData.X(I) = X
                Next I
            End If
            '
            If YRangeOK Then
                YRange = YRange \ 2
                For I = 1 To PassedStateData.NDancer
                    Y = PassedStateData.Y(I)
                    If Y > 0 Then
                        Y = Y - YRange
                    Else
                        Y = Y + YRange
                    End If
                    PassedStateData.Y(I) = Y
                Next I
            End If
            '
            PassedStateData.SixteenInd = EnumSixteenIndicator.SixteenJoined
            Exit Sub
            '
        Catch ex As Exception
            '
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub
    '
    Public Sub TwoSquaresSplit(ByRef PassedStateData As StateDataRecord, ByVal HorizontalFlag As Boolean)
        '
        ' Split state into two squares.
        ' Logic is similar to that for joined squares, except we move away from each other.
        '
        Dim I As Integer
        ' Each side moves outward so that the innermost dancers end 3 from the axis.
        Dim X As Integer
        Dim Y As Integer
        Dim XRange As Integer, YRange As Integer
        Dim PosX As Integer, PosY As Integer
        Dim NegX As Integer, NegY As Integer
        '
        Try
            Call GetXYPosNeg(PassedStateData, PosX, NegX, PosY, NegY)
            ' A dancer on the dividing axis makes the innermost value 0. The routine then returns
            ' without moving anyone or setting SixteenInd.
            If HorizontalFlag Then ' moving horizontal rows farther apart.
                '
                If PosY = 0 Then Exit Sub
                ' Example: innermost at Y=1 and Y=-1 gives 0, then 4, halved to 2, so they move to
                ' 3 and -3. Already at 3 and -3 gives 0, so nothing moves.
                YRange = PosY - NegY - 2 ' gives range which is one less than the actual range
                ' that allows the left square couples to be from -4 to +4.
                YRange = 4 - YRange
            Else
                If PosX = 0 Then Exit Sub
                XRange = PosX - NegX - 2
                XRange = 4 - XRange
            End If
            '
            If HorizontalFlag Then
                YRange = YRange \ 2
                For I = 1 To PassedStateData.NDancer
                    Y = PassedStateData.Y(I)
                    If Y > 0 Then
                        Y = Y + YRange
                    Else
                        Y = Y - YRange
                    End If
                    PassedStateData.Y(I) = Y
                Next I
                PassedStateData.SixteenInd = EnumSixteenIndicator.SixteenHoriSplit
            Else
                XRange = XRange \ 2
                For I = 1 To PassedStateData.NDancer
                    X = PassedStateData.X(I)
                    If X > 0 Then
                        X = X + XRange
                    Else
                        X = X - XRange
                    End If
                    PassedStateData.X(I) = X
                Next I
                PassedStateData.SixteenInd = EnumSixteenIndicator.SixteenVertSplit
            End If
            '
            Exit Sub
            '
        Catch ex As Exception
            '
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub
    '
    '-----------------------------------------------------------------------------
    Private Sub GetXYPosNeg(ByRef PassedStateData As StateDataRecord, ByRef XPos As Integer, ByRef XNeg As Integer, ByRef YPos As Integer, ByRef YNeg As Integer)
        '
        Dim X As Integer
        Dim Y As Integer
        Dim I As Integer
        '
        Try
            ' A side with no dancers keeps 555 or -555. A dancer at exactly 0 sets both values of
            ' that axis to 0, and they stay 0, since no nonzero coordinate can replace them.
            XPos = 555 ' very large positive number
            XNeg = -555 ' very large negative number
            YPos = 555
            YNeg = -555
            For I = 1 To PassedStateData.NDancer
                X = PassedStateData.X(I)
                Select Case X
                    Case Is > 0
                        If X < XPos Then
                            XPos = X
                        End If
                    Case Is < 0
                        If X > XNeg Then
                            XNeg = X
                        End If
                    Case Else ' should not happen
                        XPos = 0
                        XNeg = 0
                End Select ' on X
                '
                Y = PassedStateData.Y(I)
                Select Case Y
                    Case Is > 0
                        If Y < YPos Then
                            YPos = Y
                        End If
                    Case Is < 0
                        If Y > YNeg Then
                            YNeg = Y
                        End If
                    Case Else ' should not happen
                        YPos = 0
                        YNeg = 0
                End Select ' on Y
            Next I
            Exit Sub
            '
        Catch ex As Exception
            '
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub
End Module

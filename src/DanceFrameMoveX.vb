Module DanceFrameMoveX

    Public Sub DanceFrameMove(ByVal DanceName As String, ByVal FrameToMoveIndex As Integer, ByVal MoveTo As CSDS1.EnumMoveTo, ByRef WasMovedFlag As Boolean)

        ' * moves frame one frame up (-1) or down (+1) in FRAMES file (does not change frame record or do renumbering)
        ' * does all renumbering to handle FRAME numbers in dance file

        Try

            ' Cleared first so every early exit, including a caught exception, reports that
            ' nothing moved.
            WasMovedFlag = False

            ' Frame indexes run 0 to 19; any other value leaves both files untouched and the flag
            ' False.
            If FrameToMoveIndex < 0 OrElse FrameToMoveIndex > 19 Then Exit Sub

            Dim MovedToFrameIndex As Integer
            Dim IFrm As Integer
            Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord
            Dim Ok As Boolean
            Dim FLList As DanceInfoRout.DanceFrameDataRecord
            Dim DanceFrmRec() As DanceInfoRout.DanceFrameRecord
            Dim IFrmRec As Integer

            DanceInfoRec = New DanceInfoRout.DanceInfoRecord
            DanceInfoRec.Initialize()
            DanceInfoRout.DanceInfoRecRead(DanceName, DanceInfoRec, Ok)
            If Not Ok Then Exit Sub
            DanceFrmRec = DanceInfoRout.DanceFrmRead(DanceName)

            Select Case MoveTo

                Case CSDS1.EnumMoveTo.TOP, CSDS1.EnumMoveTo.UP_ONE
                    '-------------------------------------------
                    If FrameToMoveIndex <= 0 Then Exit Sub
                    ' A frame already at index 0 was rejected above, so the target is always below
                    ' FrameToMoveIndex and the shift loop runs at least once.
                    If MoveTo = CSDS1.EnumMoveTo.TOP Then
                        MovedToFrameIndex = 0
                    Else
                        MovedToFrameIndex = FrameToMoveIndex - 1
                    End If

                    With DanceInfoRec
                        '---------------
                        ' my variables:
                        '---------------
                        If .DeActiveFrameIndex = FrameToMoveIndex Then
                            .DeActiveFrameIndex = MovedToFrameIndex
                        ElseIf .DeActiveFrameIndex < FrameToMoveIndex AndAlso .DeActiveFrameIndex >= MovedToFrameIndex Then
                            .DeActiveFrameIndex = .DeActiveFrameIndex + 1
                        End If
                        If .ActiveFrameIndex = FrameToMoveIndex Then
                            .ActiveFrameIndex = MovedToFrameIndex
                        ElseIf .ActiveFrameIndex < FrameToMoveIndex AndAlso .ActiveFrameIndex >= MovedToFrameIndex Then
                            .ActiveFrameIndex = .ActiveFrameIndex + 1
                        End If
                        If .LeftFrameIndex = FrameToMoveIndex Then
                            .LeftFrameIndex = MovedToFrameIndex
                        ElseIf .LeftFrameIndex < FrameToMoveIndex AndAlso .LeftFrameIndex >= MovedToFrameIndex Then
                            .LeftFrameIndex = .LeftFrameIndex + 1
                        End If
                        If .RightFrameIndex = FrameToMoveIndex Then
                            .RightFrameIndex = MovedToFrameIndex
                        ElseIf .RightFrameIndex < FrameToMoveIndex AndAlso .RightFrameIndex >= MovedToFrameIndex Then
                            .RightFrameIndex = .RightFrameIndex + 1
                        End If

                        '----------------------------------------------------
                        ' framelist: frames and forms - used by Dan
                        '----------------------------------------------------
                        FLList = .Frame(FrameToMoveIndex) 'record to be moved
                        ' Runs from high to low so each slot is copied down before it is
                        ' overwritten. The moved record was saved in FLList first because its slot
                        ' is the first one overwritten.
                        For IFrm = FrameToMoveIndex To MovedToFrameIndex + 1 Step -1
                            .Frame(IFrm) = .Frame(IFrm - 1)
                        Next
                        .Frame(MovedToFrameIndex) = FLList

                        '-----------------------------------------------------------------------------------------------
                        ' DanceFrm file -- used by CSDS for editing: writing dances, comparing, mass adding totals ...
                        '-----------------------------------------------------------------------------------------------
                        For IFrmRec = 0 To DanceFrmRec.Length - 1
                            ' With on the array element edits it in place, so DanceFrmWrite saves
                            ' the renumbered indexes.
                            With DanceFrmRec(IFrmRec)
                                If .FrameIndex = FrameToMoveIndex Then
                                    .FrameIndex = MovedToFrameIndex
                                ElseIf .FrameIndex < FrameToMoveIndex AndAlso .FrameIndex >= MovedToFrameIndex Then
                                    .FrameIndex = .FrameIndex + 1
                                End If
                            End With
                        Next
                    End With

                    '--------------------
                    ' done Move to TOP/UP
                    '--------------------

                Case CSDS1.EnumMoveTo.DOWN_ONE, CSDS1.EnumMoveTo.BOTTOM
                    '-------------------------------------------------
                    If FrameToMoveIndex >= 19 Then Exit Sub
                    ' A frame at 19 was rejected above, so the target is always above
                    ' FrameToMoveIndex. BOTTOM is always slot 19, whatever number of frames the
                    ' dance actually uses.
                    If MoveTo = CSDS1.EnumMoveTo.BOTTOM Then
                        MovedToFrameIndex = 19
                    Else
                        MovedToFrameIndex = FrameToMoveIndex + 1
                    End If

                    With DanceInfoRec
                        '----------------------------------------------------------------------------------------------------------------
                        If .DeActiveFrameIndex = FrameToMoveIndex Then
                            .DeActiveFrameIndex = MovedToFrameIndex
                        ElseIf .DeActiveFrameIndex > FrameToMoveIndex AndAlso .DeActiveFrameIndex <= MovedToFrameIndex Then
                            .DeActiveFrameIndex = .DeActiveFrameIndex - 1
                        End If
                        If .ActiveFrameIndex = FrameToMoveIndex Then
                            .ActiveFrameIndex = MovedToFrameIndex
                        ElseIf .ActiveFrameIndex > FrameToMoveIndex AndAlso .ActiveFrameIndex <= MovedToFrameIndex Then
                            .ActiveFrameIndex = .ActiveFrameIndex - 1
                        End If
                        If .LeftFrameIndex = FrameToMoveIndex Then
                            .LeftFrameIndex = MovedToFrameIndex
                        ElseIf .LeftFrameIndex > FrameToMoveIndex AndAlso .LeftFrameIndex <= MovedToFrameIndex Then
                            .LeftFrameIndex = .LeftFrameIndex - 1
                        End If
                        If .RightFrameIndex = FrameToMoveIndex Then
                            .RightFrameIndex = MovedToFrameIndex
                        ElseIf .RightFrameIndex > FrameToMoveIndex AndAlso .RightFrameIndex <= MovedToFrameIndex Then
                            .RightFrameIndex = .RightFrameIndex - 1
                        End If

                        '----------------------------------------------------------------------------------------------
                        ' framelist (frames and forms)
                        '----------------------------------------------------------------------------------------------
                        FLList = .Frame(FrameToMoveIndex) 'record to be moved
                        ' Runs upward so each slot takes its successor before that successor is
                        ' overwritten. The moved record was saved in FLList beforehand.
                        For IFrm = FrameToMoveIndex To MovedToFrameIndex - 1
                            .Frame(IFrm) = .Frame(IFrm + 1)
                        Next
                        .Frame(MovedToFrameIndex) = FLList

                        '-----------------------------
                        ' DanceFrm file (frames)
                        '-----------------------------
                        For IFrmRec = 0 To DanceFrmRec.Length - 1
                            With DanceFrmRec(IFrmRec)
                                If .FrameIndex = FrameToMoveIndex Then
                                    .FrameIndex = MovedToFrameIndex
                                ElseIf .FrameIndex > FrameToMoveIndex AndAlso .FrameIndex <= MovedToFrameIndex Then
                                    .FrameIndex = .FrameIndex - 1
                                End If
                            End With
                        Next

                    End With ' danceinfo rec

                    '---------------------------
                    ' done Move to DownOne/Bottom
                    '---------------------------

                Case Else
                    ' Any other MoveTo value writes nothing and leaves the flag False.
                    Exit Sub

            End Select

            '------------------------------------------------------
            ' write to dance file and DanceFrm file and thats it.
            '------------------------------------------------------
            ' DanceInfo record
            DanceInfoRout.DanceInfoRecWrite(DanceName, DanceInfoRec, Ok)
            ' The DanceInfo record is written before the DanceFrm records; if this write fails,
            ' neither file is changed.
            If Not Ok Then Exit Sub
            ' DanceFrm
            IFrm = DanceFrmRec.Length - 1
            ' IFrm now holds the last record index, Length - 1, so 12 records pass 11. If this
            ' write fails, the DanceInfo record already holds the new order but the flag stays
            ' False.
            DanceInfoRout.DanceFrmWrite(DanceName, IFrm, DanceFrmRec, Ok)
            If Not Ok Then Exit Sub

            ' Set only after both writes succeed.
            WasMovedFlag = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

End Module

Module GroupLocationListX

    Public Sub LocationGroupListInit(ByRef GroupList As clsTextList, ByRef LocationList As clsTextList)

        Dim DanceInfo As DanceInfoRout.DanceInfoRecord
        Dim DanceNames() As String
        Dim DangeInfoOk As Boolean
        Dim i As Integer
        Dim rsLocations() As String
        Dim rsGroups() As String
        Dim j As Integer
        Dim k As Integer

        ' The pointer is restored after the Try block. The Catch does not rethrow, so the pointer
        ' is also restored when loading fails.
        Call MousePointerX.MousePushOld()

        Try

            ' These are ByRef, so the caller's lists are replaced by new ones. Earlier entries are
            ' lost even if loading fails partway.
            GroupList = New clsTextList
            LocationList = New clsTextList

            DanceInfo = New DanceInfoRout.DanceInfoRecord
            DanceNames = DanceSelectX.GetDanceNameArray
            ' Index 0 is never read here or in the two loops below. An array of length 0 or 1 adds
            ' nothing.
            For i = 1 To DanceNames.Length - 1
                DanceInfoRout.DanceInfoRecRead(DanceNames(i), DanceInfo, DangeInfoOk)
                ' Records whose read fails are skipped.
                If DangeInfoOk Then
                    GroupList.Add(DanceInfo.GroupName.Trim, False)
                    LocationList.Add(DanceInfo.Location.Trim, False)
                End If
            Next i

            rsGroups = Csds2X.DatesDatabase.GetGroupArray()
            With GroupList
                For j = 1 To rsGroups.Length - 1
                    Call .Add(rsGroups(j), False)
                Next j
                Call .Add("", True)
            End With

            rsLocations = Csds2X.DatesDatabase.GetLocationArray()
            With LocationList
                For k = 1 To rsLocations.Length - 1
                    Call .Add(rsLocations(k), False)
                Next k
                Call .Add("", True)
            End With


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Call MousePointerX.MousePopOld()

    End Sub
    ''' <summary>
    ''' This only clears the caller's references.
    ''' </summary>
    Public Sub LocationGroupListTerm(ByRef GroupList As clsTextList, ByRef LocationList As clsTextList)

        GroupList = Nothing
        LocationList = Nothing

    End Sub

End Module

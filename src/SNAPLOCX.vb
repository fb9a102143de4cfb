Module SNAPLOCX

    ''' <summary>
    ''' Finds, in the sorted part of the snapshot database (records 1..SnapLastRecSorted4, in
    ''' ascending order of their 20-slot handle lists), the records whose handle list is exactly
    ''' Handl(1..NHandl): StartRec4..EndRec4, or StartRec4 = 0 and EndRec4 = -1 when there are
    ''' none. LargestMatch gets the longest run of leading handles any sorted record shares with
    ''' the list.
    ''' </summary>
    Public Sub SnapLocRange(ByRef StartRec4 As Integer, ByRef EndRec4 As Integer, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef LargestMatch As Integer)
        Dim Key(DatabaseCsdsX.SNAP_DB_MAX_N_HANDL) As Short
        Dim I, Lo, Hi, Mid, First As Integer
        StartRec4 = 0 : EndRec4 = -1 : LargestMatch = 0
        Try
            For I = 1 To Math.Min(NHandl, DatabaseCsdsX.SNAP_DB_MAX_N_HANDL)
                Key(I) = Handl(I)
            Next I
            ' First record not below the key.
            Lo = 1 : Hi = SnapDbRout.SnapLastRecSorted4 + 1
            Do While Lo < Hi
                Mid = (Lo + Hi) \ 2
                If CompareToKey(Mid, Key) < 0 Then Lo = Mid + 1 Else Hi = Mid
            Loop
            First = Lo
            If First > 1 Then LargestMatch = Math.Max(LargestMatch, CommonLength(First - 1, Key, NHandl))
            If First <= SnapDbRout.SnapLastRecSorted4 Then LargestMatch = Math.Max(LargestMatch, CommonLength(First, Key, NHandl))
            If First > SnapDbRout.SnapLastRecSorted4 OrElse CompareToKey(First, Key) <> 0 Then Exit Sub
            ' Last record equal to the key.
            Lo = First : Hi = SnapDbRout.SnapLastRecSorted4
            Do While Lo < Hi
                Mid = (Lo + Hi + 1) \ 2
                If CompareToKey(Mid, Key) > 0 Then Hi = Mid - 1 Else Lo = Mid
            Loop
            StartRec4 = First
            EndRec4 = Lo
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function RecordHandles(ByVal IRec4 As Integer) As Short()
        Dim H(DatabaseCsdsX.SNAP_DB_MAX_N_HANDL) As Short
        Dim N As Integer
        XYZTOXYZX.SnapRecExtractHandleList(SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, IRec4), N, H)
        Return H
    End Function

    Private Function CompareToKey(ByVal IRec4 As Integer, ByRef Key() As Short) As Integer
        Dim H() As Short = RecordHandles(IRec4)
        Dim I As Integer
        For I = 1 To DatabaseCsdsX.SNAP_DB_MAX_N_HANDL
            If H(I) < Key(I) Then Return -1
            If H(I) > Key(I) Then Return 1
        Next I
        Return 0
    End Function

    Private Function CommonLength(ByVal IRec4 As Integer, ByRef Key() As Short, ByVal NHandl As Integer) As Integer
        Dim H() As Short = RecordHandles(IRec4)
        Dim I As Integer
        For I = 1 To Math.Min(NHandl, DatabaseCsdsX.SNAP_DB_MAX_N_HANDL)
            If H(I) <> Key(I) Then Return I - 1
        Next I
        Return Math.Min(NHandl, DatabaseCsdsX.SNAP_DB_MAX_N_HANDL)
    End Function

End Module

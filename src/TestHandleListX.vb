Module TestHandleListX

    ''' <summary>
    ''' Attributes of a handle list. GenderDependentFlag: it names boys or girls. ResolveFlag: it
    ''' holds a resolving call (allemande, right and left grand, promenade or circle home, home,
    ''' rotated), which has no mirror image. MxmFlag: it holds an M by N / N-some concept.
    ''' </summary>
    Public Sub HandleListToAttributeFlags(ByRef Handl() As Short, ByVal NHandl As Integer, ByRef GenderDependentFlag As Boolean, ByRef ResolveFlag As Boolean, ByRef MxmFlag As Boolean)
        GenderDependentFlag = False
        ResolveFlag = False
        MxmFlag = False
        Try
            For I As Integer = 1 To Math.Min(NHandl, UBound(Handl))
                Select Case Handl(I)
                    Case 1435, 1436
                        GenderDependentFlag = True
                    Case 1356, 1429, 1430, 1772, 1785, 2154, 1978, 1979, 1508, 1896, 2096
                        ResolveFlag = True
                    Case 74, 78, 79, 101, 1825
                        MxmFlag = True
                End Select
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The handle list of the mirror image of a call: right and left swap, as do the calls that
    ''' have a left-hand twin (swing thru, wheel thru). A list with nothing to swap gets MIRROR
    ''' (679) in front, or loses a leading MIRROR. MirrorHandl(1..NMirrorHandl), at most
    ''' MaxNHandl handles.
    ''' </summary>
    Public Sub HandleListToMirrorHandleList(ByRef Handl() As Short, ByVal NHandl As Integer, ByVal MaxNHandl As Integer, ByRef MirrorHandl() As Short, ByRef NMirrorHandl As Integer)
        Dim Pairs(,) As Short = {{1472, 1473}, {1121, 631}, {1288, 632}}
        Dim Swapped As Boolean = False
        Dim H As Short
        Dim OutH As New List(Of Short)
        NMirrorHandl = 0
        Try
            For I As Integer = 1 To NHandl
                H = Handl(I)
                For P As Integer = 0 To Pairs.GetUpperBound(0)
                    If H = Pairs(P, 0) Then
                        H = Pairs(P, 1) : Swapped = True : Exit For
                    ElseIf H = Pairs(P, 1) Then
                        H = Pairs(P, 0) : Swapped = True : Exit For
                    End If
                Next P
                OutH.Add(H)
            Next I
            If Not Swapped Then
                If OutH.Count > 0 AndAlso OutH(0) = 679 Then
                    OutH.RemoveAt(0)
                Else
                    OutH.Insert(0, 679)
                End If
            End If
            If UBound(MirrorHandl) < MaxNHandl Then ReDim Preserve MirrorHandl(MaxNHandl)
            For I As Integer = 1 To Math.Min(OutH.Count, MaxNHandl)
                MirrorHandl(I) = OutH(I - 1)
                NMirrorHandl = I
            Next I
            For I As Integer = NMirrorHandl + 1 To MaxNHandl
                MirrorHandl(I) = 0
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

Module ExpansionsX
    ' The expanders rewrite a 1-based handle list in place. Calls written one after another in a
    ' list are danced one after another (see NTimesX.ExpandNTimes). ModifiedFlag is True only when
    ' the list was rewritten; a result longer than MaxNHandl leaves the list as it was.

    Private Const H_ALL As Short = 1467
    Private Const H_OTHERS As Short = 1468
    Private Const H_INDIVIDUALLY As Short = 1478
    Private Const H_FACE As Short = 473
    Private Const H_ROLL As Short = 873
    Private Const H_HALF_TAG As Short = 80
    Private Const H_TAG_THE_LINE As Short = 1140
    Private Const H_CIRCLE_BY As Short = 239
    Private Const H_FIRST_HALF As Short = 1994
    Private Const H_LAST_HALF As Short = 1995
    Private Const H_PASS_THRU As Short = 735
    Private Const H_CENTERS As Short = 1442
    Private Const H_DELIMITER_GENERIC As Short = 32767
    Private Const H_DELIMITER_LINES_THRU As Short = 32766
    Private Const H_DELIMITER_CATCH As Short = 32763
    Private Const H_DELIMITER_SLANT As Short = 32757
    Private Const H_DELIMITER_HALF_AND_HALF As Short = 32752

    Private Function CallType(ByVal Handle As Short) As String
        Return Csds2X.ListDatabase.HandleToCallType(Handle)
    End Function

    ''' <summary>Index of the first handle of Handl(First..Last) equal to one of Codes, 0 if none.</summary>
    Private Function FindFirst(ByRef Handl() As Short, ByVal First As Integer, ByVal Last As Integer, ByVal ParamArray Codes() As Short) As Integer
        For I As Integer = First To Last
            If Array.IndexOf(Codes, Handl(I)) >= 0 Then Return I
        Next I
        Return 0
    End Function

    ''' <summary>
    ''' Where the call of Handl(First..Last) begins: after the last concept or meta concept of the
    ''' range. Last + 1 when the range ends with a concept.
    ''' </summary>
    Private Function CallPartStart(ByRef Handl() As Short, ByVal First As Integer, ByVal Last As Integer) As Integer
        For I As Integer = Last To First Step -1
            Select Case CallType(Handl(I))
                Case DatabaseCsdsX.CT_CONCEPT, DatabaseCsdsX.CT_META_CONCEPT
                    Return I + 1
            End Select
        Next I
        Return First
    End Function

    Private Sub Emit(ByRef OutH As List(Of Short), ByRef Handl() As Short, ByVal First As Integer, ByVal Last As Integer)
        For I As Integer = First To Last
            OutH.Add(Handl(I))
        Next I
    End Sub

    ''' <summary>Writes OutH back into Handl when it fits, zeroing the slots after it.</summary>
    Private Sub PutBack(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef OutH As List(Of Short), ByRef ModifiedFlag As Boolean)
        If OutH.Count = 0 OrElse OutH.Count > MaxNHandl OrElse OutH.Count > UBound(Handl) Then Exit Sub
        For I As Integer = 1 To Math.Min(MaxNHandl, UBound(Handl))
            Handl(I) = If(I <= OutH.Count, OutH(I - 1), 0S)
        Next I
        NHandl = OutH.Count
        ModifiedFlag = True
    End Sub

    ''' <summary>
    ''' ECHO concept call: the concept call, then the call. REVERSE ECHO: the call, then the concept
    ''' call. Handles before the ECHO (the dancers it is for) lead each part.
    ''' </summary>
    Public Sub ExpandEcho(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.ECHO_CMD, CallCode.REVERSE_ECHO_CMD)
            If P = 0 OrElse P >= NHandl Then Exit Sub
            Dim C As Integer = CallPartStart(Handl, P + 1, NHandl)
            ' Needs a concept (P+1..C-1) and a call (C..NHandl).
            If C <= P + 1 OrElse C > NHandl Then Exit Sub
            Dim OutH As New List(Of Short)
            If Handl(P) = CallCode.ECHO_CMD Then
                Emit(OutH, Handl, 1, P - 1) : Emit(OutH, Handl, P + 1, NHandl)
                Emit(OutH, Handl, 1, P - 1) : Emit(OutH, Handl, C, NHandl)
            Else
                Emit(OutH, Handl, 1, P - 1) : Emit(OutH, Handl, C, NHandl)
                Emit(OutH, Handl, 1, P - 1) : Emit(OutH, Handl, P + 1, NHandl)
            End If
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tagging call "your neighbor" forms: TAG THE LINE with ANYTHING YOUR (CROSS, CRISS CROSS)
    ''' NEIGHBOR is HALF TAG, then FOLLOW (CROSS, CRISS CROSS) YOUR NEIGHBOR.
    ''' </summary>
    Public Sub ExpandTaggingCalls(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim T As Integer = FindFirst(Handl, 1, NHandl, H_TAG_THE_LINE, CallCode.TAG_YOUR_NEIGHBOR)
            Dim N As Integer = FindFirst(Handl, 1, NHandl, 1342, 1521, 1412)
            If T = 0 Then Exit Sub
            Dim Follow As Short
            If Handl(T) = CallCode.TAG_YOUR_NEIGHBOR Then
                Follow = 514
            ElseIf N > 0 AndAlso Math.Abs(N - T) = 1 Then
                Follow = If(Handl(N) = 1342, 514S, If(Handl(N) = 1521, 358S, 291S))
            Else
                Exit Sub
            End If
            Dim First As Integer = If(N > 0, Math.Min(N, T), T)
            Dim Last As Integer = If(N > 0, Math.Max(N, T), T)
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, First - 1)
            OutH.Add(H_HALF_TAG)
            OutH.Add(Follow)
            Emit(OutH, Handl, Last + 1, NHandl)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tagging call followed by a direction (in, out, right, left): the tagging call, then FACE
    ''' that direction.
    ''' </summary>
    Public Sub ExpandTaggingDirection(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            For I As Integer = 1 To NHandl - 1
                If MirTokenX.IsTaggingCall(Handl(I), 0) Then
                    Select Case Handl(I + 1)
                        Case csdsC.HP_IN, csdsC.HP_OUT, csdsC.HP_RIGHT, csdsC.HP_LEFT
                            Dim OutH As New List(Of Short)
                            Emit(OutH, Handl, 1, I)
                            OutH.Add(H_FACE)
                            Emit(OutH, Handl, I + 1, NHandl)
                            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
                            Exit Sub
                    End Select
                End If
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the opener, the anything call, the closing delimiter and the rest in the order the
    ''' call list keys the call by ("Opener anything Delimiter rest"), when the delimiter is
    ''' missing: the anything is the run of handles up to the first numeric or direction after it.
    ''' </summary>
    Private Sub InsertDelimiter(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByVal Opener As Integer, ByVal Delimiter As Short, ByRef ModifiedFlag As Boolean)
        If Opener = 0 OrElse Opener >= NHandl - 1 Then Exit Sub
        If FindFirst(Handl, Opener + 1, NHandl, Delimiter) > 0 Then Exit Sub
        Dim E As Integer = NHandl + 1
        For I As Integer = Opener + 2 To NHandl
            Select Case CallType(Handl(I))
                Case DatabaseCsdsX.CT_NUMERIC, DatabaseCsdsX.CT_DIRECTION
                    E = I : Exit For
            End Select
        Next I
        If E > NHandl Then E = NHandl
        Dim OutH As New List(Of Short)
        Emit(OutH, Handl, 1, E - 1)
        OutH.Add(Delimiter)
        Emit(OutH, Handl, E, NHandl)
        PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
    End Sub

    ''' <summary>CATCH anything n, written without the catch delimiter.</summary>
    Public Sub ExpandCatch(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.CATCH_N_CMD, CallCode.CATCH_CMD)
            If P = 0 Then Exit Sub
            Handl(P) = CallCode.CATCH_CMD
            InsertDelimiter(Handl, NHandl, MaxNHandl, P, H_DELIMITER_CATCH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>FLOWING or ROLLING call: the call, then ROLL.</summary>
    Public Sub ExpandFlowing(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.FLOWING, CallCode.ROLLING, CallCode.FLOWING_N, CallCode.ROLLING_N)
            If P = 0 OrElse P = NHandl Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            Emit(OutH, Handl, P + 1, NHandl)
            OutH.Add(H_ROLL)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' LINES anything THRU: the anything, then PASS THRU. With a center 1x4 in the formation the
    ''' anything is for the centers.
    ''' </summary>
    Public Sub ExpandLinesAnythingThru(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByVal FormationHasCenter1x4Flag As Boolean, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.TRY_TO_FIND_WORK_LINES_THRU)
            If P = 0 Then Exit Sub
            Dim D As Integer = FindFirst(Handl, P + 1, NHandl, H_DELIMITER_LINES_THRU)
            If D = 0 Then D = NHandl + 1
            If D <= P + 1 Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            If FormationHasCenter1x4Flag Then OutH.Add(H_CENTERS)
            Emit(OutH, Handl, P + 1, D - 1)
            OutH.Add(H_PASS_THRU)
            Emit(OutH, Handl, D + 1, NHandl)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>SLANT anything BY anything: the first anything, then the second.</summary>
    Public Sub ExpandSlant(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.ADVANCE_SLANT_BY)
            If P = 0 Then Exit Sub
            Dim D As Integer = FindFirst(Handl, P + 1, NHandl, H_DELIMITER_SLANT, H_DELIMITER_GENERIC)
            If D <= P + 1 OrElse D >= NHandl Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            Emit(OutH, Handl, P + 1, D - 1)
            Emit(OutH, Handl, D + 1, NHandl)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Splits "Lead call, anything" where the anything replaces the lead call's last part: the
    ''' lead call with the generic delimiter before the anything, as the call list keys such
    ''' variations.
    ''' </summary>
    Private Sub ExpandLeadWithAnything(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean, ByVal ParamArray Leads() As Short)
        Dim P As Integer = FindFirst(Handl, 1, NHandl, Leads)
        If P = 0 OrElse P >= NHandl Then Exit Sub
        If FindFirst(Handl, P + 1, NHandl, H_DELIMITER_GENERIC) > 0 Then Exit Sub
        Dim OutH As New List(Of Short)
        Emit(OutH, Handl, 1, P)
        OutH.Add(H_DELIMITER_GENERIC)
        Emit(OutH, Handl, P + 1, NHandl)
        PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
    End Sub

    Public Sub ExpandPlenty(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            ExpandLeadWithAnything(Handl, NHandl, MaxNHandl, ModifiedFlag, CallCode.PLENTY, CallCode.A_COUPLE_OF, CallCode.PLENTY_SPREAD)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ExpandCounterpoint(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            ExpandLeadWithAnything(Handl, NHandl, MaxNHandl, ModifiedFlag, CallCode.COUNTERPOINT, CallCode.CROSS_COUNTERPOINT)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ExpandAlterTheWave(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            ExpandLeadWithAnything(Handl, NHandl, MaxNHandl, ModifiedFlag, CallCode.ALTER_THE_WAVE, CallCode.ALTER_THE_DIAMOND, CallCode.ALTER_AND_CIRCULATE, CallCode.ALTER_THE_WAVE_N)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ExpandFascinating(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            ExpandLeadWithAnything(Handl, NHandl, MaxNHandl, ModifiedFlag, CallCode.FASCINATING, CallCode.FASCINATE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' DODGE anything: the dancers named before it do the anything, the others dodge
    ''' ("designated anything, OTHERS DODGE").
    ''' </summary>
    Public Sub ExpandDodge(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.DODGE)
            If P <= 1 OrElse P >= NHandl Then Exit Sub
            For I As Integer = 1 To P - 1
                If CallType(Handl(I)) <> DatabaseCsdsX.CT_IDENTIFIER Then Exit Sub
            Next I
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            Emit(OutH, Handl, P + 1, NHandl)
            OutH.Add(H_OTHERS)
            OutH.Add(CallCode.DODGE)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Anything AND CIRCLE, part A: the anything, then CIRCLE BY with what follows.</summary>
    Public Sub ExpandAndCircle(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.AND_CIRCLE)
            If P = 0 OrElse NHandl < 2 Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            Emit(OutH, Handl, P + 1, NHandl)
            If OutH.Count = 0 Then Exit Sub
            OutH.Add(H_CIRCLE_BY)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Anything AND CIRCLE, part B: the anything, then CIRCLE BY a quarter (the numeric after
    ''' the anything, if any, moves behind CIRCLE BY).
    ''' </summary>
    Public Sub ExpandAndCircleQuarter(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.AND_CIRCLE)
            If P = 0 OrElse NHandl < 2 Then Exit Sub
            Dim Last As Integer = NHandl
            Dim Tail As New List(Of Short)
            While Last > P AndAlso CallType(Handl(Last)) = DatabaseCsdsX.CT_NUMERIC
                Tail.Insert(0, Handl(Last)) : Last -= 1
            End While
            If Tail.Count = 0 Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            Emit(OutH, Handl, P + 1, Last)
            If OutH.Count = 0 Then Exit Sub
            OutH.Add(H_CIRCLE_BY)
            OutH.AddRange(Tail)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>HALF AND HALF A BY B: FIRST HALF of A, then LAST HALF of B.</summary>
    Public Sub ExpandHalfAndHalf(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 1, NHandl, CallCode.HALF_AND_HALF, CallCode.HALF_AND_HALF_N)
            If P = 0 Then Exit Sub
            Dim D As Integer = FindFirst(Handl, P + 1, NHandl, H_DELIMITER_HALF_AND_HALF, H_DELIMITER_GENERIC)
            If D <= P + 1 OrElse D >= NHandl Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            OutH.Add(H_FIRST_HALF)
            Emit(OutH, Handl, P + 1, D - 1)
            Emit(OutH, Handl, 1, P - 1)
            OutH.Add(H_LAST_HALF)
            Emit(OutH, Handl, D + 1, NHandl)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' "Call INDIVIDUALLY" becomes "INDIVIDUALLY call": the concept moves ahead of the call it
    ''' follows, after any leading identifiers.
    ''' </summary>
    Public Sub ExpandIndividually(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 2, NHandl, H_INDIVIDUALLY)
            If P = 0 Then Exit Sub
            Dim S As Integer = 1
            While S < P AndAlso CallType(Handl(S)) = DatabaseCsdsX.CT_IDENTIFIER
                S += 1
            End While
            If S >= P Then Exit Sub
            For I As Integer = P To S + 1 Step -1
                Handl(I) = Handl(I - 1)
            Next I
            Handl(S) = H_INDIVIDUALLY
            ModifiedFlag = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' "Designated call1, ALL call2" (some do one call, then all do another): the designated
    ''' dancers' call, then the call for all. Needs something on both sides of ALL.
    ''' </summary>
    Public Sub ExpandQQunQQchAll(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal MaxNHandl As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Dim P As Integer = FindFirst(Handl, 2, NHandl - 1, H_ALL)
            If P = 0 Then Exit Sub
            ' The part before ALL must hold a call, not only identifiers.
            Dim HasCall As Boolean = False
            For I As Integer = 1 To P - 1
                If CallType(Handl(I)) = DatabaseCsdsX.CT_CALL Then HasCall = True
            Next I
            If Not HasCall OrElse CallType(Handl(P + 1)) = DatabaseCsdsX.CT_IDENTIFIER Then Exit Sub
            Dim OutH As New List(Of Short)
            Emit(OutH, Handl, 1, P - 1)
            Emit(OutH, Handl, P + 1, NHandl)
            PutBack(Handl, NHandl, MaxNHandl, OutH, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

Module MirTokenX
    ''' <summary>
    ''' True for the tagging calls (TAG THE LINE, FLIP THE LINE, CROSS FLIP THE LINE, VERTICAL TAG
    ''' THE LINE, HALF TAG, TAG BACK). OptionMask is not used yet.
    ''' </summary>
    Public Function IsTaggingCall(ByVal Handle As Short, ByVal OptionMask As Integer) As Boolean
        Select Case Handle
            Case CallCode.TAG_THE_LINE, CallCode.FLIP_THE_LINE, 322, CallCode.VERTICAL_TAG, CallCode.HALF_TAG, 1137
                Return True
        End Select
        Return False
    End Function
End Module

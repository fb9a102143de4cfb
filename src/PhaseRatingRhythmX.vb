''' <summary>
''' Names of the music ratings, round-dance rhythms and phases and the musical keys, as shown in
''' the grids and written to the small tables of the music database. Index 0 is "not set".
''' </summary>
Module PhaseRatingRhythmX

    Private RatingArray() As String
    Private RhythmArray() As String
    Private PhaseArray() As String
    Private ReadOnly KeyLetter() As String = {"C", "D", "E", "F", "G", "A", "B"}
    Private ReadOnly KeyAccidental() As String = {"", "#", "b"}
    ''' <summary>
    ''' Registry values holding the user's names for ratings 1 to 5 (frmRatings edits them).
    ''' </summary>
    Public Const REG_RATING_NAME As String = "MusicRatingName"
    Public ReadOnly RatingDefaultNames() As String = {"", "Poor", "Fair", "Good", "Very good", "Excellent"}

    Public Sub RatingArrayInit()
        ReDim RatingArray(RatingDefaultNames.Length - 1)
        RatingArray(0) = ""
        For I As Integer = 1 To RatingArray.Length - 1
            RatingArray(I) = RegistryX.RegistryReadString(REG_RATING_NAME & I, RatingDefaultNames(I)).Trim
            If RatingArray(I).Length = 0 Then RatingArray(I) = RatingDefaultNames(I)
        Next
    End Sub
    ''' <summary>
    ''' The highest rating (the arrays run from 0 to this).
    ''' </summary>
    Public Function RatingArrayGetCount() As Integer
        If RatingArray Is Nothing Then RatingArrayInit()
        Return RatingArray.Length - 1
    End Function
    ''' <summary>
    ''' "3 - Good" for 3; "" for 0 or a value out of range.
    ''' </summary>
    Public Function RatingToStr(ByVal Rating As Integer) As String
        If RatingArray Is Nothing Then RatingArrayInit()
        If Rating <= 0 OrElse Rating > RatingArray.Length - 1 Then Return ""
        Return Rating & " - " & RatingArray(Rating)
    End Function
    ''' <summary>
    ''' The rating as stars ("***" for 3), padded with spaces to MinWidth so that a grid column of
    ''' ratings sorts and lines up; "" for 0.
    ''' </summary>
    Public Function RatingToFancyStr(ByVal Rating As Integer, ByVal MinWidth As Integer) As String
        If Rating <= 0 OrElse Rating > RatingArrayGetCount() Then Return ""
        Return New String("*"c, Rating).PadRight(MinWidth)
    End Function

    Public Sub RhythmArrayInit()
        RhythmArray = New String() {"", "Waltz", "Two Step", "Foxtrot", "Cha Cha", "Rumba", "Jive", _
                                    "Tango", "Bolero", "Quickstep", "West Coast Swing", "Slow Two Step", "Mambo"}
    End Sub
    Public Function RhythmArrayGetCount() As Integer
        If RhythmArray Is Nothing Then RhythmArrayInit()
        Return RhythmArray.Length - 1
    End Function
    Public Function RhythmToStr(ByVal Rhythm As Integer) As String
        If Rhythm <= 0 OrElse Rhythm > RhythmArrayGetCount() Then Return ""
        Return RhythmArray(Rhythm)
    End Function

    Public Sub PhaseArrayInit()
        PhaseArray = New String() {"", "I", "II", "III", "IV", "V", "VI"}
    End Sub
    Public Function PhaseArrayGetCount() As Integer
        If PhaseArray Is Nothing Then PhaseArrayInit()
        Return PhaseArray.Length - 1
    End Function
    ''' <summary>
    ''' The phase as a roman numeral ("IV" for 4); "" for 0.
    ''' </summary>
    Public Function PhaseToStr(ByVal Phase As Integer) As String
        If Phase <= 0 OrElse Phase > PhaseArrayGetCount() Then Return ""
        Return PhaseArray(Phase)
    End Function
    ''' <summary>
    ''' "Phase IV" for 4; "" for 0.
    ''' </summary>
    Public Function PhaseToFancyStr(ByVal Phase As Integer, ByVal OptionMask As Short) As String
        Dim S As String = PhaseToStr(Phase)
        If S.Length = 0 Then Return ""
        Return "Phase " & S
    End Function

    ''' <summary>
    ''' KeyOf 0 is "" (not set). Otherwise KeyOf - 1 = Letter * 10 + Accidental * 2 + Minor, with
    ''' Letter 0 to 6 (C to B), Accidental 0 natural, 1 sharp, 2 flat and Minor 0 or 1: 1 is "C",
    ''' 2 "Cm", 3 "C#", 15 "F", 26 "Gm". Any other value gives "?".
    ''' </summary>
    Public Function KeyOfToStr(ByVal KeyOf As Integer) As String
        If KeyOf = 0 Then Return ""
        If KeyOf < 0 Then Return "?"
        Dim K As Integer = KeyOf - 1
        Dim Letter As Integer = K \ 10
        Dim Rest As Integer = K Mod 10
        If Letter > 6 OrElse Rest > 5 Then Return "?"
        Return KeyLetter(Letter) & KeyAccidental(Rest \ 2) & If((Rest And 1) = 1, "m", "")
    End Function

End Module

Friend Class clsMusicLabels

    Private Structure LabelAbbrevRecord
        Dim Abbreviation As String
        Dim LabelName As String
        Dim LabelID As Short
    End Structure

    Private LabelAbbrevRecArray() As LabelAbbrevRecord
    Private MaxLabelAbbrevRecArray As Integer
    Private NLabelAbbrevRecArray As Integer

    Private NMusicLabelRecArray As Integer
    Private MusicLabelRecArray() As DatabaseCsdsX.MusicLabelRecord

    Private MaxPublicLabelId As Integer     'max label ID of all the public label IDs
    Private PublicLabelIdToArrayIndex() As Integer      ' that converts public label IDs into indexes into the array

    Public Sub ShowWindow()

        Try
            ' A new form is created only when none is loaded. Otherwise the existing one is
            ' brought into view.
            If MusicLabelsLoadedFlag = False Then
                FormMusicLabels = New frmMusicLabels
            Else
            End If
            Call FormEnsureVisible(MusicLabelsLoadedFlag, FormMusicLabels)
            Return
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return

    End Sub
    Public Sub RefreshData()

        Try

            FLTR_END_LABEL = -1999

            Call MusicDatabase.LabelTablePopulate()
            MaxPublicLabelId = MusicDatabase(1)
            NMusicLabelRecArray = MaxPublicLabelId + MusicDatabase.PrivateLabelNRec
            ' Records sit at 1..NMusicLabelRecArray and slot 0 is unused, because every loop in
            ' this class starts at 1. The size is MaxPublicLabelId plus PrivateLabelNRec.
            ReDim MusicLabelRecArray(NMusicLabelRecArray)

            Dim I As Integer
            For I = 1 To NMusicLabelRecArray
                With MusicLabelRecArray(I)
                    .LabelName = ""
                    .LabelId = -1
                    .AbbreviationList = ""
                End With
            Next

            Call MusicDatabase.PublicLabelAddToArray(MusicLabelRecArray)
            Dim ArrayIndex As Integer
            ' PrivateLabelAddToArray is passed MaxPublicLabelId as its starting index, the end of
            ' the public share of the array.
            ArrayIndex = MaxPublicLabelId
            Call MusicDatabase.PrivateLabelAddToArray(MusicLabelRecArray, ArrayIndex)

            'populate the PublicLabelIdToArrayIndex
            ReDim PublicLabelIdToArrayIndex(MaxPublicLabelId)

            ' -1 marks public IDs that have no record. Lookups then report them as not found
            ' instead of reading slot 0.
            For I = 1 To MaxPublicLabelId
                PublicLabelIdToArrayIndex(I) = -1
            Next

            Dim FirstAbbreviation As String
            Dim LabelName As String
            Dim LabelId As Integer
            For I = 1 To NMusicLabelRecArray
                LabelId = MusicLabelRecArray(I).LabelId
                ' Only IDs in 1..MaxPublicLabelId get a direct table entry. Any other ID is found
                ' by the linear scan in LabelIdToArrayIndex.
                If LabelId >= 1 And LabelId <= MaxPublicLabelId Then
                    PublicLabelIdToArrayIndex(LabelId) = I
                End If
            Next I

            ' Starts with room for one abbreviation per label and grows 20 slots at a time when
            ' labels list more.
            MaxLabelAbbrevRecArray = NMusicLabelRecArray
            NLabelAbbrevRecArray = 0
            ReDim LabelAbbrevRecArray(MaxLabelAbbrevRecArray)
            For I = 1 To NMusicLabelRecArray
                With MusicLabelRecArray(I)
                    LabelName = .LabelName
                    LabelId = .LabelId
                    FirstAbbreviation = .AbbreviationList
                    ' Keeps FLTR_END_LABEL at -2000 minus the largest label ID seen. For example,
                    ' a largest ID of 405 gives -2405. Only IDs of 0 or more lower it, so the
                    ' unfilled slots with ID -1 leave it at the starting -1999.
                    If -2000 - LabelId < FLTR_END_LABEL Then
                        FLTR_END_LABEL = -2000 - LabelId
                    End If
                    Dim AbbreviationArray() As String
                    AbbreviationArray = FindTok3(FirstAbbreviation, ",", 65)
                    Dim J As Integer
                    ' Element 0 of the token array is skipped. Only elements from index 1 up are
                    ' treated as abbreviations.
                    For J = 1 To AbbreviationArray.Length - 1
                        Dim K As Integer
                        Dim NewFlag As Boolean
                        NewFlag = True
                        ' Duplicates are dropped only when both the label name and the
                        ' abbreviation match. One abbreviation listed under two labels keeps two
                        ' records, which is how NameToLabelId and GetAmbiguousInfo detect
                        ' ambiguity.
                        For K = 1 To NLabelAbbrevRecArray
                            With LabelAbbrevRecArray(K)
                                If .LabelName = LabelName And .Abbreviation = AbbreviationArray(J) Then
                                    NewFlag = False
                                    Exit For
                                End If
                            End With
                        Next K
                        If NewFlag = True Then
                            NLabelAbbrevRecArray += 1
                            If NLabelAbbrevRecArray > MaxLabelAbbrevRecArray Then
                                MaxLabelAbbrevRecArray += 20
                                ReDim Preserve LabelAbbrevRecArray(MaxLabelAbbrevRecArray)
                            End If
                            With LabelAbbrevRecArray(NLabelAbbrevRecArray)
                                .LabelName = LabelName
                                .LabelId = LabelId
                                .Abbreviation = AbbreviationArray(J)
                            End With
                        End If
                    Next J
                End With
            Next I

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return

    End Sub
    Public Sub ComboPopulate(ByRef comboLabel As ComboBox, ByVal OptionMask As Short)
        Try
            Dim CptI As Integer
            Dim CrntI As Integer
            Dim FlagVal As Short
            Dim Name() As String
            ' Setting bit 1 clears the "Label not set" flag passed to IdToLabelName. Bit 4 is
            ' passed on so unknown IDs show as "Label ID: n".
            If (OptionMask And 1) <> 0 Then
                FlagVal = 0
            Else
                FlagVal = 1
            End If
            If (OptionMask And 4) <> 0 Then
                FlagVal = FlagVal Or 4
            End If
            ReDim Name(NMusicLabelRecArray)
            Name(0) = IdToLabelName(0, FlagVal)
            For CrntI = 1 To NMusicLabelRecArray
                Name(CrntI) = IdToLabelName(MusicLabelRecArray(CrntI).LabelId, FlagVal)
            Next
            Dim Cpt(NMusicLabelRecArray) As Integer
            Dim Nxt(NMusicLabelRecArray) As Integer
            QSSort(Name, NMusicLabelRecArray, Cpt, Nxt, False)
            ComboBoxPopulateBegin(comboLabel)
            ComboBoxAddItem(comboLabel, Name(0), 0)
            ' Cpt(0) holds the first index in name order, and Cpt(CptI) holds the index that
            ' follows CptI. Following the chain lists labels alphabetically.
            CptI = Cpt(0)
            For CrntI = 1 To NMusicLabelRecArray
                With MusicLabelRecArray(CptI)
                    ' Unfilled slots, with ID -1, and IDs of 0 or less are left out. ID 0 is added
                    ' once, first, as Name(0).
                    If .LabelId > 0 Then
                        ComboBoxAddItem(comboLabel, Name(CptI), .LabelId)
                    End If
                End With
                CptI = Cpt(CptI)
            Next CrntI
            ComboBoxPopulateEnd(comboLabel)
            Return
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return


    End Sub
    Public Function IdToLabelName(ByVal LabelId As Integer, ByVal OptionMask As Short) As String

        Try

            Dim Name As String
            Dim I As Integer
            Dim WebSiteFlag As Boolean

            I = LabelIdToArrayIndex(LabelId)

            ' Bit 2 is checked first and returns "" through the end of the function. It wins over
            ' bit 1, which wins over bit 4.
            If I <= 0 Then
                If (OptionMask And 2) <> 0 Then
                ElseIf (OptionMask And 1) <> 0 Then
                    Return "Label not set"
                ElseIf (OptionMask And 4) <> 0 Then
                    If LabelId = 0 Then
                        Return "-"
                    End If
                    Return "Label ID: " & LabelId
                Else
                    Return "-"
                End If
            Else
                With MusicLabelRecArray(I)
                    ' Bit 8 returns the web site URL instead of the label name.
                    WebSiteFlag = (OptionMask And 8) <> 0
                    If WebSiteFlag = True Then
                        Name = .WebSiteUrl
                    Else
                        Name = .LabelName
                    End If
                    ' When bit 2 is set, an empty name is returned as is. Otherwise a placeholder
                    ' is built, and a non-positive ID such as -5 gives "B--5".
                    If String.IsNullOrEmpty(Name) AndAlso (OptionMask And 2) = 0 Then
                        If LabelId > 0 Then
                            Return "<undefined: " & LabelId & ">"
                        Else
                            Return "B-" & LabelId
                        End If
                    Else
                        Return Name
                    End If
                End With
            End If

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""

    End Function
    Public Function NameToLabelId(ByVal PassedLabelName As String, ByVal PassedPathname As String, ByVal OptionMask As Short) As Integer
        Try

            Dim AbbreviationCount As Integer

            Dim SelectedLabelId As Integer
            Dim SelectedLabelName As String
            Dim SelectedAbbreviation As String
            Dim I As Integer
            SelectedAbbreviation = PassedLabelName.Trim
            If String.IsNullOrEmpty(SelectedAbbreviation) Then
                Return 0
            End If
            If SelectedAbbreviation = "-" Then
                Return 0
            End If

            AbbreviationCount = 0
            SelectedLabelId = -1
            For I = 1 To NLabelAbbrevRecArray
                With LabelAbbrevRecArray(I)
                    ' This first pass is case-sensitive and uses only the de-duplicated
                    ' abbreviation records. One match returns at once, and several matches go to
                    ' the ambiguity handling below.
                    If SelectedAbbreviation = .Abbreviation Then
                        SelectedLabelId = .LabelId
                        AbbreviationCount += 1
                    End If
                End With
            Next I
            If AbbreviationCount = 1 Then
                Return SelectedLabelId
            End If

            If AbbreviationCount > 1 Then
                ' With bit 1 set, no dialog is shown and the ID of the last matching record is
                ' returned. Otherwise the ID chosen in the dialog is returned as it stands.
                If ((OptionMask And 1) = 0) Then
                    Dim FormLabelNamePtr As frmLabelAmbiguous
                    FormLabelNamePtr = New frmLabelAmbiguous
                    FormLabelNamePtr.LabelName = SelectedAbbreviation
                    FormLabelNamePtr.Pathname = PassedPathname
                    FormLabelNamePtr.ShowDialog(Form.ActiveForm)
                    SelectedLabelId = FormLabelNamePtr.SelectedLabelId
                    FormLabelNamePtr = Nothing
                End If
                Return SelectedLabelId
            End If

            'exact name did not exist. Look to see if abbreviation exists
            Dim SelectedLabelNameUpper As String
            SelectedLabelNameUpper = SelectedAbbreviation.ToUpper
            ' This fixed table is checked before the case-insensitive search of the loaded
            ' abbreviation lists, so these spellings win over any list entry.
            Select Case SelectedLabelNameUpper
                Case "10+1"
                    Return 67
                Case "4CORNERS"
                    Return 359
                Case "ABARK"
                    Return 51
                Case "ALIVE", "ALIVESOUND"
                    Return 191
                Case "ARISTA"
                    Return 113
                Case "AUSSIE"
                    Return 79
                Case "BLUESTAR"
                    Return 15
                Case "BOBCAT"
                    Return 148
                Case "CASTLE"
                    Return 196
                Case "CBARC"
                    Return 72
                Case "COWTOWN"
                    Return 282
                Case "D&ET", "DET"
                    Return 200
                Case "DANCERANCH"
                    Return 3
                Case "DANDR"
                    Return 109
                Case "DOUBLEM"
                    Return 218
                Case "EZSQUARE"
                    Return 405
                Case "FOURCS"
                    Return 280
                Case "FOUNDATION"
                    Return 182
                Case "GLOBAL"
                    Return 57
                Case "GOLDNSTAR"
                    Return 221
                Case "GPRECORDS"
                    Return 139
                Case "GRAMOPHONE"
                    Return 308
                Case "GW"
                    Return 216
                Case "IMPERIAL"
                    Return 373
                Case "JAYBARKAY", "JBARK"
                    Return 60
                Case "JBARL", "JAYBARL"
                    Return 177
                Case "JBARD"
                    Return 369
                Case "JOHNS"
                    Return 328
                Case "JUBILEE"
                    Return 158
                Case "LIGHTNINGRECORDS"
                    Return 87
                Case "OLDTIMER"
                    Return 171
                Case "ONEWORLD"
                    Return 348
                Case "OZARKPRODUCTION", "OZARK"
                    Return 227
                Case "PAIRSNSQUARES"
                    Return 312
                Case "RCAVICTOR"
                    Return 117
                Case "ROADRUNNER"
                    Return 107
                Case "4BARB", "FOURBARB"
                    Return 50
                Case "R&R"
                    Return 74
                Case "RAMBLINROSE"
                    Return 193
                Case "ROCKINA"
                    Return 159
                Case "ROCKINMRECORDS", "ROCKIN'MRECORDS", "ROCKINM"
                    Return 70
                Case "SAGEBRUSH"
                    Return 220
                Case "SEVENCS"
                    Return 152
                Case "SHINDIG"
                    Return 361
                Case "STRATOSOUND"
                    Return 236
                Case "SOUNDS2000"
                    Return 149
                Case "SQUAREDANCETIME"
                    Return 63
                Case "SQUAREDANCEUSA"
                    Return 202
                Case "SWINGINGSQUARES"
                    Return 98
                Case "TARHEELRECORDS"
                    Return 71
                Case "TRIPLEYOLKER"
                    Return 353
                Case "UNICORN"
                    Return 106
            End Select

            ' This is a case-insensitive search of every record's abbreviation list, and the first
            ' record in array order wins.
            For I = 1 To NMusicLabelRecArray
                Dim AbbreviationArray() As String
                AbbreviationArray = FindTok3(MusicLabelRecArray(I).AbbreviationList, ",", 64)
                Dim J As Integer
                For J = 1 To AbbreviationArray.Length - 1
                    If StrComp(AbbreviationArray(J), SelectedAbbreviation, CompareMethod.Text) = 0 Then
                        NameToLabelId = MusicLabelRecArray(I).LabelId
                        Exit Function
                    End If
                Next J
            Next I

            Dim SelectedLabelName2 As String
            ' Label names are compared both with the input as typed and with its camel-case-split
            ' form, both upper-cased. No match anywhere returns 0, the same as an empty input or
            ' "-".
            SelectedLabelName2 = ConvertFromCamelCase(SelectedAbbreviation)
            SelectedAbbreviation = SelectedAbbreviation.ToUpper
            SelectedLabelName2 = SelectedLabelName2.ToUpper

            For I = 1 To NMusicLabelRecArray
                SelectedLabelName = MusicLabelRecArray(I).LabelName.ToUpper
                If SelectedLabelName = SelectedAbbreviation Or
                        SelectedLabelName = SelectedLabelName2 Then
                    NameToLabelId = MusicLabelRecArray(I).LabelId
                    Return NameToLabelId
                End If
            Next I

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function
    Public Function GetNthLabelId(ByVal I As Integer) As Integer

        If I >= 1 AndAlso I <= NMusicLabelRecArray Then
            Return MusicLabelRecArray(I).LabelId
        End If
        ' Nothing is 0 for an Integer, so an index outside 1..NMusicLabelRecArray gives label ID
        ' 0.
        Return Nothing

    End Function
    Public Sub Report(ByVal OptionMask As Short)
        Try

            Dim Q As Integer
            Dim CptI As Integer
            Dim CrntI As Integer
            Dim LabelId As Integer
            Dim ByNameFlag As Boolean
            Dim sb As New System.Text.StringBuilder

            Dim OrderString As String

            Dim LabelName As String
            Dim Abbreviations As String
            Dim WebSiteUrl As String
            Dim FamilyID As Integer
            Dim Blurb As String
            Dim Owner As String
            Dim StrLen As Integer
            Dim MaxStrLen As Integer

            Dim TimeString As String

            Dim LabelNameArray() As String
            Dim LabelIdArray() As Integer

            ' Only one of the two key arrays is filled, depending on the sort order chosen.
            ByNameFlag = ((OptionMask And 1) <> 0)

            ReDim LabelNameArray(NMusicLabelRecArray)
            ReDim LabelIdArray(NMusicLabelRecArray)

            MaxStrLen = 0
            For CrntI = 1 To NMusicLabelRecArray
                StrLen = MusicLabelRecArray(CrntI).LabelName.Length
                If StrLen > MaxStrLen Then
                    MaxStrLen = StrLen
                End If
                If (ByNameFlag) Then
                    LabelNameArray(CrntI) = MusicLabelRecArray(CrntI).LabelName
                Else
                    LabelIdArray(CrntI) = MusicLabelRecArray(CrntI).LabelId
                End If
            Next CrntI

            ' A minimum width of 10 keeps Space(2 + MaxStrLen - 10) from going negative. For
            ' example, a longest name of 24 characters pads the "Label Name" header with 16
            ' spaces.
            If MaxStrLen < 10 Then
                MaxStrLen = 10
            End If

            If ByNameFlag Then
                OrderString = "by Label Name"
            Else
                OrderString = "by Label ID"
            End If
            sb.AppendLine("Music label report  (" & OrderString & ")")
            TimeString = GetTimeStampStr("dd-MMM-yy", 0)
            sb.AppendLine(TimeString)
            sb.AppendLine()
            sb.AppendLine("Label ID" & Space(2) & "Label Name" & Space(2 + MaxStrLen - 10) & "Abbreviation(s)" & Space(2) & "Web Site URL")
            sb.AppendLine("========" & Space(2) & "==========" & Space(2 + MaxStrLen - 10) & "===============" & Space(2) & "============")


            Dim CptIdArray(NMusicLabelRecArray) As Integer
            Dim NxtIdArray(NMusicLabelRecArray) As Integer

            If (ByNameFlag) Then
                QSSort(LabelNameArray, NMusicLabelRecArray, CptIdArray, NxtIdArray, False)
            Else
                QI4Sort(LabelIdArray, NMusicLabelRecArray, CptIdArray, NxtIdArray)
            End If

            ' Starting Q above 5 makes the first printed row start a group with a blank line.
            ' After that, a blank line follows every 5 rows.
            Q = 1000
            CptI = CptIdArray(0)
            For CrntI = 1 To NMusicLabelRecArray
                With MusicLabelRecArray(CptI)
                    ' Records with ID 0 or less are not printed but still advance the sorted
                    ' chain.
                    If .LabelId > 0 Then
                        Q = Q + 1
                        If Q > 5 Then
                            Q = 1
                            sb.AppendLine()
                        End If
                        LabelName = .LabelName
                        LabelId = .LabelId
                        Abbreviations = .AbbreviationList.Replace(",", ", ")
                        WebSiteUrl = .WebSiteUrl
                        FamilyID = .FamilyId
                        Owner = .Owner
                        Blurb = .Blurb
                        sb.AppendLine(RightJustify(Str(LabelId), 6) & Space(4) & LeftJustify(LabelName, MaxStrLen) & Space(2) & LeftJustify(Abbreviations, 15) & Space(2) & WebSiteUrl)
                    End If

                    CptI = CptIdArray(CptI)

                End With
            Next CrntI

            MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Music label report  (" & OrderString & ")", "", sb.ToString, "", 12291, 0, 0)

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return
    End Sub
    Public Sub GetAmbiguousInfo(ByRef LabelName As String, ByVal MaxCount As Integer, ByRef AmbiguousCount As Integer, ByRef AmbiguousLabelId() As Short, ByRef AmbiguousLabelName() As String)
        Try
            Dim I As Integer
            AmbiguousCount = 0
            ' Every match is counted, but only the first MaxCount are stored, at indexes
            ' 1..MaxCount. AmbiguousCount can end up larger than MaxCount. This match is
            ' case-sensitive, the same as the first pass of NameToLabelId.
            For I = 1 To NLabelAbbrevRecArray
                With LabelAbbrevRecArray(I)
                    If LabelName = .Abbreviation Then
                        AmbiguousCount = AmbiguousCount + 1
                        If AmbiguousCount <= MaxCount Then
                            AmbiguousLabelId(AmbiguousCount) = .LabelId
                            AmbiguousLabelName(AmbiguousCount) = .LabelName
                        End If
                    End If
                End With
            Next I
            Return
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return
    End Sub
    Public Function IdToAbbreviationList(ByVal LabelId As Integer) As String

        Dim I As Integer

        I = LabelIdToArrayIndex(LabelId)
        If I > 0 Then
            Return MusicLabelRecArray(I).AbbreviationList
        End If
        Return ""

    End Function
    Public Sub PrivateEdit()
        Try

            Dim PrivateEditModifiedFlag As Boolean

            Dim FormPtr As frmMusicLabelsPrivateEdit
            FormPtr = New frmMusicLabelsPrivateEdit
            FormPtr.ShowDialog()

            PrivateEditModifiedFlag = FormPtr.ModifiedFlag

            FormPtr = Nothing

            ' Nothing is reloaded when the dialog made no change.
            If PrivateEditModifiedFlag = False Then
                Return
            End If

            ' The label arrays are rebuilt before the windows reload, so the reloaded windows show
            ' the edited names.
            Call RefreshData()

            If MusicLabelsLoadedFlag Then
                FormMusicLabels.LoadData()
            End If

            Call MusicReloadAllWindows(0)
            Call MusicUpdateSoundLabelNumberAndArtist()
            Call MusicUpdateNowPlaying(7, 1)

            Return
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return

    End Sub
    Public Function GetNLabel() As Integer
        Return NMusicLabelRecArray
    End Function
    Private Function LabelIdToArrayIndex(ByVal LabelId As Integer) As Integer

        Try

            ' IDs in the public range are resolved only through the table, so a -1 there is
            ' returned without any scan. All other IDs are scanned from the end, so the last
            ' record holding the ID wins. Callers treat any result of 0 or less as not found.
            If LabelId >= 1 And LabelId <= MaxPublicLabelId Then
                Return PublicLabelIdToArrayIndex(LabelId)
            End If

            Dim I As Integer
            For I = NMusicLabelRecArray To 1 Step -1
                If MusicLabelRecArray(I).LabelId = LabelId Then
                    Return I
                End If
            Next I

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1

    End Function
    Public Function IdToFamilyId(ByVal LabelId As Integer) As Integer

        Dim FamilyId As Integer

        Try

            Dim I As Integer

            I = LabelIdToArrayIndex(LabelId)
            If I > 0 Then

                FamilyId = MusicLabelRecArray(I).FamilyId

                Return FamilyId
            End If

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        ' -1 means the ID has no record. The text lookups return "" in that case.
        Return -1

    End Function
    Public Function IdToOwner(ByVal LabelId As Integer) As String

        Dim Owner As String

        Try

            Dim I As Integer
            I = LabelIdToArrayIndex(LabelId)
            If I > 0 Then
                Owner = MusicLabelRecArray(I).Owner
                Return Owner
            End If

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""

    End Function
    Public Function IdToBlurb(ByVal LabelId As Integer) As String

        Dim Blurb As String

        Try

            Dim I As Integer

            I = LabelIdToArrayIndex(LabelId)
            If I > 0 Then
                Blurb = MusicLabelRecArray(I).Blurb
                Return Blurb
            End If

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""

    End Function

End Class

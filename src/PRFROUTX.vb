Friend Module PRFROUTX

    Public Const SQDB_TYPE_GETOUT As Int16 = 1
    Public Const SQDB_TYPE_GETIN As Int16 = 2

    Public Sub StateDataGetInSeqOrder(ByRef CurStateData As StateDataRecord, _
                                      ByRef ptr() As Integer, _
                                      ByVal OptionMask As Int16)

        '---------------------------------------------
        'Description: StateDataGetInSeqOrder() goes through each active dancer and returns
        '       an array ptr() with the sequence order of all active dancers in CurStateData.
        'Return:
        '       ptr(1) <= 0 if sequence invalid (couple broken, pass thru
        '           missing, or no active boy or girl is lead in any couple).
        'Calls:
        '       QRSORTX.QRSort()
        'Called By:

        '---------------------------------------------


        Try
            '------------
            'Variables
            '------------
            Dim I As Integer
            ' Index 0 is unused and 1..16 hold dancers, so an NDancer above 16 overruns these
            ' arrays.
            Dim Angle(16) As Single
            Dim IRankNum(16) As Integer
            Dim IList(16) As Integer
            Dim Sex As Int16
            Dim midnsux As Single
            Dim Boy As Boolean

            Dim sdtwo As Double
            Dim sdone As Double
            Dim IPhase As Integer
            Dim ICurrent As Integer

            '--------------------------------------
            'Error check: make sure NDancer is OK
            '--------------------------------------


            If CurStateData.NDancer <= 0 Then
                MsgBox("StateDataGetInSeqOrder.CurStateData.NDancer = " & CurStateData.NDancer)
                ' ptr() is left unchanged on this path, including ptr(1).
                Exit Sub
            End If

            '-----------------------------
            'Mark the sequence as invalid
            'until ptr() is filled in
            '-----------------------------

            ptr(1) = 0

            '-----------------------------
            'Convert x-y into an angle
            'and then sort on the angle
            '-----------------------------

            For I = 1 To CurStateData.NDancer

                sdone = CurStateData.X(I)
                sdtwo = CurStateData.Y(I)
                Angle(I) = CSng(ArcTangentX.ArcTangent(sdone, sdtwo))

                If CurStateData.HexFlag Then
                    'HEX MOD
                    'Initialize angle so that the smallest value from -Y axis is a 
                    '   boy or girl.

                    'MIDTEMP: This only works for actual hexes -- there is no way to
                    '   set up a 6x2 or a star.
                    Select Case (CurStateData.HexCcwRot(I))
                        Case 0
                        Case 2
                            ' Case 2 turns the angle by 120 degrees and case 1 by 240 degrees.
                            ' Case 0 and any other value leave it unchanged.
                            Angle(I) = CSng(Angle(I) + (4 * Math.PI / 6))
                        Case 1
                            Angle(I) = CSng(Angle(I) + (8 * Math.PI / 6))
                    End Select
                    ' Only one 2*pi is taken off, so the result stays below 2*pi only when the
                    ' angle started below 2*pi.
                    If Angle(I) >= (2 * Math.PI) Then Angle(I) = CSng(Angle(I) - (2 * Math.PI))
                End If

            Next I

            '------------------------------------
            'Sort on the angle
            '-------------------------------------
            QRSORTX.QRSort(Angle, CurStateData.NDancer, IRankNum, IList)

            '------------------------
            'Test for sequence OK
            '------------------------

            For IPhase = 1 To 2

                'Make midnsux some number that can not occur
                midnsux = -1
                Boy = False

                'Phase-1 Sex is Male,  Phase-2 Sex is female
                If IPhase = 1 Then
                    Sex = 1
                Else
                    Sex = 0
                End If

                ' The code walks IRankNum as a chain. IRankNum(0) holds the first dancer,
                ' IRankNum(k) holds the dancer after k, and 0 ends the chain.
                ICurrent = IRankNum(0)

                For I = 1 To CurStateData.NDancer
                    ' Reaching 0 before NDancer steps means the chain holds fewer dancers than
                    ' NDancer, so the sequence is marked invalid.
                    If ICurrent = 0 Then
                        ptr(1) = 0
                        Exit Sub
                    End If
                    ' Dancers with exactly equal angles count as one spot. A second dancer of this
                    ' phase's Sex at the same angle sets ptr(1) = -1.
                    If Angle(ICurrent) = midnsux Then
                        If CurStateData.Sex(ICurrent) = Sex Then
                            If Boy Then
                                ptr(1) = -1
                                Exit Sub
                            End If
                            Boy = True
                        End If
                    Else
                        midnsux = Angle(ICurrent)
                        Boy = CurStateData.Sex(ICurrent) = Sex
                    End If
                    ICurrent = IRankNum(ICurrent)
                Next I
            Next IPhase

            '------------------------------------------------------
            'Convert IRankNum() to ptr() so that ptr() contains
            '   the members in sequence order in which the boy 
            '   is the leader of his couple
            '------------------------------------------------------
            If (OptionMask And 1) <> 0 Then
                ' Bit 1 of OptionMask makes the Sex 1 dancer of couple 1 the first entry of ptr();
                ' otherwise the Sex 0 dancer comes first.
                Sex = 1
            Else
                Sex = 0
            End If

            ICurrent = IRankNum(0)

            ' Start from the first dancer in the chain who is in couple 1 and has the chosen Sex.
            ' If there is none, ptr(1) stays 0.
            Do While (CurStateData.Couple(ICurrent) <> 1) Or (CurStateData.Sex(ICurrent) <> Sex)
                ICurrent = IRankNum(ICurrent)
                If ICurrent = 0 Then Exit Sub
            Loop

            For I = 1 To CurStateData.NDancer
                ptr(I) = ICurrent
                ICurrent = IRankNum(ICurrent)
                ' Wrap to the head so ptr(1..NDancer) lists every dancer once, starting at the
                ' couple-1 dancer. For a chain 3,5,1,2 starting at 1, ptr gets 1,2,3,5.
                If ICurrent = 0 Then
                    ICurrent = IRankNum(0)
                End If
            Next I


        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try
    End Sub
    Public Sub StateDataCheckSequence(ByRef CurStateData As StateDataRecord, _
                                      ByRef SuccessFlag As Boolean, _
                                      ByVal OptionMask As Int16)
        '------------------------------------------------------------
        'Description;
        '       This subroutine converts the x,y postion of dancers
        '   into a proper order so that sequence (either lead sequence
        '   or non-lead sequence) can be written properly.
        'Input:
        '       CurStateData(): The dancer data.
        '           NOTE: We assume that the x,y positions of phantoms are
        '               not included in CurStateData().  But, we make no
        '               guarantees that this will be the case in the future.
        '       OptionMask:
        '           QUE_SEQOPT_NOPHANTCHK: Check sequence only real people
        '           QUE_SEQOPT_ALLPHANT: Check sequence with phantoms
        'Revision History:
        '       6-17-09: Rewrite the code completely

        '------------------------------------------------------------

        Try
            '------------
            'Variables
            '------------

            Dim NCpl As Integer
            Dim XCouple As Integer
            Dim CurSex As Int16
            Dim CurCode As Int16
            Dim IList(16) As Integer
            Dim CheckPhantomFlag As Boolean
            Dim I As Integer
            Dim PrevCode As Int16
            Dim NormState As StateDataRecord

            ' With bit 64 clear, every dancer is checked. With it set, only Sex 0 dancers are
            ' checked.
            If (OptionMask And 64) = 0 Then
                CheckPhantomFlag = True
            Else
                CheckPhantomFlag = False
            End If

            SuccessFlag = True

            'Put the state into a 16-normalized form
            NormState = CopyOfStateDataRecord(CurStateData)
            SixteenNormalize(NormState)

            'Get the sequences into an array
            StateDataGetInSeqOrder(NormState, IList, 0)
            If IList(1) <= 0 Then
                SuccessFlag = False
                Exit Sub
            End If

            ' Integer division: 8 dancers give 4 couples and 12 give 6.
            NCpl = NormState.NDancer \ 2
            PrevCode = 0

            For I = 1 To NormState.NDancer
                XCouple = NormState.Couple(IList(I))
                CurSex = NormState.Sex(IList(I))

                If CheckPhantomFlag OrElse (CurSex = 0) Then

                    'Change couple numebrs to sequence numbers
                    If (OptionMask And 1) <> 0 Then
                        If CurSex = 1 Then
                            XCouple = XCouple + 1
                            If XCouple > NCpl Then XCouple = 1
                        End If
                    ElseIf (OptionMask And 2) <> 0 Then
                        If CurSex = 1 Then
                            XCouple = XCouple - 1
                            If XCouple < 1 Then XCouple = NCpl
                        End If
                    End If

                    ' Codes must rise strictly along the sequence, so a repeated code fails too.
                    ' With NCpl = 4 and bit 1 set, couple 1's Sex 0 dancer gives 100, couple 4's
                    ' Sex 1 dancer counts as couple 1 and gives 101, then couple 2's Sex 0 dancer
                    ' gives 200 and couple 1's Sex 1 dancer gives 201.
                    CurCode = CShort(XCouple * 100 + CurSex)
                    If CurCode <= PrevCode Then
                        'Error in sequence
                        SuccessFlag = False
                        Exit Sub
                    End If
                    PrevCode = CurCode
                End If
            Next I


        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try
    End Sub

    Public Sub StateDataCalcPromHomeDistance(ByRef CurStateData As StateDataRecord, _
                                             ByRef Handl() As Int16, _
                                             ByVal NHandl As Integer, _
                                             ByRef PromHomeDistance As Int16)
        '-----------------------------------------------------------------------------
        'Description -- If the sequence ends promenade home, this subroutine calculates
        '       how much the sequence can be rotated so that it ends at home.  For
        '       example, suppose the sequence is 
        '           Ferris2 Rotate Promenade_Home Rotate
        '       This could be implemented by 
        '           Ferris2 Rotate Rotate, Promenade_1/4
        '           Ferris2 Rotate, Promenade_3/8 CircleRight7/8
        '           Ferris2 Rotate, Promenade_3/8 Deasil1/8
        ' Input --
        '   CurStateData = state before the subsequent.
        '   Handl(1 to NHandl) = subsequent
        '   Initial: This assumes SetStLine
        ' Output --
        '   PromHomeDistance: Ifp the sequence ends promenade home, this is
        '       is set to:
        '           1 = Compete to home.
        '           2 = 1/8 promenade home
        '           3 = 1/4 promenade home
        '           4 = 3/8 promenade home
        '           5 = 1/2 promenade home
        '           6 = 5/8 promenade home
        '           7 = 3/4 promenade home
        '           8 = 7/8 promenade home
        ' Notes --
        '       This shows in the Level text as the following:
        '           Level=8(1/8 promenade home)
        ' Called by: 
        '       DisplayLevelValue()
        ' Calls:
        ' Limitations:
        '       Assumes all dancers start on x-axis. 
        ' Algorithm:
        '       Ends with Promenade_home or Promenade_Home here.
        ' Revison History:
        '   10-29-04 Implemented
        '-----------------------------------------------------------------------------

        Try
            Dim ptr As Integer
            Dim I As Integer
            Dim XC As Integer
            Dim YC As Integer
            Dim Rot As Integer

            'Initialize
            PromHomeDistance = 0

            If NHandl <= 0 Then Exit Sub

            'Algorithm only works for 8 dancers
            If CurStateData.NDancer <> 8 Then Exit Sub

            'Assume algorithm only works for positions on x and y axis
            'And rotations of -1, 0, +1.

            Select Case Handl(NHandl)
                ' Only these two final handle values go on; any other last entry leaves
                ' PromHomeDistance at 0.
                Case 1356, 1429
                Case Else : Exit Sub
            End Select

            'Get the position and rotation of the boy who is in couple-1.
            ptr = -1
            For I = 1 To CurStateData.NDancer
                ' This picks the Sex 0 dancer of couple 1. If more than one dancer matches, the
                ' last one found is used.
                If (CurStateData.Couple(I) = 1) AndAlso (CurStateData.Sex(I) = 0) Then ptr = I
            Next I
            If ptr = -1 Then Exit Sub
            XC = CurStateData.X(ptr)
            YC = CurStateData.Y(ptr)
            ' Rot must be -1, 0 or 1 and the dancer must be on one of the eight spots below;
            ' anything else leaves PromHomeDistance at 0.
            Rot = CurStateData.RotationValue

            ' The eight spots run from (-1,3) through (-3,1), (-3,-1), (-1,-3), (1,-3), (3,-1) and
            ' (3,1) to (1,3). With Rot 0 each spot adds 1 to the result. Rot -1 adds one more and
            ' Rot 1 takes one off, with 9 wrapping to 1 and 0 wrapping to 8. For example, (-3,-1)
            ' with Rot 0 gives 3, which is 1/4 promenade home.
            If ((XC = -1) And (YC = 3)) Then
                'This is the way the boy starts in Ferris2
                If (Rot = -1) Then PromHomeDistance = 2
                If (Rot = 0) Then PromHomeDistance = 1
                If (Rot = 1) Then PromHomeDistance = 8

            ElseIf ((XC = -3) And (YC = 1)) Then

                If (Rot = -1) Then PromHomeDistance = 3
                If (Rot = 0) Then PromHomeDistance = 2
                If (Rot = 1) Then PromHomeDistance = 1

            ElseIf ((XC = -3) And (YC = -1)) Then

                If (Rot = -1) Then PromHomeDistance = 4
                If (Rot = 0) Then PromHomeDistance = 3
                If (Rot = 1) Then PromHomeDistance = 2

            ElseIf ((XC = -1) And (YC = -3)) Then

                If (Rot = -1) Then PromHomeDistance = 5
                If (Rot = 0) Then PromHomeDistance = 4
                If (Rot = 1) Then PromHomeDistance = 3

            ElseIf ((XC = 1) And (YC = -3)) Then

                If (Rot = -1) Then PromHomeDistance = 6
                If (Rot = 0) Then PromHomeDistance = 5
                If (Rot = 1) Then PromHomeDistance = 4

            ElseIf ((XC = 3) And (YC = -1)) Then

                If (Rot = -1) Then PromHomeDistance = 7
                If (Rot = 0) Then PromHomeDistance = 6
                If (Rot = 1) Then PromHomeDistance = 5

            ElseIf ((XC = 3) And (YC = 1)) Then

                If (Rot = -1) Then PromHomeDistance = 8
                If (Rot = 0) Then PromHomeDistance = 7
                If (Rot = 1) Then PromHomeDistance = 6

            ElseIf ((XC = 1) And (YC = 3)) Then

                If (Rot = -1) Then PromHomeDistance = 1
                If (Rot = 0) Then PromHomeDistance = 8
                If (Rot = 1) Then PromHomeDistance = 7

            End If

        Catch Exc As Exception
            ExceptionMessage(Exc, "")
        End Try

    End Sub

    Public Function GetPromHomeDistanceStr(ByVal PromHomeDistance As Int16) As String
        '----------------------------------------------------------------------------
        'Description:
        '   Called by DisplayLevelValue() to generate the
        '   Prom home distance input to add to the Level.
        '   The input into DisplayLevelValue, Level, probably is
        '       Level=1
        '   but can also be
        '       Level=7(6/8 to home)
        'Revision History:
        '   11-5-04 Created
        '----------------------------------------------------------------------------

        Select Case PromHomeDistance
            ' 0, and any value outside 1..8, gives an empty string, so nothing is added to the
            ' Level text.
            Case 0 : Return ""
            Case 1 : Return "(ends at home)"
            Case 2 : Return "(1/8 promenade home)"
            Case 3 : Return "(1/4 promenade home)"
            Case 4 : Return "(3/8 promenade home)"
            Case 5 : Return "(1/2 promenade home)"
            Case 6 : Return "(5/8 promenade home)"
            Case 7 : Return "(3/4 promenade home)"
            Case 8 : Return "(7/8 promenade home)"
            Case Else : Return ""
        End Select

    End Function
    Public Sub ProofGetReductionType(ByVal FormCaption As String, _
                                     ByRef SelectedDatabaseName As String, _
                                     ByRef RangeStr As String, _
                                     ByRef ProofFlags As ProofSequencesX.StructProofFlags, _
                                     ByRef SuccessFlag As Boolean, _
                                     ByVal OptionMask As Int16)
        '-------------------------------------------------------------------------
        'Description: Get the reduction type to be used to proofread calls.
        'Input:
        '   FormCaption: The title of the form.
        'Ouput:
        '   ProofFlags: The proofread mode to be used.
        '   SuccessFlag = TRUE if sucessful.
        '   OptionMask:
        '       1: Do not proofread identical sequences.
        '       2: Proofread calls in a database.
        '           SelectedDatabaseName = Name of the database selected.
        '       4: Proofread calls: Prompt for entry to get selected databasename
        '   RangeStr = If progstate.manycoupleprompts=FALSE then this
        '       is "Proofread calls"
        '   If progstate.manycoupleprompts=TRUE, then this is
        '       "Pofread calls longer than 1x".  The integer ValueDesired
        '       is what the user wants to proofread.
        'Calls:
        '       frmProofReductionType.ShowDialog()
        '       QUE_PROOF_ALL+...
        'Revision History:
        '   11-15-02 Added this comment block
        '   02-17-05 Add the OptionMask values 2,4,8
        '-------------------------------------------------------------------------

        Try
            'Local variables
            Dim LocalDlg As frmProofReductionType

            LocalDlg = New frmProofReductionType

            With LocalDlg
                .FormCaption = FormCaption
                .GetProofReductionMask = OptionMask
                .ShowDialog()
                ' Outputs are set only when the dialog returns Ok. Otherwise ProofFlags, RangeStr
                ' and SelectedDatabaseName keep the caller's values.
                SuccessFlag = (.ReturnValue = MsgBoxResult.Ok)
                If SuccessFlag Then
                    ProofFlags = .ProofFlags
                    RangeStr = .RangeStr

                    ' Mask 6 covers bits 2 and 4. Bit 2 sets the default sequence database and bit
                    ' 4 sets the default Sqdb database; bit 2 wins if both are set.
                    If (OptionMask And 6) <> 0 Then
                        'Save the database name and make the selected database the
                        '   default database for the next time this form is used.
                        SelectedDatabaseName = .SelectedDatabaseName
                        If (OptionMask And 2) <> 0 Then
                            DefaultSeqDatabaseName = SelectedDatabaseName
                        ElseIf (OptionMask And 4) <> 0 Then
                            DefaultSqdbDatabaseName = SelectedDatabaseName
                        End If
                    End If
                End If
            End With
            LocalDlg.Dispose()
            LocalDlg = Nothing

        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try

        Exit Sub

    End Sub
    Public Function SqdbDatabaseSelectType(ByVal DatabaseName As String) As Integer
        '---------------------------------------------------------------------------------------
        'Description: Check if the database is a GETOUT database
        '   GETIN database.  If so, return SQDB_TYPE_GETOUT or
        '   SQDB_TYPE_GETIN.  Otherwise, ask the user what's going
        '   on.
        ' Return:
        '       Function return value = SQDB_TYPE_GETIN or SQDB_TYPE_GETOUT
        'Called by:
        '   FormMain.mnuSqdbAdd.Click()
        'Calls
        '   DefsCsdsX.SQDB+...
        '   MyMsgBox2X.MyMsgBox2()
        'Revision History:
        '   3-6-04: Created
        '---------------------------------------------------------------------------------------

        Try
            'Local variables
            Dim TextMessage As String
            Dim ReturnType As MsgBoxResult

            ' Matching is done on the upper-case name, so "getout" and "GetOut" both map to
            ' GETOUT.
            Select Case DatabaseName.ToUpper
                Case "GETOUT", "NEWGO", "XTRCTGO"
                    Return SQDB_TYPE_GETOUT
                Case "GETIN", "NEWGI", "NEWGETIN"
                    Return SQDB_TYPE_GETIN
                Case Else
                    TextMessage = "Is " & DatabaseName.ToUpper & " a GETOUT database?"
                    ReturnType = MyMsgBox2X.MyMsgBox2(TextMessage, _
                                                   MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                                                   "", _
                                                   MyMsgBox2X.MMB2.ME, _
                                                   0, 0, 0, _
                                                   "", "", "")
                    ' Any answer other than Yes, including closing the box, counts as GETIN.
                    If ReturnType = MsgBoxResult.Yes Then
                        Return SQDB_TYPE_GETOUT
                    Else
                        Return SQDB_TYPE_GETIN
                    End If
            End Select

        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try
        ' This is reached only after an exception was caught above; every other path returns
        ' SQDB_TYPE_GETOUT or SQDB_TYPE_GETIN.
        Return -1
    End Function
    Public Sub StateDataGetSixCoupleSequence(ByRef CurStateData As StateDataRecord, _
                                             ByRef BoySequence As Integer, _
                                             ByRef GirlSequence As Integer)
        '------------------------------------------------------------
        'Description;
        '   Return the sequence that has been previously loaded as a handful.
        '   if the couples begin very normal
        'Input:
        '       CurStateData(): The dancer data.
        'Output
        '       BoySequence, GirlSequence
        '           0 = 123456
        '           1 = w
        '           2 = x
        '           3 = xx
        '           12 = y
        '           13 = yx
        '           14 = yyw
        '           16 = z
        '           23 = xy
        '           25 = xyy
        '           34 = xyw
        '           36 = xz
        '           88 = Unident
        'Revision History
        '       6-20-09: Created
        '------------------------------------------------------------

        Try
            '------------
            'Variables
            '------------
            Dim ILocalSeq As Integer
            Dim IList(16) As Integer
            Dim XLead As Int16
            Dim XSex As Int16
            Dim I As Integer
            Dim J As Integer
            Dim Fran As String

            'Initialize BoySequence, GirlSequence to something
            'that should never be used.
            BoySequence = 99
            GirlSequence = 99

            'Check to make sure there are 12 people
            If CurStateData.NDancer <> 12 Then Exit Sub

            'Loop once for the boys, once for the girls.
            For I = 1 To 2
                If I = 1 Then
                    'Get a sequence out
                    XLead = 0
                    XSex = 0
                Else
                    'Get a sequence in
                    XLead = 1
                    XSex = 1
                End If

                ' XLead is passed as OptionMask. A value of 0 starts the list at the Sex 0 dancer
                ' of couple 1, and a value of 1 starts it at the Sex 1 dancer.
                StateDataGetInSeqOrder(CurStateData, _
                                       IList, _
                                       XLead)
                If IList(1) <= 0 Then
                    'Error in sexes or couple numbers
                    Exit Sub
                End If

                'Get a list of couples.
                Fran = ""
                For J = 1 To CurStateData.NDancer
                    If CurStateData.Sex(IList(J)) = XSex Then
                        ' This builds the couple numbers of the XSex dancers in sequence order,
                        ' one digit each for couples 1 to 6, such as "135462". The list starts at
                        ' the couple-1 dancer of sex XSex, so Fran always begins with "1".
                        Fran = Fran & CurStateData.Couple(IList(J))
                    End If
                Next J

                'Use Fran to get the sequence phase.
                If CurStateData.HexFlag Then
                    Select Case Fran
                        Case "123456" : ILocalSeq = 0
                        Case "143652" : ILocalSeq = 12
                        Case "163254" : ILocalSeq = 16

                        Case Else : ILocalSeq = 88
                    End Select
                Else
                    Select Case Fran
                        Case "123456" : ILocalSeq = 0
                        Case "126453" : ILocalSeq = 36
                        Case "132465" : ILocalSeq = 23
                        Case "135462" : ILocalSeq = 12

                        Case "153426" : ILocalSeq = 25
                        Case "156423" : ILocalSeq = 14
                        Case "162435" : ILocalSeq = 34
                        Case "165432" : ILocalSeq = 13

                        Case Else : ILocalSeq = 88
                    End Select
                End If
                If I = 1 Then
                    'Boy sequence
                    BoySequence = ILocalSeq
                Else
                    'Girl sequence
                    GirlSequence = ILocalSeq
                End If
            Next I


        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try
    End Sub
    Public Sub ProofreadSnippet(ByVal TopComment As String, _
                                ByRef TextArray() As String, _
                                ByVal NLine As Integer, _
                                Optional ByVal Perm As Integer = -1)
        '------------------------------------------------------------------
        'Description:
        '       Add a database entry with the text in TextArray().
        'Ibput:
        '       TopComment -- If not blank, then insert TopComment into
        '           the front of the text.
        '       TextArray -- array of text
        '       NLine -- number of elements in TextArray() to process.
        '       Perm -- Add perm=1 to the text.
        'Process:
        '       Find the database "08TEMP".  Create it if it does not exist.
        '       Add a database entry at the end of the database with
        '       the text.
        'Calls:
        '       SEQEDITX.SeqEditGraphics2()
        '       SeqRecordRoutX.SeqRecordClear()
        '       SeqIoRoutX.SeqDbDataRecPut()
        'Revision history:
        '   10-2-07: Created
        '------------------------------------------------------------------

        Try
            'Variables
            Dim ReturnError As SeqIoRoutX.EnumSeqIoError
            Dim NewFirstRecord As SeqFirstRecord
            Dim TextName As String
            Dim NewSeqDone As Boolean
            Dim NewSeqIndex As Integer
            Dim NewSeqRecord As SeqRecord
            Dim NewComment As String
            Dim Ptr As Integer

            'Get the database to put a database entry into.
            'Open up the database 08TEMP
            TextName = "08TEMP"
            NewFirstRecord = SeqDatabaseList.FirstRecGet(TextName, ReturnError)
            ' If creation fails, ReturnError is still PATHNAME_NOT_FOUND and the message below is
            ' shown.
            If ReturnError = SeqIoRoutX.EnumSeqIoError.PATHNAME_NOT_FOUND Then
                'The database is not found.  Try and create it.
                SeqDbRoutX.SeqDatabaseCreate(TextName, NewSeqDone, 0)
                If NewSeqDone Then NewFirstRecord = SeqDatabaseList.FirstRecGet(TextName, ReturnError)
            End If
            If ReturnError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                'There is still an error.
                MsgBox(SeqIoErrorText(ReturnError))
                Exit Sub
            End If

            '----------------------------------
            'Initialize NewSeqIndex, NewSeqRecord
            '----------------------------------
            NewSeqRecord = Nothing
            NewSeqRecord.Initialize()
            Call SeqRecordClear(NewSeqRecord, NewFirstRecord)

            '----------------------------
            'Get the new comment
            '----------------------------
            NewComment = TopComment
            ' Each part ends with vbCrLf. TopComment "A", Perm 3 and one line "B" give "A" CrLf
            ' "Perm=3" CrLf "B" CrLf. A Perm of -1 leaves out the Perm line.
            If NewComment.Length > 0 Then NewComment = NewComment & vbCrLf
            If Perm <> -1 Then NewComment = NewComment & "Perm=" & Perm & vbCrLf
            ' TextArray is read from index 1; element 0 is never used.
            For Ptr = 1 To NLine
                NewComment = NewComment & TextArray(Ptr) & vbCrLf
            Next Ptr
            NewSeqRecord.Text = NewComment
            ' A text longer than 32767 characters throws here, before EndSeqIndex has been
            ' written.
            NewSeqRecord.LenText = CShort(NewComment.Length)

            '-------------------------------------------
            'Add 1 to NewFirstRecord.EndSeqIndex
            '-------------------------------------------
            NewSeqIndex = NewFirstRecord.EndSeqIndex + 1
            NewFirstRecord.EndSeqIndex = NewSeqIndex
            SeqIoRoutX.SeqDbFirstRecPut(TextName, NewFirstRecord)
            SeqIoRoutX.SeqDbDataRecPut(TextName, NewSeqIndex, NewSeqRecord)

            'SUBTLE: I do not understand why this line of code is needed to show
            '   the current screen when it is not.  However, I have found this
            '   code is needed, but I do not understand it.
            SeqEditGraphics2(TextName, NewSeqIndex)

        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try
    End Sub
End Module

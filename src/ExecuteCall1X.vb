Module ExecuteCall1X


    ''' <summary>
    ''' Negative markers stored in FoundSnapshotRecIndex when a result did not come from a snapshot
    ''' record. -1 is also the value written on entry. Each code has a matching EnumSuccess value.
    ''' </summary>
    Public Const FOUNDIREC_INIT As Integer = -1
    Public Const FOUNDIREC_JOIN_TWO_SQUARES As Integer = -2
    Public Const FOUNDIREC_HORIZONTAL_SPLIT As Integer = -3
    Public Const FOUNDIREC_VERTICAL_SPLIT As Integer = -4
    Public Const FOUNDIREC_CHANGE_ACTIVES As Integer = -5
    Public Const FOUNDIREC_BOX_TO_BOX As Integer = -6
    Public Const FOUNDIREC_2X4_TO_2X4 As Integer = -7
    Public Const FOUNDIREC_CREATE_A_COLUMN As Integer = -8
    Public Const FOUNDIREC_INTRINSIC_CALL As Integer = -9
    Public Const FOUNDIREC_COUNTER_ROTATE As Integer = -10
    Public Const FOUNDIREC_SPLIT_SIXTEEN As Integer = -11
    Public Const FOUNDIREC_TRADE As Integer = -12

    '	Values for FoundInfoSpot
    Public Const FTR_SPOT As Int64 = 123400000

    ''' <summary>
    ''' Size of CallStack. CalLStackPush stores names only at indexes up to this.
    ''' </summary>
    Public Const MAX_CALL_STACK As Integer = 100

    ''' <summary>
    ''' Working handle arrays are dimensioned to this, with handles at indexes 1 to MAX_N_HANDL;
    ''' index 0 is not used.
    ''' </summary>
    Private Const MAX_N_HANDL As Integer = 80

    ''' <summary>
    ''' The answer of ExecuteCall. FoundFlag true means NewStateData holds the result.
    ''' FoundSnapshotRecIndex is the record used or a negative FOUNDIREC code, and FailReason
    ''' carries an EnumSuccess value.
    ''' </summary>
    Public Structure FoundInfoRecord
        Public FoundFlag As Boolean
        Public FoundPriority As Short
        Public GravityModifiedFlag As Boolean
        Public FoundSnapshotRecIndex As Integer
        Public FoundSnapshotMasterId As Integer
        Public FailReason As EnumSuccess
        Public ClearSpot As Int64
    End Structure

    ''' <summary>
    ''' Per-search state shared ByRef by every nested ExecuteCall level. Once AbortFlag is set,
    ''' every deeper entry fails. OrigNHandle bounds handle growth, and the No* flags are folded
    ''' into the mask after a prompt.
    ''' </summary>
    Public Structure ExecuteCallRecord
        Public CallNotFoundIdStr As String
        Public Depth As Integer
        Public OrigNHandle As Integer
        Public AbortFlag As Boolean
        Public DebugFlag As Boolean
        Public SkipToNFlag As Boolean
        Public RecordAddedFlag As Boolean
        Public NoFuzzyFlag As Boolean
        Public NoSplitFlag As Boolean
        Public NoExpandFlag As Boolean
        Public NoExtrapolateFlag As Boolean
        Public CheckForGratuitousConceptFlag As Boolean
        Public GratuitousCheckIpFlag As Boolean
        Public WhatStr As String
        Public WhereStr As String
        Public ExpandedTaggingCallsFlag As Boolean
    End Structure

    '	Values for XeqMask
    '	The NO_XXX mask is set if the XXX option is DISABLED.  So for example, NO_TRY_CENTER4 indicates
    '	that the Try_Center4 option is disabled, which means that it is not executed.
    Public Enum XEQ As Int64
        ''' <summary>
        ''' Flags are combined with Or and tested with And. CLEAR leaves every option enabled.
        ''' </summary>
        CLEAR = 0
        NO_PROMPT = 1
        NO_MOD_HANDLE = 2
        NO_MOVEIN = 4
        NO_SPLITUP = 8
        NO_ADD_ACTIVE = 16
        NO_TRY_CENTER4 = 32
        NO_FUZZY_MATCH = 64
        NO_ACTIVATE_ALL = 128
        NO_SAME_SPOT = 256
        NO_NON_STANDARD = 512
        NO_EXTRAPOLATE = 1024
        NO_EXPAND = 2048
        IGNORE_SEXDEP = 4096
        NO_LEVEL_TOO_HIGH_MESSAGES = 8192
        HEX_NO_ADJUST = 16384
        NO_PARTS = 32768
        NO_DEGENERATIVE = 65536
        NO_NTIMES = 131072
        finalstuff = 262144
        XEQ_NONE = CLEAR
        DANCE = NO_PROMPT Or NO_LEVEL_TOO_HIGH_MESSAGES
    End Enum

    Public CallStack(MAX_CALL_STACK) As String
    Public NCallStack As Integer = 0

    Private PreviousPassedStateData As DatabaseCsdsX.StateDataRecord
    ''' <summary>
    ''' Module-wide copies of the last two entries, used by MeCheckForInfiniteLoop and shared by
    ''' every search.
    ''' </summary>
    Private PreviousPassedHandl(500) As Short
    Private PreviousPassedNHandl As Integer
    Private PreviousPassedXeqMask As XEQ
    Private OnrePassedStateData As DatabaseCsdsX.StateDataRecord
    Private OnrePassedHandl(500) As Short
    Private OnrePassedNHandl As Integer
    Private OnrePassedXeqMask As XEQ

    ''' <summary>
    ''' Also used as the dancer count of twelve-dancer hex formations in ExecuteCall, so changing it
    ''' changes those tests too.
    ''' </summary>
    Private Const MAX_DEBUG_SAVE_N As Integer = 12

    ''' <summary>
    ''' Debug labels indexed by depth, 0 to 12.
    ''' </summary>
    Private DebugSaveUnique(MAX_DEBUG_SAVE_N) As String
    Private DebugSaveWhere(MAX_DEBUG_SAVE_N) As String
    Private DebugSaveWhat(MAX_DEBUG_SAVE_N) As String

    ''' <summary>
    ''' A record number that the snapshot scan leaves out.
    ''' </summary>
    Public SnapValidateAccessSkipIRec4 As Integer
    Public SnapValidateSkipFlag As Boolean

    ''' <summary>
    ''' Negative values are failures, and positive values name the step that succeeded; they are
    ''' stored in FoundInfoRecord.FailReason. FAIL_NOT_PROCESSESD is the starting value.
    ''' </summary>
    Enum EnumSuccess As Integer
        FAIL_NOT_PROCESSESD = -1
        SUCCESS_VALUE_NOT_SET = 0

        FAIL_ECR_ABORT = -2
        FAIL_SNAP_VALIDATE_SKIP = -3
        FAIL_TIME_EXCEEDED = -4
        FAIL_HANDLE_EXPANSION_EXCEEDED = -5
        FAIL_NO_CALL_IN_HANDLE_LIST = -6
        FAIL_ASSUME_SYMMETRY = -7
        FAIL_PROCESS_BRACKETS = -8
        FAIL_LOOP_END = -9
        FAIL_N_REQUIRED_GT_FOUR = -10

        FAIL_DEPTH_LE_ZERO = -111

        FAIL_INFINITE_LOOP_ONE = -11111
        FAIL_INFINITE_LOOP_TWO = -22222

        SUCCESS_EXACT_MATCH_FOUND = 5

        SUCCESS_NO_PROMPT_NO_FUZZY_NO_EXTRAPOLATE_NO_SPLIT = 8
        SUCCESS_NO_PROMPT_NO_FUZZY = 10
        SUCCESS_NO_PROMPT_NO_EXTRAPOLATE = 15
        SUCCESS_CHANGE_ACTIVES = 16
        SUCCESS_NO_PROMPT = 20
        SUCCESS_NORMALIZED = 21
        SUCCESS_HEX_TRANSFORMATION = 22

        SUCCESS_PROCESS_INTRINSIC = 25
        SUCCESS_ASSUME_SYMMETRY = 30
        SUCCESS_BOX_TO_BOX = 35
        SUCCESS_NO_ASSUME_SYMMETRY = 40
        SUCCESS_2X4_TO_2X4 = 45
        SUCCESS_CREATE_A_COLUMN = 47

        SUCCESS_PROCESS_BRACKETS = 50

        SUCCESS_JOIN_TWO_SQUARES = 52
        SUCCESS_HORIZONTAL_SPLIT = 53
        SUCCESS_VERTICAL_SPLIT = 54
        SUCCESS_SPLIT_SIXTEEN = 55

        SUCCESS_ACTIVES_ONLY = 60
        SUCCESS_QQUN_QQCH_ALL_WHATEVER = 63

        SUCCESS_TRY_EXTRAPOLATIONS = 70
        SUCCESS_IDENTIFIEDS_ONLY = 80
        SUCCESS_CENTERING_FORMATION = 90
        SUCCESS_BEFORE_EXPANSIONS = 100
        SUCCESS_SPECIAL_ONE = 101

        SUCCESS_SPLITUP_HANDLE_LIST = 110
        SUCCESS_DIVIDE_AND_CONQUER = 120
        SUCCESS_AFTER_EXPANSIONS = 130
        SUCCESS_ALTERING_DANCER_IDS = 135

        SUCCESS_MOVING_IDENTIFIEDS_TO_CENTER = 140
        SUCCESS_MOVING_ACTIVES_TO_CENTER = 150
        SUCCESS_ACTIVATING_CENTERS = 160
        SUCCESS_SPLIT_SQUARE = 170

        SUCCESS_SOME_X_OTHERS_Y = 200
        SUCCESS_QQUN_X_ALL_Y = 201

        SUCCESS_DESIGNATEDS_ROLL = 210
    End Enum

    ''' <summary>
    ''' A fresh record for an independent search: Depth 0, every flag off, and the
    ''' gratuitous-concept setting copied from CSDS1.ExecCall. The O-formation split and UndoCall
    ''' build new records this way so their depth starts over.
    ''' </summary>
    Function ExecuteCallInit(ByVal NotFoundIdStr As String) As ExecuteCallRecord
        Dim ECR As ExecuteCallRecord

        ECR.CallNotFoundIdStr = NotFoundIdStr
        ECR.Depth = 0
        ECR.OrigNHandle = 0
        ECR.AbortFlag = False
        ECR.DebugFlag = False
        ECR.SkipToNFlag = False
        ECR.RecordAddedFlag = False
        ECR.NoFuzzyFlag = False
        ECR.NoSplitFlag = False
        ECR.NoExpandFlag = False
        ECR.NoExtrapolateFlag = False
        ECR.CheckForGratuitousConceptFlag = CSDS1.ExecCall.CheckForGratuitousConceptFlag
        ECR.GratuitousCheckIpFlag = False
        ECR.WhatStr = ""
        ECR.WhereStr = ""

        ECR.ExpandedTaggingCallsFlag = False

        Return ECR
    End Function

    '	ExecuteCall is called from many places.  Its basic purpose is to determine if the state prior to
    '	the most recent call is represented in the database of known formations.  If it is, then the new
    '	formation is returned in NewStateData, and FoundInfoRec.FoundFlag is set true.  Otherwise, if
    '	FoundFlag is returned false, then something is wrong.
    Sub ExecuteCall(ByRef ECR As ExecuteCallRecord, ByVal PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal PassedXeqMask As XEQ)
        ' The steps run in a fixed order, and the first that succeeds ends the call. The order is:
        ' vertical-bar split, undo, handle-list rewrites, the depth-1 staged retries, special
        ' cases, gravity and hex retries, sixteen-dancer shortcuts, brackets, intrinsic and
        ' extrapolation shortcuts, the active-only retry, and the snapshot scan with its
        ' fallbacks. Recursive calls share ECR, so Depth, the timer and AbortFlag span the whole
        ' search.
        Static SetFlag As Boolean = True
        Dim I, J As Integer
        Dim MiscOneFlag As Boolean
        Dim FixFlag As Boolean
        Dim AllActiveFlag As Boolean
        Dim BracketFoundFlag As Boolean
        Dim PointToPointFlag As Boolean
        Dim ExtrapolateFlag As Boolean
        Dim NearIndicator As Integer
        Dim LocalStateData As DatabaseCsdsX.StateDataRecord
        Dim ModifiedStateData As DatabaseCsdsX.StateDataRecord
        Dim ModifiedHandl(MAX_N_HANDL) As Short
        Dim ModifiedNHandl As Integer
        Dim SaveHandl(MAX_N_HANDL) As Short
        Dim SaveNHandl As Integer
        Dim IDancerWork(16) As Integer
        Dim EndRec4(2) As Integer
        Dim StartRec4(2) As Integer
        Dim WorkHandl(MAX_N_HANDL) As Short
        Dim WorkNHandl As Integer
        Dim IDancerStartAdd As Integer
        Dim ModifiedStateDataRec As DatabaseCsdsX.StateDataRecord
        ModifiedStateDataRec.Initialize()
        Dim LocalFoundInfoRec As FoundInfoRecord
        Dim LocalSuccess As EnumSuccess
        Dim CheckSuccess As EnumSuccess
        Dim FailCheckFlag As Boolean
        Dim SpecialFlag As Boolean
        Dim SpecialSuccess As EnumSuccess
        Dim ModifiedXeqMask As XEQ
        Dim NewCallXeqMask As XEQ
        Dim ModifiedFlag2 As Boolean
        Dim HexIndicator As Integer
        Dim NDancerFound, NLeading As Integer
        Dim IntrinsicStart, IntrinsicNHandl As Integer
        Dim IntrinsicHandl() As Short
        Dim LargestHandleMatch As Integer
        Dim IPass, IRec4 As Integer
        Dim SnapTryMatchIdResult As Short
        Dim SymmetricFlag As Boolean
        Dim AddFlag As Boolean
        Dim ExactMatchFlag, FuzzyFlag As Boolean
        Dim MatchFlag, FuzzyMatchFlag As Boolean
        Dim MasterId, NMatched As Integer
        Dim FuzzyNDancer As Integer
        Dim MinPriority1, MinPriority2 As Short
        Dim ExactIRec4, FuzzyIRec4 As Integer
        Dim SplitFlag, LeaveSpotFlag As Boolean
        Dim CenteredFlag As Boolean
        Dim NDancerRequired As Integer
        Dim OkFlag, FlagOne, FlagTwo, MovingFlag As Boolean
        Dim RecordAddedFlag As Boolean
        Dim CallName As String
        Dim MsgStr As String
        Dim PointFlag As Boolean
        Dim HexAdjustResult As Integer

        Try
            '	See if the next call is one directive in this manual.
            MiscOneFlag = False
            IDancerStartAdd = 1
            ' The vertical bar (2188) splits the list into segments that run in order, each
            ' starting from the previous segment's result. Example: [a, b, 2188, c] runs [a, b] on
            ' PassedStateData and then [c] on that result. Two bars in a row give an empty
            ' segment, which is skipped. If a segment fails, the whole call returns with that
            ' segment's FoundInfoRec.
            For I = 1 To PassedNHandl
                If PassedHandl(I) = 2188 Then
                    If I = 1 Then
                        MsgBox("Vertical Bar can not be first token in handle list")
                        Exit Sub
                    End If

                    ' The first bar starts from the caller's formation. Later bars start from the
                    ' last segment's result, which is in ModifiedStateDataRec.
                    If MiscOneFlag Then
                        NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(ModifiedStateDataRec)
                    Else
                        MiscOneFlag = True
                        NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                    End If

                    If I > IDancerStartAdd Then
                        WorkNHandl = 0
                        For J = IDancerStartAdd To I - 1
                            WorkNHandl = WorkNHandl + 1
                            WorkHandl(WorkNHandl) = PassedHandl(J)
                        Next
                        ' The segments reuse ECR and FoundInfoRec, so the nested call's answer
                        ' becomes this call's answer directly.
                        ExecuteCall(ECR, NewStateData, ModifiedStateDataRec, WorkHandl, WorkNHandl, FoundInfoRec, PassedXeqMask)
                        If Not FoundInfoRec.FoundFlag Then
                            Exit Sub
                        End If

                        NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(ModifiedStateDataRec)
                    End If
                    IDancerStartAdd = I + 1
                End If
            Next I
            ' Runs the segment after the last bar. A trailing bar leaves nothing to run, and the
            ' answer is whatever the last segment produced. This path returns before the depth
            ' increment below.
            If MiscOneFlag Then
                I = PassedNHandl + 1
                If I > IDancerStartAdd Then
                    WorkNHandl = 0
                    For J = IDancerStartAdd To I - 1
                        WorkNHandl = WorkNHandl + 1
                        WorkHandl(WorkNHandl) = PassedHandl(J)
                    Next
                    ExecuteCall(ECR, NewStateData, ModifiedStateDataRec, WorkHandl, WorkNHandl, FoundInfoRec, PassedXeqMask)
                    If Not FoundInfoRec.FoundFlag Then
                        Exit Sub
                    End If

                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(ModifiedStateDataRec)
                End If
                Exit Sub
            End If

            '	Jump out now if we are undoing a call.  Call UndoCall to do that.
            If ECR.Depth = 0 And
                PassedHandl(1) = 32201 And
                PassedNHandl >= 2 Then
                ' Only at the top level, and only with at least one handle after 32201. UndoCall
                ' receives the whole list and drops handle 1 itself.
                UndoCall(ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, PassedXeqMask)
                Exit Sub
            End If

            '	Clear the answer.
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, FTR_SPOT)
            ' -1 in the index and master ID means no snapshot record was used, and -1 in
            ' FoundPriority means no priority yet.
            FoundInfoRec.FoundPriority = -1
            FoundInfoRec.GravityModifiedFlag = False
            FoundInfoRec.FoundSnapshotRecIndex = -1
            FoundInfoRec.FoundSnapshotMasterId = -1
            LocalSuccess = EnumSuccess.FAIL_NOT_PROCESSESD

            NearIndicator = 0
            ' Depth is raised here and lowered only at the very end. Every later exit must
            ' therefore go through SuccessExit or FailExit. Depth 1 is the top-level call.
            ECR.Depth = ECR.Depth + 1
            LocalStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

            If ECR.DebugFlag Then
                If ECR.Depth = 1 Then
                    ECR.WhereStr = ""
                    ECR.WhatStr = ""
                End If
                ExecDebugMsgInternal("Enter", ECR, False, LocalStateData, PassedHandl, PassedNHandl, StartRec4, EndRec4, LargestHandleMatch, PassedXeqMask)
            End If

            '	See if we just tried to do the same thing.
            Select Case PassedHandl(1)
                ' Applies when FormationIsO is true, handle 2 is an "N" call for at most two
                ' dancers and handle 3 is an "N" call for exactly two. The call then runs in two
                ' steps that both keep handle 1 in front. Example: [p, a, b, c] runs [p, a], then
                ' [p, b, c] on that result. Each step gets a fresh ECR, so its depth starts over,
                ' and NO_PROMPT and NO_FUZZY_MATCH are added to its mask.
                Case 1431, 1432, 1435, 1436, 1810, 1811, 16, 16
                    If FormationIsX.FormationIsO(PassedStateData) Then
                        If Csds2X.ListDatabase.HandleToCallType(PassedHandl(2)) = "N" And Csds2X.ListDatabase.HandleToNDancer(PassedHandl(2)) <= 2 Then
                            If Csds2X.ListDatabase.HandleToCallType(PassedHandl(3)) = "N" And Csds2X.ListDatabase.HandleToNDancer(PassedHandl(3)) = 2 Then
                                NewCallXeqMask = PassedXeqMask Or XEQ.NO_PROMPT Or XEQ.NO_FUZZY_MATCH

                                Dim ModHandle() As Short
                                Dim ModNHandl As Integer
                                ReDim ModHandle(PassedNHandl + 1)
                                ModNHandl = PassedNHandl + 1
                                For I = 1 To 2
                                    ModHandle(I) = PassedHandl(I)
                                Next I
                                ModNHandl = 2
                                CallName = "SpecialCaseSquaredSetOne"
                                Dim ECR123 As ExecuteCallRecord
                                ECR123 = ExecuteCallInit(CallName)
                                CalLStackPush(CallName)
                                ExecuteCall(ECR123, PassedStateData, ModifiedStateDataRec, ModHandle, ModNHandl, LocalFoundInfoRec, NewCallXeqMask)
                                CallStackPop(CallName)
                                If LocalFoundInfoRec.FoundFlag Then
                                    For I = 3 To PassedNHandl
                                        ' Index 1 still holds handle 1 from the first step, so the
                                        ' second list is handle 1 followed by handles 3 onward,
                                        ' PassedNHandl - 1 in all.
                                        ModHandle(I - 1) = PassedHandl(I)
                                    Next I
                                    ModNHandl = PassedNHandl - 1
                                    ModifiedStateData = DatabaseCsdsX.CopyOfStateDataRecord(ModifiedStateDataRec)
                                    CallName = "SpecialCaseSquaredSetTwo"
                                    ECR123 = ExecuteCallInit(CallName)
                                    CalLStackPush(CallName)
                                    ExecuteCall(ECR123, ModifiedStateData, ModifiedStateDataRec, ModHandle, ModNHandl, LocalFoundInfoRec, NewCallXeqMask)
                                    CallStackPop(CallName)
                                    If LocalFoundInfoRec.FoundFlag Then
                                        LocalSuccess = EnumSuccess.SUCCESS_SPECIAL_ONE
                                        GoTo SuccessExit
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select

            '	See if this call already executed one of those calls.
            MeCheckForInfiniteLoop(ECR, PassedStateData, PassedHandl, PassedNHandl, PassedXeqMask, FailCheckFlag, CheckSuccess)
            If FailCheckFlag Then
                LocalSuccess = CheckSuccess
                GoTo FailExit
            End If

            '	This shows that an infinite loop was not encountered.  There are two different priorities for wipe-out.  First
            '	wipe-out previously stored values one deep, and then set the most recent values.
            If ECR.Depth > 1 Then
                OnrePassedNHandl = PreviousPassedNHandl
                OnrePassedXeqMask = PreviousPassedXeqMask
                For I = 1 To PreviousPassedNHandl
                    OnrePassedHandl(I) = PreviousPassedHandl(I)
                Next I
                OnrePassedStateData = DatabaseCsdsX.CopyOfStateDataRecord(PreviousPassedStateData)
            End If
            PreviousPassedNHandl = PassedNHandl
            PreviousPassedXeqMask = PassedXeqMask
            For I = 1 To PassedNHandl
                PreviousPassedHandl(I) = PassedHandl(I)
            Next I
            PreviousPassedStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

            Select Case ECR.Depth
                Case Is <= 0
                    MsgStr = "ExecuteCall.ECR.Depth = " & ECR.Depth & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallName(PassedHandl, PassedNHandl)
                    ExecDebug.ExecDebugMsg("ExecuteCall", MsgStr)
                    LocalSuccess = EnumSuccess.FAIL_DEPTH_LE_ZERO
                    GoTo FailExit
                Case 1
                    '	First iteration, do common initialization.
                    ECR.OrigNHandle = PassedNHandl
                    ECR.SkipToNFlag = False
                    ECR.RecordAddedFlag = False
                    ECR.AbortFlag = False
                    DivideAndConquerX.DacDepth = 0

                    TimingCodeRout.TimingCodeStart()

                Case Else
                    '	After 2nd iteration, Check for various ways to get stuck.
                    If ECR.AbortFlag Then
                        LocalSuccess = CInt(EnumSuccess.FAIL_ECR_ABORT)
                        GoTo FailExit
                    End If

                    TimingCodeRout.TimingCodeStop()
                    ' The limit is 10 seconds from the top-level start; the timer is also
                    ' restarted after each debug window and after the gratuitous-concept prompt.
                    ' Setting AbortFlag makes every later nested entry fail at once with
                    ' FAIL_ECR_ABORT, so one timeout ends the whole search.
                    If TimingCodeRout.TimingCodeDeltaSeconds >= 10 Then
                        If ECR.DebugFlag Then
                            '	Do NOT time out if debug
                        Else
                            '	This call clearly failed.  To avoid going through this time consuming routine
                            '	over and over again, ECR.AbortFlag is set to true.
                            ECR.AbortFlag = True
                            LocalSuccess = CInt(EnumSuccess.FAIL_TIME_EXCEEDED)
                            GoTo FailExit
                        End If
                    End If

                    ' Through expansions and prefixes, a nested list may grow by at most 20
                    ' handles over the top-level list. Example: with a 6-handle top-level call,
                    ' any deeper entry whose list reaches 27 handles fails and aborts the search.
                    If PassedNHandl > ECR.OrigNHandle + 20 Then
                        ECR.AbortFlag = True
                        If ECR.DebugFlag Then
                            ExecDebug.ExecDebugMsg("ExecuteCall", "Handle expansion exceeded")
                        End If
                        LocalSuccess = CInt(EnumSuccess.FAIL_HANDLE_EXPANSION_EXCEEDED)
                        GoTo FailExit
                    End If
            End Select

            '	Copy the Xeq mask to ModifiedXeqMask.
            ModifiedXeqMask = PassedXeqMask

            '	Copy call handles, skipping over the leading or trailing "any" if there is one.
            ModifiedNHandl = 0
            ' Only position 1 and the last position are checked, so a 1977 in the middle stays. A
            ' list that is only [1977] becomes empty and then fails the call check below.
            For I = 1 To PassedNHandl
                If I = 1 Then
                    If PassedHandl(I) = 1977 Then
                        '	Skip over leading "any".
                        Continue For
                    End If
                End If
                If I = PassedNHandl Then
                    If PassedHandl(I) = 1977 Then
                        '	Skip over trailing "any".
                        Continue For
                    End If
                End If
                ModifiedNHandl = ModifiedNHandl + 1
                ModifiedHandl(ModifiedNHandl) = PassedHandl(I)
            Next
            ' Zero-fills the rest of the array, so code that reads past ModifiedNHandl sees 0
            ' rather than an old entry. Examples are ModifiedHandl(2) and ModifiedHandl(3) on a
            ' short list.
            For I = ModifiedNHandl + 1 To MAX_N_HANDL
                ModifiedHandl(I) = 0
            Next

            '	Stuff this in to fix the canonical ID issues on ends.
            If PassedStateData.OrigNDancer = 4 And ModifiedNHandl >= 2 Then
                '	If the first call is swing thru, skip it.
                If ModifiedHandl(1) = 1431 Then   ' SWING THRU
                    ' Only for a formation set up with four dancers, and only when another handle
                    ' follows.
                    ModifiedNHandl = ModifiedNHandl - 1
                    For I = 1 To ModifiedNHandl
                        ModifiedHandl(I) = ModifiedHandl(I + 1)
                    Next I
                End If
            End If

            ' This is an example of code that uses a temporary.
            If ModifiedNHandl >= 4 Then
                If ModifiedHandl(1) = 1435 Then  ' Pass THRU
                    If ModifiedHandl(3) = 1435 Then
                        If Csds2X.ListDatabase.HandleToCallType(ModifiedHandl(2)) = "N" Then
                            Dim TempHandl() As Short
                            ReDim TempHandl(80)
                            TempHandl(1) = 32350
                            TempHandl(2) = ModifiedHandl(1)
                            TempHandl(3) = ModifiedHandl(2)
                            TempHandl(4) = 32351
                            For I = 3 To ModifiedNHandl
                                TempHandl(I + 2) = ModifiedHandl(I)
                            Next I
                            ModifiedNHandl = ModifiedNHandl + 2
                            For I = 1 To ModifiedNHandl
                                ModifiedHandl(I) = TempHandl(I)
                            Next I
                        End If
                    End If
                ElseIf ModifiedHandl(1) = 1436 Then  ' Throw THRU   equivalent to pass thru
                    If ModifiedHandl(3) = 1436 Then
                        If Csds2X.ListDatabase.HandleToCallType(ModifiedHandl(2)) = "N" Then
                            Dim TempHandl() As Short
                            ReDim TempHandl(80)
                            TempHandl(1) = 32350
                            TempHandl(2) = ModifiedHandl(1)
                            TempHandl(3) = ModifiedHandl(2)
                            TempHandl(4) = 32351
                            For I = 3 To ModifiedNHandl
                                TempHandl(I + 2) = ModifiedHandl(I)
                            Next I
                            ModifiedNHandl = ModifiedNHandl + 2
                            For I = 1 To ModifiedNHandl
                                ModifiedHandl(I) = TempHandl(I)
                            Next I
                        End If
                    End If
                End If
            End If

            ' At the top level, OrigNDancer is made equal to NDancer in the local copy only; the
            ' caller's record keeps its value.
            If ECR.Depth = 1 Then
                If LocalStateData.OrigNDancer = LocalStateData.NDancer Then
                    ' Do nothing.
                Else
                    USERROUTX.UserIsAdmin()
                    LocalStateData.OrigNDancer = LocalStateData.NDancer
                End If
            End If

            If ECR.Depth = 1 Then
                '	If ResetActivesFlag is True, then set all the dancers active if the
                '	call does not include an any.
                If LocalStateData.OrigNDancer <= 0 Then
                    USERROUTX.UserIsAdmin()
                End If
                ' The listed first handles allow an "any" in the call, so their active flags are
                ' left as they are.
                If CSDS1.ExecCall.ResetActivesFlag Then
                    Select Case ModifiedHandl(1)
                        Case 1468, 1709, 1505
                            '	These allow an ANY in the call.  Skip them
                        Case Else
                            StateDataRoutinesX.StateDataSetAllActive(LocalStateData, True)
                    End Select
                End If
            End If

            '	See if there is a call.  If not, jump out now.
            If Not CHKHLISTX.HandleListContainsACall(ModifiedHandl, 1, ModifiedNHandl) Then
                LocalSuccess = CInt(EnumSuccess.FAIL_NO_CALL_IN_HANDLE_LIST)
                GoTo FailExit
            End If

            '	If doing a motion - like checking for a flutter - set everybody active for that part of the call.
            If ECR.Depth = 1 Then
                '	This set fixes the problem with Centers Hinge.
                MiscOneFlag = False
                ' For these first handles the whole formation is made active before the depth-1
                ' search. 1717 counts only when it is followed by 755.
                Select Case ModifiedHandl(1)
                    Case 4, 5, 10, 166, 189, 227, 228, 481,
                         694, 699, 700, 726, 1037, 1039, 1040,
                         1041, 1072, 1418, 1718, 1515, 1516, 1517,
                         1518, 1855, 1856, 2025, 2026, 1562, 1563,
                         1567, 1587, 1527, 1757, 1877, 1878, 1884,
                         1885, 1951, 1952, 1953, 1954
                        MiscOneFlag = True

                    Case 1717
                        If ModifiedHandl(2) = 755 Then ' 2X2
                            MiscOneFlag = True
                        End If

                    Case Else
                        MiscOneFlag = False

                End Select
                If MiscOneFlag Then
                    StateDataRoutinesX.StateDataSetAllActive(LocalStateData, True)
                End If
            End If

            ' The top level first retries the whole call at depth 2 up to four times, with fewer
            ' restrictions each time, before any other method is tried at this level. Every stage
            ' adds NO_PROMPT, so these retries never prompt. Stages 1 and 2 are skipped when the
            ' caller already disabled fuzzy matching.
            If ECR.Depth = 1 Then
                '	All four if on first search
                If ((ModifiedXeqMask And XEQ.NO_FUZZY_MATCH) = 0) Then
                    CallName = "1 of 4 -- searching snapshots only"
                    If ECR.DebugFlag Then
                        ECR.WhereStr = CallName
                        ECR.WhatStr = ""
                    End If
                    NewCallXeqMask = ModifiedXeqMask Or XEQ.NO_PROMPT Or XEQ.NO_FUZZY_MATCH Or XEQ.NO_EXTRAPOLATE Or XEQ.NO_SPLITUP
                    CalLStackPush(CallName)
                    ' The stages reuse ECR, so the nested entry runs at depth 2 and the timeout,
                    ' abort and expansion limits apply to it. The nested mask differs from the one
                    ' saved for this level, so MeCheckForInfiniteLoop does not treat the entry as
                    ' a repeat. The exception is a caller whose mask already held every added bit.
                    ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, NewCallXeqMask)
                    CallStackPop(CallName)
                    If LocalFoundInfoRec.FoundFlag Then
                        LocalSuccess = EnumSuccess.SUCCESS_NO_PROMPT_NO_FUZZY_NO_EXTRAPOLATE_NO_SPLIT
                        GoTo SuccessExit
                    End If

                    '	Enable extrapolations
                    CallName = "2 of 4 -- Extrapolations enabled"
                    If ECR.DebugFlag Then
                        ECR.WhereStr = CallName
                        ECR.WhatStr = ""
                    End If
                    NewCallXeqMask = ModifiedXeqMask Or XEQ.NO_PROMPT Or XEQ.NO_FUZZY_MATCH
                    CalLStackPush(CallName)
                    ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, NewCallXeqMask)
                    CallStackPop(CallName)
                    If LocalFoundInfoRec.FoundFlag Then
                        LocalSuccess = CInt(EnumSuccess.SUCCESS_NO_PROMPT_NO_FUZZY)
                        GoTo SuccessExit
                    End If
                End If


                '	Disable extrapolations again
                CallName = "3 of 4 -- No extrapolations, Fuzzy enabled"
                If ECR.DebugFlag Then
                    ECR.WhereStr = CallName
                    ECR.WhatStr = ""
                End If
                NewCallXeqMask = ModifiedXeqMask Or XEQ.NO_PROMPT Or XEQ.NO_EXTRAPOLATE
                CalLStackPush(CallName)
                ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, NewCallXeqMask)
                CallStackPop(CallName)
                If LocalFoundInfoRec.FoundFlag Then
                    LocalSuccess = CInt(EnumSuccess.SUCCESS_NO_PROMPT_NO_EXTRAPOLATE)
                    GoTo SuccessExit
                End If

                '	Finally, try everything
                CallName = "4 of 4 -- Everything - except for No Prompt"
                If ECR.DebugFlag Then
                    ECR.WhereStr = CallName
                    ECR.WhatStr = ""
                End If
                NewCallXeqMask = ModifiedXeqMask Or XEQ.NO_PROMPT
                CalLStackPush(CallName)
                ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, NewCallXeqMask)
                CallStackPop(CallName)
                If LocalFoundInfoRec.FoundFlag Then
                    LocalSuccess = CInt(EnumSuccess.SUCCESS_NO_PROMPT)
                    GoTo SuccessExit
                End If
            End If


            ' We tried everything at the top level.  Now check some special cases.  This is to handle things like
            ' Centers Hinge and Ends Hinge.
            ExecuteCallSpecialCases(ECR, PassedStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask, SpecialFlag, SpecialSuccess)
            If SpecialFlag Then
                LocalSuccess = SpecialSuccess
                GoTo SuccessExit
            End If

            If ECR.Depth = 1 Then
                ' Depth 1 only. The call is retried with gravity reset on both axes, but only when
                ' that reset changed the formation.
                ModifiedStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                StateDataRoutinesX.StateDataResetGravityBothAxes(ModifiedStateData, ModifiedFlag2)
                If ModifiedFlag2 Then
                    CallName = "Gravity Normalized"
                    CalLStackPush(CallName)
                    ExecuteCall(ECR, ModifiedStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                    CallStackPop(CallName)
                    If LocalFoundInfoRec.FoundFlag Then
                        LocalSuccess = EnumSuccess.SUCCESS_NORMALIZED
                        GoTo SuccessExit
                    End If
                End If
            End If

            If ECR.Depth = 1 Then
                If LocalStateData.HexFlag Then
                    If LocalStateData.NDancer = MAX_DEBUG_SAVE_N Then
                        ' Twelve-dancer hex formations; MAX_DEBUG_SAVE_N is 12 and serves here as
                        ' the dancer count. The hex adjustment is applied before the nested call
                        ' and applied again, with the same indicator, to its result.
                        ModifiedStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                        StateDataHexRoutX.StateDataHexAdjust(ModifiedStateData, ModifiedFlag2, HexIndicator, 0)
                        If ModifiedFlag2 Then
                            CallName = "Hex Transformation"
                            CalLStackPush(CallName)
                            ExecuteCall(ECR, ModifiedStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                            CallStackPop(CallName)
                            If LocalFoundInfoRec.FoundFlag Then
                                StateDataHexRoutX.StateDataHexAdjust(ModifiedStateDataRec, ModifiedFlag2, HexIndicator, 0)
                                LocalSuccess = EnumSuccess.SUCCESS_HEX_TRANSFORMATION
                                GoTo SuccessExit
                            End If
                        End If
                    End If
                End If
            End If

            '	Extrapolate a two squares to a joined square - mostly to resolve ambiguity.
            If ((ModifiedXeqMask And XEQ.NO_EXTRAPOLATE) = 0) Then
                If LocalStateData.NDancer = 16 Then
                    ' With 16 people, handle 2x4 or single square solutions, split and join two squares.
                    MiscOneFlag = False
                    ' Any dancer with a Couple or Sex of -1 rules out the sixteen-dancer
                    ' shortcuts.
                    For I = 1 To LocalStateData.NDancer
                        If LocalStateData.Couple(I) = -1 Then
                            MiscOneFlag = True
                            Exit For
                        End If
                        If LocalStateData.Sex(I) = -1 Then
                            MiscOneFlag = True
                            Exit For
                        End If
                    Next
                    If Not MiscOneFlag Then
                        If ModifiedNHandl = 1 Then
                            Select Case ModifiedHandl(1)
                                Case 2027
                                    ' 2027, 2028 and 2029, when they are the only handle, are done
                                    ' directly by SixteenX: join, horizontal split and vertical
                                    ' split. Each is marked with its negative FOUNDIREC code and
                                    ' leaves through FailExit, because FoundInfoRec and
                                    ' NewStateData are already filled.
                                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                                    SixteenX.TwoSquaresJoin(NewStateData)
                                    FoundInfoRec.FoundFlag = True
                                    FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_JOIN_TWO_SQUARES
                                    FoundInfoRec.FoundSnapshotMasterId = -1
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_JOIN_TWO_SQUARES)
                                    GoTo FailExit

                                Case 2028
                                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                                    SixteenX.TwoSquaresSplit(NewStateData, True)
                                    FoundInfoRec.FoundFlag = True
                                    FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_HORIZONTAL_SPLIT
                                    FoundInfoRec.FoundSnapshotMasterId = -1
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_HORIZONTAL_SPLIT)
                                    GoTo FailExit

                                Case 2029
                                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                                    SixteenX.TwoSquaresSplit(NewStateData, False)
                                    FoundInfoRec.FoundFlag = True
                                    FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_VERTICAL_SPLIT
                                    FoundInfoRec.FoundSnapshotMasterId = -1
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_VERTICAL_SPLIT)
                                    GoTo FailExit

                                Case Else
                            End Select
                        End If

                        ' A formation that is already joined is not split again.
                        If LocalStateData.SixteenInd <> DatabaseCsdsX.EnumSixteenIndicator.SixteenJoined Then
                            ' Split 16 person formation and try to solve problem.
                            DivideAndConquerX.SixteenSplit(ECR, LocalStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec, ModifiedXeqMask, 0)
                            If FoundInfoRec.FoundFlag Then
                                LocalSuccess = EnumSuccess.SUCCESS_SPLIT_SIXTEEN
                                GoTo FailExit
                            End If
                        End If
                    End If
                End If
            End If

            '	If we are facing one-eight rotation, try with and without assume symmetry.
            If Not SetFlag Then
                If ModifiedHandl(1) <> 1842 Then
                    PointToPointFlag = False
                    For I = 1 To LocalStateData.NDancer
                        Select Case LocalStateData.Facing(I)
                            Case 129, 130, 131
                                PointToPointFlag = True
                                Exit For
                        End Select
                    Next I
                    If PointToPointFlag Then
                        SetFlag = True
                        If ModifiedNHandl < MAX_N_HANDL Then
                            WorkNHandl = ModifiedNHandl + 1
                            For I = 2 To WorkNHandl
                                WorkHandl(I) = ModifiedHandl(I - 1)
                            Next I
                            WorkHandl(1) = 1842  ' Assume Symmetry
                            CallName = "With assumme symmetry"
                            CalLStackPush(CallName)
                            ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, WorkHandl, WorkNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                            CallStackPop(CallName)
                            If LocalFoundInfoRec.FoundFlag Then
                                SetFlag = False
                                LocalSuccess = EnumSuccess.SUCCESS_ASSUME_SYMMETRY
                                GoTo SuccessExit
                            End If
                        End If
                        CallName = "Without assumme symmetry"
                        CalLStackPush(CallName)
                        ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                        CallStackPop(CallName)
                        If LocalFoundInfoRec.FoundFlag Then
                            SetFlag = False
                            LocalSuccess = EnumSuccess.SUCCESS_NO_ASSUME_SYMMETRY
                            GoTo SuccessExit
                        Else
                            SetFlag = False
                            LocalSuccess = EnumSuccess.FAIL_ASSUME_SYMMETRY
                            GoTo FailExit
                        End If
                    End If
                End If
            End If

            ' And binds tighter than Or here. The test is OrigNDancer = 8, or OrigNDancer = 12
            ' with HexFlag set.
            If LocalStateData.OrigNDancer = 8 Or LocalStateData.OrigNDancer = MAX_DEBUG_SAVE_N And LocalStateData.HexFlag Then
                If ModifiedNHandl >= 2 Then   ' Make sure the first call can be speeded up.
                    Select Case ModifiedHandl(1)
                        Case 1431, 1432, 1435, 1436, 1810, 1811
                            ' Second handles in the first list leave the list as it is. Any other
                            ' second handle lets ExecuteCallSpeedStartUp rewrite ModifiedHandl in
                            ' place.
                            Select Case ModifiedHandl(2)
                                Case 1431, 1432, 1435, 1436, 414, 622, 782, 1304,
                                  1628, 1726, 1964, 2039, 557, 880, 2153, 2201, 2128
                                Case Else
                                    ExecuteCallSpeedStartUp(ECR, LocalStateData, ModifiedHandl, ModifiedNHandl)
                            End Select
                    End Select
                End If
            End If


            If ((ModifiedXeqMask And XEQ.NO_EXTRAPOLATE) = 0) Then
                If ModifiedNHandl > 1 Then
                    ' When extrapolation is allowed, a leading 1842 is consumed here. It is
                    ' removed from the list, and StateDataAssumeSymmetry is applied to the local
                    ' formation instead.
                    If ModifiedHandl(1) = 1842 Then
                        ' Remove code in case we can not extrapolate.
                        ModifiedNHandl = ModifiedNHandl - 1
                        For I = 1 To ModifiedNHandl
                            ModifiedHandl(I) = ModifiedHandl(I + 1)
                        Next I
                        ModifiedHandl(ModifiedNHandl + 1) = 0
                        StateDataRoutinesX.StateDataAssumeSymmetry(LocalStateData, ECR, 0)
                    End If
                End If
            End If

            ExpansionsX.ExpandIndividually(ModifiedHandl, ModifiedNHandl, MAX_N_HANDL, ModifiedFlag2)

            '	If there are brackets in the handle list, handle them.
            ProcessBrackets(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask, BracketFoundFlag)
            ' When brackets were found, the bracket outcome decides the call, success or failure,
            ' and nothing below is tried.
            If BracketFoundFlag Then
                If LocalFoundInfoRec.FoundFlag Then
                    LocalSuccess = EnumSuccess.SUCCESS_PROCESS_BRACKETS
                    GoTo SuccessExit
                Else
                    LocalSuccess = EnumSuccess.FAIL_PROCESS_BRACKETS
                    GoTo FailExit
                End If
            End If

            '	Explicitly indicate the active dancers.
            HandleListFixUpX.HandleListFixUp(ModifiedHandl, ModifiedNHandl, FixFlag, 1)
            If FixFlag Then
                StateDataRoutinesX.StateDataSetAllActive(LocalStateData, True)
            End If

            '	Keep the original "any nn"
            I = 1
            ' Checking starts at position 2, and only the first 32377 is considered. It applies
            ' when every handle before it is an identifier ("I") and IdDancersFromHandleList
            ' consumes exactly those handles. Example: [i1, i2, 32377, c] makes the dancers named
            ' by i1 and i2 the only active ones and leaves [c].
            While I < ModifiedNHandl
                I = I + 1
                If ModifiedHandl(I) = 32377 Then
                    MiscOneFlag = True
                    For J = 1 To I - 1
                        If Csds2X.ListDatabase.HandleToCallType(ModifiedHandl(J)) <> "I" Then
                            MiscOneFlag = False
                            Exit For
                        End If
                    Next
                    If Not MiscOneFlag Then Exit While

                    ' We have "qqq... any nn"
                    MODHANDLX.IdDancersFromHandleList(ModifiedHandl, ModifiedNHandl, LocalStateData, IDancerWork, NDancerFound, NLeading)
                    If NLeading = I - 1 Then
                        ' Set all elements non-active.
                        StateDataRoutinesX.StateDataSetAllActive(LocalStateData, False)
                        ' Set the ones we found active.
                        For J = 1 To NDancerFound
                            LocalStateData.Active(IDancerWork(J)) = True
                        Next J
                        ' NLeading is raised by one so the 32377 itself is removed along with the
                        ' identifiers.
                        NLeading = NLeading + 1
                        ' Remove the leading handles from the list.
                        ModifiedNHandl = ModifiedNHandl - NLeading
                        For J = 1 To ModifiedNHandl
                            ModifiedHandl(J) = ModifiedHandl(J + NLeading)
                        Next J
                    End If

                    Exit While
                End If
            End While

            ' 32301 makes every dancer active, and 32300 flips every dancer's active flag; the
            ' handle is then removed. If it was the only handle, the result is the formation with
            ' its new active flags.
            Select Case ModifiedHandl(1)
                Case 32300, 32301   ' HoldActives, SetAllActive
                    Select Case ModifiedHandl(1)
                        Case 32301  'SetAllActive
                            StateDataRoutinesX.StateDataSetAllActive(LocalStateData, True)
                        Case 32300  'HoldActives
                            For I = 1 To LocalStateData.NDancer
                                LocalStateData.Active(I) = Not LocalStateData.Active(I)
                            Next I
                    End Select
                    ModifiedNHandl = ModifiedNHandl - 1
                    For I = 1 To ModifiedNHandl
                        ModifiedHandl(I) = ModifiedHandl(I + 1)
                    Next I
                    If ModifiedNHandl <= 0 Then
                        FoundInfoRec.FoundFlag = True
                        FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_CHANGE_ACTIVES
                        FoundInfoRec.FoundSnapshotMasterId = -1
                        NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                        LocalSuccess = CInt(EnumSuccess.SUCCESS_CHANGE_ACTIVES)
                        GoTo FailExit
                    End If
                Case Else
            End Select

            '	Handle gubbish cases, for now check for intrinsics.
            Select Case ModifiedHandl(1)
                Case 183, 187
                    MiscOneFlag = True
                Case 188, 245, 309, 346, 450, 483, 705, 788, 811, 854, 653,
                    882, 929, 1173, 1194, 1283, 1536, 1537, 1926, 1215, 1217,
                    1219, 1213
                    MiscOneFlag = True
                Case Else
                    MiscOneFlag = False
            End Select

            If MiscOneFlag Then
                '	We have a call preceeded by and NN used as an intrinsic.
                IntrinsicStart = 1
                If ModifiedHandl(1) = 1213 Then IntrinsicStart = 2
                IntrinsicNHandl = ModifiedNHandl - IntrinsicStart
                ReDim IntrinsicHandl(IntrinsicNHandl)
                For I = 1 To ModifiedNHandl - IntrinsicStart
                    IntrinsicHandl(I) = ModifiedHandl(I + IntrinsicStart)
                Next I
                I = 0
                While I < IntrinsicNHandl
                    I = I + 1
                    If IntrinsicHandl(I) = 38 Then
                        IntrinsicNHandl = I - 1
                    End If
                End While
            End If

            ' Handle things like "PART-X ALL-Y WHATEVER.  Some of it works and is done here, other parts never
            ' work and have to be done as intrinsic conversions.
            ExtrapolateFlag = ((ModifiedXeqMask And XEQ.NO_EXTRAPOLATE) = 0)
            ' 272 and 1256 run the intrinsic step even when extrapolation is disabled.
            Select Case ModifiedHandl(1)
                Case 272, 1256
                    ExtrapolateFlag = True
            End Select
            If ExtrapolateFlag Then
                ProcessIntrinsic.ProcessIntrinsicCall(ECR, LocalStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                ' ProcessIntrinsicCall may consume handles from ModifiedHandl. When none remain,
                ' LocalStateData is taken as the finished formation.
                If ModifiedNHandl <= 0 Then
                    ' We processed all of the calls.
                    FoundInfoRec = LocalFoundInfoRec
                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                    LocalSuccess = CInt(EnumSuccess.SUCCESS_PROCESS_INTRINSIC)
                    GoTo FailExit
                End If

                '	See if we can handle one of the special calls by itself.
                '	Unless all dancers are active first.
                AllActiveFlag = True
                ' Tested on the caller's formation, so active changes made above do not affect
                ' whether these shortcuts run.
                For I = 1 To PassedStateData.NDancer
                    If Not PassedStateData.Active(I) Then
                        AllActiveFlag = False
                    End If
                Next
                If AllActiveFlag Then
                    ' Each shortcut writes FoundInfoRec.FoundFlag and NewStateData directly, then
                    ' leaves through FailExit with a negative FOUNDIREC code.
                    If ExecuteCallSupportRout.IsBoxToBox(LocalStateData.NDancer, ModifiedHandl, ModifiedNHandl) Then
                        ExecuteCall3X.ExtrapolateBoxToBox(ECR, LocalStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec.FoundFlag, ModifiedXeqMask)
                        If FoundInfoRec.FoundFlag Then
                            FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_BOX_TO_BOX
                            FoundInfoRec.FoundSnapshotMasterId = -1
                            LocalSuccess = CInt(EnumSuccess.SUCCESS_BOX_TO_BOX)
                            GoTo FailExit
                        End If
                    End If

                    If ExecuteCallSupportRout.Is2x4To2x4Call(LocalStateData.NDancer, ModifiedHandl, ModifiedNHandl) Then
                        Extrapolate2x4To2x4.Extrapolate2x4To2x4Call(ECR, LocalStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec.FoundFlag, ModifiedXeqMask)
                        If FoundInfoRec.FoundFlag Then
                            FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_2X4_TO_2X4
                            FoundInfoRec.FoundSnapshotMasterId = -1
                            LocalSuccess = CInt(EnumSuccess.SUCCESS_2X4_TO_2X4)
                            GoTo FailExit
                        End If
                    End If


                    ' 285 in position 1 or 2 triggers the create-a-column shortcut.
                    If ModifiedHandl(1) = 285 Or ModifiedHandl(2) = 285 Then
                        ExecuteCall3X.ExtrapolateCreateAColumn(ECR, LocalStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec.FoundFlag, ModifiedXeqMask)
                        If FoundInfoRec.FoundFlag Then
                            FoundInfoRec.FoundSnapshotRecIndex = FOUNDIREC_CREATE_A_COLUMN
                            FoundInfoRec.FoundSnapshotMasterId = -1
                            LocalSuccess = CInt(EnumSuccess.SUCCESS_CREATE_A_COLUMN)
                            GoTo FailExit
                        End If
                    End If
                End If
            End If


            '	If no exact match found and no fuzzy calls or rotations matched, try
            '	again with only the active people doing the call.
            If ((ModifiedXeqMask And XEQ.NO_ADD_ACTIVE) = 0) Then
                Select Case ModifiedHandl(1)
                    Case 1468, 1709  ' MIX and MEG
                        '	These allow an ANY in the call.  Skip them
                    Case Else
                        ' See if all the dancers are active, and not any inactives.
                        NDancerFound = 0
                        ' Collects the active dancers. Nothing is retried when none or all of them
                        ' are active.
                        For I = 1 To LocalStateData.NDancer
                            If LocalStateData.Active(I) Then
                                NDancerFound = NDancerFound + 1
                                IDancerWork(NDancerFound) = I
                            End If
                        Next I
                        If NDancerFound > 0 Then
                            If NDancerFound < LocalStateData.NDancer Then
                                ' There is at least one active and not all of them are active.
                                '	Try now with just the active.
                                MODHANDLX.HandleListFromIdDancers(WorkHandl, WorkNHandl, LocalStateData, IDancerWork, NDancerFound)
                                If WorkNHandl > 0 Then
                                    If WorkNHandl + ModifiedNHandl <= MAX_N_HANDL Then
                                        MiscOneFlag = False
                                        For I = 1 To WorkNHandl
                                            If WorkHandl(I) <> ModifiedHandl(I) Then
                                                MiscOneFlag = True
                                                Exit For
                                            End If
                                        Next
                                        If MiscOneFlag Then
                                            ' Do not try if we ARE just active.
                                            For I = 1 To ModifiedNHandl
                                                WorkHandl(WorkNHandl + I) = ModifiedHandl(I)
                                            Next
                                            WorkNHandl = WorkNHandl + ModifiedNHandl
                                            For I = WorkNHandl + 1 To MAX_N_HANDL
                                                WorkHandl(I) = 0
                                            Next I
                                            CallName = "Trying active dancers only"
                                            If ECR.DebugFlag Then
                                                ECR.WhereStr = "after inserting handles for ACTIVE dancers"
                                                ECR.WhatStr = CallName
                                            End If
                                            NewCallXeqMask = ModifiedXeqMask Or XEQ.NO_PROMPT Or XEQ.NO_ADD_ACTIVE
                                            CalLStackPush(CallName)
                                            ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, WorkHandl, WorkNHandl, LocalFoundInfoRec, NewCallXeqMask)
                                            CallStackPop(CallName)
                                            If LocalFoundInfoRec.FoundFlag Then
                                                LocalSuccess = CInt(EnumSuccess.SUCCESS_ACTIVES_ONLY)
                                                GoTo SuccessExit
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select
            End If

            If (ModifiedXeqMask And XEQ.NO_MOD_HANDLE) = 0 Then
                ' The recentring step below restores this copy.
                SaveNHandl = ModifiedNHandl
                For J = 1 To SaveNHandl
                    SaveHandl(J) = ModifiedHandl(J)
                Next J

                ' NormalizeIdentifiers may rewrite ModifiedHandl in place, using the formation's
                ' data.
                MODHANDLX.NormalizeIdentifiers(ModifiedHandl, ModifiedNHandl, LocalStateData.NDancer, LocalStateData.OrigNDancer, LocalStateData.HexFlag, LocalStateData.Couple, LocalStateData.Sex, LocalStateData.Facing, LocalStateData.X, LocalStateData.Y, LocalStateData.HexCcwRot, LocalStateData.Active)
            End If


            If ECR.DebugFlag Then
                ExecDebugMsgInternal("After Normalize Identifiers", ECR, False, LocalStateData, ModifiedHandl, ModifiedNHandl, StartRec4, EndRec4, LargestHandleMatch, ModifiedXeqMask)
            End If

            Select Case ModifiedHandl(1)
                ' StateDataConvertIntoNear sets NearIndicator. A positive value makes FailExit
                ' convert a found result back with ConvertFromNear.
                Case 481, 1884, 1885
                    ' This code is specific to "Bounce".
                    StateDataRoutinesX.StateDataConvertIntoNear(LocalStateData, ModifiedHandl, ModifiedNHandl, NearIndicator)

                Case Else
            End Select

            If ModifiedNHandl > 3 Then
                ' Check for the "all" handle in all of the handles
                MiscOneFlag = False
                ' Needs more than three handles and a 1467 anywhere in the list. The expansion
                ' works on a copy. On success every dancer in the result is made active.
                For I = 1 To ModifiedNHandl
                    If ModifiedHandl(I) = 1467 Then
                        MiscOneFlag = True
                        Exit For
                    End If
                Next
                If MiscOneFlag Then
                    For I = 1 To ModifiedNHandl
                        WorkHandl(I) = ModifiedHandl(I)
                    Next
                    WorkNHandl = ModifiedNHandl
                    For I = WorkNHandl + 1 To MAX_N_HANDL
                        WorkHandl(I) = 0
                    Next I
                    ExpansionsX.ExpandQQunQQchAll(WorkHandl, WorkNHandl, MAX_N_HANDL, ModifiedFlag2)
                    If ModifiedFlag2 Then
                        CallName = "SomeXAllYMethodTwo"
                        CalLStackPush(CallName)
                        ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, WorkHandl, WorkNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                        CallStackPop(CallName)
                        If LocalFoundInfoRec.FoundFlag Then
                            For I = 1 To ModifiedStateDataRec.NDancer
                                ModifiedStateDataRec.Active(I) = True
                            Next
                            LocalSuccess = CInt(EnumSuccess.SUCCESS_QQUN_QQCH_ALL_WHATEVER)
                            GoTo SuccessExit
                        End If
                    End If
                End If
            End If

            ' ------------------------------------------------------------------------------------
            '	The next step is to search the database.  Go through every database record.
            '	Snapshot tries to match every record in the snapshot database to the current
            '	position and handle.

            LargestHandleMatch = 0
            SNAPLOCX.SnapLocRange(StartRec4(1), EndRec4(1), ModifiedHandl, ModifiedNHandl, LargestHandleMatch)
            ' A StartRec4(1) of 0 or less means no sorted record matched the handles. IPass then
            ' starts at 1, and the StartNextPass below goes straight to the unsorted tail (pass
            ' 2).
            If StartRec4(1) > 0 Then
                IPass = 0
            Else
                IPass = 1
            End If
            ' Pass 2 covers every record after the sorted block, from SnapLastRecSorted4 + 1 to
            ' the last record in the file.
            StartRec4(2) = SnapDbRout.SnapLastRecSorted4 + 1
            EndRec4(2) = SnapDbRout.SnapshotDatabaseNRec4
            StartNextPass(IPass, LocalStateData, StartRec4, EndRec4, IRec4)

            SnapTryMatchIdResult = 0
            ' Bits for SnapTryMatch: 1 for NO_FUZZY_MATCH, 2 for NO_NON_STANDARD and 8 for
            ' IGNORE_SEXDEP. Example: NO_FUZZY_MATCH together with IGNORE_SEXDEP gives 9.
            If ((ModifiedXeqMask And XEQ.NO_FUZZY_MATCH) <> 0) Then
                SnapTryMatchIdResult = SnapTryMatchIdResult Or 1S
            End If
            If ((ModifiedXeqMask And XEQ.NO_NON_STANDARD) <> 0) Then
                SnapTryMatchIdResult = SnapTryMatchIdResult Or 2S
            End If
            If ((ModifiedXeqMask And XEQ.IGNORE_SEXDEP) <> 0) Then
                SnapTryMatchIdResult = SnapTryMatchIdResult Or 8S
            End If

            ' See if the formation is symmetric.
            SymmetricFlag = CHKFSYMX.FormationIsSymmetric2(ModifiedHandl, ModifiedNHandl, LocalStateData)

            If ECR.DebugFlag Then
                ExecDebugMsgInternal("Before Search Snapshots", ECR, True, LocalStateData, ModifiedHandl, ModifiedNHandl, StartRec4, EndRec4, LargestHandleMatch, ModifiedXeqMask)
            End If

            ' When NO_ACTIVATE_ALL is set and the caller's formation has any inactive dancer, the
            ' scan and every fallback inside it are skipped. LocalSuccess stays
            ' FAIL_NOT_PROCESSESD and the call ends as FAIL_LOOP_END.
            AddFlag = True
            If ((ModifiedXeqMask And XEQ.NO_ACTIVATE_ALL) <> 0) Then
                AllActiveFlag = True
                For I = 1 To PassedStateData.NDancer
                    If Not PassedStateData.Active(I) Then
                        AllActiveFlag = False
                    End If
                Next I
                If Not AllActiveFlag Then
                    AddFlag = False
                End If
            End If

            ExactMatchFlag = False
            FuzzyFlag = False
            ' 5555 is the starting value before any match. These are passed to SnapTryMatch on
            ' every record, and MinPriority1 or MinPriority2 becomes FoundPriority.
            FuzzyNDancer = 5555
            MinPriority1 = 5555
            MinPriority2 = 5555

            ' The scan walks IRec4 through the sorted range (pass 1) and then the unsorted tail
            ' (pass 2). IRec4 is incremented before it is used, so StartNextPass leaves it one
            ' below the first record. NewStateData is handed to SnapTryMatch on every record, and
            ' no later step puts another result into it before FailExit. After an exact match the
            ' scan goes on unless the priority reached 0, so each later exact match overwrites the
            ' recorded index, master ID and priority. When both passes are used up without a
            ' result, the fallback chain below runs, ending in the prompt block.
            Do While AddFlag
                IRec4 = IRec4 + 1
                If IRec4 <= EndRec4(IPass) Then
                    ' We are going forward.
                    If IRec4 <> SnapValidateAccessSkipIRec4 Then
                        ' The record numbered SnapValidateAccessSkipIRec4, a module-wide value, is
                        ' never tried.
                        SnapTryMatchX.SnapTryMatch(IRec4, MasterId, ModifiedHandl, ModifiedNHandl, LocalStateData, NewStateData, SymmetricFlag, NMatched, MatchFlag, FuzzyMatchFlag, FuzzyNDancer, MinPriority1, MinPriority2, LargestHandleMatch, SnapTryMatchIdResult, ModifiedXeqMask)
                        If MatchFlag Then
                            ExactMatchFlag = True
                            LocalSuccess = CInt(EnumSuccess.SUCCESS_EXACT_MATCH_FOUND)
                            ExactIRec4 = IRec4
                            FoundInfoRec.FoundPriority = MinPriority1
                            FoundInfoRec.FoundFlag = True
                            FoundInfoRec.FoundSnapshotRecIndex = IRec4
                            FoundInfoRec.FoundSnapshotMasterId = MasterId
                            ' A priority of 0 stops the scan at once. Any other exact match lets
                            ' it continue through the remaining records and passes.
                            If MinPriority1 = 0 Then
                                AddFlag = False
                            End If
                            If ECR.DebugFlag Then
                                Dim SnapTemp As DatabaseCsdsX.SnapshotRecord
                                SnapTemp = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, IRec4)
                                ECR.WhereStr = "ExecuteCall - EXACT match found" & vbCrLf &
                                           "Record = " & CStr(IRec4) & "  Master ID = " & CStr(SnapTemp.MasterUniqueId) &
                                           "  Priority = " & SNAPROUTX.SnapshotPriorityProseName(MinPriority1).ToUpper
                                ExecDebug.ExecDebugTwo(ECR.DebugFlag, "", ECR, LocalStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec, ModifiedXeqMask, ECR.WhereStr)
                            End If
                        ElseIf FuzzyMatchFlag Then
                            FuzzyFlag = True
                            FuzzyIRec4 = IRec4
                            If ECR.DebugFlag Then
                                Dim SnapTemp As DatabaseCsdsX.SnapshotRecord
                                SnapTemp = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, IRec4)
                                ECR.WhereStr = "ExecuteCall - FUZZY match found" & vbCrLf &
                                           "FuzzyNDancer = " & CStr(FuzzyNDancer) & "  Record = " & CStr(IRec4) & "  Master ID = " & CStr(SnapTemp.MasterUniqueId) &
                                           "  Priority = " & SNAPROUTX.SnapshotPriorityProseName(MinPriority2).ToUpper
                                ExecDebug.ExecDebugTwo(ECR.DebugFlag, "", ECR, LocalStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec, ModifiedXeqMask, ECR.WhereStr)
                            End If
                        End If
                        If ECR.AbortFlag Then
                            AddFlag = False
                        End If
                    End If    '	If IRec4 <> SnapValidateAccessSkipIRec4 Then
                ElseIf ExactMatchFlag Then
                    ' We got through a pass with an exact match.
                    If IPass = 1 Then
                        StartNextPass(IPass, LocalStateData, StartRec4, EndRec4, IRec4)
                    Else
                        AddFlag = False
                    End If
                ElseIf (ModifiedXeqMask And XEQ.NO_FUZZY_MATCH) = 0 AndAlso FuzzyFlag Then
                    ' A fuzzy match counts only when fuzzy matching is enabled, and only once a
                    ' whole pass has ended without an exact match. FoundSnapshotRecIndex is not
                    ' set for a fuzzy result and keeps the -1 written on entry. After pass 1 the
                    ' scan still runs pass 2, so an exact match there takes over.
                    FoundInfoRec.FoundFlag = True
                    FoundInfoRec.FoundPriority = MinPriority2
                    If IPass = 1 Then
                        StartNextPass(IPass, LocalStateData, StartRec4, EndRec4, IRec4)
                    Else
                        AddFlag = False
                    End If
                ElseIf IPass = 1 Then
                    StartNextPass(IPass, LocalStateData, StartRec4, EndRec4, IRec4)
                Else
                    ' We just plain ran out of things to try in the database.
                    SplitFlag = False
                    ' Each fallback below runs only while AddFlag is still true, and the first
                    ' success ends the chain. The order is: extrapolation, identified dancers
                    ' only, recentring, expansions inside, splitting the handle list, divide and
                    ' conquer, expansions outside, moving identified dancers in, designated
                    ' dancers roll, moving active dancers in, and activating the center four.
                    ' LeaveSpotFlag is always true here, so the prompt block at the end runs
                    ' whenever none of them succeeds.
                    LeaveSpotFlag = True
                    If AddFlag Then
                        If (ModifiedXeqMask And XEQ.NO_EXTRAPOLATE) = 0 Then
                            If ModifiedNHandl > 0 Then
                                If ECR.DebugFlag Then
                                    ExecDebugMsgInternal("Before TRY EXTRAPOLATIONS", ECR, True, LocalStateData, ModifiedHandl, ModifiedNHandl, StartRec4, EndRec4, LargestHandleMatch, ModifiedXeqMask)
                                End If
                                ' SplitFlag comes back from the extrapolation attempt. When it is
                                ' true, splitting the handle list is skipped later, and divide and
                                ' conquer falls back to ExtrapolateAsCouples.
                                ExecuteCallExtrapolations.ExecuteCallTryExtrapolation(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask, SplitFlag)
                                If LocalFoundInfoRec.FoundFlag Then
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_TRY_EXTRAPOLATIONS)
                                    GoTo SuccessExit
                                End If

                                If ECR.AbortFlag Then
                                    AddFlag = False
                                End If

                                ' This checks for leading identifiers followed by the dancers whose command actually matters.
                                If AddFlag Then
                                    ' Runs only when the list opens with identifiers and something
                                    ' follows them. A list made only of identifiers is left to the
                                    ' later steps.
                                    NLeading = MODHANDLX.HandleListCountLeadingIdentifiers(ModifiedHandl, ModifiedNHandl)
                                    If NLeading > 0 Then
                                        If NLeading < ModifiedNHandl Then
                                            ExecuteCall2X.ExecuteCallIdentifiedsOnly(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                                            If LocalFoundInfoRec.FoundFlag Then
                                                LocalSuccess = CInt(EnumSuccess.SUCCESS_IDENTIFIEDS_ONLY)
                                                GoTo SuccessExit
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If AddFlag Then
                        If ModifiedNHandl > 0 Then
                            ' Recentres a copy of the formation on both axes. If the list was
                            ' changed by NormalizeIdentifiers and is not asymmetric, the copy
                            ' saved just before that call is restored first. SaveHandl is filled
                            ' exactly when NO_MOD_HANDLE is clear, which is the same test used
                            ' here, so the restore always has a saved list to read.
                            ModifiedStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                            StateDataRoutinesX.StateDataResetGravityBothAxes(ModifiedStateData, CenteredFlag)
                            If CenteredFlag Then
                                CallName = "Centering the formation"
                                If ECR.DebugFlag Then
                                    ECR.WhereStr = CallName
                                    ECR.WhatStr = ""
                                End If
                                If (ModifiedXeqMask And XEQ.NO_MOD_HANDLE) = 0 Then
                                    If Not Csds2X.ListDatabase.HandleListIsAsymmetric(ModifiedHandl, ModifiedNHandl) Then
                                        ' Restore the original handles.
                                        ModifiedNHandl = SaveNHandl
                                        For I = 1 To ModifiedNHandl
                                            ModifiedHandl(I) = SaveHandl(I)
                                        Next I
                                        For I = ModifiedNHandl + 1 To MAX_N_HANDL
                                            ModifiedHandl(I) = 0
                                        Next I
                                    End If
                                End If
                                CalLStackPush(CallName)
                                ExecuteCall(ECR, ModifiedStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                                CallStackPop(CallName)
                                If LocalFoundInfoRec.FoundFlag Then
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_CENTERING_FORMATION)
                                    ' Marks the result as coming from a recentred formation.
                                    ' SuccessExit then skips RetainFootprints, because that
                                    ' routine compares against the uncentred LocalStateData.
                                    LocalFoundInfoRec.GravityModifiedFlag = True
                                    GoTo SuccessExit
                                End If
                            End If
                        End If
                    End If

                    ' Expand calls beforehand.
                    If AddFlag Then
                        If ((ModifiedXeqMask And XEQ.NO_EXPAND) = 0) Then
                            Dim ExpandInsideFlag As Boolean = True
                            ExecuteCallExpansionsX.ExecuteCallTryExpansions(ECR, ExpandInsideFlag, ModifiedHandl, ModifiedNHandl, LocalStateData, ModifiedStateDataRec, LocalFoundInfoRec, ModifiedXeqMask)
                            If LocalFoundInfoRec.FoundFlag Then
                                LocalSuccess = CInt(EnumSuccess.SUCCESS_BEFORE_EXPANSIONS)
                                GoTo SuccessExit
                            End If
                        End If
                    End If

                    '	If no match found yet, try again, but Split the handle list.
                    If AddFlag Then
                        ' SplitFlag from the extrapolation attempt suppresses this step.
                        If Not SplitFlag Then
                            If ((ModifiedXeqMask And XEQ.NO_SPLITUP) = 0) Then
                                ' When AddFlag is cleared on an abort, the remaining fallbacks are
                                ' skipped but the prompt block is not, because that block tests
                                ' only LeaveSpotFlag.
                                ExecuteCallSplitUpHandleList(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                                If ECR.AbortFlag Then
                                    AddFlag = False
                                ElseIf LocalFoundInfoRec.FoundFlag Then
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_SPLITUP_HANDLE_LIST)
                                    GoTo SuccessExit
                                End If
                            End If
                        End If
                    End If

                    '	This is divide & conquer.
                    If AddFlag Then
                        If ((ModifiedXeqMask And XEQ.NO_EXTRAPOLATE) = 0) Then

                            NDancerRequired = ExecuteCallSupportRout.GetNDancersRequired(ModifiedHandl, ModifiedNHandl)

                            OkFlag = ExecuteCallSupportRout.GetOkayToDivideFlag(LocalStateData.NDancer, NDancerRequired, ModifiedHandl, ModifiedNHandl)

                            '	Do not try to divide and conquer if first N handle is vertical, square, etc.
                            Select Case ModifiedHandl(1)
                                Case 242, 269
                                    OkFlag = False
                                Case 522
                                    Select Case ModifiedHandl(2)
                                        Case 242, 269
                                            OkFlag = False
                                    End Select
                            End Select

                            ' Divide and conquer is ruled out when the first handle is 242 or 269,
                            ' or is 522 followed by 242 or 269. For the listed first handles it
                            ' needs HandleRequiresLeadingIdentifier to be true for handle 2.
                            If OkFlag Then  ' This means OK to try divide and conquer.
                                ' If the first N handle is by itself, see if we need a leading Identifier.
                                Select Case ModifiedHandl(1)
                                    Case 1446, 1438, 1439, 1857, 1759, 1764, 1758, 1791,
                                        1476, 1437, 1440, 1968, 1761, 1767, 1760, 1792
                                        If Not HandleListFixUpX.HandleRequiresLeadingIdentifier(ModifiedHandl(2)) Then
                                            OkFlag = False
                                        End If
                                End Select
                            End If

                            ' If a column-type handle from the list appears, divide and conquer is
                            ' allowed only when some other handle is an "N" call. The first loop
                            ' stops at the first column-type handle. Example: [1231, x] with x of
                            ' type "N" passes, while [1231] alone does not.
                            If OkFlag Then
                                '	See if one of the N handles is a column.
                                FlagOne = False
                                For I = 1 To ModifiedNHandl
                                    Select Case ModifiedHandl(I)
                                        Case 1231, 1958 ' boy, girl COLUMN
                                            FlagOne = True
                                        Case 1167, 1169 ' BACK TO BACK COLUMN
                                            FlagOne = True
                                        Case 657, 776, 777, 32200 '  Single File, thar, aft or center
                                            FlagOne = True
                                    End Select
                                    If FlagOne Then Exit For
                                Next
                                If FlagOne Then
                                    '	See if one of the N handles was collective.
                                    FlagTwo = False
                                    For I = 1 To ModifiedNHandl
                                        Select Case ModifiedHandl(I)
                                            Case 1231, 1958   ' boy, girl COLUMN
                                            Case 1167, 1169   ' BACK TO BACK COLUMN
                                            Case 657, 776, 777, 32200   '  Single File, thar, aft or center
                                            Case Else
                                                If Csds2X.ListDatabase.HandleToCallType(ModifiedHandl(I)) = "N" Then
                                                    FlagTwo = True
                                                    Exit For
                                                End If
                                        End Select
                                    Next
                                    If Not FlagTwo Then
                                        OkFlag = False
                                    End If
                                End If
                            End If

                            If OkFlag Then
                                ' MovingFlag is set when 272 or 1256 appears anywhere in the list.
                                ' These are the same two handles that force the intrinsic step
                                ' above.
                                MovingFlag = False
                                For I = 1 To ModifiedNHandl   ' Look for moving calls in this handle
                                    Select Case ModifiedHandl(I)
                                        Case 272, 1256
                                            MovingFlag = True
                                    End Select
                                Next
                                ' Try it with all of the calls.
                                DivideAndConquerX.DivideAndConquer(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, NDancerRequired, MovingFlag, False, ModifiedXeqMask)
                                If Not LocalFoundInfoRec.FoundFlag Then
                                    If SplitFlag Then
                                        ExecuteCall2X.ExtrapolateAsCouples(ECR, LocalStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                                    End If
                                End If
                                If LocalFoundInfoRec.FoundFlag Then
                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_DIVIDE_AND_CONQUER)
                                    GoTo SuccessExit
                                End If

                            End If
                        End If
                    End If

                    '	If no match found, expand as usual and try.
                    If AddFlag Then
                        If ((ModifiedXeqMask And XEQ.NO_EXPAND) = 0) Then   ' If expansions enabled
                            Dim ExpandInsideFlag As Boolean = False
                            ExecuteCallExpansionsX.ExecuteCallTryExpansions(ECR, ExpandInsideFlag, ModifiedHandl, ModifiedNHandl, LocalStateData, ModifiedStateDataRec, LocalFoundInfoRec, ModifiedXeqMask)
                            If LocalFoundInfoRec.FoundFlag Then
                                LocalSuccess = CInt(EnumSuccess.SUCCESS_AFTER_EXPANSIONS)
                                GoTo SuccessExit
                            End If
                        End If
                    End If


                    If AddFlag Then
                        If ((ModifiedXeqMask And XEQ.NO_MOVEIN) = 0) Then
                            ' Only tried from depth 2 or less. NO_MOVEIN on the nested mask keeps
                            ' the attempt from repeating inside itself.
                            If ECR.Depth <= 2 Then
                                If ModifiedNHandl > 1 Then
                                    If ExecuteCallSupportRout.OkayToMoveCloser(ModifiedHandl, ModifiedNHandl) Then
                                        If ECR.DebugFlag Then
                                            ECR.WhereStr =
                                            "Moving IDENTIFIED-dancers into the middle"
                                        End If
                                        NewCallXeqMask =
                                        ModifiedXeqMask Or XEQ.NO_MOVEIN
                                        FRMOVEINX.ExecuteCallTryMoveIn(ECR, LocalStateData,
                                        ModifiedHandl, ModifiedNHandl, ModifiedStateDataRec,
                                        LocalFoundInfoRec, NewCallXeqMask, 0)
                                        If LocalFoundInfoRec.FoundFlag Then
                                            LocalSuccess =
                                            CInt(EnumSuccess.
                                             SUCCESS_MOVING_IDENTIFIEDS_TO_CENTER)
                                            GoTo SuccessExit
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If AddFlag Then
                        ' Applies when the list is a run of identifiers followed only by 873. The
                        ' designated dancers keep their positions; only their facing and roll go
                        ' through ExecuteRoll, and they become the only active dancers. Example:
                        ' [i1, i2, 873] has NLeading = 2 = NHandl - 1.
                        If ModifiedHandl(ModifiedNHandl) = 873 Then
                            NLeading = MODHANDLX.HandleListCountLeadingIdentifiers(ModifiedHandl, ModifiedNHandl)
                            If NLeading > 0 Then
                                If NLeading = ModifiedNHandl - 1 Then
                                    '	Find the designated dancers.
                                    MODHANDLX.IdDancersFromHandleList(ModifiedHandl, ModifiedNHandl, LocalStateData, IDancerWork, NDancerFound, NLeading)
                                    If NLeading = ModifiedNHandl - 1 Then
                                        ModifiedStateDataRec = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                                        For J = 1 To ModifiedStateDataRec.NDancer
                                            ModifiedStateDataRec.Active(J) = False
                                        Next J
                                        For J = 1 To NDancerFound
                                            ModifiedStateDataRec.Active(IDancerWork(J)) = True
                                            ProcessIntrinsic.ExecuteRoll(ModifiedStateDataRec.Facing(IDancerWork(J)), ModifiedStateDataRec.Roll(IDancerWork(J)))
                                        Next J
                                        LocalFoundInfoRec.FoundFlag = True
                                        LocalSuccess = CInt(EnumSuccess.SUCCESS_DESIGNATEDS_ROLL)
                                        GoTo SuccessExit
                                    End If
                                End If
                            End If
                        End If
                    End If

                    '	The routine ExecuteCallTryMoveIn checks to see if the final center dancers could
                    '	move in together and become a center 4.
                    If AddFlag Then
                        If ((ModifiedXeqMask And XEQ.NO_MOVEIN) = 0) Then
                            If ECR.Depth <= 2 Then
                                If ModifiedNHandl > 0 Then
                                    If ExecuteCallSupportRout.OkayToMoveCloser(ModifiedHandl, ModifiedNHandl) Then
                                        If ECR.DebugFlag Then
                                            ECR.WhereStr =
                                            "Moving ACTIVE-dancers into the middle"
                                        End If
                                        ' This second move-in pass adds NO_EXTRAPOLATE to the
                                        ' nested mask rather than NO_MOVEIN, and it uses mode 1
                                        ' where the first pass used 0.
                                        NewCallXeqMask =
                                        ModifiedXeqMask Or XEQ.NO_EXTRAPOLATE
                                        FRMOVEINX.ExecuteCallTryMoveIn(ECR, LocalStateData,
                                        ModifiedHandl, ModifiedNHandl, ModifiedStateDataRec,
                                        LocalFoundInfoRec, NewCallXeqMask, 1)
                                        If LocalFoundInfoRec.FoundFlag Then
                                            LocalSuccess =
                                            CInt(EnumSuccess.
                                             SUCCESS_MOVING_ACTIVES_TO_CENTER)
                                            GoTo SuccessExit
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    '	This code activates the center four dancers and tests for a matching snapshot.
                    If AddFlag Then
                        ' Prepends 1438 to the list and retries. NO_TRY_CENTER4 on the nested mask
                        ' keeps the retry from prepending again. It is skipped for the listed
                        ' walk-forward first handles, and when the list already fills MAX_N_HANDL.
                        If CSDS1.ExecCall.TryCenter4Flag Then   ' This is set true unless "Don't try center 4 dancers" is checked in Direct Execute.
                            If ((ModifiedXeqMask And XEQ.NO_TRY_CENTER4) = 0) Then  ' If tryCenter4 enabled
                                If ModifiedNHandl > 0 Then
                                    If ModifiedNHandl < MAX_N_HANDL Then
                                        MiscOneFlag = True
                                        Select Case ModifiedHandl(1)
                                            Case 1758, 1759, 1791   '  walk forward
                                                MiscOneFlag = False
                                        End Select
                                        If MiscOneFlag Then
                                            For I = 1 To ModifiedNHandl
                                                WorkHandl(I + 1) = ModifiedHandl(I)
                                            Next I
                                            WorkNHandl = ModifiedNHandl + 1
                                            WorkHandl(1) = 1438  ' "Center four dancers"

                                            For I = WorkNHandl + 1 To MAX_N_HANDL
                                                WorkHandl(I) = 0
                                            Next
                                            CallName = "Activating center 4 dancers"
                                            If ECR.DebugFlag Then
                                                ECR.WhereStr = CallName
                                                ECR.WhatStr = ""
                                            End If
                                            NewCallXeqMask = ModifiedXeqMask Or XEQ.NO_TRY_CENTER4 Or XEQ.NO_PROMPT
                                            CalLStackPush(CallName)
                                            ExecuteCall(ECR, LocalStateData, ModifiedStateDataRec, WorkHandl, WorkNHandl, LocalFoundInfoRec, NewCallXeqMask)
                                            CallStackPop(CallName)
                                            If LocalFoundInfoRec.FoundFlag Then
                                                LocalSuccess = CInt(EnumSuccess.SUCCESS_ACTIVATING_CENTERS)
                                                GoTo SuccessExit
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    '	This code renumbers every dancer with a Couple number 5 through 8 to 1 through 4, then
                    '	checks to see if a matching snapshot record exists.  If so, we renumber them back and use them.
                    If AddFlag Then
                        If LocalStateData.NDancer = 8 Then
                            MiscOneFlag = True
                            MiscOneFlag = False
                            For I = 1 To LocalStateData.NDancer
                                If LocalStateData.Couple(I) <= 4 Then
                                    MiscOneFlag = False
                                    Exit For
                                End If
                            Next
                            If MiscOneFlag Then
                                ModifiedStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalStateData)
                                For I = 1 To ModifiedStateData.NDancer
                                    ModifiedStateData.Couple(I) = CShort(ModifiedStateData.Couple(I) - 4)
                                Next
                                CallName = "Altering dancer IDs for 16 dancers"
                                CalLStackPush(CallName)
                                ExecuteCall(ECR, ModifiedStateData, ModifiedStateDataRec, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, ModifiedXeqMask)
                                CallStackPop(CallName)
                                If LocalFoundInfoRec.FoundFlag Then
                                    For I = 1 To ModifiedStateDataRec.NDancer
                                        ModifiedStateDataRec.Couple(I) = CShort(ModifiedStateDataRec.Couple(I) + 4)
                                    Next I

                                    LocalSuccess = CInt(EnumSuccess.SUCCESS_ALTERING_DANCER_IDS)
                                    GoTo SuccessExit
                                End If
                            End If
                        End If
                    End If

                    '	Did not find anything.
                    If LeaveSpotFlag Then

                        AddFlag = False 'Leave This Spot
                        ' The prompt is reached only when nothing else worked. NO_PROMPT clears
                        ' the answer quietly, and so does SkipToNFlag when the dancer count
                        ' differs from OrigNDancer. Otherwise CallNotFound lets the user add the
                        ' call, and the ECR No* flags are then folded into the mask used for the
                        ' rescan. Each clearing site passes FTR_SPOT plus its own offset (142,
                        ' 147, 148), so the spots can be told apart.
                        If ((ModifiedXeqMask And XEQ.NO_PROMPT) <> 0) Then
                            ' Don't prompt
                            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, FTR_SPOT + 142)
                        ElseIf ECR.SkipToNFlag AndAlso
                            LocalStateData.NDancer <> LocalStateData.OrigNDancer Then
                            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, FTR_SPOT + 147)
3:
                        Else
                            '	Let the user add the call.
                            CallNotFoundX.CallNotFound(ECR, ModifiedXeqMask, LocalStateData, ModifiedHandl, ModifiedNHandl, RecordAddedFlag)
                            If RecordAddedFlag Then
                                ECR.RecordAddedFlag = True
                            End If

                            ' Each ECR No* flag either sets or clears its bits in ModifiedXeqMask
                            ' for the rescan, so the flags override what the caller passed.
                            ' NoFuzzyFlag controls four bits together.
                            NewCallXeqMask = XEQ.NO_MOVEIN Or XEQ.NO_ADD_ACTIVE Or XEQ.NO_TRY_CENTER4 Or XEQ.NO_FUZZY_MATCH
                            If ECR.NoFuzzyFlag Then
                                ModifiedXeqMask = ModifiedXeqMask Or NewCallXeqMask
                            Else
                                ModifiedXeqMask = ModifiedXeqMask And (Not NewCallXeqMask)
                            End If

                            NewCallXeqMask = XEQ.NO_SPLITUP
                            If ECR.NoSplitFlag Then
                                ModifiedXeqMask = ModifiedXeqMask Or NewCallXeqMask
                            Else
                                ModifiedXeqMask = ModifiedXeqMask And (Not NewCallXeqMask)
                            End If

                            NewCallXeqMask = XEQ.NO_EXPAND
                            If ECR.NoExpandFlag Then
                                ModifiedXeqMask = ModifiedXeqMask Or NewCallXeqMask
                            Else
                                ModifiedXeqMask = ModifiedXeqMask And (Not NewCallXeqMask)
                            End If

                            NewCallXeqMask = XEQ.NO_EXTRAPOLATE
                            If ECR.NoExtrapolateFlag Then
                                ModifiedXeqMask = ModifiedXeqMask Or NewCallXeqMask
                            Else
                                ModifiedXeqMask = ModifiedXeqMask And (Not NewCallXeqMask)
                            End If

                            ' No record added: the answer is cleared and AddFlag is already false,
                            ' so the loop ends and the call finishes as FAIL_LOOP_END.
                            If Not RecordAddedFlag Then
                                ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, FTR_SPOT + 148)
                                IRec4 = -1
                            Else
                                ' After a record is added, only the newest part of the file is
                                ' rescanned. IRec4 starts at NRec4 - 20 and is incremented before
                                ' use, so with 1000 records the scan covers 981 through 1000. With
                                ' 20 records or fewer it starts at record 1. EndRec4(2) is
                                ' refreshed so the new record lies inside pass 2.
                                FuzzyFlag = False
                                AddFlag = True
                                IRec4 = SnapDbRout.SnapshotDatabaseNRec4 - 20
                                If IRec4 < 0 Then
                                    IRec4 = 0
                                End If
                                EndRec4(2) = SnapDbRout.SnapshotDatabaseNRec4
                                IPass = 2
                            End If
                        End If

                    End If
                End If
            Loop
            ' LocalSuccess still at FAIL_NOT_PROCESSESD means no step finished, for example
            ' because the scan was skipped. It is then reported as FAIL_LOOP_END. Any other value
            ' goes to FailExit unchanged, including an exact or fuzzy match from the scan.
            If LocalSuccess <> EnumSuccess.FAIL_NOT_PROCESSESD Then
                GoTo FailExit
            End If

            '	We fell off the end of this routine.
            LocalSuccess = CInt(EnumSuccess.FAIL_LOOP_END)
            GoTo FailExit

' SuccessExit is for results that a nested attempt left in ModifiedStateDataRec and
' LocalFoundInfoRec. Only here, and only after the spot checks below, are they copied into
' NewStateData and FoundInfoRec. A path that writes FoundInfoRec directly must go to FailExit
' instead, or its answer is overwritten by LocalFoundInfoRec.
SuccessExit:
            '	We got a match.  ModifiedStateDataRec contains the new position.
            FoundInfoRec.FailReason = LocalSuccess

            ' Check for calls that end with the designated dancers in their original spots.
            FixFlag = False
            ' For a call ending in 1256 or 154 with only identifiers before it, every dancer's X
            ' and Y are put back to where the dancer started; the rest of the matched result
            ' stays. A call ending in 617, 621, 891, 728 or 1175 goes through RetainFootprints
            ' instead.
            Select Case PassedHandl(PassedNHandl)
                Case 1256, 154
                    NLeading = MODHANDLX.HandleListCountLeadingIdentifiers(PassedHandl, PassedNHandl)
                    If NLeading = PassedNHandl - 1 Then
                        For I = 1 To ModifiedStateDataRec.NDancer
                            If ModifiedStateDataRec.X(I) <> LocalStateData.X(I) OrElse ModifiedStateDataRec.Y(I) <> LocalStateData.Y(I) Then
                                ModifiedStateDataRec.X(I) = LocalStateData.X(I)
                                ModifiedStateDataRec.Y(I) = LocalStateData.Y(I)
                            End If
                        Next
                    End If
                Case 617, 621, 891, 728, 1175
                    FixFlag = True
            End Select
            If FixFlag Then
                ' Skipped for a recentred result, because LocalStateData holds the uncentred
                ' positions.
                If Not LocalFoundInfoRec.GravityModifiedFlag Then
                    ExecuteCallSupportRout.RetainFootprints(LocalStateData, ModifiedStateDataRec, PassedHandl, PassedNHandl)
                End If
            End If

            ' If the on-stage people end up on the same spot, fail.
            If StateDataRoutinesX.StateDataDancersAreOnSameSpot(ModifiedStateDataRec) Then
                ' A result with dancers on one spot, or too close together, is rejected even
                ' though a match was found. The answer is cleared with its own offset, 144 or 143.
                ' The message shown depends on debug mode and NO_PROMPT, and nested calls with
                ' NO_PROMPT fail silently.
                ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, FTR_SPOT + 144)
                If ECR.DebugFlag Then
                    MsgStr = "ExecuteCall failed due to dancers ending on the same spot" & vbCrLf & vbCrLf _
                     & StateDataRoutinesX.StateDataDebugGetStr(ModifiedStateDataRec, ModifiedXeqMask, 0)
                    ExecDebug.ExecDebugMsg("ExecuteCall", MsgStr)
                ElseIf (ModifiedXeqMask And XEQ.NO_PROMPT) = 0 Then
                    MsgStr = "One or more dancers end on same spot."
                    If USERROUTX.UserIsAdmin() Then
                        ExecDebug.ExecDebugOne("ExecuteCall", ECR, ModifiedXeqMask, ModifiedStateDataRec, MsgStr, 9)
                    Else
                        ExecDebug.ExecDebugMsg("ExecuteCall", MsgStr)
                    End If
                End If

            ElseIf StateDataRoutinesX.StateDataDancersAreTooClose(ModifiedStateDataRec) Then
                ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, FTR_SPOT + 143)
                If ECR.DebugFlag Then
                    MsgStr = "ExecuteCall failed due to dancers are too close" & vbCrLf & vbCrLf _
                     & StateDataRoutinesX.StateDataDebugGetStr(ModifiedStateDataRec, ModifiedXeqMask, 0)
                    ExecDebug.ExecDebugMsg("ExecuteCall", MsgStr)
                ElseIf (ModifiedXeqMask And XEQ.NO_PROMPT) = 0 Then
                    ' Copies a picture of the rejected formation to the clipboard before showing
                    ' the message.
                    StateDataRoutinesX.StateDataPictureToClipboard(ModifiedStateDataRec, 26, 1)
                    MsgStr = "AFTER " & PARSROUTX.HandleListToCallName(ModifiedHandl, ModifiedNHandl) & vbCrLf & vbCrLf &
                               "Last snapshot record used = " & CStr(SnapDbRout.SnapLastRecProcessed4) & "  --  master ID = " &
                               CStr(SNAPROUTX.SnapshotRecordRecIndexToMasterId(SnapDbRout.SnapLastRecProcessed4))
                    MYMSGBOXX.MyTextViewer(433, 333, MyMsgBox2X.MMB2.ME, "Unable to execute call", "One or more dancers end too close.", MsgStr, "", 0, MsgBoxButtonEnum.OK, YourTopOrLeftEnum_UNCHANGED)
                End If

            Else
                '	This formation worked this position and this call.
                FoundInfoRec = LocalFoundInfoRec
                If Not FoundInfoRec.FoundFlag Then
                    ExecDebug.ExecDebugMsg("ExecuteCall", "FoundFlag <> True")
                End If

                NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(ModifiedStateDataRec)

                ' Facing values 253, 254 and 255 in the result are replaced by the dancer's facing
                ' before the call.
                For I = 1 To NewStateData.NDancer
                    Select Case ModifiedStateDataRec.Facing(I)
                        Case 253, 254, 255   '  TWICE, THRICE, DOUBLE
                            NewStateData.Facing(I) = LocalStateData.Facing(I)
                    End Select
                Next
            End If

            If NewStateData.HexFlag Then
                If NewStateData.NDancer = MAX_DEBUG_SAVE_N Then
                    ' If there are twelve dancers, see if there is a way to pair them up.
                    If CSDS1.ExecCall.HexPreferBoxesFlag Then
                        StateDataHexRoutX.StateDataHexAdjust(NewStateData, PointFlag, HexAdjustResult, 1)
                        If HexAdjustResult = 2 Then
                            StateDataHexRoutX.StateDataHexAdjust(NewStateData, PointFlag, HexAdjustResult, 0)
                        End If
                    End If
                End If
            End If

' FailExit is the common exit for every outcome, not only for failures. Some paths fill
' NewStateData and FoundInfoRec themselves: the sixteen-dancer transforms, split sixteen, change
' actives, intrinsic processing, box to box, 2x4 to 2x4, create a column and the snapshot scan.
' Those paths jump straight here and so skip the same-spot and too-close checks of SuccessExit.
' Every exit after the depth increment reaches the decrement at the bottom through this label.
FailExit:
            ' FailReason is filled here only for a call that was not found.
            If Not FoundInfoRec.FoundFlag Then
                FoundInfoRec.FailReason = LocalSuccess
            End If

            ' Save the snapshot record used in a global variable.
            If ExactMatchFlag Then
                SnapDbRout.SnapLastRecProcessed4 = ExactIRec4
            ElseIf FuzzyFlag Then
                SnapDbRout.SnapLastRecProcessed4 = FuzzyIRec4
            End If

            If FoundInfoRec.FoundFlag Then
                ' Rotation is normalized only at depth 1 or less, and only when RotationValue is 2
                ' or more away from 0.
                If ECR.Depth <= 1 Then
                    If NewStateData.RotationValue <= -2 Or NewStateData.RotationValue >= 2 Then
                        StateDataRoutinesX.StateDataNormalizeRotationValue(NewStateData)
                    End If
                End If

                If NearIndicator > 0 Then   ' Convert back to native.
                    ExecuteCallSupportRout.ConvertFromNear(NearIndicator, NewStateData.NDancer, NewStateData.X, NewStateData.Y, NewStateData.Facing)
                End If
            End If

            If ECR.Depth = 1 Then
                If DivideAndConquerX.DacDepth > 0 Then
                    ExecDebug.ExecDebugMsg("ExecuteCall", "DacDepth incorrect:" & CStr(DivideAndConquerX.DacDepth))
                End If
            End If

            If FoundInfoRec.FoundFlag Then
                ' On every found result, at every depth, these adjustments run in this order: for
                ' eight dancers, and for twelve-dancer hex formations.
                If NewStateData.NDancer = 8 Then    ' Do any adjustments we might need.
                    Adjustments.AdjustDiamondToQuarterTag(NewStateData, 0)
                    Adjustments.AdjustToParallelogram(NewStateData, ModifiedHandl, ModifiedNHandl)
                    Adjustments.AdjustC1Phantom(NewStateData)
                    Adjustments.AdjustToHourglass(NewStateData)
                    Adjustments.AdjustTo2x4(NewStateData)
                End If

                If NewStateData.HexFlag Then
                    If NewStateData.NDancer = MAX_DEBUG_SAVE_N Then
                        Adjustments.AdjustHexTo2x4(NewStateData)
                        Adjustments.AdjustHexToDiamonds(NewStateData)
                    End If
                End If
            End If

            If ECR.DebugFlag Then
                If Not FoundInfoRec.FoundFlag Then
                    ECR.WhereStr = ""
                    ECR.WhatStr = LocalSuccess.ToString
                    ExecDebugMsgInternal("CALL NOT FOUND", ECR, False, PassedStateData, PassedHandl, PassedNHandl, StartRec4, EndRec4, LargestHandleMatch, ModifiedXeqMask)
                Else
                    FoundInfoRec.FailReason = LocalSuccess
                    CallName = "ExecuteCall at END, Depth = " & CStr(ECR.Depth) & ", " & LocalSuccess.ToString
                    ExecDebug.ExecDebugTwo(ECR.DebugFlag, "ExecuteCall", ECR, PassedStateData, NewStateData, ModifiedHandl, ModifiedNHandl, FoundInfoRec, ModifiedXeqMask, CallName)
                End If
                ' Restarts the timer so that time spent in the debug window does not count toward
                ' the 10-second limit.
                TimingCodeRout.TimingCodeStart()
            End If

            '	Search for gratuitious modifiers.  This is observation only at this point
            If ECR.Depth = 1 And Not ECR.GratuitousCheckIpFlag Then
                If FoundInfoRec.FoundFlag Then
                    If (PassedXeqMask And XEQ.NO_PROMPT) = 0 Or CSDS1.BatchCheckForGratuitousFlag Then
                        Dim ShortenedHandl() As Short
                        Dim ShortenedNHandl As Integer
                        Dim ShortenedCount As Integer
                        Dim BriefStateData As DatabaseCsdsX.StateDataRecord
                        Dim BriefECR As ExecuteCallRecord
                        Dim DontShowFlag As Boolean

                        ' This code is to check for something like SIDES RUN AROUND TWO PEOPLE.
                        ' That's obviously just CENTERS RUN AROUND TWO PEOPLE.
                        ' We give the concept in the first part, and the call in the second part.

                        ShortenedNHandl = ExecuteCallSupportRout.GetNumberOfHandlesInFirstConcept(PassedHandl, PassedNHandl)
                        ' Lists that start with these handles are never checked; the same goes for
                        ' 1524 followed by 1121, and 2032 followed by 1140.
                        If ShortenedNHandl = 1 AndAlso PassedHandl(1) = 1861 Then
                            ShortenedNHandl = 0
                        Else
                            Select Case PassedHandl(1)
                                Case 8, 726, 1094, 1355, 1443, 1478
                                    ShortenedNHandl = 0
                                Case 1524
                                    Select Case PassedHandl(2)
                                        Case 1121   '  boys run
                                            ShortenedNHandl = 0
                                    End Select
                                Case 2032   '  "In" into anything
                                    Select Case PassedHandl(2)
                                        Case 1140   '  "Boys In"
                                            ShortenedNHandl = 0
                                    End Select
                            End Select
                        End If

                        If ShortenedNHandl > 0 Then
                            ' See what happens if we execute the call.  If the new formation
                            ' is the same as we have already, say so.
                            BriefECR = ECR
                            BriefStateData = New DatabaseCsdsX.StateDataRecord
                            BriefStateData.Initialize()
                            ReDim ShortenedHandl(PassedNHandl - ShortenedNHandl)
                            ShortenedCount = PassedNHandl - ShortenedNHandl
                            For I = 1 To PassedNHandl - ShortenedNHandl
                                ShortenedHandl(I) = PassedHandl(I + ShortenedNHandl)
                            Next
                            LocalFoundInfoRec = Nothing
                            NewCallXeqMask = PassedXeqMask Or XEQ.NO_PROMPT

                            ' To save time and prevent some problems, we set debug mode off and make this a
                            ' top-level call.
                            BriefECR.DebugFlag = False
                            ' BriefECR starts at depth 0 with debug off and GratuitousCheckIpFlag
                            ' set, so the nested call does not start this check again.
                            BriefECR.Depth = 0
                            BriefECR.GratuitousCheckIpFlag = True

                            ExecuteCall(BriefECR, PassedStateData, BriefStateData, ShortenedHandl, ShortenedCount, LocalFoundInfoRec, NewCallXeqMask)
                            BriefECR.GratuitousCheckIpFlag = False
                            If LocalFoundInfoRec.FoundFlag Then
                                Dim SameFlag As Boolean = True
                                For I = 1 To PassedStateData.NDancer
                                    If NewStateData.X(I) <> BriefStateData.X(I) Then
                                        SameFlag = False
                                    ElseIf NewStateData.Y(I) <> BriefStateData.Y(I) Then
                                        SameFlag = False
                                    ElseIf NewStateData.Facing(I) <> BriefStateData.Facing(I) Then
                                        SameFlag = False
                                    ElseIf NewStateData.Couple(I) <> BriefStateData.Couple(I) Then
                                        SameFlag = False
                                    ElseIf NewStateData.Sex(I) <> BriefStateData.Sex(I) Then
                                        SameFlag = False
                                    ElseIf NewStateData.Roll(I) <> BriefStateData.Roll(I) Then
                                        SameFlag = False
                                    End If

                                Next
                                If SameFlag Then
                                    If CSDS1.BatchCheckForGratuitousFlag Then
                                        Dim Temp As String = ""
                                        For I = 1 To PassedNHandl
                                            If I > 1 Then
                                                Temp = Temp & ", "
                                            End If
                                            Temp = Temp & PassedHandl(I).ToString
                                        Next
                                        CSDS1.BcGratuitousStr = "Possible Gratuitous Concept" & vbCrLf &
                                        Space(3) & PARSROUTX.HandleListToCallName(PassedHandl, PassedNHandl).ToUpper &
                                        "    (" & Temp & ")" & vbCrLf &
                                        Space(6) & "gives the same result as" & vbCrLf &
                                        Space(3) & PARSROUTX.HandleListToCallName(ShortenedHandl, ShortenedCount).ToUpper
                                    ElseIf ECR.CheckForGratuitousConceptFlag Then
                                        MsgStr = PARSROUTX.HandleListToCallName(PassedHandl, PassedNHandl).ToUpper & vbCrLf & vbCrLf &
                                        "        gives the same result as" & vbCrLf & vbCrLf &
                                        PARSROUTX.HandleListToCallName(ShortenedHandl, ShortenedCount).ToUpper

                                        Dim Rslt As MsgBoxResult
                                        Rslt = MyMsgBox2X.MyMsgBox2Checkbox(MsgStr, MsgBoxStyle.OkOnly, "Warning - Possible Gratuitous Concept", "Do not show this prompt again", DontShowFlag, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                                        TimingCodeRout.TimingCodeStart()
                                        ' Choosing not to show the prompt again turns the setting
                                        ' off in CSDS1.ExecCall and in this ECR, and writes it to
                                        ' the registry.
                                        If DontShowFlag Then
                                            CSDS1.ExecCall.CheckForGratuitousConceptFlag = False
                                            ECR.CheckForGratuitousConceptFlag = False
                                            RegistryX.RegistryWriteBoolean("ExecCallCheckForGratuitousConceptFlag", CSDS1.ExecCall.CheckForGratuitousConceptFlag)
                                        End If
                                        TimingCodeRout.TimingCodeStart()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Pairs with the increment after the entry checks, and is reached through FailExit.
            ECR.Depth = ECR.Depth - 1
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Moves to the next pass and sets IRec4 one below that pass's first record, because the scan
    ''' increments before reading. For more than 16 dancers IRec4 is set to the pass's last record
    ''' instead, so the next increment already passes EndRec4 and that pass tries nothing. Example:
    ''' StartRec4(2) = 501 gives IRec4 = 500, and the first record tried is 501.
    ''' </summary>
    Private Sub StartNextPass(ByRef IPass As Integer, ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef StartRec4 As Integer(), ByRef EndRec4 As Integer(), ByRef IRec4 As Integer)
        IPass = IPass + 1
        If CurStateData.NDancer <= 16 Then
            IRec4 = StartRec4(IPass) - 1
        Else
            IRec4 = EndRec4(IPass)
        End If

    End Sub

    '	If we failed in the call execution, then see if we can
    '	determine the left-most or right-most call that works.
    '	This process will continue until the call completely fails.
    Private Sub ExecuteCallSplitUpHandleList(ByRef ECR As ExecuteCallRecord, ByVal CurStateData As DatabaseCsdsX.StateDataRecord, ByRef LocalNewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef LocalFoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)
        ' Tries each split of the list into a left part and a right part, moving the split point
        ' leftward from the end. The left part runs first and the right part runs on its result.
        ' The first split where both parts succeed wins, with the result in LocalNewStateData and
        ' LocalFoundInfoRec. Example with 5 handles: left 1-4 and right 5, then left 1-3 and right
        ' 4-5, and so on down to left 1 and right 2-5.
        CalLStackPush("ExecuteCallSplitUpHandleList")
        Dim Handl2() As Short
        ReDim Handl2(MAX_N_HANDL)
        Dim CallName As String
        Dim DbgFlag As Boolean = False
        Dim TempStateData As DatabaseCsdsX.StateDataRecord
        Dim I, J, K, L1, L As Integer
        Dim CallFoundLeftFlag As Boolean
        Dim NewCallXeqMask As XEQ
        Dim tempHandl(MAX_N_HANDL) As Short

        Const SPLIT_START As Integer = 1

        Try
            If NHandl > 1 Then
                ' Any 1385 not followed by 1761 rules out splitting altogether.
                For I = 1 To NHandl - 1
                    If Handl(I) = 1385 Then
                        If Handl(I + 1) <> 1761 Then
                            GoTo CantTryToSplitUp
                        End If
                    End If
                Next I

                For L = 1 To NHandl - 1    '	Find first call
                    L1 = NHandl - L
                    CallFoundLeftFlag = False
                    Select Case Handl(L1)
                        Case 38
                            CallFoundLeftFlag = True
                    End Select

                    ' When the left part ends in 38 and the right part starts with 1487, 1488 or
                    ' 1489, the left part loses its last handle while the right part stays the
                    ' same. That 38 then belongs to neither part. Example with 6 handles and L =
                    ' 2: left is 1-3, handle 4 (the 38) is dropped, and right is 5-6.
                    If CallFoundLeftFlag Then
                        If L1 < NHandl - 1 Then
                            '	If last N is Trade,Circle or Single Swap, SKIP IT - Most specialized solutions
                            Select Case Handl(L1 + 1)
                                Case 1487, 1488, 1489   '   trade, exchange circulate etc  circle, counter rotate, reverse circle
                                    L1 = L1 - 1
                            End Select
                        End If
                    End If

                    '	Does this part of the handle list even contain a call?
                    For J = 1 To L1
                        Handl2(J) = Handl(J)
                    Next
                    For J = L1 + 1 To MAX_N_HANDL
                        Handl2(J) = 0
                    Next
                    ' A part without a call is not run; the next split point is tried.
                    If Not CHKHLISTX.HandleListContainsACall(Handl2, SPLIT_START, L1) Then GoTo CheckNextSpot

                    K = L
                    For J = 1 To K
                        tempHandl(J) = Handl(NHandl - L + J)
                    Next
                    For J = K + 1 To MAX_N_HANDL
                        tempHandl(J) = 0
                    Next
                    ' Does this part of the handle contain a call?
                    If Not CHKHLISTX.HandleListContainsACall(tempHandl, SPLIT_START, K) Then GoTo CheckNextSpot

                    ' A left part ending in 32753 is not split at this point.
                    Select Case Handl2(L1)
                        Case 32753
                            '	Some exceptions are handled here.
                        Case Else
                            '	Found a spot difference.  First extrapolate the left portion.
                            CallName = "Left-most handles"
                            If ECR.DebugFlag Then
                                ECR.WhereStr = CallName
                                ECR.WhatStr = ""
                            End If
                            ' Both halves add NO_PROMPT, so a failed half never prompts.
                            NewCallXeqMask = XeqMask Or XEQ.NO_PROMPT
                            CalLStackPush(CallName)
                            ExecuteCall(ECR, CurStateData, LocalNewStateData, Handl2, L1, LocalFoundInfoRec, NewCallXeqMask)
                            CallStackPop(CallName)
                            If DbgFlag Or ECR.DebugFlag Then ExecDebug.ExecDebugTwo(DbgFlag, "ExecuteCallSplitUpHandleList", ECR, CurStateData, LocalNewStateData, Handl2, L1, LocalFoundInfoRec, NewCallXeqMask, "After " & CallName)

                            If Not LocalFoundInfoRec.FoundFlag Then
                                GoTo CheckNextSpot
                            End If

                            ' The right part starts from the left part's result, with 253, 254 and
                            ' 255 facings put back to the starting facing.
                            TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(LocalNewStateData)
                            ' Do not let phantom facing change
                            For I = 1 To TempStateData.NDancer
                                Select Case LocalNewStateData.Facing(I)
                                    Case 253, 254, 255     '  TWICE, THRICE, DOUBLE
                                        TempStateData.Facing(I) = CurStateData.Facing(I)
                                End Select
                            Next

                            ' Call stuff done for right portion only
                            CallName = "Right-most handles"
                            If ECR.DebugFlag Then
                                ECR.WhereStr = CallName
                                ECR.WhatStr = ""
                            End If
                            NewCallXeqMask = XeqMask Or XEQ.NO_PROMPT
                            ' The right part re-enables the center-four and add-active attempts
                            ' even when the caller had disabled them.
                            NewCallXeqMask = NewCallXeqMask And Not (XEQ.NO_TRY_CENTER4 Or XEQ.NO_ADD_ACTIVE)
                            CalLStackPush(CallName)
                            ExecuteCall(ECR, TempStateData, LocalNewStateData, tempHandl, K, LocalFoundInfoRec, NewCallXeqMask)
                            CallStackPop(CallName)
                            If DbgFlag Or ECR.DebugFlag Then ExecDebug.ExecDebugTwo(DbgFlag, "ExecuteCallSplitUpHandleList", ECR, TempStateData, LocalNewStateData, tempHandl, K, LocalFoundInfoRec, NewCallXeqMask, "After " & CallName)

                            If LocalFoundInfoRec.FoundFlag Then GoTo JumpToExit
                    End Select
CheckNextSpot:
                    ' An abort raised in either half ends the search at once.
                    If ECR.AbortFlag Then GoTo JumpToExit
                Next L
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
JumpToExit:
CantTryToSplitUp:
        CallStackPop("ExecuteCallSplitUpHandleList")
    End Sub

    ' This code includes calls to ExecDebugMsg.  If DivideAndConquer calls ExecuteCall we don't want
    ' a new window created.  That window gets put on top of the one for Divide and Conquer (also
    ' calling ExecuteCall), and therefore it confuses the user.
    Private Sub ExecDebugMsgInternal(ByRef UniqueStr As String, ByRef ECR As ExecuteCallRecord, ByRef OutputSearchRangeFlag As Boolean, ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef HandleArray As Short(), ByRef NHandl As Integer, ByRef StartRec4 As Integer(), ByRef EndRec4 As Integer(), ByVal LargestMatch As Integer, ByVal XeqMask As XEQ)
        ' Shows a debug window for one step of ExecuteCall. Answering No turns debug mode off for
        ' ECR. Where and What are cleared afterwards unless the search range was shown.
        Dim Str As New System.Text.StringBuilder
        Dim XeqMaskStr As String
        Dim Sb As System.Text.StringBuilder
        Dim RtfText As System.Windows.Forms.RichTextBox
        Dim Rslt As MYMSGBOXX.MyMsgboxResponseEnum
        Dim Rtf1 As System.Windows.Forms.RichTextBox
        Dim I, J, N As Integer
        Dim PicBox1 As System.Windows.Forms.PictureBox
        Try
            Sb = New System.Text.StringBuilder

            ' Write as rich text format.
            ' Start by writing the interesting meta data.
            If NCallStack > 0 Then
                Sb.AppendLine("Call Stack:")
                For I = NCallStack To 1 Step -1
                    Sb.AppendLine("  " & CStr(I) & ": " & CallStack(I))
                Next
                Sb.AppendLine()
            End If
            Sb.Append("Depth " & CStr(ECR.Depth) & " - ")
            Sb.Append(UniqueStr)
            If ECR.WhereStr.Trim.Length > 0 Then
                Sb.Append(" - Where = " & ECR.WhereStr)
            End If
            If ECR.WhatStr.Trim.Length > 0 Then
                Sb.Append(" - What = " & ECR.WhatStr)
            End If
            Sb.AppendLine()

            ' Labels are kept per depth, for depths 0 to 12, so deeper windows can list their
            ' ancestors. Deeper levels are neither stored nor listed.
            If ECR.Depth <= MAX_DEBUG_SAVE_N Then
                DebugSaveUnique(ECR.Depth) = UniqueStr
                DebugSaveWhere(ECR.Depth) = ECR.WhereStr
                DebugSaveWhat(ECR.Depth) = ECR.WhatStr
            End If
            For J = ECR.Depth - 1 To 1 Step -1
                If ECR.Depth <= MAX_DEBUG_SAVE_N Then
                    Sb.Append("Depth " & CStr(J) & " - ")
                    Sb.Append(DebugSaveUnique(J))
                    If Not String.IsNullOrEmpty(DebugSaveWhere(J)) AndAlso
                        DebugSaveWhere(J).Trim.Length > 0 Then
                        Sb.Append(" - Where = " & DebugSaveWhere(J))
                    End If
                    If Not String.IsNullOrEmpty(DebugSaveWhat(J)) AndAlso
                        DebugSaveWhat(J).Trim.Length > 0 Then
                        Sb.Append(" - What = " & DebugSaveWhat(J))
                    End If
                    Sb.AppendLine()
                End If
            Next


            ' Write the handle and the place on the search region.
            Str.Append(PARSROUTX.HandleListToCallListFormatted(HandleArray, NHandl, 38, 1, -1))
            Str.AppendLine()

            If OutputSearchRangeFlag Then
                Str.Append("Search region:")
                For J = 1 To 2
                    Str.AppendLine()
                    Str.Append("  ")
                    If (StartRec4(J) > EndRec4(J)) Then
                        Str.Append("none")
                    Else
                        Str.Append(CStr(StartRec4(J)) & " to " & CStr(EndRec4(J)))
                        ' A start of 0 or less counts as 0 records.
                        If StartRec4(J) <= 0 Then
                            N = 0
                        Else
                            N = EndRec4(J) - StartRec4(J) + 1
                        End If
                        Str.Append("  (" & PluralX.Plural(N, "record", 1) & ")")
                    End If
                    If J = 1 Then
                        Str.Append("  [sorted]")
                    Else
                        Str.Append("  [unsorted]")
                    End If
                Next J

                Str.AppendLine()
                Str.AppendLine("  LargestHandleMatch (sorted region) = " & CStr(LargestMatch))
                Str.AppendLine()
            End If

            ' Get the state data
            Str.AppendLine(StateDataRoutinesX.StateDataDebugGetStr(CurStateData, XeqMask, 1))

            XeqMaskStr = ""
            If ECR.NoSplitFlag = True Then
                XeqMaskStr = XeqMaskStr & "No Split Up  "
            End If
            If ECR.NoFuzzyFlag = True Then
                XeqMaskStr = XeqMaskStr & "No Fuzzy  "
            End If
            If ECR.NoExpandFlag = True Then
                XeqMaskStr = XeqMaskStr & "No Expand  "
            End If
            If ECR.NoExtrapolateFlag = True Then
                XeqMaskStr = XeqMaskStr & "No Extrapolate  "
            End If
            If XeqMaskStr.Length <= 0 Then
                XeqMaskStr = "none"
            End If
            Str.AppendLine()
            Str.AppendLine("ECR.Flags = " & XeqMaskStr)

            ' Create an RTF control to save formatted text to.
            RtfText = New System.Windows.Forms.RichTextBox()
            RtfText.Text = ""
            Dim NewRtfWriter As clsRtfWriter = New clsRtfWriter(RtfText)
            With NewRtfWriter
                .FontName = "Courier New"
                .FontSize = 11
                .ForeColor = Color.Blue
                .Indent = 8
                .AppendLine(Sb.ToString, 0)

                ' Decode the xeq mask.
                .ForeColor = Color.Red
                .AppendLine(ExecuteCallSupportRout.DecodeXeqMask(XeqMask, 1), 0)
                .ForeColor = Color.Black
                ' Create a picture box and write it to the rich text format file.
                .AppendLine("", 0)
                PicBox1 = New System.Windows.Forms.PictureBox()
                StateDataRoutinesX.StateDataPictureToPictureBox(PicBox1, CurStateData, "", 26, 1)
                .AppendImage(PicBox1.Image)

                ' Write the handle with proportional fonts.
                .AppendLine("", 0)
                .FontBold = True
                .FontSize = 12
                .ForeColor = Color.Blue
                .AppendLine(PARSROUTX.HandleListToCallName(HandleArray, NHandl), 0)
                .FontName = "Courier New"
                .FontSize = 11
                .FontBold = False
                .ForeColor = Color.Black
                .AppendLine("", 0)
                .Indent = 8
                .AppendLine(Str.ToString, 0)
            End With

            Rtf1 = RtfText
            Rtf1.Refresh()
            MYMSGBOXX.MyMsgBoxOwner(System.Windows.Forms.Form.ActiveForm,
                                 666, 800, MyMsgBox2X.MMB2.DEBUG, "ExecDebugMsgInternal", "", Rtf1.Rtf, "", Rslt,
                                 22024, MsgBoxButtonEnum.YesNoCancel, YourTopOrLeftEnum_UNCHANGED)
            Rtf1.Text = ""
            Rtf1 = Nothing

            If Rslt = MYMSGBOXX.MyMsgboxResponseEnum.NO Then
                ExecuteCallSupportRout.SetExecuteCallDebugMode(ECR, False)
            End If

            If Not OutputSearchRangeFlag Then
                ECR.WhereStr = ""
                ECR.WhatStr = ""
            End If

            ' Restarts the timer so the time the window was open is not charged to the call.
            TimingCodeRout.TimingCodeStart()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites Handl in place as a bracketed prefix followed by the rest of the list. The
    ''' precondition is that IsStaticSet accepts the first two handles. Example with StartI = 1:
    ''' [1431, a, b] becomes [32350, 1431, 32200, 32351, 1431, a, b].
    ''' </summary>
    Private Sub ExecuteCallSpeedStartUp(ByRef ECR As ExecuteCallRecord, ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl As Short(), ByRef NHandl As Integer)
        Dim SwapCall As Short
        CalLStackPush("ExecuteCallSpeedUp")
        Try
            Dim TempStr As String

            Dim I, J, K As Integer
            Dim FourDancerFlag As Boolean
            Dim SwapFoundFlag As Boolean
            Dim AlreadyTriedStr As String
            Dim AlreadyActiveDancers As Integer
            Dim StartI As Integer
            Dim MaxI As Integer
            Dim TempHandl() As Short
            Dim MaxNHandl As Integer
            Dim FirstHandle As Short
            Dim NDancerAdded As Integer

            FirstHandle = Handl(1)

            '	Conditions - First call is swing or pass thru
            '	Second call is swing or pass thru
            If Not ExecuteCallSupportRout.IsStaticSet(CurStateData, FirstHandle, Handl(2)) Then GoTo PopExit

            StartI = 1
            ' When handle 2 is 16 or 2181, the first two handles form the prefix.
            If Handl(2) = 16 Or Handl(2) = 2181 Then '  Square Thru or Split Spot to Spot
                StartI = 2
            End If
            Select Case FirstHandle
                Case 1431
                    SwapCall = 1432   '  Swing Thru
                Case 1432
                    SwapCall = 1431   '  Swing Thru
                Case 1435
                    SwapCall = 1436   ' Pass Thru
                Case 1436
                    SwapCall = 1435   ' Pass Thru
                Case 1810
                    SwapCall = 1811   ' Side Swing Thru
                Case 1811
                    SwapCall = 1810   ' Side Swing Thru
            End Select

            ' The rewrite goes ahead when the call needs at least four dancers, or when a listed
            ' call is found by the scan below. That scan stops at the first "N" or "P" handle
            ' after the prefix and does not go past the swap partner SwapCall.
            AlreadyActiveDancers = ExecuteCallSupportRout.GetNDancersRequired(Handl, NHandl)

            FourDancerFlag = AlreadyActiveDancers >= 4
            If Not FourDancerFlag Then
                '	This code finds if there are dancers doing a call between Thru and Swap Thru (usually), and
                '	then checks to see if those dancers only have a left hand star activity.
                SwapFoundFlag = False
                I = StartI
                While I < NHandl AndAlso Not SwapFoundFlag
                    I = I + 1
                    If Handl(I) = SwapCall Then
                        SwapFoundFlag = True
                        I = I - 1
                    End If
                End While
                J = StartI
                While J < I
                    J = J + 1
                    TempStr = Csds2X.ListDatabase.HandleToCallType(Handl(J))
                    Select Case TempStr
                        Case "N", "P"
                            Select Case Handl(J)
                                Case 25, 179, 373, 375, 429, 735, 783, 935, 954,
                                    955, 974, 980, 988, 1077, 1109, 1162, 1163, 1245, 1957
                                    ' This is a list of call names that can be counted upon to change all
                                    ' active dancers to inactive, so we should check for a speed up.
                                    FourDancerFlag = True
                                Case Else
                            End Select
                            Exit While
                    End Select
                End While
            End If

            If Not FourDancerFlag Then GoTo PopExit

            ' Any of these handles, anywhere in the list, leaves the list unchanged.
            For I = 1 To NHandl
                Select Case Handl(I)
                    Case 127,
                          129, 2099, ' LEFT STAR, RIGHT STAR, COUNTERROTATE
                        597,
                         600, 754, 756, 761, 1037, 1038, 1039, 1040,
                         1226, 1718   ' Made for 1x2 conversion bug.
                        GoTo PopExit
                End Select
            Next
            MaxI = Handl.Length - 1
            ' The new list is NHandl + 3 + StartI long, so a list within 4 of the array end is
            ' left alone. Example: StartI = 1 with 10 handles gives 14 entries.
            If NHandl + 4 >= MaxI Then GoTo PopExit

            AlreadyTriedStr = ""
            MaxNHandl = NHandl
            If ECR.DebugFlag Then
                AlreadyTriedStr = PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 7, 1, -1)
            End If
            ReDim TempHandl(MaxI)

            J = 0
            J = J + 1
            TempHandl(J) = 32350
            For I = 1 To StartI
                J = J + 1
                TempHandl(J) = Handl(I)
            Next
            J = J + 1
            TempHandl(J) = 32200
            J = J + 1
            TempHandl(J) = 32351
            K = StartI
            NDancerAdded = 0
            ' A 1408 right after the prefix is dropped from the rest of the list.
            If Handl(StartI + 1) = 1408 Then
                K = K + 1
            End If
            For I = 1 To StartI + NDancerAdded   '  Call added
                J = J + 1
                TempHandl(J) = Handl(I)
            Next
            For I = K + 1 To NHandl
                J = J + 1
                TempHandl(J) = Handl(I)
            Next I

            NHandl = J

            '	Replace the old handle list with the new one.
            For I = 1 To NHandl
                Handl(I) = TempHandl(I)
            Next I
            If ECR.DebugFlag AndAlso MaxNHandl <> NHandl Then
                Dim OutString As String
                OutString = PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 7, 1, -1)
                Dim BeforeAfter As String
                BeforeAfter = "Before: " & vbCrLf & IndentTextX.IndentText(AlreadyTriedStr, 3) & vbCrLf & "After:" & vbCrLf & IndentTextX.IndentText(OutString, 3)
                ExecDebug.ExecDebugMsgWithECR("ExecuteCallSpeedUp", BeforeAfter, ECR, 1)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
PopExit:
        CallStackPop("ExecuteCallSpeedUp")
    End Sub

    ' This function looks for brackets.  Then it tries to execute the brackets.  If we do the
    ' brackets are removed and the new formation is returned in NewStateData with the remaining
    ' handle.  If the brackets can not be executed, the original formation is returned in
    ' NewStateData and the remaining handle is returned in PassedHandl with a reduced value of
    ' PassedNHandl.
    Private Sub ProcessBrackets(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord,
        ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short,
        ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ,
        ByRef BracketFoundFlag As Boolean)
        ' Splits the list at the first outermost bracket pair into up to three parts (before,
        ' inside, after) and runs them in order, each from the previous result. BracketFoundFlag
        ' tells the caller that brackets were handled. FoundInfoRec comes from the last part that
        ' ran. A failed part leaves NewStateData unchanged.
        CalLStackPush("ProcessBrackets")
        Dim NewStateData3 As DatabaseCsdsX.StateDataRecord
        Dim ModifiedStateData As DatabaseCsdsX.StateDataRecord    '	local
        Dim I, J, K As Integer
        Dim X As Boolean
        Dim TempHandl(MAX_N_HANDL) As Short
        NewStateData3 = New DatabaseCsdsX.StateDataRecord     '	local.
        NewStateData3.Initialize()
        ModifiedStateData = New DatabaseCsdsX.StateDataRecord   '	local.
        ModifiedStateData.Initialize()
        ' Call before handle.
        Dim ModifiedStateDataBeforeCall As DatabaseCsdsX.StateDataRecord
        ModifiedStateDataBeforeCall = New DatabaseCsdsX.StateDataRecord     '	local.
        ModifiedStateDataBeforeCall.Initialize()
        BracketFoundFlag = False
        X = False
        Try
            '	Find the outermost brackets.
            Dim BracketStartI As Integer = -1
            Dim BracketEndI As Integer = -1
            Dim BracketLevel As Integer = 0
            ' BracketStartI is the first 32350 seen at level 0. BracketEndI is the first 32351
            ' that brings the level back to 0. Example: [a, 32350, b, 32350, c, 32351, 32351, d]
            ' gives the parts [a], [b, 32350, c, 32351] and [d]; the inner pair is handled when
            ' part 2 runs.
            For I = 1 To PassedNHandl
                Select Case PassedHandl(I)
                    Case 32350
                        If BracketLevel = 0 AndAlso BracketStartI = -1 Then BracketStartI = I
                        BracketLevel = BracketLevel + 1
                    Case 32351
                        If (BracketLevel = 1) AndAlso (BracketEndI = -1) Then BracketEndI = I
                        BracketLevel = BracketLevel - 1

                End Select
            Next I

            BracketFoundFlag = BracketStartI > 0
            If BracketFoundFlag Then
                If X OrElse ECR.DebugFlag Then ExecDebug.ExecDebugRoutineEnter(X,
                    "ProcessBrackets", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
                ' The handle has a bracket.  Divide the handles into three sections using
                ' brackets as the breaks.
                Dim StartHandlNumber(3), EndHandlNumber(3) As Integer
                For I = 1 To 3
                    EndHandlNumber(I) = -1
                Next I
                ' There is no part 1 when the bracket opens the list, and no part 3 when it closes
                ' the list; their EndHandlNumber stays -1.
                If BracketStartI > 1 Then
                    StartHandlNumber(1) = 1
                    EndHandlNumber(1) = BracketStartI - 1
                End If
                StartHandlNumber(2) = BracketStartI + 1
                EndHandlNumber(2) = BracketEndI - 1
                If BracketEndI < PassedNHandl Then
                    StartHandlNumber(3) = BracketEndI + 1
                    EndHandlNumber(3) = PassedNHandl
                End If

                '	Print out brackets
                If X Then
                    Dim TempStr As String = String.Empty
                    For I = 1 To 3
                        TempStr &= "Part " & CStr(I) & vbCrLf
                        If EndHandlNumber(I) > 0 Then
                            J = 0
                            For K = StartHandlNumber(I) To EndHandlNumber(I)
                                J = J + 1
                                TempHandl(J) = PassedHandl(K)
                            Next
                            TempStr = TempStr & PARSROUTX.HandleListToCallListFormatted(TempHandl, J, 6, 1, -1)
                        End If
                        TempStr = TempStr & vbCrLf
                    Next
                    ExecDebug.ExecDebugMsg("ProcessBrackets", TempStr)
                End If


                ' Get before call to the brackets.
                ModifiedStateDataBeforeCall = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                ModifiedStateData =
                DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                ' Do the call with parts in brackets.
                For I = 1 To 3
                    Dim NewCallXeqMask As XEQ
                    If EndHandlNumber(I) > 0 Then
                        J = 0
                        For K = StartHandlNumber(I) To EndHandlNumber(I)
                            J = J + 1
                            TempHandl(J) = PassedHandl(K)
                        Next
                        If J > 0 Then
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "BEFORE BRACKET Part " & CStr(I)
                                ECR.WhatStr = ""
                            End If
                            NewCallXeqMask = XeqMask
                            ExecuteCall(ECR, ModifiedStateData, NewStateData3, TempHandl,
                                J, FoundInfoRec, NewCallXeqMask)
                            If X Then
                                ExecDebug.ExecDebugTwo(X, "ProcessBrackets",
                                    ECR, ModifiedStateData,
                                    NewStateData3, TempHandl, J, FoundInfoRec, NewCallXeqMask,
                                    "After Part" & CStr(I) & ".ExecuteCall")
                            End If
                            If Not FoundInfoRec.FoundFlag Then
                                GoTo CheckNextSpot
                            End If
                            ' The state after part 1, or the starting state when there is no part
                            ' 1, supplies the active flags restored after part 2.
                            If I = 1 Then
                                ModifiedStateDataBeforeCall = DatabaseCsdsX.CopyOfStateDataRecord(
                                NewStateData3)
                            End If
                            ModifiedStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData3)
                        End If

                        ' This also applies to an empty bracket pair, whose copy loop gives J = 0
                        ' and so runs no call.
                        If I = 2 Then
                            '	Under no conditions should a bracketed phantom that remains physical
                            '	change facing directions.
                            For PNumber As Integer = 1 To ModifiedStateData.NDancer
                                Select Case ModifiedStateData.Facing(PNumber)
                                    Case 253, 254, 255     '  TWICE, THRICE, DOUBLE
                                        ModifiedStateData.Facing(PNumber) =
                                        PassedStateData.Facing(PNumber)
                                End Select

                                ' Keep the active state from before the bracket unless a trailing handle says otherwise.
                                Dim UseACFlag As Boolean = True
                                ' A 873 right after the closing bracket keeps part 2's own active
                                ' flags.
                                If BracketEndI < PassedNHandl Then
                                    Select Case PassedHandl(BracketEndI + 1)
                                        Case 873
                                            UseACFlag = False
                                    End Select
                                End If
                                If UseACFlag Then
                                    ModifiedStateData.Active(PNumber) =
                                    ModifiedStateDataBeforeCall.Active(PNumber)
                                End If

                            Next

                        End If
                    End If
                Next I
                NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(ModifiedStateData)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
CheckNextSpot:
        If X And BracketFoundFlag Then
            ExecDebug.ExecDebugRoutineExit(X,
            "ProcessBrackets", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)
        End If
        CallStackPop("ProcessBrackets")
    End Sub

    '	This routine depends on the snapshot database.
    Private Sub UndoCall(ByRef ECR As ExecuteCallRecord, ByVal PassedStateData As DatabaseCsdsX.StateDataRecord,
                         ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord,
                         ByVal PassedXeqMask As XEQ)
        ' Finds the formation before the call from the current one. Snapshots for the call are
        ' read backward, with after and before swapped, and matched against the current formation.
        ' One match is used directly and several are offered in a picture dialog. With no match,
        ' or a cancelled dialog, the user places the dancers and the call is run forward to check
        ' the placement.
        Dim StartI, EndI As Integer
        Dim MoveIndicator As Integer
        Dim DepFlags As SnapTryMatchX.DepFlagsType
        Dim MatchFlag1, FuzzyFlag1 As Boolean
        CalLStackPush("UndoCall")
        Dim DbgFlag As Boolean = False
        Dim OldStateData, TempStateData As DatabaseCsdsX.StateDataRecord
        Dim LocalPassedHandle() As Short
        Dim NewPassedHandlNHandl As Integer
        Dim I, J, K, J1, Idx As Integer
        Dim OkFlag As Boolean
        Dim RepeatFlag As Boolean
        Dim ModifiedFlag As Boolean
        Dim WorkSnap As DatabaseCsdsX.SnapDataRecord
        Dim TempSnap As DatabaseCsdsX.SnapDataRecord
        Dim NSnaps, EtSnaps, SnapRec, NMirror, IMirror, SelectedIdx, CompareCount As Integer
        Dim ToHereFlag As Boolean
        Dim MirrorAProblem As Boolean
        Dim CurrentDancerSnapshot As DatabaseCsdsX.SnapshotRecord
        Dim SnapOrder1() As Integer
        Dim SnapMasterIds() As Integer
        Dim SnapMirrors() As Boolean
        Dim SnapMirrorRLs() As Integer
        Dim PicBox() As System.Windows.Forms.PictureBox
        Dim SnapTempSearcG() As Integer
        Dim TempStr As String
        Try
            FoundInfoRec.FoundFlag = False

            ' Handle 1 is the undo marker; the rest is the call to undo.
            NewPassedHandlNHandl = PassedNHandl - 1
            ReDim LocalPassedHandle(NewPassedHandlNHandl)
            For I = 1 To NewPassedHandlNHandl
                LocalPassedHandle(I) = PassedHandl(I + 1)
            Next
            ' With four required dancers and eight in the formation, four-dancer snapshots are
            ' also tried by doubling them (see below).
            J = ExecuteCallSupportRout.GetNDancersRequired(LocalPassedHandle, NewPassedHandlNHandl)

            ' Four dancer calls in an eight dancer formation can be matched by repeating the snapshot.
            RepeatFlag = J = 4 And PassedStateData.NDancer = 8

            SNAPLOCX.SnapLocRange(StartI, EndI, LocalPassedHandle, NewPassedHandlNHandl, MoveIndicator)
            ' MoveIndicator here is SnapLocRange's largest handle match. Only a range that matches
            ' the whole list is searched.
            If MoveIndicator = NewPassedHandlNHandl Then
                '	Find out how many matches we have, sort matches.
                NSnaps = 0
                ' Two slots per record: one for the record itself and one for its mirror or second
                ' placement.
                EtSnaps = (EndI - StartI + 1) * 2
                ReDim SnapOrder1(EtSnaps)
                ReDim SnapMasterIds(EtSnaps)
                ReDim SnapMirrors(EtSnaps)
                ReDim SnapMirrorRLs(EtSnaps)
                ReDim PicBox(EtSnaps)
                CompareCount = 0
                ReDim SnapTempSearcG(16)
                For SnapRec = StartI To EndI
                    CurrentDancerSnapshot = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, SnapRec)
                    ' Records with FlagMask bit 4 are skipped. Bit 128 adds a mirror-image try,
                    ' and bits 64 and 16 go to the comparison.
                    If (CurrentDancerSnapshot.FlagMask And 4) = 0 Then      '	If not "X"
                        If CurrentDancerSnapshot.NPosition = PassedStateData.NDancer Then
                            WorkSnap = XYZTOXYZX.SnapRecToSnapData(CurrentDancerSnapshot)
                            '	We are undoing a call.  That means that the before is being set equal to the after.
                            '	Swap after and before.
                            For I = 1 To WorkSnap.NPosition
                                J = WorkSnap.AftX(I)
                                WorkSnap.AftX(I) = WorkSnap.BefX(I)
                                WorkSnap.BefX(I) = J
                                J = WorkSnap.AftY(I)
                                WorkSnap.AftY(I) = WorkSnap.BefY(I)
                                WorkSnap.BefY(I) = J
                                J = WorkSnap.AftFacing(I)
                                WorkSnap.AftFacing(I) = WorkSnap.BefFacing(I)
                                WorkSnap.BefFacing(I) = J
                            Next
                            SnapCompareDbRecX.DepFlagsSet(DepFlags, CurrentDancerSnapshot, LocalPassedHandle, NewPassedHandlNHandl, PassedStateData.HexFlag)
                            ToHereFlag = (CurrentDancerSnapshot.FlagMask And 64) <> 0
                            MirrorAProblem = (CurrentDancerSnapshot.FlagMask And 16) <> 0
                            NMirror = 1
                            If (CurrentDancerSnapshot.FlagMask And 128) <> 0 Then NMirror = 2
                            For IMirror = 1 To NMirror
                                If IMirror = 2 Then
                                    '	Look for the dancer mirror image.
                                    SnapDataConvertX.SnapDataConvertToMirror(WorkSnap)
                                End If
                                SnapCompareDbRecX.SnapDataCompareWithStateData(WorkSnap, PassedStateData, DepFlags, MirrorAProblem, ToHereFlag, SnapTempSearcG, MatchFlag1, FuzzyFlag1, CompareCount, 1, XEQ.CLEAR)
                                If MatchFlag1 Then
                                    ' Add this match to the arrays.
                                    NSnaps = NSnaps + 1
                                    SnapOrder1(NSnaps) = SnapRec
                                    SnapMasterIds(NSnaps) = CurrentDancerSnapshot.MasterUniqueId
                                    SnapMirrors(NSnaps) = IMirror = 2
                                    ' SnapMirrorRLs records how each match was built, so the
                                    ' chosen one can be rebuilt exactly: 0 as read, 1 for the Y
                                    ' placement, 2 for the X placement.
                                    SnapMirrorRLs(NSnaps) = 0 '  no change
                                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                                    For I = 1 To PassedStateData.NDancer
                                        Idx = SnapTempSearcG(I)
                                        NewStateData.X(I) = WorkSnap.AftX(Idx)
                                        NewStateData.Y(I) = WorkSnap.AftY(Idx)
                                        NewStateData.Facing(I) = WorkSnap.AftFacing(Idx)
                                        NewStateData.Roll(I) = 0
                                    Next I
                                    If DbgFlag Then
                                        Dim DbgStr As String
                                        DbgStr = "Exact snapshot match, Rec # " & CStr(SnapOrder1(NSnaps)) & "   master " & CStr(SnapMasterIds(NSnaps))
                                        ExecDebug.ExecDebugTwo2("UndoCall",
                                        PassedStateData, NewStateData, PassedHandl, PassedNHandl, DbgStr)
                                    End If
                                    ' Allocate a new picture box every time.
                                    PicBox(NSnaps) = New System.Windows.Forms.PictureBox()
                                    StateDataRoutinesX.StateDataPictureToPictureBox(PicBox(NSnaps),
                                                                 NewStateData, "", 32, 1)
                                End If
                            Next IMirror
                        ElseIf RepeatFlag AndAlso
                            CurrentDancerSnapshot.NPosition * 2 =
                            PassedStateData.NDancer Then
                            '	Reduce number of dancers involved
                            K = 1
                            Do
                                WorkSnap = XYZTOXYZX.SnapRecToSnapData(CurrentDancerSnapshot)
                                '	We are undoing a call.  Swap after and before.
                                For I = 1 To WorkSnap.NPosition
                                    J = WorkSnap.AftX(I)
                                    WorkSnap.AftX(I) = WorkSnap.BefX(I)
                                    WorkSnap.BefX(I) = J
                                    J = WorkSnap.AftY(I)
                                    WorkSnap.AftY(I) = WorkSnap.BefY(I)
                                    WorkSnap.BefY(I) = J
                                    J = WorkSnap.AftFacing(I)
                                    WorkSnap.AftFacing(I) = WorkSnap.BefFacing(I)
                                    WorkSnap.BefFacing(I) = J
                                Next

                                ' Two placements of the four-dancer record. K = 1 shifts it so the
                                ' smallest Y, before and after separately, becomes 1; K = 2 does
                                ' the same for X. Example: a smallest BefY of -3 gives a shift of
                                ' +4.
                                If K = 1 Then
                                    '	If First pass, move the north dancer up.
                                    J1 = WorkSnap.BefY(1)
                                    J = WorkSnap.AftY(1)
                                    For I = 2 To WorkSnap.NPosition
                                        If WorkSnap.BefY(I) < J1 Then
                                            J1 = WorkSnap.BefY(I)
                                        End If
                                        If WorkSnap.AftY(I) < J Then
                                            J = WorkSnap.AftY(I)
                                        End If
                                    Next I
                                    Dim AtBeforeY As Short = CShort(-J1 + 1)
                                    Dim AtAftY As Short = CShort(-J + 1)
                                    For I = 1 To WorkSnap.NPosition
                                        WorkSnap.BefY(I) += AtBeforeY
                                        WorkSnap.AftY(I) = CShort(WorkSnap.AftY(I) + AtAftY)
                                    Next I
                                Else
                                    '	If Second pass, move the west dancer right.
                                    J1 = WorkSnap.BefX(1)
                                    J = WorkSnap.AftX(1)
                                    For I = 2 To WorkSnap.NPosition
                                        If WorkSnap.BefX(I) < J1 Then
                                            J1 = WorkSnap.BefX(I)
                                        End If
                                        If WorkSnap.AftX(I) < J Then
                                            J = WorkSnap.AftX(I)
                                        End If
                                    Next I
                                    Dim AtBeforeX As Short = CShort(-J1 + 1)
                                    Dim AtAftX As Short = CShort(-J + 1)
                                    For I = 1 To WorkSnap.NPosition
                                        WorkSnap.BefX(I) += AtBeforeX
                                        WorkSnap.AftX(I) = CShort(WorkSnap.AftX(I) + AtAftX)
                                    Next I
                                End If

                                '	Create 8 dancers from the four shown.
                                For I = 1 To WorkSnap.NPosition
                                    ' The added copy is the first group turned half way round:
                                    ' coordinates negated, facing reversed, Couple raised by 2,
                                    ' and the same Sex. Positions NPosition + 1 onward hold the
                                    ' copies.
                                    J = I + WorkSnap.NPosition
                                    WorkSnap.BefY(J) = CShort(-WorkSnap.BefY(I))
                                    WorkSnap.BefX(J) = CShort(-WorkSnap.BefX(I))
                                    WorkSnap.BefFacing(J) = CsdsMiscX.FacingGetOpposite(WorkSnap.BefFacing(I))
                                    WorkSnap.BefRoll(J) = WorkSnap.BefRoll(I)
                                    WorkSnap.AftY(J) = CShort(-WorkSnap.AftY(I))
                                    WorkSnap.AftX(J) = CShort(-WorkSnap.AftX(I))
                                    WorkSnap.AftFacing(J) = CsdsMiscX.FacingGetOpposite(WorkSnap.AftFacing(I))
                                    WorkSnap.AftRoll(J) = WorkSnap.AftRoll(I)
                                    WorkSnap.Couple(J) = CShort(WorkSnap.Couple(I) + 2)
                                    WorkSnap.Sex(J) = WorkSnap.Sex(I)
                                Next I
                                WorkSnap.NPosition = CShort(WorkSnap.NPosition * 2)   '  second order dancer id not valid in this situation

                                SnapCompareDbRecX.DepFlagsSet(DepFlags, CurrentDancerSnapshot, LocalPassedHandle, NewPassedHandlNHandl, PassedStateData.HexFlag)
                                ToHereFlag = (CurrentDancerSnapshot.FlagMask And 64) <> 0
                                MirrorAProblem = (CurrentDancerSnapshot.FlagMask And 16) <> 0
                                SnapCompareDbRecX.SnapDataCompareWithStateData(WorkSnap, PassedStateData, DepFlags, MirrorAProblem, ToHereFlag, SnapTempSearcG, MatchFlag1, FuzzyFlag1, CompareCount, 1, XEQ.CLEAR)

                                If MatchFlag1 Then
                                    NSnaps = NSnaps + 1
                                    SnapOrder1(NSnaps) = SnapRec
                                    SnapMasterIds(NSnaps) = CurrentDancerSnapshot.MasterUniqueId
                                    SnapMirrors(NSnaps) = False
                                    Select Case K
                                        Case 1
                                            SnapMirrorRLs(NSnaps) = 1
                                        Case Else
                                            SnapMirrorRLs(NSnaps) = 2
                                    End Select

                                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                                    For I = 1 To PassedStateData.NDancer
                                        Idx = SnapTempSearcG(I)
                                        NewStateData.X(I) = WorkSnap.AftX(Idx)
                                        NewStateData.Y(I) = WorkSnap.AftY(Idx)
                                        NewStateData.Facing(I) = WorkSnap.AftFacing(Idx)
                                        NewStateData.Roll(I) = 0
                                    Next I
                                    If DbgFlag Then
                                        Dim DbgStr As String
                                        DbgStr = "Exact snapshot match, Rec # " & CStr(SnapOrder1(NSnaps)) & "   master " & CStr(SnapMasterIds(NSnaps))
                                        ExecDebug.ExecDebugTwo2("UndoCall",
                                        PassedStateData, NewStateData, PassedHandl, PassedNHandl, DbgStr)
                                    End If
                                    ' Allocate a new picture box every time.
                                    PicBox(NSnaps) = New System.Windows.Forms.PictureBox()
                                    StateDataRoutinesX.StateDataPictureToPictureBox(PicBox(NSnaps),
                                                                 NewStateData, "", 32, 1)
                                End If
                                K = K + 1

                            Loop While K <= 2
                        End If
                    End If
                Next SnapRec

                '	Show results.
                OkFlag = False
                ' A single match is taken without asking; NewStateData already holds it.
                If NSnaps = 1 Then
                    OkFlag = True
                    FoundInfoRec.FoundFlag = True
                    FoundInfoRec.FoundSnapshotRecIndex = SnapOrder1(1)
                    FoundInfoRec.FoundSnapshotMasterId = SnapMasterIds(1)
                ElseIf NSnaps > 1 Then
                    Dim DbgStr As String = CStr(NSnaps) & " matches found in snapshot database"
                    Dim D As New frmImageSelect
                    D.CallName = PARSROUTX.HandleListToCallName(LocalPassedHandle, NewPassedHandlNHandl)
                    D.Init(NSnaps, SnapOrder1, SnapMasterIds, SnapMirrors, PicBox)
                    D.ShowDialog()
                    SelectedIdx = D.SelectedItem
                    D.Dispose()
                    D = Nothing    ' This releases the object

                    ' A SelectedIdx of 0 or less, from a cancelled dialog, falls through to manual
                    ' entry below.
                    If SelectedIdx > 0 Then
                        CurrentDancerSnapshot = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, SnapOrder1(SelectedIdx))
                        WorkSnap = XYZTOXYZX.SnapRecToSnapData(CurrentDancerSnapshot)
                        '	We are undoing a call.  Swap after and before.
                        For I = 1 To WorkSnap.NPosition
                            J = WorkSnap.AftX(I)
                            WorkSnap.AftX(I) = WorkSnap.BefX(I)
                            WorkSnap.BefX(I) = J
                            J = WorkSnap.AftY(I)
                            WorkSnap.AftY(I) = WorkSnap.BefY(I)
                            WorkSnap.BefY(I) = J
                            J = WorkSnap.AftFacing(I)
                            WorkSnap.AftFacing(I) = WorkSnap.BefFacing(I)
                            WorkSnap.BefFacing(I) = J
                        Next
                        If SnapMirrors(SelectedIdx) Then
                            SnapDataConvertX.SnapDataConvertToMirror(WorkSnap)
                        End If
                        If SnapMirrorRLs(SelectedIdx) <> 0 Then
                            Select Case SnapMirrorRLs(SelectedIdx)
                                Case 1
                                    J = WorkSnap.BefY(1)
                                    J1 = WorkSnap.AftY(1)
                                    For I = 2 To WorkSnap.NPosition
                                        If WorkSnap.BefY(I) < J Then
                                            J = WorkSnap.BefY(I)
                                        End If
                                        If WorkSnap.AftY(I) < J1 Then
                                            J1 = WorkSnap.AftY(I)
                                        End If
                                    Next I
                                    Dim AtBeforeY As Short = CShort(-J + 1)
                                    Dim AtAftY As Short = CShort(-J1 + 1)
                                    For I = 1 To WorkSnap.NPosition
                                        WorkSnap.BefY(I) += AtBeforeY
                                        WorkSnap.AftY(I) = CShort(WorkSnap.AftY(I) + AtAftY)
                                    Next
                                Case 2
                                    J = WorkSnap.BefX(1)
                                    J1 = WorkSnap.AftX(1)
                                    For I = 2 To WorkSnap.NPosition
                                        If WorkSnap.BefX(I) < J Then
                                            J = WorkSnap.BefX(I)
                                        End If
                                        If WorkSnap.AftX(I) < J1 Then
                                            J1 = WorkSnap.AftX(I)
                                        End If
                                    Next I
                                    Dim AtBeforeX As Short = CShort(-J + 1)
                                    Dim AtAftX As Short = CShort(-J1 + 1)
                                    For I = 1 To WorkSnap.NPosition
                                        WorkSnap.BefX(I) += AtBeforeX
                                        WorkSnap.AftX(I) = CShort(WorkSnap.AftX(I) + AtAftX)
                                    Next
                            End Select

                            '	Create 8 dancers from the four shown.
                            For I = 1 To WorkSnap.NPosition
                                J = I + WorkSnap.NPosition
                                WorkSnap.BefY(J) = CShort(-WorkSnap.BefY(I))
                                WorkSnap.BefX(J) = CShort(-WorkSnap.BefX(I))
                                WorkSnap.BefFacing(J) = CsdsMiscX.FacingGetOpposite(WorkSnap.BefFacing(I))
                                WorkSnap.BefRoll(J) = WorkSnap.BefRoll(I)
                                WorkSnap.AftY(J) = CShort(-WorkSnap.AftY(I))
                                WorkSnap.AftX(J) = CShort(-WorkSnap.AftX(I))
                                WorkSnap.AftFacing(J) = CsdsMiscX.FacingGetOpposite(WorkSnap.AftFacing(I))
                                WorkSnap.AftRoll(J) = WorkSnap.AftRoll(I)
                                WorkSnap.Couple(J) = CShort(WorkSnap.Couple(I) + 2)
                                WorkSnap.Sex(J) = WorkSnap.Sex(I)
                            Next
                            WorkSnap.NPosition = CShort(WorkSnap.NPosition * 2)   '  second order dancer id not valid in this situation
                        End If

                        SnapCompareDbRecX.DepFlagsSet(DepFlags, CurrentDancerSnapshot, LocalPassedHandle, NewPassedHandlNHandl, PassedStateData.HexFlag)
                        ToHereFlag = (CurrentDancerSnapshot.FlagMask And 64) <> 0
                        MirrorAProblem = (CurrentDancerSnapshot.FlagMask And 16) <> 0
                        ' The chosen record is compared again only to get SnapTempSearcG, the
                        ' dancer mapping for that one record.
                        SnapCompareDbRecX.SnapDataCompareWithStateData(WorkSnap, PassedStateData, DepFlags, MirrorAProblem, ToHereFlag, SnapTempSearcG, MatchFlag1, FuzzyFlag1, CompareCount, 1, XEQ.CLEAR)
                        If MatchFlag1 = False Then
                            ExecDebug.ExecDebugMsg("UndoCall", "OOPS - MatchFlag = " & CStr(MatchFlag1))
                        Else
                            ' We have a snap match.
                            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                            For I = 1 To PassedStateData.NDancer
                                J = SnapTempSearcG(I)
                                NewStateData.X(I) = WorkSnap.AftX(J)
                                NewStateData.Y(I) = WorkSnap.AftY(J)
                                NewStateData.Facing(I) = WorkSnap.AftFacing(J)
                                NewStateData.Roll(I) = 0
                            Next
                            OkFlag = True
                            FoundInfoRec.FoundFlag = True
                            FoundInfoRec.FoundSnapshotRecIndex = SnapOrder1(SelectedIdx)
                            FoundInfoRec.FoundSnapshotMasterId = SnapMasterIds(SelectedIdx)
                        End If
                    End If
                End If

                ' Now deallocate all of the picture boxes.
                For I = 1 To NSnaps
                    If PicBox(I) IsNot Nothing Then
                        If PicBox(I).Image IsNot Nothing Then PicBox(I).Image.Dispose()
                        PicBox(I).Dispose()
                    End If
                    PicBox(I) = Nothing
                Next

                If OkFlag Then
                    For I = 1 To NewStateData.NDancer
                        Select Case NewStateData.Facing(I)
                            Case 253, 254, 255   '  TWICE, THRICE, DOUBLE
                                NewStateData.Facing(I) = PassedStateData.Facing(I)
                        End Select
                    Next
                    GoTo PopExit
                End If
            End If

            ' OK, nothing found.  Let the user specify the formation before the call, and execute it.
            TempSnap = New DatabaseCsdsX.SnapDataRecord
            ' Manual entry starts with before and after both equal to the current formation, roll
            ' 0, and no dancer active after.
            TempSnap.Initialize()
            TempSnap.NPosition = PassedStateData.NDancer
            TempSnap.HexFlag = PassedStateData.HexFlag
            TempSnap.AftHexCcwRot = PassedStateData.HexCcwRot

            For I = 1 To TempSnap.NPosition
                TempSnap.Couple(I) = PassedStateData.Couple(I)
                TempSnap.Sex(I) = PassedStateData.Sex(I)

                TempSnap.BefX(I) = PassedStateData.X(I)
                TempSnap.BefY(I) = PassedStateData.Y(I)
                TempSnap.BefFacing(I) = PassedStateData.Facing(I)
                TempSnap.BefRoll(I) = 0
                TempSnap.BefHexCcwRot(I) = PassedStateData.HexCcwRot(I)

                TempSnap.AftX(I) = PassedStateData.X(I)
                TempSnap.AftY(I) = PassedStateData.Y(I)
                TempSnap.AftFacing(I) = PassedStateData.Facing(I)
                TempSnap.AftRoll(I) = 0
                TempSnap.AftActive(I) = False
                TempSnap.AftHexCcwRot(I) = PassedStateData.HexCcwRot(I)
            Next
            SnapEditRecX.SnapEditingRec.Initialize()

            SnapEditRecX.SnapEditingRec.FlagMask = 0
            SnapEditRecX.SnapEditingRec.UserId = USERROUTX.CurrentUserId
            SnapEditRecX.SnapEditingRec.MasterUniqueId = 0

            SnapEditRecX.SnapEditingRec.MinNBeat = 0
            SnapEditRecX.SnapEditingRec.MaxNBeat = 0
            SnapEditRecX.SnapEditingRec.Tag = ""
            SnapEditRecX.SnapEditingRec.UnusedOne = ""
            SnapEditRecX.SnapEditingRec.TLM = ""

            XYZTOXYZX.SnapRecInsertFields(SnapEditRecX.SnapEditingRec, TempSnap)

            SNAPROUTX.SnapRecUpdateDependentFields(SnapEditRecX.SnapEditingRec)

            ' FlagMask bits taken from the current formation: 512 for circular, 2 for a rotation
            ' of -1 and 256 for a rotation of 1.
            If PassedStateData.CircularFlag Then
                SnapEditRecX.SnapEditingRec.FlagMask = SnapEditRecX.SnapEditingRec.FlagMask Or 512
            End If
            Select Case PassedStateData.RotationValue
                Case -1
                    SnapEditRecX.SnapEditingRec.FlagMask = SnapEditRecX.SnapEditingRec.FlagMask Or 2
                Case 1
                    SnapEditRecX.SnapEditingRec.FlagMask = SnapEditRecX.SnapEditingRec.FlagMask Or 256
            End Select
            ' Hexes have only 4 couple numbers, but snapshot requires 8
            If SnapEditRecX.SnapEditingRec.NPosition = 8 Then
                For I = 1 To SnapEditRecX.SnapEditingRec.NPosition
                    SnapEditRecX.SnapEditingRec.DancerId(I) *= 2
                Next
            End If


            Dim mfrmSnapEditRec As New frmSnapEditRec
            mfrmSnapEditRec.LargeHeaderText = "Move dancers to possible position before " & PARSROUTX.HandleListToCallName(LocalPassedHandle, NewPassedHandlNHandl)
            mfrmSnapEditRec.EditMode = SnapEditRecX.EnumSnapEditMode.SpecifyFormation
            mfrmSnapEditRec.FormCaption = "Undo Call - " & PARSROUTX.HandleListToCallName(LocalPassedHandle, NewPassedHandlNHandl)
            mfrmSnapEditRec.ShowDialog()
            ModifiedFlag = mfrmSnapEditRec.PassedModifiedFlag
            mfrmSnapEditRec = Nothing
            If ModifiedFlag Then
                ' The user's formation is run forward without prompting. Its result is matched
                ' dancer by dancer to the current formation by X, Y and facing, and each matched
                ' dancer is moved to the position the user gave. Every dancer must be matched. The
                ' second try rotates both formations and matches again.
                TempStateData = SNAPROUTX.SnapRecToStateData(
                SnapEditRecX.SnapEditingRec, SNAPROUTX.EnumBeforeAfter.AFTER)
                OldStateData = DatabaseCsdsX.CopyOfStateDataRecord(
                TempStateData)
                If ModifiedFlag Then
                    Dim TempFound As FoundInfoRecord
                    TempFound = Nothing
                    Dim ECR1 As ExecuteCallRecord
                    ECR1 = ExecuteCallInit(
                    "UndoCall.Try3")
                    ExecuteCall(ECR1, TempStateData, OldStateData, LocalPassedHandle, NewPassedHandlNHandl, TempFound, XEQ.NO_PROMPT)
                    If TempFound.FoundFlag Then
                        NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                        K = 1
                        Do
                            If K = 2 Then
                                StateDataRoutinesX.StateDataConvertByRotating(TempStateData, True)
                                StateDataRoutinesX.StateDataConvertByRotating(OldStateData, True)
                            End If
                            MoveIndicator = 0   '	Recycled

                            Dim PassedX,
                                PassedY As Short
                            Dim PassedFacing As Short
                            ' Yes This is an O(N^2) algorithm so what.
                            For PNumber As Integer = 1 To PassedStateData.NDancer
                                PassedX = PassedStateData.X(PNumber)
                                PassedY = PassedStateData.Y(PNumber)
                                PassedFacing = PassedStateData.Facing(PNumber)
                                For I = 1 To OldStateData.NDancer
                                    If PassedX = OldStateData.X(I) AndAlso
                                        PassedY = OldStateData.Y(I) AndAlso
                                        PassedFacing =
                                        OldStateData.Facing(I) Then
                                        '	Found!!
                                        MoveIndicator = MoveIndicator + 1
                                        NewStateData.X(PNumber) = TempStateData.X(I)
                                        NewStateData.Y(PNumber) = TempStateData.Y(I)
                                        NewStateData.Facing(PNumber) =
                                        TempStateData.Facing(I)
                                    End If
                                Next I
                            Next PNumber

                            If MoveIndicator = PassedStateData.NDancer Then
                                If DbgFlag Then
                                    Dim DbgMsg As String = "Count matches NDancer"
                                    ExecDebug.ExecDebugTwo2("UndoCall",
                                    TempStateData, NewStateData, LocalPassedHandle,
                                    NewPassedHandlNHandl, DbgMsg)
                                End If
                                FoundInfoRec.FoundFlag = True
                                FoundInfoRec.FoundSnapshotRecIndex =
                                TempFound.FoundSnapshotRecIndex
                                FoundInfoRec.FoundSnapshotMasterId =
                                TempFound.FoundSnapshotMasterId
                                Exit Do
                            End If
                            K = K + 1
                        Loop While K <= 2
                    End If
                End If

                If FoundInfoRec.FoundFlag Then
                    For I = 1 To NewStateData.NDancer
                        Select Case NewStateData.Facing(I)
                            Case 253, 254, 255   '  TWICE, THRICE, DOUBLE
                                NewStateData.Facing(I) = PassedStateData.Facing(I)
                        End Select
                    Next
                Else
                    ' Shown when the manual attempt fails as well.
                    TempStr = "Sorry, unable to Undo " &
                    PARSROUTX.HandleListToCallName(LocalPassedHandle, NewPassedHandlNHandl) & " from given position"
                    MyMsgBox2X.MyMsgBox2OwnerNoReturn(System.Windows.Forms.Form.ActiveForm, TempStr, MsgBoxStyle.OkOnly, "UndoCall",
                        MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

PopExit:
        CallStackPop("UndoCall")
    End Sub


    ''' <summary>
    ''' Flags this entry as a repeat when its mask, its handle list and every dancer's Couple, Sex,
    ''' X, Y, Facing and Active equal those of the previous entry (depth above 1) or of the entry
    ''' before that (depth above 5). Roll and other fields are not compared. This relies on
    ''' ExecuteCall saving Previous* and Onre* only after this check.
    ''' </summary>
    Private Sub MeCheckForInfiniteLoop(ByRef ECR As ExecuteCallRecord, ByVal PassedStateData As DatabaseCsdsX.StateDataRecord,
        ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByVal PassedXeqMask As XEQ, ByRef InfiniteLoopFlag As Boolean,
         ByRef SuccessSpot As EnumSuccess)


        ' This code checks for an infinite loop.  We check for both the immediately previous call (one level deep)
        '	and the call before that.
        '	Suppose we tried ExecuteCall(state, call A)	and we got a ExecuteCall(state, call B) from that,
        '	and suppose we got a ExecuteCall(state, call A) call after executing the second one.
        '	That is almost certainly the same problem.
        ' This check is to try to eliminate cases where we try to do the same thing twice
        ' in a row.
        InfiniteLoopFlag = False

        Try
            Dim ModiFiedflag2 As Boolean
            Dim CheckL, CheckJ As Integer

            '	First test for a previous call being done.
            If ECR.Depth > 1 Then
                If PassedXeqMask = PreviousPassedXeqMask Then
                    If PassedNHandl = PreviousPassedNHandl Then
                        ModiFiedflag2 = True

                        For CheckL = 1 To PassedNHandl
                            If PassedHandl(CheckL) <>
                                PreviousPassedHandl(CheckL) Then
                                ModiFiedflag2 = False
                                Exit For   '  Good news
                            End If
                        Next CheckL

                        If ModiFiedflag2 Then
                            For CheckL = 1 To PassedStateData.NDancer
                                If PassedStateData.Couple(CheckL) <>
                                    PreviousPassedStateData.Couple(CheckL) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Sex(CheckL) <>
                                    PreviousPassedStateData.Sex(CheckL) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.X(CheckL) <>
                                    PreviousPassedStateData.X(CheckL) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Y(CheckL) <>
                                    PreviousPassedStateData.Y(CheckL) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Facing(CheckL) <>
                                    PreviousPassedStateData.Facing(CheckL) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Active(CheckL) <>
                                    PreviousPassedStateData.Active(CheckL) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                            Next CheckL
                        End If

                        If ModiFiedflag2 Then
                            InfiniteLoopFlag = True
                            SuccessSpot = CInt(EnumSuccess.FAIL_INFINITE_LOOP_ONE)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            '	Second test for a call before the last call being done.
            If ECR.Depth > 5 Then
                If PassedXeqMask = OnrePassedXeqMask Then
                    If PassedNHandl = OnrePassedNHandl Then
                        ModiFiedflag2 = True
                        For CheckL = 1 To PassedNHandl
                            If PassedHandl(CheckL) <>
                                OnrePassedHandl(CheckL) Then
                                ModiFiedflag2 = False
                                Exit For   '  Good news
                            End If
                        Next CheckL
                        If ModiFiedflag2 Then
                            For CheckJ = 1 To PassedStateData.NDancer
                                If PassedStateData.Couple(CheckJ) <>
                                    OnrePassedStateData.Couple(CheckJ) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Sex(CheckJ) <>
                                    OnrePassedStateData.Sex(CheckJ) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.X(CheckJ) <>
                                    OnrePassedStateData.X(CheckJ) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Y(CheckJ) <>
                                    OnrePassedStateData.Y(CheckJ) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Facing(CheckJ) <>
                                    OnrePassedStateData.Facing(CheckJ) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                                If PassedStateData.Active(CheckJ) <>
                                    OnrePassedStateData.Active(CheckJ) Then
                                    ModiFiedflag2 = False
                                    Exit For
                                End If
                            Next CheckJ
                        End If
                        If ModiFiedflag2 Then
                            InfiniteLoopFlag = True
                            SuccessSpot = CInt(EnumSuccess.FAIL_INFINITE_LOOP_TWO)
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' This call takes concepts that end with or contain command calls that have special routines
    ' to take care of them.  The two most common cases are shift and Counter rotate,
    ' and Series step and Series hinge.  This is an example of how concepts for irregular formations could
    ' be handled.
    Private Sub ExecuteCallSpecialCases(ByRef ECR As ExecuteCallRecord,
        ByRef PassedStateData As DatabaseCsdsX.StateDataRecord,
        ByRef NewStateData As DatabaseCsdsX.StateDataRecord,
        ByRef Handl As Short(), ByRef NHandl As Integer,
        ByRef LocalFoundInfoRec As FoundInfoRecord,
        ByVal XeqMask As XEQ,
        ByRef SuccessFlag As Boolean,
        ByRef SuccessSpot As EnumSuccess)

        ' Tries four rewrites in turn, and the first one that succeeds ends the routine with
        ' SuccessFlag true and the result in NewStateData. Each rewrite calls ExecuteCall with the
        ' same ECR and mask.
        CalLStackPush("ExecuteCallSpecialCases")

        SuccessFlag = False
        Dim I As Integer
        Dim J As Integer
        Dim DbgFlag As Boolean = False
        Dim TempStr As String
        Dim Splitter As Short
        Dim TempHandl() As Short
        Try

            '	Looking for shift series counter rotate.
            J = -1    '  Point in the handl to invoke shift
            For I = 1 To NHandl
                If HandleListFixUpX.SplitSquareThruIsh(Handl(I)) Then
                    J = I
                    Exit For
                End If
            Next I
            ' Needs a split-square-thru-ish handle after position 1, an "I" first handle, and an
            ' "N" handle and balanced brackets before it. Everything before it is wrapped in
            ' brackets. Example: [i, n, y, s] with y of type "Y" becomes [32350, i, n, 32351, y,
            ' s]; "Y", "M" or 1467 handles just before s end up after the closing bracket.
            If J > 1 Then  '  Shift square thru and any others.

                If Csds2X.ListDatabase.HandleToCallType(Handl(1)) = "I" Then
                    '	The first handle can be an "I N", but no other handles can be "I N", and
                    '	there can be no brackets open to the left of the shift.
                    TempStr = "SpecialCaseSomeXSplitSqTh"
                    CalLStackPush(TempStr)
                    Dim CommandCallFlag As Boolean = False
                    Dim BracketLevel As Integer = 0
                    For I = 1 To J - 1
                        If Csds2X.ListDatabase.HandleToCallType(Handl(I)) = "N" Then   '   The Call has to be an "N."
                            CommandCallFlag = True
                        Else
                            If Handl(I) = 32350 Then BracketLevel += 1
                            If Handl(I) = 32351 Then BracketLevel -= 1
                        End If
                    Next I
                    If CommandCallFlag AndAlso BracketLevel = 0 Then
                        '	Get rid of "Y" and "M" at the ends of the series part of the call.
                        Dim DoAJFlag As Boolean = True
                        Do While DoAJFlag
                            Select Case Csds2X.ListDatabase.HandleToCallType(Handl(J - 1))

                                Case "Y", "M"
                                    J -= 1
                                Case Else  '  Also get rid of "all"
                                    If Handl(J - 1) = 1467 Then
                                        J -= 1
                                    Else
                                        DoAJFlag = False
                                    End If
                            End Select
                        Loop

                        '	Set up ModifiedHandl to be the new handle.
                        Dim ModifiedNHandl As Integer = 0
                        Dim ModifiedHandl(NHandl + 2) As Short
                        ModifiedNHandl += 1
                        ModifiedHandl(ModifiedNHandl) = 32350
                        For I = 1 To J - 1
                            ModifiedNHandl += 1
                            ModifiedHandl(ModifiedNHandl) = Handl(I)
                        Next
                        ModifiedNHandl += 1
                        ModifiedHandl(ModifiedNHandl) = 32351

                        For I = J To NHandl
                            ModifiedNHandl += 1
                            ModifiedHandl(ModifiedNHandl) = Handl(I)
                        Next

                        If DbgFlag Or ECR.DebugFlag Then
                            ExecDebug.ExecDebugOneWithHandles(TempStr, ECR, XeqMask, PassedStateData, ModifiedHandl, ModifiedNHandl, TempStr & " - BEFORE", 1)
                        End If

                        ExecuteCall(ECR, PassedStateData, NewStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)

                        If DbgFlag Or ECR.DebugFlag Then
                            ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, PassedStateData, NewStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - AFTER")
                        End If

                        If LocalFoundInfoRec.FoundFlag Then
                            SuccessFlag = True
                            SuccessSpot = EnumSuccess.SUCCESS_SPLIT_SQUARE
                            CallStackPop(TempStr)
                            GoTo PopExit
                        End If
                    End If
                    CallStackPop(TempStr)
                End If
            End If


            '	Looking for "<dancer selection>  <command call>  but  <other command>"
            J = -1
            For I = 3 To NHandl - 1
                If Handl(I) = 1468 Then
                    J = I
                    Exit For
                End If
            Next I

            ' Splits at the first 1468 in positions 3 to NHandl - 1. Part one is the handles
            ' before it. Part two starts with the 1468 and runs on part one's result. Example: [i,
            ' n, 1468, m] runs [i, n] and then [1468, m].
            If J > 0 Then
                If Csds2X.ListDatabase.HandleToCallType(Handl(1)) = "I" Then   '   buts can only be at top level
                    TempStr = "SpecialCaseSomeXOthersY"
                    CalLStackPush(TempStr)
                    Dim TempStateData As DatabaseCsdsX.StateDataRecord
                    TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

                    ReDim TempHandl(NHandl + 1)
                    Dim ModifiedNHandl As Integer = J - 1
                    For I = 1 To ModifiedNHandl
                        TempHandl(I) = Handl(I)
                    Next
                    ExecuteCall(ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)

                    If DbgFlag Or ECR.DebugFlag Then
                        ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - After part ONE")
                    End If

                    If LocalFoundInfoRec.FoundFlag Then
                        TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData)
                        ModifiedNHandl = NHandl - J + 1
                        For I = 1 To ModifiedNHandl
                            TempHandl(I) = Handl(I + J - 1)
                        Next
                        ExecuteCall(ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)

                        If DbgFlag Or ECR.DebugFlag Then
                            ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - After part TWO")

                        End If

                        If LocalFoundInfoRec.FoundFlag Then
                            SuccessFlag = True
                            SuccessSpot = EnumSuccess.SUCCESS_SOME_X_OTHERS_Y
                            CallStackPop(TempStr)
                            GoTo PopExit
                        End If
                    End If
                    CallStackPop(TempStr)
                End If
            End If

            '	This code is specifically designed to handle Tandem Centers Hinge.
            '	Handle list:
            '	Call #1:  Active dancers do any call
            '	Call #2:  Inactive dancers do a complimentary call.
            Splitter = -1
            ' Paired first handles: 1441 with 1442, 1435 with 1436, and 1431 with 1432. The split
            ' point is the first partner, 1879, 1880, 1446 or 1467 in positions 3 to NHandl - 1,
            ' and the handle before it must be "N". Part two runs with every dancer active.
            Select Case Handl(1)
                Case 1441
                    Splitter = 1442
                Case 1442
                    Splitter = 1441
                Case 1435
                    Splitter = 1436
                Case 1436
                    Splitter = 1435
                Case 1432
                    Splitter = 1431
                Case 1431
                    Splitter = 1432
            End Select
            If Splitter <> -1 Then
                '	Now look to see if there is a splitter somewhere in the middle
                '	of the call.  If so, do the part before that first, then the part after.
                J = -1
                For I = 3 To NHandl - 1
                    Select Case Handl(I)
                        Case Splitter, 1879, 1880, 1446, 1467
                            J = I
                            Exit For
                    End Select
                Next I
                If J > 0 Then
                    Select Case Csds2X.ListDatabase.HandleToCallType(Handl(J - 1))
                        Case "N"
                            TempStr = "SpecialCaseEndsCentersXCentersEndsY"
                            CalLStackPush(TempStr)
                            Dim TempStateData As DatabaseCsdsX.StateDataRecord
                            TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

                            ReDim TempHandl(NHandl + 1)
                            Dim ModifiedNHandl As Integer = J - 1
                            For I = 1 To ModifiedNHandl
                                TempHandl(I) = Handl(I)
                            Next
                            ExecuteCall(ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)

                            If DbgFlag Or ECR.DebugFlag Then
                                ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - After part ONE")
                            End If

                            If LocalFoundInfoRec.FoundFlag Then
                                TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData)
                                ModifiedNHandl = NHandl - J + 1
                                For I = 1 To ModifiedNHandl
                                    TempHandl(I) = Handl(I + J - 1)
                                Next
                                For I = 1 To TempStateData.NDancer
                                    TempStateData.Active(I) = True
                                Next I

                                ExecuteCall(ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)
                                If DbgFlag Or ECR.DebugFlag Then
                                    ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, TempStateData, NewStateData, TempHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - After part TWO")
                                End If

                                If LocalFoundInfoRec.FoundFlag Then
                                    SuccessFlag = True
                                    SuccessSpot = EnumSuccess.SUCCESS_SOME_X_OTHERS_Y
                                    CallStackPop(TempStr)
                                    GoTo PopExit
                                End If
                            End If
                            CallStackPop(TempStr)
                    End Select
                End If
            End If

            '	Looking for "some x all y".
            J = -1
            For I = 3 To NHandl - 1
                If Handl(I) = 1467 Then
                    J = I
                    Exit For
                End If
            Next I

            ' Part one is the whole list without the 1467. Part two is 1468 followed by the
            ' handles after the 1467, run on part one's result, and every dancer is active at the
            ' end. Example: [i, n, 1467, m] runs [i, n, m] and then [1468, m].
            If J > 0 Then
                If Csds2X.ListDatabase.HandleToCallType(Handl(1)) = "I" Then   '   can only be at top level
                    TempStr = "SpecialCaseSomeXAllYMethodOne"
                    CalLStackPush(TempStr)
                    Dim ModifiedHandl(NHandl) As Short
                    Dim ModifiedNHandl As Integer = 0
                    For I = 1 To J - 1
                        ModifiedNHandl += 1
                        ModifiedHandl(ModifiedNHandl) = Handl(I)
                    Next
                    For I = J + 1 To NHandl
                        ModifiedNHandl += 1
                        ModifiedHandl(ModifiedNHandl) = Handl(I)
                    Next
                    Dim TempStateData As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

                    If DbgFlag Or ECR.DebugFlag Then
                        ExecDebug.ExecDebugOneWithHandles(TempStr, ECR, XeqMask, TempStateData, ModifiedHandl, ModifiedNHandl, TempStr & " - Before part ONE", 1)
                    End If
                    ExecuteCall(ECR, TempStateData, NewStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)
                    If DbgFlag Or ECR.DebugFlag Then
                        ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, TempStateData, NewStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - After part ONE")
                    End If

                    If LocalFoundInfoRec.FoundFlag Then
                        '	We did part of the call.  Do the "all" now.
                        TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData)
                        ModifiedNHandl = 1
                        ModifiedHandl(1) = 1468
                        For I = J + 1 To NHandl
                            ModifiedNHandl += 1
                            ModifiedHandl(ModifiedNHandl) = Handl(I)
                        Next
                        If DbgFlag Or ECR.DebugFlag Then
                            ExecDebug.ExecDebugOneWithHandles(TempStr, ECR, XeqMask, TempStateData, ModifiedHandl, ModifiedNHandl, TempStr & " - Before part TWO", 1)
                        End If
                        ExecuteCall(ECR, TempStateData, NewStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask)

                        If DbgFlag Or ECR.DebugFlag Then
                            ExecDebug.ExecDebugTwo(ECR.DebugFlag, TempStr, ECR, TempStateData, NewStateData, ModifiedHandl, ModifiedNHandl, LocalFoundInfoRec, XeqMask, TempStr & " - After part TWO")
                        End If
                        If LocalFoundInfoRec.FoundFlag Then
                            For I = 1 To NewStateData.NDancer
                                NewStateData.Active(I) = True
                            Next
                            SuccessFlag = True
                            SuccessSpot = EnumSuccess.SUCCESS_QQUN_X_ALL_Y
                            CallStackPop(TempStr)
                            GoTo PopExit
                        End If
                    End If
                    CallStackPop(TempStr)
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

PopExit:
        CallStackPop("ExecuteCallSpecialCases")
    End Sub

    ''' <summary>
    ''' The counter rises on every push, even past MAX_CALL_STACK, so pushes and pops stay paired;
    ''' names are stored only up to index 100. Every push needs a CallStackPop with the same name.
    ''' </summary>
    Public Sub CalLStackPush(ByVal RoutineName As String)
        Try
            NCallStack += 1
            If NCallStack <= MAX_CALL_STACK Then
                CallStack(NCallStack) = RoutineName
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A name that differs from the top entry is reported along with the stack listing, but the
    ''' entry is popped anyway. Above MAX_CALL_STACK only the counter goes down.
    ''' </summary>
    Public Sub CallStackPop(ByVal RoutineName As String)
        Try
            Dim TempStr As String
            Dim I As Integer

            If NCallStack > 0 Then
                If NCallStack <= MAX_CALL_STACK Then
                    If RoutineName <> CallStack(NCallStack) Then
                        TempStr = "RoutineName = " & RoutineName & vbCrLf & "Expecting = " & CallStack(NCallStack) & vbCrLf & "NCallStack = " & NCallStack
                        If NCallStack > 1 Then
                            For I = NCallStack - 1 To 1 Step -1
                                TempStr = TempStr & vbCrLf & CStr(I) & ":   " & CallStack(I)
                            Next
                        End If
                        ExecDebug.ExecDebugMsg("Call Stack Pop", TempStr)
                    End If
                End If
                NCallStack -= 1
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '	First extrapolate the call without trying with the new XeqMask.  If that fails,
    '	then try again with the fuzz enabled.
    Public Sub ExecuteCallFirstTryWithoutFuzzy(ByVal TryWithoutFuzzyFlag As Boolean, ByRef ECR As ExecuteCallRecord, ByVal PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal PassedXeqMask As XEQ)
        ' The second try runs only when the first was made by adding NO_FUZZY_MATCH; if the caller
        ' had already disabled fuzzy matching, there is only one try. Both tries use the same ECR,
        ' NewStateData and FoundInfoRec.
        Dim WithToWithoutFuzzyFlag As Boolean
        Dim DbgFlag As Boolean
        Dim NewCallXeqMask As XEQ
        Dim DbgStr As String

        Try
            DbgFlag = False
            NewCallXeqMask = PassedXeqMask
            WithToWithoutFuzzyFlag = False
            If TryWithoutFuzzyFlag Then
                If ((PassedXeqMask And XEQ.NO_FUZZY_MATCH) = 0) Then
                    NewCallXeqMask = PassedXeqMask Or XEQ.NO_FUZZY_MATCH
                    WithToWithoutFuzzyFlag = True
                End If
            End If
            If DbgFlag Then
                DbgStr = PARSROUTX.HandleListToCallName(PassedHandl, PassedNHandl) &
                vbCrLf & vbCrLf & "Added No Fuzzy = " & CStr(
                    WithToWithoutFuzzyFlag) & vbCrLf & vbCrLf &
                    ExecuteCallSupportRout.DecodeXeqMask(NewCallXeqMask, 0)

                ExecDebug.ExecDebugMsg(DbgStr)
            End If
            ExecuteCall(ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, NewCallXeqMask)
            If Not FoundInfoRec.FoundFlag Then
                If WithToWithoutFuzzyFlag Then
                    NewCallXeqMask = PassedXeqMask
                    ExecuteCall(ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, NewCallXeqMask)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

End Module

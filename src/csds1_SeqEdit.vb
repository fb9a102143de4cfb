Partial Module CSDS1
    Public PromptForExitProgramFlag As Boolean
    Public SeqAddToDanceConfirmFlag As Boolean
    Public SeqDisplayDifficultyMediumFlag As Boolean
    Public SeqEditGraphicsConfirmClearFlag As Boolean
    Public SeqEditGraphicsConfirmRemoveFromListFlag As Boolean

    ''' <summary>
    ''' MOVETO_CANCEL is -1, which keeps it outside the 1 to 6 range of the real move choices.
    ''' </summary>
    Public Const MOVETO_CANCEL As Integer = -1
    Public Const MOVETO_FIRST As Integer = 1
    Public Const MOVETO_PREVIOUS As Integer = 2
    Public Const MOVETO_NEXT As Integer = 3
    Public Const MOVETO_LAST As Integer = 4
    Public Const MOVETO_BEFORE_CURRENT As Integer = 5
    Public Const MOVETO_AFTER_CURRENT As Integer = 6

    ''' <summary>
    ''' The sign gives the direction: negative moves up, positive moves down, and 0 means a chosen
    ''' position. TOP and BOTTOM sit at -100 and 100, well clear of the one-step values.
    ''' </summary>
    Public Enum EnumMoveTo
        TOP = -100
        UP_ONE = -1
        SPECIFIED = 0
        DOWN_ONE = 1
        BOTTOM = 100
    End Enum

    ''' <summary>
    ''' Signed, so the value can serve directly as a step of +1 or -1 through a list.
    ''' </summary>
    Public Const SEARCH_DIRECTION_NEXT As Integer = 1
    Public Const SEARCH_DIRECTION_PREVIOUS As Integer = -1

    ''' <summary>
    ''' One record type serves both SnapSearchRec and SnapExportRec. Each SearchOn...Flag pairs with
    ''' the value, min or max fields that follow it.
    ''' </summary>
    Public Structure SnapSearchRecord
        Dim AbortedFlag As Boolean
        Dim OccurredFlag As Boolean
        ''' <summary>
        ''' FindHandle stays Nothing until Initialize is called, because a structure cannot allocate
        ''' it in a parameterless constructor.
        ''' </summary>
        Dim FindHandle() As Short
        Dim NFindHandle As Short
        Dim FindStr As String
        Dim FindHandleStr As String
        Dim SearchOnExactCallFlag As Boolean
        Dim SearchOnPartialCallFlagTxt As Boolean
        Dim SearchOnPartialCallFlagHdl As Boolean
        Dim SearchOnAuthorFlag As Boolean
        Dim AuthorEqualFlag As Boolean
        Dim UserId As Short
        Dim SearchOnNDanFlag As Boolean
        Dim MinNDan As Short
        Dim MaxNDan As Short
        Dim SearchOnNBeatFlag As Boolean
        Dim MinNBeat As Short
        Dim MaxNBeat As Short
        Dim SearchOnPriorityFlag As Boolean
        Dim PriorityEqualFlag As Boolean
        Dim Priority As Short
        Dim SearchOnTlmFlag As Boolean
        Dim MinTlm As Date
        Dim MaxTlm As Date
        Dim SearchOnLevelFlag As Boolean
        Dim MinLevelIndex As Integer
        Dim MaxLevelIndex As Integer
        Dim AllActiveAtEndFlag As Boolean
        Dim SearchOnTagFlag As Boolean
        Dim FindTagStr As String
        Dim SearchOnPrivateFlag As Boolean
        Dim PrivateValueFlag As Boolean
        Dim SearchOnProtectedFlag As Boolean
        Dim ProtectedValueFlag As Boolean
        Dim SearchOnNoFuzzyFlag As Boolean
        Dim NoFuzzyValueFlag As Boolean
        Dim SearchOnNonStandardFlag As Boolean
        Dim NonStandardValueFlag As Boolean
        Dim SearchOnBefCircularFlag As Boolean
        Dim BefCircularValueFlag As Boolean
        Dim SearchOnAftCircularFlag As Boolean
        Dim AftCircularValueFlag As Boolean
        Dim SearchOnAsymmetricFlag As Boolean
        Dim AsymmetricValueFlag As Boolean
        Dim SearchOnDeletedFlag As Boolean
        Dim DeletedValueFlag As Boolean
        Dim SearchOnGetoutGenFlag As Boolean
        Dim GetoutGenValueFlag As Boolean
        Dim SearchOnHexFlag As Boolean
        Dim HexValueFlag As Boolean
        Dim SearchOnMirrorSameFlag As Boolean
        Dim MirrorSameValueFlag As Boolean
        Dim SearchOnResolveFlag As Boolean
        Dim ResolveValueFlag As Boolean
        Dim SearchOnSexDepFlag As Boolean
        Dim SexDepValueFlag As Boolean
        Dim SearchOnMasterIdFlag As Boolean
        Dim MasterIdValueFlag As Boolean
        Dim MinTlmStr As String
        Dim MaxTlmStr As String

        ''' <summary>
        ''' Gives FindHandle 21 slots, indexes 0 to 20. ReDim without Preserve discards any handles
        ''' already stored.
        ''' </summary>
        Public Sub Initialize()
            ReDim FindHandle(20)
        End Sub
    End Structure
    ''' <summary>
    ''' Initialize must be called on each of these separately; until then each one's FindHandle is
    ''' Nothing.
    ''' </summary>
    Public SnapSearchRec As SnapSearchRecord
    Public SnapExportRec As SnapSearchRecord

    ''' <summary>
    ''' RE_EDIT has the value 6 both here and in EnumSeqAnother.
    ''' </summary>
    Public Enum EnumSnapEditRec
        SAVE_EDITS = 4
        CANCEL_EDITS = 5
        RE_EDIT = 6
    End Enum

    Public Enum EnumSeqAnother
        RE_EDIT = 6
        YES = 7
        NO = 8
        HISTORY_LIST = 9
        VIEW = 10
    End Enum

    ''' <summary>
    ''' A sequence is identified by database name plus index, since an index alone can repeat across
    ''' databases.
    ''' </summary>
    Public Structure SeqIdRecord
        Dim DatabaseName As String
        Dim SeqIndex As Integer
    End Structure

    Public Structure SeqFindType
        Dim Text As String
        Dim SearchRegion As Short ' All or Main Frame
        Dim ProblemFlag As Boolean
        Dim WarningFlag As Boolean
        Dim NotProofFlag As Boolean
        Dim StarFlag As Boolean
        Dim EndsAtHomeFlag As Boolean
        Dim DifficultyFlag As Boolean
        Dim DifficultyValue As Short
        Dim RatingFlag As Boolean
        Dim RatingValue As Short
        Dim HandleToLimit As Short
    End Structure
    ''' <summary>
    ''' Two separate copies, so find settings in one view do not overwrite those in the other.
    ''' </summary>
    Public DanceViewFind, SeqViewFind As SeqFindType

    Public Structure SeqViewDisplayType
        Dim ShowDates As Boolean
        Dim ShowDifficulty As Boolean
        Dim ShowNotProofread As Boolean
        Dim ShowOutOfRange As Boolean
        Dim ShowProblems As Boolean
        Dim ShowBlankline3 As Boolean
        Dim ShowAsymmetric As Boolean
        Dim ShowAtLevel As Boolean
        Dim ShowSeqIdStr As Boolean
    End Structure
End Module

Imports csds2
Public Module DatabaseCsdsX

    '****************************************
    '*******  GENERAL CONSTANTS   ***********
    '****************************************
    '*
    Public Const VERSION_MASK As Short = &HFE00S     '    A filter for filtering the version out of the top 9 bits.
    Public Const PICTURE_VERSION_REQUIRED As Short = 1  ' file version in the top 7 bits
    Public Const SNAPSHOT_VERSION_REQUIRED As Short = 2 ' file version in the top 7 bits
    Public Const SQUAREDB_VERSION_REQUIRED As Short = 1 ' file version in the top 7 bits
    Public Const SEQ_VERSION_REQUIRED As Short = 1      ' file version in the v  top 7 bits
    '*
    Public Const GETIN_TREE_FILENAME As String = "GETINTREE.DAT"
    Public Const PERMUTE_FILENAME As String = "PERMUTE.DAT"
    Public Const CSS_FILENAME As String = "cuesheet2.css"
    Public Const RECORDDB_GIF_FILENAME As String = "recorddb_16.gif"
    Public Const GENGO_FILENAME As String = "GETOUT.GEN"
    Public Const PICTURE_INDEX_FILENAME As String = "PICTURE.INX"
    Public Const PICTURE_FILENAME As String = "PICTURE.DAT"

    Public Const ELLAVAN_CHEST_DATABASE_FILENAME As String = "EllavanChest.mdb"
    Public Const DANCE_DATABASE_FILENAME As String = "Dance.mdb"
    Public Const DATES_DATABASE_FILENAME As String = "Dates.mdb"
    Public Const DEFINITION_DATABASE_FILENAME As String = "Definitions.mdb"
    Public Const FAQ_DATABASE_FILENAME As String = "faq.mdb"
    Public Const HELP_DATABASE_FILENAME As String = "Help.mdb"
    Public Const LIST_DATABASE_FILENAME As String = "List.mdb"
    Public Const MUSIC_DATABASE_FILENAME As String = "Music.mdb"
    Public Const MUSIC_EDIT_DATABASE_FILENAME As String = "MUSIC_TEMP.MDB"
    Public Const MUSIC_ROUND_CUE_DATABASE_FILENAME As String = "RoundCue.mdb"
    Public Const MUSIC_SQUARE_CUE_DATABASE_FILENAME As String = "SquareCue.mdb"
    Public Const MUSIC_LYRICS_DATABASE_FILENAME As String = "Lyrics.mdb"
    Public Const PARTS_DATABASE_FILENAME As String = "Parts.mdb"
    Public Const CONTRA_CALLS_DATABASE_FILENAME As String = "ContraCalls.mdb"
    Public Const WEB_CHOREO_DATABASE_FILENAME As String = "WebChoreo.mdb"
    Public Const ABBREV_1_FILENAME As String = "ABBREV1.DB"
    Public Const ABBREV_2_FILENAME As String = "ABBREV2.DB"
    Public Const SNAPSHOT_DATABASE_FILENAME As String = "SQPROOF.DB"
    Public Const PRINT_LIST_FILENAME As String = "SEQ.PRT"
    Public Const PARSE_DATABASE_FILENAME As String = "SQPARSE.DAT"
    '*
    Public Const ICONS_PER_DANCER As Integer = 14
    '*
    Public Const OLD_EXTENSION_DNC As String = ".DNC"      ' Both old SQ2 and DanceMachine use this extension for the Dance.mdb database.
    Public Const OLD_EXTENSION_FRM As String = ".FRM"
    Public Const EXTENSION_DANMDB As String = ".DanMdb"    ' A new SQ3 extension for the Dance.mdb database.
    Public Const EXTENSION_SEQ As String = ".SEQ"
    Public Const EXTENSION_SEQMDB As String = ".SeqMdb"    ' A new SQ3 extension for the Seq database.
    '*
    '*****************************************
    '*******   ABBREVIATION DATABASE   *******
    '*****************************************
    '*
    Public Const LEN_ABBREVIATION_RECORD As Integer = 96
    Public Const ABBREVIATION_MAXLEN_ASTR As Integer = 90
    Public Const UNDERLINE_CH As String = "%"
    Public Const DOUBLELINE_CH As String = "$"
    '*
    '****************************************
    '*******    SEQUENCEDB  DATABASE    *******
    '****************************************
    '*
    Public Const SEQ_MAX_N_HANDL As Short = 95
    '*
    ' *****  This table must match up with the table in the Seq table of the database. *****
    Public Const MT_UNDEFINED As Short = 0
    Public Const MT_ZERO_BOX As Short = 1
    Public Const MT_ZERO_LINE As Short = 2
    Public Const MT_STATIC_SET As Short = 3
    Public Const MT_RESOLVE As Short = 4
    Public Const MT_OPPOSITE_LINE As Short = 5
    Public Const MT_L4P As Short = 6
    Public Const MT_ZERO__WAVE As Short = 7
    Public Const MT_DIXIE_GRAND As Short = 8
    Public Const MT_HEADS_LEAD_RIGHT As Short = 9
    Public Const MT_SWING_THE_FRACTIONS As Short = 10
    Public Const MT_SQUARE_THRU_THREE As Short = 11
    Public Const MT_PASS_THRU As Short = 12
    Public Const MT_ACROSS_BOX As Short = 13
    Public Const MT_CORNER_LINE As Short = 14
    Public Const MT_HEADS_PASS_THE_OCEAN As Short = 15
    Public Const MT_HEADS_FAN_THE_TOP As Short = 16
    '*
    Public Const SEQ_TYPE_NORMAL As Short = 0
    Public Const SEQ_TYPE_SHORT As Short = 1
    Public Const SEQ_TYPE_SCS_CORNER As Short = 2
    Public Const SEQ_TYPE_STIR_BUCKET As Short = 3
    Public Const SEQ_TYPE_MODULE As Short = 4
    Public Const SEQ_TYPE_SCS_RH_LADY As Short = 5
    Public Const SEQ_TYPE_KALEIDOSCOPE_ROTH As Short = 6
    Public Const SEQ_TYPE_PROGRESSIVE As Short = 7
    Public Const SEQ_TYPE_KALEIDOSCOPE_VIC As Short = 8
    Public Const SEQ_TYPE_TANDEM As Short = 9
    Public Const SEQ_TYPE_CONTRA_BECKET As Short = 10
    Public Const SEQ_TYPE_CONTRA_IMPROPER As Short = 11
    Public Const SEQ_TYPE_SICILIAN_CIRCLE As Short = 12
    Public Const SEQ_TYPE_HEX As Short = 13
    Public Const SEQ_TYPE_TRIANGLE As Short = 14
    Public Const SEQ_TYPE_RECTANGLE As Short = 15
    Public Const SEQ_TYPE_EXPLODING As Short = 16

    ''' <summary>
    ''' These values do not sort by difficulty. Sorting by number gives easy (1), medium (2), hard
    ''' (3), medium-easy (15), medium-hard (25), so ordering needs a mapping, not a numeric compare.
    ''' </summary>
    Public Const SEQ_DL_EASY As Short = 1
    Public Const SEQ_DL_MEDIUM_EASY As Short = 15
    Public Const SEQ_DL_MEDIUM As Short = 2
    Public Const SEQ_DL_MEDIUM_HARD As Short = 25
    Public Const SEQ_DL_HARD As Short = 3

    ''' <summary>
    ''' Each value is the phase number plus one, so zero can mean undefined. For example,
    ''' SEQ_PH_THREE is 4.
    ''' </summary>
    Public Const SEQ_PH_UNDEFINED As Short = 0
    Public Const SEQ_PH_ZERO As Short = 1
    Public Const SEQ_PH_ONE As Short = 2
    Public Const SEQ_PH_TWO As Short = 3
    Public Const SEQ_PH_THREE As Short = 4
    Public Const SEQ_PH_FOUR As Short = 5
    Public Const SEQ_PH_FIVE As Short = 6
    Public Const SEQ_PH_SIX As Short = 7
    Public Const SEQ_PH_SEVEN As Short = 8

    '*************************************
    '******  OLD SEQUENCE RECORD *********
    '*************************************
    Public Const OLD_SEQREC_NBYTES_RECORD As Integer = 3072
    Public Const OLD_SEQREC_MAXLEN_DESCRIPTION As Integer = 100
    Public Const OLD_SEQREC_MAXLEN_COMMENTS As Integer = 300
    Public Const OLD_SEQREC_MAXLEN_BIGHEADER As Integer = 6
    Public Const OLD_SEQREC_MAXLEN_LITTLEHEADER As Integer = 20
    Public Const OLD_SEQREC_MAXLEN_LISTNAME As Integer = 8
    Public Const OLD_SEQFIRSTREC_MAXLEN_UNUSED As Integer = 2578

    ''' <summary>
    ''' Defined bits are 1, 2, 4, 64 and 512. Any new bit must avoid these values and stay below
    ''' &amp;H8000, because FlagMask is a Short.
    ''' </summary>
    Public Const SEQ_PROOFREAD_BIT As Short = 1S ' This sequence was proofed, it is correct.
    Public Const SEQ_STAR_BIT As Short = 2S  ' Often-called sequence.
    Public Const SEQ_PROBLEM_BIT As Short = 4S   ' Probable error in sequence.
    Public Const SEQ_SD_STYLE_BIT As Short = 64S   ' The sequence is danced in SD style commencing, i.e. when there are two or more dancers in a position that want to do the same motion, the automatic hand-holding rule is suppressed.
    Public Const SEQ_CHOREODB_UPLOADED_BIT As Short = 512S     ' If set, this sequence has been uploaded to the Webchoreo server.


    Public Const OLD_SEQREC_MAXLEN_TEXT As Integer = 2844      '  This gives 95 handles and 48 pictures.

    '****************************************
    '*******    ListDb      DATABASE    *******
    '****************************************
    '*
    Public Const USE_COUNT_THRESHOLD As Short = 10000       ' If the use count is over this amount, it is a normal call.
    Public Const MAX_UPPER_USE_COUNT As Integer = 19998    ' Maximum use count for upper ht calls.
    Public Const LIST_DATABASE_MIN_USER_HANDLE As Short = 20000 ' Minimum value for a handle added by the user.
    '*
    ' The following is a list of all of the possible call types.
    ' Any of these can be the first field of a call definition.
    Public Const CT_DIRECTION As String = "D"
    Public Const CT_FORMATION As String = "F"
    Public Const CT_IDENTIFIER As String = "I"
    Public Const CT_CALL As String = "N"
    Public Const CT_PSEUDOCALL As String = "P"
    Public Const CT_CONCEPT As String = "Y"
    Public Const CT_META_CONCEPT As String = "M"
    Public Const CT_NUMERIC As String = "Z"
    Public Const CT_DELIMITER As String = "@"
    Public Const CT_UNKNOWN As String = "?"
    Public Const CT_SPECIAL_CASE As String = ":"
    Public Const CT_IGNORE As String = " "   ' Used for the padding following a handle ending with a ".".
    '*
    ' Standard bit values for setting the FlagMask member of the ListDbRecord.
    Public Const LIST_FLAGBIT_GARBAGE As Short = 1S      ' Garbage (weird) definition.
    Public Const LIST_FLAGBIT_SEX_DEP As Short = 2S      ' definition uses SexList (boy, girl, mguy, or gal).
    Public Const LIST_FLAGBIT_FIRST_PART As Short = 8S   ' All definitions have this bit set.
    Public Const LIST_FLAGBIT_LAST_PART As Short = 16S
    Public Const LIST_FLAGBIT_MIRROR_SAME As Short = 64S ' Candidate for the "Same as Mirror Calls" heading in the call list.
    Public Const LIST_FLAGBIT_NO_DIVIDE As Short = 128S  ' Candidate for the  "Do Not Divide..." heading in the call list.
    Public Const LIST_FLAGBIT_SPACE_INVADER As Short = 256S
    Public Const LIST_FLAGBIT_REQUIRES_FLOW As Short = &H200S
    Public Const LIST_FLAGBIT_ASYMMETRIC As Short = &H400S
    Public Const LIST_FLAGBIT_PSEUDO_TWO_DANCER As Short = &H800S
    Public Const LIST_FLAGBIT_SKIP_FLASHCARD As Short = &H1000S  ' Used when something is writter on the fly and should not be put in the database.

    '************************************************************************************
    ' This next constant specifies how much room is allowed for the level string.
    Public Const LISTDBREC_MAXLEN_LEVELSTR As Integer = 4
    ' Here is a structure for handling calls in the "list sorter."  This data is put into this table as it is read in
    ' from the various list.4th files.
    '*
    Public MasterListData() As ListDbRecord
    '*
    ' Note that the "CoopWeek" and "CoopModule" fields are used for managing when the call was included, and which module it was included in.
    ' For IMPORTANT historical reasons, this "ListDbRecord" is NOT an SQ3 record.  It is just a standard structure that is not stored in any
    ' manner.  It gets built whenever SQ2/DanceMachine are started and used during that run.  It is built from the "List.DAT" ASCII files and
    ' is merely a temporary memory copy of the call list for the program to operate on.  The primary copy of the data is stored in the disjoint
    ' CallMstr.MDB, DanceMstr.MDB, PartsMstr.MDB, and FunMstr.MDB databases, and it is also maintained by other programs that do not concer
    ' themselves with the kludgy date fields in the list databases.
    '************************************************************************************

    '*****************************************
    '*******   SQUAREDB  DATABASE   *********
    '*****************************************
    '************************************************************************************
    Public Const SQUAREDB_PNA_OFF As Integer = 20
    ''' <summary>
    ''' This equals Short.MaxValue, the ceiling of SquaredbRecord.UseCount. Adding 1 at this value
    ''' throws OverflowException under VB's default checked arithmetic, so clamp before
    ''' incrementing.
    ''' </summary>
    Public Const SQDB_MAX_USE_COUNT As Integer = 32767

    ' Standard values for the FlagMask member. Note that this is only a Short, not an int, so we only have 16 bits available.
    Public Const SQDB_DELETED_BIT As Short = 1S ' If a record is marked deleted, DO NOT show it to the outside world.
    Public Const SQDB_PRIVATE_BIT As Short = 2S  ' This record is private.  ***** NOT YET IMPLEMENTED. *****
    Public Const SQDB_PROOFREAD_BIT As Short = 4S    ' This has been accurately formatted.

    Public Const SQUAREDB_MAX_N_HANDL As Short = 18S
    Public Const SQUAREDB_SIZE_TEXT As Short = 200S
    Public Const LEN_SQUAREDB_RECORD As Integer = 270S ' 90 + 20 * 18
    '*
    Public Const FACING_RIGHT As Short = 0     ' Dancer faces right.
    Public Const FACING_UP As Short = 1
    Public Const FACING_LEFT As Short = 2
    Public Const FACING_DOWN As Short = 3

    ''' <summary>
    ''' The diagonals are &amp;H40 plus 0 to 3, in the same counterclockwise order, starting from
    ''' up-right.
    ''' </summary>
    Public Const FACING_UR As Short = &H40S
    Public Const FACING_UL As Short = &H41S
    Public Const FACING_DL As Short = &H42S
    Public Const FACING_DR As Short = &H43S

    ''' <summary>
    ''' All wildcard codes from &amp;HF8 to &amp;HFF, like &amp;H80 to &amp;H83 below, are no larger
    ''' than &amp;HFF. That lets them fit in the Byte facing fields of SnapshotRecord.
    ''' </summary>
    Public Const FACING_ANY As Short = &HFFS      ' This is only permitted in beat zero of a setup. It will be translated by GetOut based on context.
    Public Const FACING_R_OR_L As Short = &HFES   ' Same as above.
    Public Const FACING_U_OR_D As Short = &HFDS   ' Same as above.
    Public Const FACING_CW_ANY As Short = &HFCS   ' Used for real dancers for beats other than 0, and phantoms in all beats.
    Public Const FACING_CW_R_OR_L As Short = &HFBS    ' Same as above.
    Public Const FACING_CW_U_OR_D As Short = &HFAS    ' Same as above.
    Public Const FACING_PHANTOM_CW_U_OR_D As Short = &HF9S ' Same as above.
    Public Const FACING_PHANTOM_CW_R_OR_L As Short = &HF8S  ' Same as above.

    '*
    Public Const FACING_UNKNOWN As Short = &H80S      ' Dancer's facing is not specified.
    Public Const FACING_PHANTOM_ANY As Short = &H81S   ' Phantoms only -- means all dancers are phantoms.
    Public Const FACING_PHANTOM_R_OR_L As Short = &H82S   ' Phantoms only -- means this phantom is flipping left-right with corresponding real dancer.
    Public Const FACING_PHANTOM_U_OR_D As Short = &H83S ' Phantoms only -- means this phantom is flipping up-down with corresponding real dancer.
    '*
    Public Const ROLL_NONE As Short = 0
    Public Const ROLL_RIGHT As Short = 1
    Public Const ROLL_FLOW_OR_RIGHT As Short = 2
    Public Const ROLL_FLOW_OR_LEFT As Short = &HFES ' In database.
    Public Const ROLL_LEFT As Short = &HFFS
    Public Const ROLL_INHERIT As Short = 146
    Public Const ROLL_UTB As Short = 73 ' Not a toggle, but set permanently.
    '*
    '********************************************************
    '*******   SNAPSHOT    SNAPSHOT   **********************
    '*******   SNAPSHOT    DATABASE    **********************
    '*******   SNAPSHOT    SNAPSHOT   **********************
    '********************************************************
    Public Const SNAP_BIT_GETOUTGEN As Short = &H1S   ' This setup is legal for GetOutGen.  If false, this is historical setup that could make it abort.
    Public Const SNAP_BIT_CW_FORTYFIVE As Short = &H2S
    Public Const SNAP_BIT_DELETED As Short = &H4S   '  Set if: *** NO LONGER USED, use Method field from Sequence database***
    Public Const SNAP_BIT_PRIVATE As Short = &H8S
    Public Const SNAP_BIT_SEXDEP As Short = &H10S
    Public Const SNAP_BIT_RESOLVE As Short = &H20S
    Public Const SNAP_BIT_SYMMETRIC As Short = &H40S
    Public Const SNAP_BIT_MIRROR_SAME As Short = &H80S
    Public Const SNAP_BIT_CCW_FORTYFIVE As Short = &H100S
    Public Const SNAP_BIT_AFT_IS_CIRCULAR As Short = &H200S
    Public Const SNAP_BIT_HEX As Short = &H400S    ' If set, this was taken from a SEQ file that is a hexagon sequence.
    Public Const SNAP_BIT_PROTECTED As Short = &H800S  ' This snapshot cannot be edited by non-root users.
    Public Const SNAP_BIT_NO_FUZZY As Short = &H1000S  ' Do not include this pose in fuzzy finds.
    Public Const SNAP_BIT_NON_STANDARD As Short = &H2000S  ' Performer may produce an illegal modification of this call.
    Public Const SNAP_BIT_BEF_IS_CIRCULAR As Short = &H4000S
    '*
    '*
    Public Const SNAP_MAX_N_POSITION As Integer = 16 'Max # of dancer positions in the position array.
    ''' <summary>
    ''' Up to 64 beats fits in the Byte fields MinNBeat and MaxNBeat of SnapshotRecord.
    ''' </summary>
    Public Const MAX_N_BEAT As Short = 64S 'Max # of beats in a single handle. Also used to describe length of a sequence.
    Public Const SNAP_DB_MAX_N_HANDL As Short = 20S
    Public Const LEN_SNAPSHOT_RECORD As Integer = 516 ' Number of bytes in a snapshot file record.
    Public Const LEN_SNAPSHOT_TAG As Integer = 40  ' Length of snapshot tag.
    '*
    '********************************************
    '*******   STATEDATA DATA RECORD   **********
    '********************************************
    Public Const STATE_DATA_MAX_N_DANCER As Short = 32S   ' Max number of dancers in resolve formation. Really this maximum should be called "phantom".
    ''' <summary>
    ''' The tempo range is symmetric: 50 either side of the center value 100.
    ''' </summary>
    Public Const TEMPO_MIN As Short = 50S
    Public Const TEMPO_CENTER As Short = 100S
    Public Const TEMPO_MAX As Short = 150S
    ''' <summary>
    ''' The pitch range is also symmetric: -120 to &amp;H78 (120) around PITCH_NO_CHANGE.
    ''' </summary>
    Public Const PITCH_MIN As Integer = -120
    Public Const PITCH_MAX As Integer = &H78
    Public Const PITCH_NO_CHANGE As Integer = 0
    Public Const VOLUME_PRESET_MIN As Short = 0S
    Public Const VOLUME_PRESET_MAX As Short = 100S
    Public Const BALANCE_PRESET_MIN As Short = 0S
    Public Const BALANCE_PRESET_CENTER As Short = 50S
    Public Const BALANCE_PRESET_MAX As Short = 100S
    '*
    Public Const BPM_MAX As Short = 9999S
    Public Const NUM_MARKERS As Short = 20S
    '*****************************************
    '*******   MUSIC DATABASE  ***************
    '*****************************************
    ' Bit values for the "Flag" field.
    Public Const MUSIC_PRIVATE_LABEL_ID_FIRST_VALUE As Short = &H4E20S  ' 20000
    '********************************************************************
    Public Const SD_CS_ID As String = "SD:"
    Public Const RD_CS_ID As String = "RD:"
    Public Const LY_ID As String = "LY:"

    Public Const MUSIC_FLAG_BIT_INDEX_FIRST As Short = 0S          ' The first bit has an index of zero.
    Public Const MUSIC_FLAG_BIT_INDEX_LAST As Short = 95S          ' The last bit index has an index 95 (indexed from zero).
    ''' <summary>
    ''' &amp;H60 is 96, which is 6 Shorts of 16 bits. This matches bit indexes 0 to 95 and the six
    ''' FlagMask elements used in MusicRecord.
    ''' </summary>
    Public Const MUSIC_FLAG_MAX_N_FLAG As Integer = &H60            ' The integer number of bits (e.g., 96).
    '*******************************************************************

    '**************************************
    '*** DEFINE CEDERCHEST VIC STYLE COMPONENT TYPES ***
    '**************************************
    Public Const ELLAVAN_CHEST_REC_MAXNHANDLE As Short = &HAS
    Public Const CS_32BEAT_FIGURE As Short = 1S

    ' When both the cexy and phantoms are specified for a beat 16 handle with a 
    '  progression, this constant is used to specify on which of the 4 couples the
    '  patter is based.  In the exceedingly unusual situation with the program cannot
    '  make such a determination, it will pick a couple at random (or on the best 
    '  guess from surrounding beats).
    ' When just a value of 8 is stored in the database, no progression was given.
    Public Const PROGRESSION_NOT_DETERMINED As Short = 0S
    Public Const PROGRESSION_CORNER As Short = 1S
    Public Const PROGRESSION_RIGHT_HAND_LADY As Short = 2S
    Public Const PROGRESSION_UNKNOWN As Short = 3S
    Public Const PROGRESSION_NONE As Short = 4S

    '****************************************************
    '************** ENUMERATES ***************************
    '****************************************************
    Public Enum EnumSixteenIndicator
        ''' <summary>
        ''' Members start at 1, so a field left at its default of 0 matches no member.
        ''' StateDataRecord.SixteenInd is 0 until it is assigned.
        ''' </summary>
        SixteenJoined = 1
        SixteenHoriSplit
        SixteenVertSplit
    End Enum

    '********************************************************
    '******* Code Sequence is called from for Dancemachine
    '********************************************************
    Public Enum EnumDvfCalledFrom
        ''' <summary>
        ''' Members start at 1, so 0 means the value was never set.
        ''' </summary>
        DanceView = 1
        SeqView
    End Enum

    '****************************************************
    '************ TEMPLATE DANCE  ***********************
    '****************************************************
    Public Structure DanceTemplateFrameDataRecord
        Dim BgColor As System.Drawing.Color
        Dim Title As String
        Dim SeqFilterMask As Short
        Dim SeqList As String
    End Structure

    Public Structure DanceTemplateRecord
        Dim TemplateId As Integer '   NOT in database.
        Dim Title As String
        Dim Frame() As DanceTemplateFrameDataRecord
        Public Sub Initialize()
            ' ReDim(19) gives 20 frames, and unlike the other records here, index 0 is used. Each
            ' frame gets explicit values, because a default Color is Color.Empty (transparent) and
            ' default strings are Nothing.
            ReDim Frame(19)
            For Ctr As Integer = 0 To 19
                With Frame(Ctr)
                    .BgColor = Color.White
                    .Title = ""
                    .SeqFilterMask = &H7C
                    .SeqList = ""
                End With
            Next
        End Sub
    End Structure

    '****************************************************
    '**********      ABBREVIATION DB /REC    ************
    '****************************************************
    Public Structure AbbreviationRecord
        Dim AStr As String
        Dim UserId As Short
        Dim LenAStr As Short
        Dim LenPart1 As Short
    End Structure

    '****************************************************
    '**********      LISTS  DATABASE STUFF  **************
    '****************************************************
    Public Structure ListDbRecord
        Dim UniqueId As Integer
        Dim Handle As Short
        Dim NPart As Short
        Dim NDancer As Short              ' Obsolete
        Dim LevelStr As String            ' Min level
        Dim Text As String
        Dim FlagMask As Short
        Dim UserId As Short
        Dim CallType As String
        Dim Ordinal As Integer
        Dim Unused As Integer
        Dim CoopWeek As Integer
        Dim CoopModule As Integer
    End Structure

    '****************************************************************************************
    '***  OTHERS ************
    '****************************************************************************************
    '
    Public Enum WebTypeEnum
        ''' <summary>
        ''' Members after NotSet take implicit values in order: Singer 1 through Mixer 17. Inserting
        ''' or reordering a member renumbers every later one, including values already held in
        ''' CueSheetRecord.WebTypeId. Unknown is pinned at 1000.
        ''' </summary>
        NotSet = 0
        Singer
        Patter
        PatterTwoInstrumentals
        SingerTwoInstrumentals
        Round
        RoundTwoSided
        Contra
        ContraTwoSided
        Line
        LineTwoSided
        SingALong
        SingALongTwoSided
        SingerTwoVocals
        SingerVocalAndPatter
        SingerInstrumentalAndPatter
        PatterTwoVocals
        Mixer
        Unknown = 1000
    End Enum

    '****************************************************************************************
    '***  LYRICSDB STUFF ************
    '****************************************************************************************
    '
    Public Structure LyricsRecord
        Dim LyricsId As Integer
        Dim Title As String
        Dim Text As String
        Dim LyricsYear As Integer
        Dim Comments As String
        Dim LyricsBy As String
        Dim ComposedBy As String
        Dim RecordedBy As String
        Dim Links As String
        Dim LastModified As DateTime
        Dim NMusicId As Integer
        Dim MusicIdList As String
        Dim PianoPcId As Integer
    End Structure

    '****************************************************************************************
    '***********   MUSICCUELIST DATABASE 
    '****************************************************************************************

    Public Structure CueSheetRecord
        Dim UniqueId As Integer
        Dim LabelId As Integer
        Dim LabelNumber As String
        Dim Title As String
        Dim Text As String
        Dim WebRecordId As Integer
        Dim Side As Integer
        Dim LyricsId As Integer
        Dim FlagMask As Short
        Dim ArtistsList As String
        Dim CorrespondingMusicId As Integer
        Dim NOldCall As Integer
        Dim OldCallList As String
        Dim WebTypeId As WebTypeEnum
        Dim LyricsYear As Integer
        Dim Figure1Level As String
        Dim Figure1Progression As Integer
        Dim Figure2Level As String
        Dim Figure2Progression As Integer
        Dim Figure3Level As String
        Dim Figure3Progression As Integer
        Dim Figure4Level As String
        Dim Figure4Progression As Integer
        Dim Figure5Level As String
        Dim Figure5Progression As Integer
        Dim Omc1Level As String
        Dim Omc1Progression As Integer
        Dim Omc2Level As String
        Dim Omc2Progression As Integer
        Dim Omc3Level As String
        Dim Omc3Progression As Integer
        Dim Omc4Level As String
        Dim Omc4Progression As Integer
        Dim Omc5Level As String
        Dim Omc5Progression As Integer
        Dim NeedToUpdateToWebFlag As Boolean
        Dim GrandSquareFlag As Boolean
        Dim LastModified As DateTime
        Dim Comments As String
    End Structure

    '****************************************************************************************
    '***********   MUSICLABEL DATABASE 
    '****************************************************************************************
    '
    Public Structure MusicLabelRecord
        Dim LabelId As Integer
        Dim LabelName As String
        Dim AbbreviationList As String
        Dim WebSiteUrl As String
        Dim FamilyId As Integer
        Dim Owner As String
        Dim Blurb As String
    End Structure

    ''' <summary>
    ''' The array fields are Nothing until Initialize runs. The arrays are indexed by dancer from 1,
    ''' and element 0 is not copied by CopyOfStateDataRecord.
    ''' </summary>
    Public Structure StateDataRecord
        Dim OrigNDancer As Short
        Dim NDancer As Short
        Dim HexFlag As Boolean
        Dim SixteenInd As EnumSixteenIndicator
        Dim Couple() As Short
        Dim Sex() As Short
        Dim X() As Short
        Dim Y() As Short
        Dim Facing() As Short
        Dim Roll() As Short
        Dim Active() As Boolean
        Dim RotationValue As Short
        Dim HexCcwRot() As Byte
        Dim CircularFlag As Boolean
        Public Sub Initialize()
            ' ReDim(32) gives elements 0 to 32, so dancers 1 to 32 fit and index 0 is spare.
            ReDim Couple(32) '   NOT in database, but used for UI convenience.
            ReDim Sex(32) '   NOT in database.
            ReDim X(32)
            ReDim Y(32)
            ReDim Facing(32)
            ReDim Roll(32)
            ReDim Active(32)
            ReDim HexCcwRot(32)
            HexFlag = False ' NOT in database.
            RotationValue = 0 '
            CircularFlag = False
        End Sub
    End Structure

    Public Structure SnapDataRecord
        Dim NPosition As Short
        Dim Couple() As Short
        Dim Sex() As Short
        Dim BefX() As Short
        Dim BefY() As Short
        Dim BefFacing() As Short
        Dim BefRoll() As Short
        Dim AftX() As Short
        Dim AftY() As Short
        Dim AftFacing() As Short
        Dim AftRoll() As Short
        Dim AftActive() As Boolean
        Dim HexFlag As Boolean
        Dim BefHexCcwRot As Byte()
        Dim AftHexCcwRot As Byte()
        Public Sub Initialize()
            ' This record keeps positions as Short values. SnapshotRecord holds the same fields as
            ' Byte, so any value over 255 cannot go into that form unchanged.
            ReDim Couple(SNAP_MAX_N_POSITION)
            ReDim Sex(SNAP_MAX_N_POSITION)
            ReDim BefX(SNAP_MAX_N_POSITION)
            ReDim BefY(SNAP_MAX_N_POSITION)
            ReDim BefFacing(SNAP_MAX_N_POSITION)
            ReDim BefRoll(SNAP_MAX_N_POSITION)
            ReDim AftX(SNAP_MAX_N_POSITION)
            ReDim AftY(SNAP_MAX_N_POSITION)
            ReDim AftFacing(SNAP_MAX_N_POSITION)
            ReDim AftRoll(SNAP_MAX_N_POSITION)
            ReDim AftActive(SNAP_MAX_N_POSITION)
            ReDim BefHexCcwRot(SNAP_MAX_N_POSITION)
            ReDim AftHexCcwRot(SNAP_MAX_N_POSITION)
        End Sub
    End Structure

    '********************************************************
    '********************************************************
    '**********     SNAPSHOT DB  STUFF     ******************
    '********************************************************
    '********************************************************
    Public Structure SnapshotRecord
        Dim Version As Short
        Dim UserId As Short
        Dim NHandl As Short
        Dim HandleArray() As Short
        Dim NMirHandl As Short
        Dim MirHandleArray() As Short
        Dim NPosition As Short
        Dim DancerId() As Byte
        Dim BefX() As Byte
        Dim BefY() As Byte
        Dim BefFac() As Byte
        Dim BefRoll() As Byte
        Dim AftX() As Byte
        Dim AftY() As Byte
        Dim AftFac() As Byte
        Dim AftRoll() As Byte
        Dim AftAct() As Byte
        Dim BefHexCcwRotPacked() As Byte
        Dim UnusedByte As Byte
        Dim FlagMask As Short
        Dim Priority As Byte
        Dim AftHexCcwRotPacked() As Byte
        Dim UnusedOne As String
        Dim TLM As String
        Dim MasterUniqueId As Integer
        Dim MinNBeat As Byte
        Dim MaxNBeat As Byte
        Dim Tag As String
        Public Sub Initialize()
            ' Handles use indexes 1 to SNAP_DB_MAX_N_HANDL (20), and positions use indexes 1 to
            ' SNAP_MAX_N_POSITION (16). Each ReDim adds an element 0.
            ReDim HandleArray(SNAP_DB_MAX_N_HANDL)
            ReDim MirHandleArray(SNAP_DB_MAX_N_HANDL)
            ReDim DancerId(SNAP_MAX_N_POSITION)
            ReDim BefX(SNAP_MAX_N_POSITION)
            ReDim BefY(SNAP_MAX_N_POSITION)
            ReDim BefFac(SNAP_MAX_N_POSITION)
            ReDim BefRoll(SNAP_MAX_N_POSITION)
            ReDim AftX(SNAP_MAX_N_POSITION)
            ReDim AftY(SNAP_MAX_N_POSITION)
            ReDim AftFac(SNAP_MAX_N_POSITION)
            ReDim AftRoll(SNAP_MAX_N_POSITION)
            ReDim AftAct(SNAP_MAX_N_POSITION)
            ' The packed rotation arrays hold only 4 bytes (0 to 3). The per-position arrays hold
            ' 17.
            ReDim BefHexCcwRotPacked(3)
            ReDim AftHexCcwRotPacked(3)
        End Sub
    End Structure

    '*******  SEQFIRSTRECORD DB / REC  ******************
    Public Structure SeqFirstRecord
        Dim Version As Short
        Dim OldStartSeqIndex As Short
        Dim OldEndSeqIndex As Short
        Dim ListName As String
        Dim BigHeader As String
        Dim LittleHeader As String
        Dim StartSeqIndex As Integer
        Dim EndSeqIndex As Integer
        Dim PrevSeqIndex As Integer
        Dim HexFlag As Boolean
        Dim IgnoreThisDbFlag As Boolean
        Dim SixDancer123Flag As Boolean
        Dim CfsBackgroundColor As Color
        Dim ShowMeMinLevel As String
        Dim ShowMeMaxLevel As String
        Dim Comments As String
        Dim Description As String
        Dim ModuleFrom As Short
        Dim ModuleTo As Short
        Dim OldPrevSeqIndex As Short
        Dim MaxLevel As String
        Dim UserId As Short
        Dim AsymFlag As Boolean
        Dim IntroFlag As Boolean
        Dim WorkshopFlag As Boolean
        Dim SeqType As Short
        Dim Difficulty As Short
        Dim NDancer As Short
    End Structure

    '*******  SEQRECORD DB / REC  ******************
    Public Structure SeqRecord
        Dim LastModifiedDay As Short
        Dim LenText As Short
        Dim ParseFlag As Boolean
        Dim NHandl As Short
        Dim CreationDay As Short
        Dim CreationMonth As Short
        Dim CreationYear As Short
        Dim ListName As String
        Dim FlagMask As Short
        Dim Handl() As Short            '    'Index 1 to 95 is for 95 handles
        Dim LastModifiedMonth As Short
        Dim LastModifiedYear As Short
        Dim NPicture As Integer
        Dim PictIndexArray As String
        Dim ProblemTypeMask As Short
        Dim Text As String
        Dim Rating As Short '   # STARS  1 to 5. 0 means -- NOT SET --, not zero stars.
        Dim Difficulty As Byte
        Dim PromHomeDistance As Byte
        Public Sub Initialize()
            ' ReDim(95) gives 96 elements, so handles 1 to 95 match SEQ_MAX_N_HANDL.
            ReDim Handl(SEQ_MAX_N_HANDL) 'Index 0 is never used
            ListName = String.Empty
            Text = String.Empty
            ' LenText is kept at 0 alongside the empty Text, so the two agree on a fresh record.
            LenText = 0
        End Sub
    End Structure

    '*******  SQUAREDB DB / REC  ******************
    '
    Public Structure SquaredbRecord
        Dim Version As Short            '   3 digit??
        Dim UserId As Short
        Dim Perm As Integer
        Dim FlagMask As Short
        Dim DayUsed As Short
        Dim MonthUsed As Short
        Dim YearUsed As Short
        Dim UseCount As Short
        Dim ShortUseCount As Integer
        Dim LevelStr As String
        Dim LastLevelUsed As String
        Dim Handl() As Short
        Dim AText As String
        Dim MasterUniqueId As Integer
        Dim Unused As Short
        Public Sub Initialize()
            ' ReDim(18) gives elements 0 to 18, and CopyOfSquaredbRecord copies handles 1 to 18
            ' only.
            ReDim Handl(SQUAREDB_MAX_N_HANDL)
        End Sub
    End Structure

    '****************************************************************************************
    '***********   MUSIC DATABASE stuff
    '****************************************************************************************
    '

    Public Structure MusicRecord
        Dim UniqueId As Integer
        Dim MusicPathname As String
        Dim LyricsPathname As String
        Dim FlagMask() As Short ' One bit for each tag in Music Flag List [Not in db].
        Dim Title As String
        Dim LabelId As Short
        Dim LabelNumber As String
        Dim DeltaTempo As Short
        Dim LoopStartTimeSec As Single
        Dim LoopEndTimeSec As Single
        Dim DurationSec As Single
        Dim CueSheetPathname As String
        Dim Artist As String
        Dim Pitch As Short
        Dim Phase As Short
        Dim Rhythm As Short
        Dim Rating As Short
        Dim Comments As String
        Dim PreviewText As String
        Dim Bpm As Short
        Dim MarkerSec() As Single
        Dim MarkerName() As String
        Dim KeyOf As Short
        Dim DateAdded As Date
        Dim TimeLastPlayed As Date
        Dim Choreographer As String
        Dim ReleaseDate As Date
        Dim Album As String
        Dim Track As Short
        Dim UseVolumePreset As Boolean
        Dim VolumePreset As Short
        Dim UseBalancePreset As Boolean
        Dim BalancePreset As Short
        Dim OriginalPerformer As String
        Dim GrandSquareFlag As Boolean
        Sub Initialize()
            ' Elements 0 to 6 are created, but only 1 to 6 are copied. Six Shorts of 16 bits give
            ' the 96 flag bits of MUSIC_FLAG_MAX_N_FLAG.
            ReDim FlagMask(6)
            ReDim MarkerSec(NUM_MARKERS)
            ReDim MarkerName(NUM_MARKERS)
            ' Markers use indexes 1 to NUM_MARKERS. Index 0 keeps its default and is never copied.
            For Ctr As Integer = 1 To NUM_MARKERS
                MarkerSec(Ctr) = 0S
                MarkerName(Ctr) = String.Empty
            Next
            ' -1 keeps a new record apart from the default Integer value 0.
            UniqueId = -1
            ' The strings set here start empty rather than Nothing, so they can be compared or
            ' concatenated without null checks.
            MusicPathname = String.Empty
            LyricsPathname = String.Empty
            Title = String.Empty
            LabelNumber = String.Empty
            CueSheetPathname = String.Empty
            Comments = String.Empty
            PreviewText = String.Empty
            Choreographer = String.Empty
            Album = String.Empty
            OriginalPerformer = String.Empty
        End Sub
    End Structure

    Public Structure MusicCompositeHistoryRecord
        Dim CompositeHistoryId As Integer
        Dim MusicUniqueId As Integer
        Dim TimeLastPlayed As DateTime
        Dim DanceName As String
        Dim Title As String
        Dim LabelId As Short
        Dim LabelNumber As String
        Sub Initialize()
            CompositeHistoryId = -1
            MusicUniqueId = -1
            Title = String.Empty
            LabelNumber = String.Empty
            DanceName = String.Empty
        End Sub
    End Structure

    '**********************************************************************
    '************* MUSIC FLAG LIST ****************************************
    '**********************************************************************
    '

    Public Structure MusicFlagRecord
        Dim ProseName As String
        Dim Abbreviation As String
        Dim BitMask() As Short
        Sub Initialize()
            ' This has the same six-element shape as MusicRecord.FlagMask, so the two can be
            ' matched element by element over 1 to 6.
            ReDim BitMask(6)
        End Sub
    End Structure


    ''' <summary>
    ''' Assigning one structure to another shares its arrays. This builds fresh arrays and copies
    ''' elements 1 to 32, so changes to the copy never reach the passed record. The record is taken
    ''' ByRef only to avoid copying it on the call; it is not modified.
    ''' </summary>
    Public Function CopyOfStateDataRecord(ByRef PassedStateData As StateDataRecord) As StateDataRecord
        '
        Dim Copy As New StateDataRecord
        '
        Copy.Initialize()
        '
        Try
            '
            Copy.OrigNDancer = PassedStateData.OrigNDancer
            Copy.NDancer = PassedStateData.NDancer   '   NOT in database.
            Copy.HexFlag = PassedStateData.HexFlag    ' NOT in database.
            Copy.SixteenInd = PassedStateData.SixteenInd
            ' The source arrays must reach index 32. If the source was never initialized, its
            ' arrays are Nothing, and the exception jumps to the Catch with only the fields above
            ' already copied.
            For Ctr As Integer = 1 To STATE_DATA_MAX_N_DANCER
                Copy.Couple(Ctr) = PassedStateData.Couple(Ctr)    '   NOT in database.
                Copy.Sex(Ctr) = PassedStateData.Sex(Ctr)     '   NOT in database.
                Copy.X(Ctr) = PassedStateData.X(Ctr)
                Copy.Y(Ctr) = PassedStateData.Y(Ctr)
                Copy.Facing(Ctr) = PassedStateData.Facing(Ctr)
                Copy.Roll(Ctr) = PassedStateData.Roll(Ctr)
                Copy.Active(Ctr) = PassedStateData.Active(Ctr)
                Copy.HexCcwRot(Ctr) = PassedStateData.HexCcwRot(Ctr)
            Next Ctr
            '
            Copy.RotationValue = PassedStateData.RotationValue ' NOT in database.
            Copy.CircularFlag = PassedStateData.CircularFlag
        Catch exc As Exception
            ' The error is reported, but the partly filled copy is still returned, so the caller
            ' gets no failure result.
            ExceptionRout.ExceptionMessage(exc, "")
            '
        End Try
        Return Copy
    End Function

    '
    Public Function CopyOfSnapDataRecord(ByRef PassedSnapData As SnapDataRecord) As SnapDataRecord
        '
        Dim Copy As New SnapDataRecord
        '
        Copy.Initialize()
        '
        Try
            '
            Copy.NPosition = PassedSnapData.NPosition
            Copy.HexFlag = PassedSnapData.HexFlag
            ' All 16 positions are copied whatever NPosition holds. Element 0 is skipped.
            For Ctr As Integer = 1 To SNAP_MAX_N_POSITION
                Copy.Couple(Ctr) = PassedSnapData.Couple(Ctr)
                Copy.Sex(Ctr) = PassedSnapData.Sex(Ctr)
                Copy.BefX(Ctr) = PassedSnapData.BefX(Ctr)
                Copy.BefY(Ctr) = PassedSnapData.BefY(Ctr)
                Copy.BefFacing(Ctr) = PassedSnapData.BefFacing(Ctr)
                Copy.BefRoll(Ctr) = PassedSnapData.BefRoll(Ctr)
                Copy.AftX(Ctr) = PassedSnapData.AftX(Ctr)
                Copy.AftY(Ctr) = PassedSnapData.AftY(Ctr)
                Copy.AftFacing(Ctr) = PassedSnapData.AftFacing(Ctr)
                Copy.AftRoll(Ctr) = PassedSnapData.AftRoll(Ctr)
                Copy.AftActive(Ctr) = PassedSnapData.AftActive(Ctr)
                Copy.BefHexCcwRot(Ctr) = PassedSnapData.BefHexCcwRot(Ctr)
                Copy.AftHexCcwRot(Ctr) = PassedSnapData.AftHexCcwRot(Ctr)
            Next Ctr
        Catch exc As Exception
            ' On failure, the copy keeps whatever positions were copied before the exception, and
            ' the rest stay zero.
            ExceptionRout.ExceptionMessage(exc, "")
            '
        End Try
        Return Copy
    End Function
    ''' <summary>
    ''' This builds a new Handl array so the copy and the source do not share one. Only handles 1 to
    ''' 18 are copied.
    ''' </summary>
    Public Function CopyOfSquaredbRecord(ByRef PassedSqdbRec As SquaredbRecord) As SquaredbRecord
        Dim Copy As New SquaredbRecord
        Copy.Initialize()
        Try
            Copy.Version = PassedSqdbRec.Version                 'the version of the image
            Copy.UserId = PassedSqdbRec.UserId                   'the ID of the person who entered the @5 in the source file
            Copy.Perm = PassedSqdbRec.Perm 'FileNum permission flag
            Copy.FlagMask = PassedSqdbRec.FlagMask 'Special information (two flags defined in database DB_SQUARE.BAS)
            Copy.DayUsed = PassedSqdbRec.DayUsed
            Copy.MonthUsed = PassedSqdbRec.MonthUsed
            Copy.YearUsed = PassedSqdbRec.YearUsed               'day/month/year first generated from the @5 line
            Copy.UseCount = PassedSqdbRec.UseCount            'The handle is used how many times in the DB?
            Copy.ShortUseCount = PassedSqdbRec.ShortUseCount
            Copy.LevelStr = PassedSqdbRec.LevelStr             '  Reformed from the short level later.
            Copy.LastLevelUsed = PassedSqdbRec.LastLevelUsed
            Copy.AText = PassedSqdbRec.AText    'Absolutely no need to initialize this.  It is written immediately upon reading the
            'database.  Should we mark it as proofread?
            Copy.MasterUniqueId = PassedSqdbRec.MasterUniqueId
            Copy.Unused = PassedSqdbRec.Unused

            For I As Integer = 1 To SQUAREDB_MAX_N_HANDL
                Copy.Handl(I) = PassedSqdbRec.Handl(I)
            Next I
        Catch exc As Exception
            ' The error is reported, and the copy returned holds only the fields assigned before
            ' the failure.
            ExceptionRout.ExceptionMessage(exc, "")
        End Try

        Return Copy
    End Function
    ''' <summary>
    ''' The FlagMask, MarkerSec and MarkerName arrays are rebuilt by Initialize and filled element
    ''' by element. The copy therefore never shares arrays with the source, and element 0 of each is
    ''' not carried over.
    ''' </summary>
    Public Function CopyOfMusicRecord(ByRef PassedMusicRec As MusicRecord) As MusicRecord
        Dim Copy As New MusicRecord
        Copy.Initialize()
        Try
            Copy.UniqueId = PassedMusicRec.UniqueId
            Copy.MusicPathname = PassedMusicRec.MusicPathname
            Copy.LyricsPathname = PassedMusicRec.LyricsPathname
            ' This covers the six flag Shorts holding the 96 tag bits. A FlagMask array shorter
            ' than 7 elements throws here.
            For Ctr As Integer = 1 To 6
                Copy.FlagMask(Ctr) = PassedMusicRec.FlagMask(Ctr)
            Next
            Copy.Title = PassedMusicRec.Title
            Copy.LabelId = PassedMusicRec.LabelId
            Copy.LabelNumber = PassedMusicRec.LabelNumber
            Copy.DeltaTempo = PassedMusicRec.DeltaTempo
            Copy.LoopStartTimeSec = PassedMusicRec.LoopStartTimeSec
            Copy.LoopEndTimeSec = PassedMusicRec.LoopEndTimeSec
            Copy.DurationSec = PassedMusicRec.DurationSec
            Copy.CueSheetPathname = PassedMusicRec.CueSheetPathname
            Copy.Artist = PassedMusicRec.Artist
            Copy.Pitch = PassedMusicRec.Pitch
            Copy.Phase = PassedMusicRec.Phase
            Copy.Rhythm = PassedMusicRec.Rhythm
            Copy.Rating = PassedMusicRec.Rating
            Copy.Comments = PassedMusicRec.Comments
            Copy.PreviewText = PassedMusicRec.PreviewText
            Copy.Bpm = PassedMusicRec.Bpm
            ' Marker names are strings. The copy refers to the same string objects, which is
            ' harmless because .NET strings are immutable.
            For Ctr As Integer = 1 To NUM_MARKERS
                Copy.MarkerSec(Ctr) = PassedMusicRec.MarkerSec(Ctr)
                Copy.MarkerName(Ctr) = PassedMusicRec.MarkerName(Ctr)
            Next
            Copy.KeyOf = PassedMusicRec.KeyOf
            Copy.DateAdded = PassedMusicRec.DateAdded
            Copy.TimeLastPlayed = PassedMusicRec.TimeLastPlayed
            Copy.Choreographer = PassedMusicRec.Choreographer
            Copy.ReleaseDate = PassedMusicRec.ReleaseDate
            Copy.Album = PassedMusicRec.Album
            Copy.Track = PassedMusicRec.Track
            Copy.UseVolumePreset = PassedMusicRec.UseVolumePreset
            Copy.VolumePreset = PassedMusicRec.VolumePreset
            Copy.UseBalancePreset = PassedMusicRec.UseBalancePreset
            Copy.BalancePreset = PassedMusicRec.BalancePreset
            Copy.OriginalPerformer = PassedMusicRec.OriginalPerformer
            Copy.GrandSquareFlag = PassedMusicRec.GrandSquareFlag
        Catch exc As Exception
            ' The error is reported, and later fields keep the values Initialize gave them:
            ' UniqueId stays -1 and strings stay empty.
            ExceptionRout.ExceptionMessage(exc, "")
        End Try

        Return Copy
    End Function

    Public Structure ChoreoRecord
        Dim RecordId As Int32
        Dim Text As String
        Dim Comments As String
        Dim ExternalComments As String
        Dim CheckedByNorlenia As Int32
        Dim LevelValidated As Int32
        Dim SeqTypeInd As Int32
        Dim SubmittedBy As Int32
        Dim WebLevelInd As Int32
        Dim DifficultyInd As Int32
        Dim VicThumbs As Int32           ' For Vic Kaleidoscope patter -- number of thumbs up.
        Dim HandleList As String
        Dim ModDateTime As DateTime
        Dim CreateDateTime As DateTime
        Dim IsGimmick As Boolean
        Dim IsCompleteDance As Boolean
        Dim IsAsymmetric As Boolean
        Dim NTextLine As Int32
    End Structure
End Module

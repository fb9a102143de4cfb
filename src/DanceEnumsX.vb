' Frame numbers, masks and defaults of a dance (DanceInfoRecord, old .DNC files).

Public Enum DanceFrameA
    DANCE_FRAME_A = 0               'first of the 20 sequence frames
End Enum

Public Enum DanceFrameT
    DANCE_FRAME_T = 19              'last of the 20 sequence frames
End Enum

Public Enum DanceFrameU
    DANCE_FRAME_U = 20              'used sequences
End Enum

Public Enum DanceFrameH
    DANCE_FRAME_H = 21              'held sequences
End Enum

''' <summary>ExcludeMask bits: 1 not proofread, 2 above the level, 4 empty, 8-256 ratings 0-5.</summary>
Public Enum DanceProp
    DANPROP_NOT_PROOF = 1
    DANPROP_LEVEL = 2
    DANPROP_SHOW = 4                'new dances leave out empty sequences
End Enum

Public Enum DeSeqProblemType
    PROBLEM_NONE = 0
End Enum

Public Enum DeSeqProblemFilterMaskX
    PROBLEM_NO_PROBLEM = 0
End Enum

''' <summary>DvScreenMode: 1 normal, 2 split (two frames side by side), 3 full width.</summary>
Public Enum DanceScreenMode
    SINGLE_LIST = 1
    SPLIT_LIST = 2
    FULL_LIST = 3
End Enum

Public Enum DvScreenModeX
    DV_MODE_INIT = 1
    DV_MODE_TEXT_FRAME = 2
    DV_MODE_VIDEO = 3
End Enum

''' <summary>
''' Frame SeqFilterMask: 1 used on a date, 2 not used on a date, 4-64 difficulty 0-4 allowed. All
''' five difficulty bits and no date bit select every sequence.
''' </summary>
Public Enum FrameSeqFilt
    SEL_NOT_SEL = &H7C
End Enum

Public Enum DvFrameSeqFilterMaskX
    SELECTSEQ_BIT_FILTMASK_INITIALIZE = &H7C
End Enum

Public Enum DvDisplayMaskX
    SHOW_NONE = 0
    SHOW_EMPTY_SEQ_FRAME_BIT = 1
End Enum

''' <summary>NewDanceOptionMask bits set by frmDanceNewOptions and run once by frmDanceEdit.</summary>
Public Enum NewDanceOptionMask_Mask
    LevelShortCut = 1               'add a sight call for the level
    ShortList = 2                   'add a list for the level
    Template = 4                    'fill the frames from a template
End Enum

Public Enum DvNewDanceOptionX
    NO_OPTION = 0
End Enum

Public Enum DocumentIndexMiscX
    NO_DOCUMENT = -1
End Enum

''' <summary>Getout type of a dance (item of the sight call getout list).</summary>
Public Enum GetoutFilterType
    GETOUT_MEETS_EITHER_REQ = 1
End Enum

Public Enum GetoutIndexX
    FLAGTYPE_GETOUT = 1
End Enum

''' <summary>BlueOrBlackInitAll option mask: bold when checked, keep the parent's back colour.</summary>
Public Enum EnumBOBFormFlag
    CSDS1 = 25
End Enum

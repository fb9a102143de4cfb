''' <summary>
''' Facing codes of a dancer. PTDIR_n point along an axis (0 along +X, each step 90 degrees
''' counter-clockwise, see CsdsMiscX.FacingRotateBy90Ccw); SWD_n are the diagonal facings between
''' them. HORIZONTAL and VERTICAL mean "one of the two along that axis", UNDEFINED no facing.
''' </summary>
Public Enum CDSFACE As Short
    FACE_PTDIR_0 = 0
    FACE_PTDIR_90 = 1
    FACE_PTDIR_180 = 2
    FACE_PTDIR_270 = 3
    FACE_SWD_0 = 64
    FACE_SWD_90 = 65
    FACE_SWD_180 = 66
    FACE_SWD_270 = 67
    FACE_HORIZONTAL = 130
    FACE_VERTICAL = 131
    FACE_UNDEFINED = 255
End Enum

''' <summary>
''' Near/far spot handles, named by the quarter turns StateDataConvertIntoNear needs to bring
''' the spot to near: near (694) none, spot two (1884) one, far (481) two, spot four (1885) three.
''' </summary>
Public Enum CALLCODES As Short
    RECYCLE_L = 694
    GETOUT_R = 1884
    GETOUT_L = 481
    RECYCLE_R = 1885
End Enum

''' <summary>
''' Compass facings, roll codes, sex codes and the handles of the intrinsic calls.
''' </summary>
Public Enum csdsC As Short
    EAST = 0
    NORTH = 1
    WEST = 2
    SOUTH = 3
    ROLLNORMAL = 0
    ROLLCW = 1
    ROLLFULL = 73
    ROLLCCW = 255
    gBOY = 0
    gGirl = 1
    HP_QUARTER = 82
    HP_BEND = 376
    HP_ERA = 447
    HP_FACE = 473
    HP_FINISH = 491
    HP_MCPX = 659
    HP_N = 657
    HP_PRESS = 776
    HP_AHEAD = 777
    HP_ROLL = 873
    HP_TRUCK = 1231
    HP_FTM = 1384
    HP_IN = 1470
    HP_OUT = 1471
    HP_RIGHT = 1472
    HP_LEFT = 1473
    HP_REVERSE = 1506
    HP_BACK = 1696
    HP_QRTRTOP = 1916
    HP_QRTRTORP = 1917
    HP_DOTCOM = 1927
    HP_RTRUCK = 1958
    HP_FTM_1 = 2020
    HP_FTM_2 = 2021
    HP_FTM_3 = 2022
End Enum

''' <summary>
''' Calls that ExecuteCall3X.ExtrapolateDoYourPartTwo treats specially. Calls with no handle in
''' the call list have negative values, which match no handle.
''' </summary>
Public Enum TOKEN As Short
    SPIN_THE_TOP = 1020
    DOSADO = 429
    FAN_THE_TOP = 480
    SLIDE_THRU = 988
    SWING_THRU = 1121
    TALLY_HO = 1148
    WALK_AND_DODGE = 1267
    ZOOM = 1315
    DIXIE_DUALIE_DIAMOND_FORMATION = -1
    GIRL_CROSS_RUN = -2
    BLUE_TOP = -3
    CLOUD = -4
    CLOUD_TWIST = -5
    CLOUD_TWIST_TWICE = -6
    COMET_RUN = -7
    COMPLETES_ = -8
    CP_3_4_HINGE_PT = -9
    CP_HINGE_PT = -10
    CROSSFIRE = -11
    CROSS_COUNTER_CROSS = -12
    DIXIE_DRIVE = -13
    DIXIE_DUDE = -14
    DIXIE_DUDE_DISPATCH = -15
    FILLER_EXTRA_WAVE = -16
    LINEAR_CYCLE = -17
    PASS_BEYOND = -18
    RED_TOP = -19
    RHINESTONE_RUN = -20
    SPIN_CHAIN_AND_EXCHANGE = -21
    SPIN_CHAIN_THE_DAMBUSTERS = -22
    SPIN_CHAIN_THE_GANG = -23
    SPIN_IT = -24
    STAR_TOP = -25
    SUPER_NEEDLERS = -26
    SWING_THRU_FROM_SHOULDER_ROLLS = -27
    TRADE_BY = -28
    TWIST_FIRED = -29
    TWIST_FIRED_TWICE = -30
End Enum

''' <summary>
''' Flag bits of a call in a list; the first eleven are shown as one column each by
''' LISTROUTX.ListFlagValToFlagStr.
''' </summary>
Public Enum FlagType As Short
    Flagged = 1
    Favorite = 2
    DoubleBlue = 4
    HasNew = 8
    Learned = 16
    Mastered = 32
    WatchOut = 64
    Retired = 128
    Red = 256
    Starred = 512
    Exception1 = 1024
    AutoDisable = 2048
End Enum


''' <summary>
''' The tempo plug-in the music player drives, if any.
''' </summary>
Public Enum EnumPlugIn As Integer
    None = 0
    Pacemaker = 1
    Chronotron = 2
End Enum

''' <summary>
''' Sex codes of a dancer (StateDataRecord.Sex), as csdsC.gBOY and csdsC.gGirl.
''' </summary>
Public Enum GenderConstants As Short
    BOY = 0
    GIRL = 1
End Enum

Public Enum SexValue As Short
    Male = 0
    Female = 1
End Enum

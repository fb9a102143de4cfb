''' <summary>
''' Call handles the expansion and move-in routines test by name. Values are the call list's
''' handles (see lanlelix/HandleConstantsX); calls this call list has no handle for are negative,
''' which match no handle.
''' </summary>
Public Enum CallCode As Short
    BEAU = 158
    ECHO_CMD = 1871
    REVERSE_ECHO_CMD = 1908
    FUNNY = 522
    N_TIMES = 1680
    DODGE = 430
    FASCINATING = 483
    CATCH_CMD = 203
    CATCH_N_CMD = 204
    FLOWING = 1902
    ROLLING = 1903
    TRY_TO_FIND_WORK_LINES_THRU = 643
    ADVANCE_SLANT_BY = 984
    PLENTY = 770
    ALTER_THE_WAVE = 139
    ALTER_AND_CIRCULATE = 137
    AND_CIRCLE = 38
    HALF_AND_HALF = 1969
    COUNTERPOINT = 268
    CROSS_COUNTERPOINT = 1560
    TAG_THE_LINE = 1140
    HALF_TAG = 80
    VERTICAL_TAG = 1263
    FLIP_THE_LINE = 505
    FASCINATE = -1
    N_GROUP_OF_FUNNY = -2
    N_TIMES_FUNNY = -3
    CHANGE_WORK_ZONE_FOR_N_TIMES = -4
    CHANGE_WORK_ZONE_FOR_2Ns_TIMES = -5
    CHANGE_WORK_ZONE_FOR_THE_N_N_TIMES_FUNNY = -6
    CHANGE_WORK_ZONE_FOR_THE_2Ns_N_TIMES_FUNNY = -7
    CHANGE_WORK_ZONE_FOR_THE_1_N_N_TIMES_FUNNY = -8
    CHANGE_WORK_ZONE_FOR_THE_1_1_N_TIMES_FUNNY = -9
    ADVANCE_WORK_ZONE_TO = -10
    CHANGE_WORK_ZONE_FOR_THE_N_TIMES = -11
    CHANGE_WORK_ZONE_FOR_2Ns_N_TIMES = -12
    CHANGE_WORK_ZONE_FOR_THE_N_N_TIMES = -13
    CHANGE_WORK_ZONE_FOR_THE_1_N_N_TIMES = -14
    CHANGE_WORK_ZONE_FOR_THE_2Ns_N_TIMES = -15
    ADVANCE_WORK_ZONE_TO_THE_CENTER_OF = -16
    CHANGE_WORK_ZONE_FOR_THE_1_1_N_TIMES = -17
    N_TIMES_AND_A_QUARTER = -18
    N_TIMES_AND_A_HALF = -19
    N_TIMES_AND_A_QUARTER_FUNNY = -20
    N_TIMES_AND_A_HALF_FUNNY = -21
    N_TIMES_AND_THREE_QUARTERS = -22
    QUARTER_TAG = -23
    THREE_QUARTER_TAG = -24
    VERTICAL_HALF_TAG = -25
    TAG_YOUR_NEIGHBOR = -26
    FLOWING_N = -27
    ROLLING_N = -28
    A_COUPLE_OF = -29
    PLENTY_SPREAD = -30
    ALTER_THE_DIAMOND = -31
    ALTER_THE_WAVE_N = -32
    HALF_AND_HALF_N = -33
    Q_TIP_1_4_CMD = -34
    Q_TIP_3_4_CMD = -35
    COUPLE_BEAU_CALL = -36
    COUPLE_BELLE_CALL = -37
    TANDEM_BEAU_CALL = -38
    TANDEM_BELLE_CALL = -39
    COUPLE_CALL = -40
    TANDEM_CALL = -41
    BOX_THE_ONE_BEHIND = -42
    PARTIAL_TANDEM_BEAUS_2422_CALL = -43
    SPLIT_BEAUS_2422_CALL = -44
End Enum

''' <summary>
''' Items CHKHLISTX.HandleListContainsACall tests to find where a call in a handle list is
''' complete. This call list marks nesting with the delimiter handles instead (see NTimesX), so
''' none of these has a handle here: all are negative and match no handle.
''' </summary>
Public Enum HandleListItems As Short
    MOD1 = -101
    Item_SPLIT = -102
    REVERSE = -103
    FROM1 = -104
    REVERSE_REPLACE = -105
    BREAK = -106
    CONCEPT = -107
    CIRCULATE = -108
    DO_THE_CALL = -109
    TAG = -110
    INITIAL = -111
    CIRC1 = -112
    END_TAG1 = -113
    END_DTC1 = -114
    CONN_END1 = -115
    END_CONCEPT1 = -116
    END_DO_TC1 = -117
End Enum

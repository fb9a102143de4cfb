''' <summary>
''' Grid option bits (third argument of XtraGridInitGridView). The flags saved per grid in the
''' Registry (XtraGridRegistryReadOptionMask) replace the matching bits.
''' </summary>
Public Enum XtraGridOptionMask1X As Short
    ''' <summary>Columns share out the grid's width.</summary>
    GRD_PRF_OPT1_OPV_EXTEND_LAST_COL = 1
    ''' <summary>Several rows can be selected.</summary>
    GRD_PRF_OPT1_OPV_MULTI_SELECT = 2
    ''' <summary>Cell texts stay on one line.</summary>
    GRD_PRF_OPT1_OPV_DONT_WRAP_LINES = 4
    ''' <summary>The group panel shows above the column headers.</summary>
    GRD_PRF_OPT1_OPV_SHOW_GROUP_PANEL = 64
    ''' <summary>Check-box (Boolean) columns can be ticked in the grid.</summary>
    GRD_PRF_OPT1_OPV_EDIT_CHECK_BOXES = 1024
End Enum

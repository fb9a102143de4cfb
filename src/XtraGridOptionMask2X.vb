''' <summary>
''' Grid view option bits (fourth argument of XtraGridInitGridView). The flags saved per grid in
''' the Registry (XtraGridRegistryReadOptionMask) replace the matching bits.
''' </summary>
Public Enum XtraGridOptionMask2X As Short
    ''' <summary>The auto filter row shows under the column headers.</summary>
    GRD_PRF_OPT2_OPV_SHOW_AUTO_FILTER_ROW = 1
    ''' <summary>The find panel shows above the rows.</summary>
    GRD_PRF_OPT2_OPV_SHOW_FIND_PANEL = 2
    ''' <summary>The record navigator shows under the rows.</summary>
    GRD_PRF_OPT2_OPV_SHOW_NAVIGATION_PANEL = 8
End Enum

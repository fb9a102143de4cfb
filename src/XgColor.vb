''' <summary>
''' Implicit values 0 to 7 in declared order. The Fore members are not adjacent to their Back
''' partners.
''' </summary>
Public Enum XgColor

    FixedColumnsBack
    AutoFilterRowBack
    GroupingBack
    GroupingFore
    FilterPanelBack
    FilterPanelFore
    FixedColumnsFore
    AutoFilterRowFore

End Enum

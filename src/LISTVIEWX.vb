Option Strict Off
Option Explicit On
Module LISTVIEWX
	
	' This structure holds color information used by the display
	' frmListView so that it can color-code each usage count compared against the
	' corresponding LDF sensor star range data, and also determine which
	' status entries are to be included in the display (masking).
	Public Structure ListViewColorStruct
		Dim ColorPrimaryInRange As System.Drawing.Color 'color when status is within range AND level is primary
		Dim ColorSecondaryInRange As System.Drawing.Color 'color when status is within range AND level is secondary
		Dim ColorPrimaryOutOfRange As System.Drawing.Color 'color when status is outside of range AND level is primary
		Dim ColorSecondaryOutOfRange As System.Drawing.Color 'color when status is outside of range AND level is secondary
		Dim IncludePrimaryInRangeFlag As Boolean
		Dim IncludeSecondaryInRangeFlag As Boolean
		Dim IncludePrimaryOutOfRangeFlag As Boolean
		Dim IncludeSecondaryOutOfRangeFlag As Boolean
	End Structure
	''' <summary>
	''' This single shared record drives ListViewGetAddItData. Until ListViewColorRegistryRead fills
	''' it, every include flag is False and every colour is Color.Empty, so no item would be listed.
	''' </summary>
	Public ListViewColorRec As ListViewColorStruct
	
	' registry database locations for listview color data
	Const REG_COLOR_PRIMARY_IN_RANGE As String = "LvColorPrimaryInRange" 'color PRI in range
	Const REG_COLOR_SECONDARY_IN_RANGE As String = "LvColorSecondaryInRange" 'color SEC in range
	Const REG_COLOR_PRIMARY_OUT_OF_RANGE As String = "LvColorPrimaryOutOfRange" 'color PRI out of range
	Const REG_COLOR_SECONDARY_OUT_OF_RANGE As String = "LvColorSecondaryOutOfRange" 'color SEC out of range
	''' <summary>
	''' These key strings are the names the settings are stored under, so renaming one leaves the
	''' saved value behind and the read falls back to its default.
	''' </summary>
	Const REG_INCLUDE_PRIMARY_IN_RANGE As String = "LvIncludePrimaryNotUsed" 'mask PRI in range
	Const REG_INCLUDE_SECONDARY_IN_RANGE As String = "LvIncludeNotUsed" 'mask SEC in
	Const REG_INCLUDE_PRIMARY_OUT_OF_RANGE As String = "LvIncludePrimaryUsed" 'mask PRI out range
	Const REG_INCLUDE_SECONDARY_OUT_OF_RANGE As String = "LvIncludeUsed" 'mask SEC out range

	' default RGB color definitions for listview output
	Private DEFAULT_COLOR_PRIMARY_IN_RANGE As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 0, 255) 'blue
	Private DEFAULT_COLOR_SECONDARY_IN_RANGE As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 0, 192) 'darker blue
	Private DEFAULT_COLOR_PRIMARY_OUT_OF_RANGE As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 0) 'red
	Private DEFAULT_COLOR_SECONDARY_OUT_OF_RANGE As System.Drawing.Color = System.Drawing.Color.FromArgb(192, 0, 0) 'darker red

Public Sub ListViewList(ByVal PassedListName As String)

	' This procedure handles displaying the frmListView
	
	Dim Dialog_Renamed As frmListView
	
	Try
		
		Dialog_Renamed = New frmListView
		' ListName is set before ShowDialog so the dialog has it as soon as it opens.
		Dialog_Renamed.ListName = PassedListName
        ' ShowDialog blocks until the user closes the dialog.
        Dialog_Renamed.ShowDialog()
		Dialog_Renamed.Dispose()
		Dialog_Renamed = Nothing
		
	Catch ex As System.Exception

		ExceptionMessage(ex, "")
		
	End Try
	
End Sub

' sets colors to the values found in the registry database
Public Sub ListViewColorRegistryRead()

    ListViewColorRec.ColorPrimaryInRange = RegistryReadColor(REG_COLOR_PRIMARY_IN_RANGE, DEFAULT_COLOR_PRIMARY_IN_RANGE)
    ListViewColorRec.ColorSecondaryInRange = RegistryReadColor(REG_COLOR_SECONDARY_IN_RANGE, DEFAULT_COLOR_SECONDARY_IN_RANGE)
    ListViewColorRec.ColorPrimaryOutOfRange = RegistryReadColor(REG_COLOR_PRIMARY_OUT_OF_RANGE, DEFAULT_COLOR_PRIMARY_OUT_OF_RANGE)
    ListViewColorRec.ColorSecondaryOutOfRange = RegistryReadColor(REG_COLOR_SECONDARY_OUT_OF_RANGE, DEFAULT_COLOR_SECONDARY_OUT_OF_RANGE)

    ' list of include/not-include (masking) boolean flags stored in the registry
    ListViewColorRec.IncludePrimaryInRangeFlag = RegistryReadBoolean(REG_INCLUDE_PRIMARY_IN_RANGE, True)
    ListViewColorRec.IncludeSecondaryInRangeFlag = RegistryReadBoolean(REG_INCLUDE_SECONDARY_IN_RANGE, True)
    ListViewColorRec.IncludePrimaryOutOfRangeFlag = RegistryReadBoolean(REG_INCLUDE_PRIMARY_OUT_OF_RANGE, True)
    ListViewColorRec.IncludeSecondaryOutOfRangeFlag = RegistryReadBoolean(REG_INCLUDE_SECONDARY_OUT_OF_RANGE, True)

End Sub

' sets all colors to their default values
Public Sub ListViewColorDefault()

    ' Only the colours are reset here. The four include flags keep their current values.
    ListViewColorRec.ColorPrimaryInRange = DEFAULT_COLOR_PRIMARY_IN_RANGE
    ListViewColorRec.ColorSecondaryInRange = DEFAULT_COLOR_SECONDARY_IN_RANGE
    ListViewColorRec.ColorPrimaryOutOfRange = DEFAULT_COLOR_PRIMARY_OUT_OF_RANGE
    ListViewColorRec.ColorSecondaryOutOfRange = DEFAULT_COLOR_SECONDARY_OUT_OF_RANGE

End Sub

' writes the current set of listview color options to the registry database
' note that the default color numbers are defined in this module above
Public Sub ListViewColorRegistryWrite()

    ' write the RGB values for the line colors
    RegistryWriteColor(REG_COLOR_PRIMARY_IN_RANGE, ListViewColorRec.ColorPrimaryInRange)
    RegistryWriteColor(REG_COLOR_SECONDARY_IN_RANGE, ListViewColorRec.ColorSecondaryInRange)
    RegistryWriteColor(REG_COLOR_PRIMARY_OUT_OF_RANGE, ListViewColorRec.ColorPrimaryOutOfRange)
    RegistryWriteColor(REG_COLOR_SECONDARY_OUT_OF_RANGE, ListViewColorRec.ColorSecondaryOutOfRange)

    ' write the masking (include/not-include) values for the cases in which lines must be visible
    ' to be displayed in the listview popup box
    RegistryWriteBoolean(REG_INCLUDE_PRIMARY_IN_RANGE, ListViewColorRec.IncludePrimaryInRangeFlag)
    RegistryWriteBoolean(REG_INCLUDE_SECONDARY_IN_RANGE, ListViewColorRec.IncludeSecondaryInRangeFlag)
    RegistryWriteBoolean(REG_INCLUDE_PRIMARY_OUT_OF_RANGE, ListViewColorRec.IncludePrimaryOutOfRangeFlag)
    RegistryWriteBoolean(REG_INCLUDE_SECONDARY_OUT_OF_RANGE, ListViewColorRec.IncludeSecondaryOutOfRangeFlag)

End Sub

' This routine checks all of the various flags for the current status of its usage count,
' whether the item is primary or secondary, and the current mask fields for the listview color
' display.  All of this information is used to determine if the item is to be entered into the
' the output buffer, and if so, what color to use and whether to display it in bold.
Public Sub ListViewGetAddItData(ByVal LevelStr As String, ByRef LdfDataRec As LdfDataRecord, ByVal UseCount As Integer, ByRef AddItFlag As Boolean, ByRef ThisColor As System.Drawing.Color, ByRef BoldFlag As Boolean)
    
    Dim IsInRangeFlag As Boolean ' current state of whether the UC is in range
    Dim IsPrimaryFlag As Boolean ' set to true if the KW row level indicates primary
    
    Try
    
        ' determine value of the flag which shows if we should add this row based on the combination
        ' of in range/out of range, primary/secondary, and the mask values stored in the registry database
        If UseCount < 0 Then ' do not display any usecount less than zero
            AddItFlag = False
            Exit Sub
        ElseIf UseCount >= 10000 Then ' do not display any usecount greater than or equal to ten thousand
            AddItFlag = False
            Exit Sub
        End If

        ' range?
        IsInRangeFlag = LdfUseCountIsInRange(LdfDataRec, UseCount)

        ' primary?
        IsPrimaryFlag = LdfIsPrimaryLevel(LevelStr, LdfDataRec)

        ' IsPrimaryFlag and IsInRangeFlag form the index into the colors
        ' and the include flags and the bold flag.
        If IsPrimaryFlag Then
            If IsInRangeFlag Then
                AddItFlag = ListViewColorRec.IncludePrimaryInRangeFlag
                ThisColor = ListViewColorRec.ColorPrimaryInRange
                BoldFlag = True
            Else
                AddItFlag = ListViewColorRec.IncludePrimaryOutOfRangeFlag
                ThisColor = ListViewColorRec.ColorPrimaryOutOfRange
                BoldFlag = True
            End If
        Else
            If IsInRangeFlag Then
                AddItFlag = ListViewColorRec.IncludeSecondaryInRangeFlag
                ThisColor = ListViewColorRec.ColorSecondaryInRange
                BoldFlag = False
            Else
                AddItFlag = ListViewColorRec.IncludeSecondaryOutOfRangeFlag
                ThisColor = ListViewColorRec.ColorSecondaryOutOfRange
                BoldFlag = False
            End If
        End If
        
    Catch ex As Exception
        ExceptionMessage(ex, "")
    End Try
    
End Sub
End Module

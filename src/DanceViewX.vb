Option Explicit On
Option Strict On

Imports VB = Microsoft.VisualBasic

Module DanceViewX
    ''' <summary>
    ''' -1 lies below every frame number, so it cannot be taken for a real frame.
    ''' </summary>
    Public Const DV_NULL As Integer = -1

    'frames can be actual choreography or sight calling calls
    'The navigation frames show the sequences that are currently valid
    '   it might be read only, if data is inserted afterwards
    Public Const DV_FRAME_SEQ_UNUSED_FIRST As Integer = 0
    Public Const DV_FRAME_SEQ_UNUSED_LAST As Integer = 19
    ''' <summary>
    ''' The used frame must directly follow the last unused frame, because the sequence frames are
    ''' numbered as one unbroken run.
    ''' </summary>
    Public Const DV_FRAME_SEQ_USED As Integer = 20
    Public Const DV_FRAME_SEQ_HELD As Integer = 21

    'If any other value is generated for numbers, there IS a bug
    'Also notles of why the bug makes a difference
    Public Const DV_FRAME_INDEX_SEQ_BEG As Integer = 0
    ''' <summary>
    ''' Sequence frames run 0 to 21 inclusive, so this range covers the 20 unused frames plus the
    ''' used and held frames, 22 in all. Moving the held frame shifts every number defined after it.
    ''' </summary>
    Public Const DV_FRAME_INDEX_SEQ_END As Integer = DV_FRAME_SEQ_HELD

    Public Const DV_FRAME_CUE_SHEET As Integer = DV_FRAME_SEQ_HELD + 1
    Public Const DV_FRAME_LYRICS As Integer = DV_FRAME_SEQ_HELD + 2

    ''' <summary>
    ''' Document viewers take 24 through 35, twelve frames. Adding a viewer means moving the last
    ''' document frame and every frame after it.
    ''' </summary>
    Public Const DV_FRAME_DOCUMENT_FIRST As Integer = DV_FRAME_SEQ_HELD + 3 'first document viewer
    Public Const DV_FRAME_DOCUMENT_LAST As Integer = DV_FRAME_SEQ_HELD + 14 'last document viewer


    Public Const DV_FRAME_SIGHT_CALL As Integer = DV_FRAME_SEQ_HELD + 15 'for individual dances
    Public Const DV_FRAME_GETOUT As Integer = DV_FRAME_SEQ_HELD + 16 'for grand march/london bridge

    ''' <summary>
    ''' With the held frame at 21, the highest frame is 37. Anything sized from this must hold index
    ''' 37.
    ''' </summary>
    Public Const DV_MAX_N_FRAME As Integer = DV_FRAME_GETOUT

    '-----------------------------------------------------------------------
    Public DanceViewSettings As DanceViewSettingsRecord
    Public Structure DanceViewSettingsRecord
        Public ConfirmRemoveFlag As Boolean
        Public ConfirmUseFlag As Boolean
        Public ConfirmHoldFlag As Boolean

        Public NumLockOffFlag As Boolean
        Public DragEnabledFlag As Boolean
        Public HighlightRowFlag As Boolean
        Public ShowFormationWindowFlag As Boolean
        Public CueSheetsOnlyForSCFlag As Boolean
        Public NoCueSheetsForPatterFlag As Boolean
        Public CueSheetsNeverToForegroundFlag As Boolean
        Public LoadCueSheetsAndLyricsOnDemandFlag As Boolean
        Public AfterShuffleSetIndexToOneFlag As Boolean
        Public UseListToSelectFlag As Boolean
        Public AutoPositionFormationWindowFlag As Boolean

        Public UsedBackgroundColor As Drawing.Color
        Public HeldBackgroundColor As Drawing.Color
    End Structure

    Public Const REG_DV_CONFIRM_REMOVE_FLAG As String = "DanceViewSettings.ConfirmRemoveFlag"
    Public Const REG_DV_CONFIRM_USE_FLAG As String = "DanceViewSettings.ConfirmUseFlag"
    Public Const REG_DV_CONFIRM_HOLD_FLAG As String = "DanceViewSettings.ConfirmHoldFlag"
    Public Const REG_DV_DRAG_ENABLED_FLAG As String = "DanceViewSettings.DragEnabledFlag"

    Private Const REG_NUM_LOCK_OFF_FLAG As String = "DanceViewSettings.NumLockOffFlag"
    Private Const REG_HIGHLIGHT_ROW_FLAG As String = "DanceViewSettings.HighlightRowFlag"
    Private Const REG_SHOW_FORMATION_WINDOW_FLAG As String = "DanceViewSettings.ShowFormationWindowFlag"
    Private Const REG_CUE_SHEETS_ONLY_FOR_SCS_FLAG As String = "DanceViewSettings.CueSheetsOnlyForSCFlag"
    Private Const REG_NO_CUE_SHEETS_FOR_PATTER_FLAG As String = "DanceViewSettings.NoCueSheetsForPatterFlag"
    Private Const REG_CUE_SHEETS_NEVER_TO_FOREGROUND_FLAG As String = "DanceViewSettings.CueSheetsNeverToForegroundFlag"
    ''' <summary>
    ''' This key name is shorter than the field it stores. Stored values are found only under the
    ''' exact string, so changing it loses the saved setting.
    ''' </summary>
    Private Const REG_LOAD_CUE_SHEETS_AND_LYRICS_ON_DEMAND_FLAG As String = "DanceViewSettings.LoadCsAndLyOnDemandFlag"
    Private Const REG_AFTER_SHUFFLE_SET_TO_FIRST_FLAG As String = "DanceViewSettings.AfterShuffleSetIndexToOneFlag"
    Private Const REG_USE_LIST_TO_SELECT_FLAG As String = "DanceViewSettings.UseListToSelectFlag"
    Private Const REG_AUTO_POSITION_FORMATION_WINDOW_FLAG As String = "DanceViewSettings.AutoPositionFormationWindowFlag"

    Public Const REG_DV_USED_BG_COLOR As String = "DanceViewSettings.UsedBackgroundColor"
    Public Const REG_DV_HELD_BG_COLOR As String = "DanceViewSettings.HeldBackgroundColor"

    ''' <summary>
    ''' The two background colours are read in below but not saved here, so they keep whatever value
    ''' is already stored.
    ''' </summary>
    Public Sub DanceViewRegistryWrite()

        RegistryWriteBoolean(REG_DV_CONFIRM_REMOVE_FLAG, DanceViewSettings.ConfirmRemoveFlag)
        RegistryWriteBoolean(REG_DV_CONFIRM_USE_FLAG, DanceViewSettings.ConfirmUseFlag)
        RegistryWriteBoolean(REG_DV_CONFIRM_HOLD_FLAG, DanceViewSettings.ConfirmHoldFlag)

        RegistryWriteBoolean(REG_NUM_LOCK_OFF_FLAG, DanceViewSettings.NumLockOffFlag)
        RegistryWriteBoolean(REG_DV_DRAG_ENABLED_FLAG, DanceViewSettings.DragEnabledFlag)
        RegistryWriteBoolean(REG_HIGHLIGHT_ROW_FLAG, DanceViewSettings.HighlightRowFlag)
        RegistryWriteBoolean(REG_SHOW_FORMATION_WINDOW_FLAG, DanceViewSettings.ShowFormationWindowFlag)
        RegistryWriteBoolean(REG_CUE_SHEETS_ONLY_FOR_SCS_FLAG, DanceViewSettings.CueSheetsOnlyForSCFlag)
        RegistryWriteBoolean(REG_NO_CUE_SHEETS_FOR_PATTER_FLAG, DanceViewSettings.NoCueSheetsForPatterFlag)
        RegistryWriteBoolean(REG_CUE_SHEETS_NEVER_TO_FOREGROUND_FLAG, DanceViewSettings.CueSheetsNeverToForegroundFlag)
        RegistryWriteBoolean(REG_LOAD_CUE_SHEETS_AND_LYRICS_ON_DEMAND_FLAG, DanceViewSettings.LoadCueSheetsAndLyricsOnDemandFlag)
        RegistryWriteBoolean(REG_AFTER_SHUFFLE_SET_TO_FIRST_FLAG, DanceViewSettings.AfterShuffleSetIndexToOneFlag)
        RegistryWriteBoolean(REG_USE_LIST_TO_SELECT_FLAG, DanceViewSettings.UseListToSelectFlag)
        RegistryWriteBoolean(REG_AUTO_POSITION_FORMATION_WINDOW_FLAG, DanceViewSettings.AutoPositionFormationWindowFlag)

    End Sub

    ''' <summary>
    ''' Any value missing from the registry takes the default given here.
    ''' </summary>
    Public Sub DanceViewRegistryRead()


        ' The three confirmations default to on, so a first run asks before removing, using or
        ' holding.
        DanceViewSettings.ConfirmRemoveFlag = RegistryReadBoolean(REG_DV_CONFIRM_REMOVE_FLAG, True)
        DanceViewSettings.ConfirmUseFlag = RegistryReadBoolean(REG_DV_CONFIRM_USE_FLAG, True)
        DanceViewSettings.ConfirmHoldFlag = RegistryReadBoolean(REG_DV_CONFIRM_HOLD_FLAG, True)

        DanceViewSettings.NumLockOffFlag = RegistryReadBoolean(REG_NUM_LOCK_OFF_FLAG, False)
        DanceViewSettings.DragEnabledFlag = RegistryReadBoolean(REG_DV_DRAG_ENABLED_FLAG, False)
        DanceViewSettings.HighlightRowFlag = RegistryReadBoolean(REG_HIGHLIGHT_ROW_FLAG, False)
        DanceViewSettings.ShowFormationWindowFlag = RegistryReadBoolean(REG_SHOW_FORMATION_WINDOW_FLAG, False)
        DanceViewSettings.CueSheetsOnlyForSCFlag = RegistryReadBoolean(REG_CUE_SHEETS_ONLY_FOR_SCS_FLAG, False)
        DanceViewSettings.NoCueSheetsForPatterFlag = RegistryReadBoolean(REG_NO_CUE_SHEETS_FOR_PATTER_FLAG, False)
        DanceViewSettings.CueSheetsNeverToForegroundFlag = RegistryReadBoolean(REG_CUE_SHEETS_NEVER_TO_FOREGROUND_FLAG, False)
        DanceViewSettings.LoadCueSheetsAndLyricsOnDemandFlag = RegistryReadBoolean(REG_LOAD_CUE_SHEETS_AND_LYRICS_ON_DEMAND_FLAG, False)
        DanceViewSettings.AfterShuffleSetIndexToOneFlag = RegistryReadBoolean(REG_AFTER_SHUFFLE_SET_TO_FIRST_FLAG, False)
        ' Selecting from a list is the only option besides the confirmations that defaults to on.
        DanceViewSettings.UseListToSelectFlag = RegistryReadBoolean(REG_USE_LIST_TO_SELECT_FLAG, True)
        DanceViewSettings.AutoPositionFormationWindowFlag = RegistryReadBoolean(REG_AUTO_POSITION_FORMATION_WINDOW_FLAG, False)

        ' Both background colours default to white.
        DanceViewSettings.UsedBackgroundColor = RegistryReadColor(REG_DV_USED_BG_COLOR, Drawing.Color.White)
        DanceViewSettings.HeldBackgroundColor = RegistryReadColor(REG_DV_HELD_BG_COLOR, Drawing.Color.White)

    End Sub


    Public Sub DanceViewUpdateLyricsAndCueSheet()

        Try

            ' The form is touched only while the dance view is loaded. Otherwise this does
            ' nothing.
            If DanceViewLoadedFlag = True Then

                With FormDanceView
                    ' Both loads work on frame 0, the first unused sequence frame.
                    .LoadLyrics(DV_FRAME_INDEX_SEQ_BEG, False)
                    .LoadCueSheet(DV_FRAME_INDEX_SEQ_BEG, False)
                End With

            End If

        Catch e As Exception
            ' Errors are reported here and not passed on, so callers carry on after a failed
            ' refresh.
            ExceptionMessage(e, "")
        End Try

    End Sub

    ''' <summary>
    ''' Like the lyrics and cue sheet refresh, this does nothing unless the dance view is loaded,
    ''' and it reports errors instead of raising them.
    ''' </summary>
    Public Sub DanceViewUpdateAllFrames()

        Try

            If DanceViewLoadedFlag = True Then
                FormDanceView.UpdateAllFrames(0)
            End If

        Catch e As Exception
            ExceptionMessage(e, "")
        End Try

    End Sub

    ''' <summary>
    ''' None is 0, the default for an unset value. The rest take 1 to 4 in the order listed, so
    ''' inserting a member changes the numbers after it.
    ''' </summary>
    Public Enum DvFtActionEnum As Integer
        None = 0
        RemoveFromDance
        JumpToSequence
        MoveToAnotherFrame
        NewSearch
    End Enum

End Module

Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid


Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    Private TimerFrameChangeNewIndex As Integer ' holds NewIndex during Timer delay

    Private Structure FrameInfoRecord
        Dim VisibleFlag As Boolean ' = true if this frame is in the Frame list created for this sequence
        Dim DanceFrameRecIndex As Integer ' index to the DanceFrame record
        Dim SmallRtfStr As String ' the first line of the RTF text to be displayed in the grid window.
        Dim NSeqInFrame As Integer ' the number of sequences in this frame. Used to mark the frame prorerty list item bold if >0.
    End Structure


    ''' <summary>
    ''' The last member, dimension, equals the number of members before it because values start at 0
    ''' (here 3).
    ''' </summary>
    Private Enum IG ' grid
        PROGRESSION
        GRID_CUSTOMIZE
        VIEW
        dimension
    End Enum

    Private Enum ISS ' sub menu
        ROW_COL
        CLEAR
        SORT
        SHUFFLE
        UNDO_REMOVE
        EDIT
        ORIENTATION
        SELECT_LEVEL
        SELECT_LIST
        HELP
        VIEW
        dimension
    End Enum

    Private Enum IT    ' icon bar
        MUSICPLAYER
        DATABASE
        QUICKLIST
        HISTORYLIST
        SQUARE_CUE_DATABASE
        ROUND_CUE_DATABASE
        LYRICS_DATABASE
        SPECIAL_EVENTS
        MUSIC_QUEUE
        NEW_SEQ_GRAPHICS
        TEXT_COLORS
        FONT
        CFS_NORMAL
        CFS_SPLIT
        CFS_FULL
        GRAB
        SHUFFLE_ALL
        PREFERENCES
        FIND
        FIND_NEXT
        FIND_PREVIOUS
        FIND_BY_ID
        FIND_ALL
        HELP
        TIMER
        DEFINITIONS
        DANCE_PROPERTIES
        dimension
    End Enum

    Private Enum DvcpIM ' position
        FORMATION_BITMAP
        FONT
        ICON_SIZE
        DANCERS_AT_CLICKED_LOCATION
        dimension
    End Enum

    Private Structure DvcpStructure
        Dim VeryFtt As Boolean

        Dim DancerSize As Integer

        ' these are only referenced when DanceViewCurrentPosition is called when not MAIN_BMH_REC
        Dim LowerX As Integer
        Dim LowerY As Integer

        Dim DanceViewCurrentPositionFontName As String
        Dim DanceViewCurrentPositionFontSize As Single

        Dim CurStateData As DatabaseCsdsX.StateDataRecord ' only used in DvcpIM.ICON_SIZE appears to be redundant in this file (not referenced)
        Public Sub Init()
            DanceViewCurrentPositionFontName = ""
            CurStateData = New DatabaseCsdsX.StateDataRecord
        End Sub
    End Structure


    Private Enum IM
        EDIT_GRAPHICS
        EDIT_TEXT
        SHOW_PROGRESSION
        PROBLEM
        SWAP_HEADS_SIDES
        SEQ_PROPERTIES
        FREQ_COUNT
        SORT
        SHUFFLE
        BACK_COLOR
        FIRST
        PREVIOUS
        [NEXT]
        LAST
        dimension
    End Enum

    ''' <summary>
    ''' Previous and Next match MoveWithinEnumeration, but First and Last do not (-5/5 here, -2/2
    ''' there).
    ''' </summary>
    Private Enum NavigationEnumeration ' do not mix these enumeration values
        First = -5
        Previous = -1
        [Next] = 1
        Last = 5
    End Enum

    Private Enum MoveWithinEnumeration
        First = -2
        Previous = -1
        [Next] = 1
        Last = 2
    End Enum

    Private Enum IDD
        ADD
        CHANGE
        REMOVE
        EDIT
        OPEN_WITH
        REFRESH
        PRINT
        PROPERTIES
        dimension
    End Enum


    Public Sub MeShowPreferences(ByVal PreferencesMask As Short)

        ' called from Preferences screen via Screen procedure above

        Try

            ' Tip timer
            Dim TipTotalSecondsSaved As Integer
            ' Save tip timer value
            TipTotalSecondsSaved = Csds2X.TipTimer.TipTotalSeconds
            ' Break timer
            Dim BreakTotalSecondsSaved As Integer
            BreakTotalSecondsSaved = Csds2X.TipTimer.BreakTotalSeconds
            PreferencesX.ShowPreferences(PreferencesMask)
            ' The user is asked only when the tip or break timer changed.
            If TipTotalSecondsSaved <> Csds2X.TipTimer.TipTotalSeconds Or BreakTotalSecondsSaved <> Csds2X.TipTimer.BreakTotalSeconds Then
                ' Save new tip and break settings that may have changed
                Dim MsgStr As String
                MsgStr = "  Tip timer = " & CsdsX.FormatSeconds(Csds2X.TipTimer.TipTotalSeconds) & vbNewLine _
                & "Break timer = " & CsdsX.FormatSeconds(Csds2X.TipTimer.BreakTotalSeconds) & vbNewLine & vbNewLine _
                & "Save these timer settings to this dance?"
                Const DefaultMask As Short = Microsoft.VisualBasic.MsgBoxStyle.YesNo Or Microsoft.VisualBasic.MsgBoxStyle.Question
                Dim ButtonPressed As Microsoft.VisualBasic.MsgBoxResult
                ButtonPressed = MyMsgBox2X.MyMsgBox2(MsgStr, DefaultMask, "Call from Screen -  Timer Settings Changed", MyMsgBox2X.MMB2.MICROPHONE _
                , MyMsgBox2X.MMB2_ICON.BELL_GRAY0 + MyMsgBox2X.MMB2_ICON.LEFT4 + MyMsgBox2X.MMB2_ICON.SPEAKER1, MyMsgBox2X.MMB2_ICON.BELL_GRAY0 + MyMsgBox2X.MMB2_ICON.LEFT3, 0, "", "", "")
                If ButtonPressed = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                    ' The record in memory is updated before it is written, so it matches what is
                    ' stored for this dance.
                    With DvDanceInfoRec
                        .TipSeconds = Csds2X.TipTimer.TipTotalSeconds
                        .BreakSeconds = Csds2X.TipTimer.BreakTotalSeconds
                    End With
                    Dim SavedFlag As Boolean
                    DanceInfoRout.DanceInfoRecWrite(CSDS1.DvDanceName, DvDanceInfoRec, SavedFlag)
                End If
            End If

        Catch ex As Exception

            ' Errors are reported to the user and not passed on to the caller.
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub ' MeShowPreferences

    Private Sub mnuMoveSeqToAnotherFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveSeqToAnotherFrame.Click
        MeSeqMoveToAnotherFrame()
    End Sub

    Private Sub mnuFramesEnumerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFramesEnumerate.Click
        MeFramesEnumerate()
    End Sub

    Private Sub MeFramesEnumerate()

        Dim WasMovedFlag As Boolean
        Dim LowestFrameAboveMe As Integer
        Dim i As Integer
        Dim j As Integer

        Dim InP As New clsInProgress

        Dim TypeOfMovePerformed As Boolean = False

        Try

            With InP
                .SetCallingForm(Me)
                .FormCaption = Me.Text
                .IpMessage = "Moving sequence frames..."
                .CancelButtonVisible = False
                .ParentEnabled = False
                .ParentHourglassCursor = True
                .MakeModal = True
                .BeginForm()
            End With

            ' Indexes 0 to 19 are read below, so FrameInfoRec must hold at least 20 frames. Frame
            ' 19 is never a gap to fill, since nothing lies above it.
            For CurFrameIndex As Integer = 0 To 18
                ' A count of zero or less is treated as an empty frame.
                If FrameInfoRec(CurFrameIndex).NSeqInFrame <= 0 Then

                    LowestFrameAboveMe = -1
                    For j = CurFrameIndex + 1 To 19
                        If FrameInfoRec(j).NSeqInFrame > 0 Then
                            LowestFrameAboveMe = j
                            Exit For
                        End If
                    Next

                    ' No filled frame above this one means every remaining frame is empty, so
                    ' there is nothing more to move.
                    If LowestFrameAboveMe = -1 Then
                        GoTo skip1
                    End If

                    InP.TryDoEvents() ' don't let Windows 7 complain 

                    TypeOfMovePerformed = True

                    DanceSaveData()

                    ' do this:
                    ' loop the rest of the frames
                    ' find the next higher frame that has sequences in it
                    ' move that one up the number of empty frames
                    ' proceed from there

                    Dim NumberOfFrameMovesUp As Integer = LowestFrameAboveMe - CurFrameIndex

                    For i = 1 To NumberOfFrameMovesUp
                        ' Each call moves the frame one index lower, so the index is decremented
                        ' after it. Example: frame 2 empty and frame 5 the first filled one gives
                        ' 3 moves, from 5, 4 and 3, leaving it in frame 2.
                        DanceFrameMoveX.DanceFrameMove(DvDanceName, LowestFrameAboveMe, EnumMoveTo.UP_ONE, WasMovedFlag)
                        ' When WasMovedFlag comes back False, the whole enumeration ends here, not
                        ' just this gap.
                        If Not WasMovedFlag Then ' if not done or error
                            GoTo skip1
                        End If
                        LowestFrameAboveMe -= 1
                    Next

                    ' Later passes of this loop read NSeqInFrame again, so the counts must reflect
                    ' the frames just moved.
                    MeInitialize()

                    InP.SetFocus()

                End If
            Next
        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try

' Reached on normal end, on either GoTo and after a caught exception, so the progress form is
' always closed.
skip1:
        InP.EndForm()
        InP = Nothing
    End Sub

    Private Sub TimerFrameChange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFrameChange.Tick
        ' the use of the Timer delay allows the user to note the frame number and sequence count of the destination frame

        Try

            ' turn off this timer
            TimerFrameChange.Stop()

            ' The index was stored before the timer was started, since Tick carries no arguments
            ' of its own.
            FrameChange(TimerFrameChangeNewIndex)

        Catch ex As Exception

        End Try

    End Sub ' TimerFrameChange_Tick

End Class

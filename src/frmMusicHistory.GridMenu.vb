Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid


Partial Friend Class frmMusicHistory
    Inherits System.Windows.Forms.Form
    '================================================================================
    '*** General
    '================================================================================
	'================================================================================
    ' Variable Declarations
    '================================================================================
    '================================================================================
	'*** Menu Bar
	'================================================================================
    Private Enum IM
        MUSICPLAYER
        MUSIC_LOAD
        MUSIC_QUEUE_ADD
        QUICK_ADD
        QUICK_ADD_ALL
        CALLFROMSCREEN
        SETTINGS
        DATABASE
        QUICKLIST
        HISTORYLIST
        SQUARE_CUE_DATABASE
        ROUND_CUE_DATABASE
        LYRICS_DATABASE
        SPECIAL_EVENTS
        MUSIC_QUEUE
        [NEW]
        EDIT
        PROPERTIES
        CUE_SHEET
        LYRICS
        CLEAR
        REMOVE
        LIST_VIEW_LIST
        EXPORT
        GRID_CUSTOMIZE
        HELP
        ''' <summary>
        ''' Must stay the last member: its value equals the number of menu items before it, so
        ''' anything sized or looped by it stays correct only while new items go above it.
        ''' </summary>
        dimension ' ALWAYS the LAST item
    End Enum
    '================================================================================
    Private Sub MeRating()
        '-------------------------
        Dim bChanged As Boolean = False
        Dim MusicString As String
        Dim Rating As Integer
        Dim ArraySelectedUniqueId() As Integer
        Dim [Single] As Boolean
        Dim MusicUniqueId As Integer
        Dim RecordFound As Boolean = False
        Dim MusicRecord As MusicRecord
        '-------------------------

        Try

            ' True only when exactly one row is selected; zero or several rows take the
            ' multiple-item path, so with nothing selected the title reads "0 music items
            ' selected".
            [Single] = (XtraGridSelectedCount(GridControl1) = 1)

            ' The focused row's id is read every time but used only when a single row is selected.
            MusicUniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)

            If ([Single]) Then
                '***** 
                MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(MusicUniqueId, RecordFound, 0)
                ' A missing record ends the routine before the dialog opens, so no rating changes
                ' and focus is not moved back to the grid.
                If (Not RecordFound) Then
                    '***** record not found
                    Exit Sub
                End If
                Rating = MusicRecord.Rating
                MusicString = MusicGetIdStr(MusicRecord)
            Else
                '***** multiple records
                Rating = -1 ' default value
                ' For example, 3 selected rows give the title "3 music items selected".
                MusicString = XtraGridSelectedCount(GridControl1) & " music items selected"
            End If

            ' save currently selected records
            ArraySelectedUniqueId = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")

            '---------------------------------------------------------------------------
            '*** set Rating
            '---------------------------------------------------------------------------
            With New frmRatingItem
                .ItemTitle = MusicString
                .RatingVal = Rating
                .ShowDialog()
                ' Only a ReturnValue of 1 counts as a change; any other result leaves the stored
                ' ratings untouched, even if RatingVal was altered in the dialog.
                bChanged = (.ReturnValue = 1)
                Rating = .RatingVal
                .Dispose()
            End With
            '---------------------------------------------------------------------------
            '*** update Rating
            '---------------------------------------------------------------------------
            If (bChanged) Then
                ChangeRating(Rating)
                ' Reselects the rows captured before the dialog by their "ID" values, so the same
                ' tracks stay selected after the rating is applied.
                XtraGridSelectByArrayUniqueId(GridControl1, ArraySelectedUniqueId, 1, 1, -1)
            End If
            ' Runs whether or not the rating changed, so the grid gets focus back after the dialog
            ' closes.
            SetFocusTo(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '###########################################################################################################
    '*** Grid Contextual Menu
    '###########################################################################################################
    Private Sub cmdListen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button and the popup menu both go through MeListen so both play the selected tracks
        ' the same way.
        MeListen()
    End Sub
    '================================================================================
    Private Sub MeListen()

        MusicGridListen(Me, GridControl1)

    End Sub
    '================================================================================
    Private Sub mnuPreferences_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PreferencesX.ShowPreferences(PreferencesX.Page.ApplicationMusicHistory)
    End Sub
    '================================================================================
    Private Sub mnuPreviewComments_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '###########################################################################
        '*** invert current status flag
        '###########################################################################
        PreviewCommentsFlag = PreviewCommentsFlag = False
        '###########################################################################
        '*** turn on/off comment preview
        '###########################################################################
        XtraGridPreviewVisiblePut(GridControl1, PreviewCommentsFlag)
        '###########################################################################
        '*** show check mark on menu option
        '###########################################################################
        mnuPreviewComments.Checked = PreviewCommentsFlag
        '================================================================================
    End Sub
    '================================================================================
    Private Sub GridView1_GroupLevelStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs)
        '***************************************************************************
        XtraGridGroupButtons.XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
        '***************************************************************************
    End Sub
    '================================================================================
    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XtraGridGroupsExpandAll(GridControl1)
    End Sub
    '================================================================================
    '================================================================================
    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub
    '================================================================================
    '================================================================================
    Private Sub MeHelp()
        HelpDatabaseX.HelpDatabase.ShowUniqueId(IndexHelp.MUSIC_PLAYER_HISTORY, 0)
    End Sub
    '================================================================================
    Private Sub mnuPopupListen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MeListen()
    End Sub
    '================================================================================
    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Uses the same test that gates a double-click; when it fails, the context menu does not
        ' open at all.
        If (Not XtraGridDoubleClickOkay(GridControl1)) Then
            e.Cancel = True
        End If
    End Sub
    '================================================================================
    Private Sub mnuMusicCompositeHistoryList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MusicCompositeHistoryShow()
    End Sub
    '================================================================================
    '================================================================================
    '================================================================================
    Private Sub mnuGemaReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MeGemaReport()
    End Sub
    '################################################################################
    '*** print current music list
    '################################################################################
    Private Sub mnuGridReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '--------------------------
        Const ColumnNames As String = "Title,Label,LabelNum"
        '--------------------------
        Try

            ' Errors while building the report are shown as a message instead of escaping the
            ' click handler.
            XtraGridQuicKReport(Me, GridControl1, MusicGridInfo, Text, ColumnNames, CSDS1.OutputFolder)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    '================================================================================
    Private Sub mnuPopupCopyMusicFilesToFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' "ID" is the same column name MeRating uses to save and restore the selection.
        MusicGridFilesCopyToFolder(Me, GridControl1, FolderNameID.MUSIC_HISTORY_COPY, "ID")
    End Sub

End Class

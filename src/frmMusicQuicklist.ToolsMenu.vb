Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMusicQuicklist
	Inherits System.Windows.Forms.Form

    Private Enum IM
        MUSICPLAYER
        FILE_NEW
        FILE_OPEN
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
        MUSIC_LOAD
        MUSIC_QUEUE_ADD
        CLEAR
        REMOVE
        MOVE_TOP
        MOVE_UP
        MOVE_SELECT
        MOVE_DOWN
        MOVE_BOTTOM
        SHUFFLE
        LIST_VIEW_LIST
        EXPORT
        IMPORT
        GRID_CUSTOMIZE
        HELP
        ''' <summary>
        ''' Members count from 0, so this last one equals the number of entries above it (HELP is
        ''' 32, this is 33). New members belong above it to keep that true.
        ''' </summary>
        [dimension]
    End Enum

	'*************************** Tools Menu
	Private Sub mnuToolsTagReaderTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
            Dim mGridRow As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            ' A value of zero or less means no usable row, so the tag test is skipped.
            If mGridRow <= 0 Then Exit Sub
            Dim mFound As Boolean
            Dim mMusicRecord As DatabaseCsdsX.MusicRecord = csds2.Csds2X.MusicDatabase.RecordReadByUniqueId(mGridRow, mFound, 0)
            ' If no record matches the row's id, there is no path to test.
            If mFound = False Then Exit Sub
            MusicX.Id3TagReaderTest(mMusicRecord.MusicPathname)
		Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub mnuGridReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
            ' The field names go to the report as one comma-separated string.
            Dim mFieldsToPrint As String = "Title,Label,LabelNum"
            XtraGridQuicKReportX.XtraGridQuicKReport(Me, GridControl1, MusicGridX.MusicGridInfo, Text, mFieldsToPrint, CSDS1.OutputFolder)
		Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	'*************************** Popup Menu
	Private Sub mnuPopupCopyMusicFilesToFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        MusicGridX.MusicGridFilesCopyToFolder(Me, GridControl1, 41, "ID")
	End Sub
	
End Class

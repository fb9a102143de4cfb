Imports csds2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 is Public and not WithEvents, so no Handles clause can name it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Constants with no access modifier are Private to this class. SORT_BY_UNKNOWN is -1, below
    ''' every other sort code, so it never equals a real sort choice.
    ''' </summary>
    Const SORT_BY_UNKNOWN As Integer = -1
    Const SORT_BY_SHUFFLE As Integer = 1
    Const SORT_BY_SEQ_ID_ASC As Integer = 2
    Const SORT_BY_CREATION_DATE_ASC As Integer = 3
    Const SORT_BY_DIFFICULTY_ASC As Integer = 4
    Const SORT_BY_TLM_ASC As Integer = 5
    Const SORT_BY_RATING_ASC As Integer = 6

    Const SORT_BY_RATING_DESC As Integer = 16

    ''' <summary>
    ''' Changing one of these strings means a value stored under the old string is no longer read
    ''' through it. The string matters here, not the constant's name.
    ''' </summary>
    Const REG_LARGE_FONT_NAME As String = "DanceViewFontName"
    Const REG_LARGE_FONT_SIZE As String = "DanceViewFontSize"
    Const REG_SMALL_FONT_NAME As String = "DanceViewSmallFontName"
    Const REG_SMALL_FONT_SIZE As String = "DanceViewSmallFontSize"
    Const REG_INSERT_FORMATION_SIZE As String = "DvInsertFormationSize"

    Const REG_FIND As String = "DanceViewFind"

    ''' <summary>
    ''' This name has no REG_ prefix, yet the rule for the REG_ strings applies to it as well: a
    ''' changed string no longer reaches what was stored under the old one.
    ''' </summary>
    Const GRID_SAVE As String = "DanceViewGetout"
    Const REG_SHOW_MUSIC_CONTROL As String = "DanceViewShowMusicControl"

    Const REG_SIGHT_ORIENTATION As String = "DanceViewSightOrientation"

    Const REG_GETOUT_ROT_VALUES As String = "DanceViewGeoutRot"
    Const REG_GETOUT_COUPLE_OFFSET As String = "DanceViewGeoutCoupleOffset"

    Const SIGHT_START_LEFT As Integer = 16
    Const SIGHT_START_TOP As Integer = 16

    ''' <summary>
    ''' Columns run from 2 to 5 inclusive, so a one-column layout falls below the minimum.
    ''' </summary>
    Const SIGHT_MIN_NCOL As Integer = 2
    Const SIGHT_MAX_NCOL As Integer = 5

    ''' <summary>
    ''' Rows run from 1 to 10 inclusive, so with the column limits the smallest grid is 2 by 1, two
    ''' cells.
    ''' </summary>
    Const SIGHT_MIN_NROW As Integer = 1


    ''' <summary>
    ''' Four characters: a space, two dots and a space. The spaces are part of the value, so
    ''' matching or removing the delimiter needs all four.
    ''' </summary>
    Const SINGLE_LINE_DELIMITER As String = " .. "

    Private LoadSightIpFlag As Boolean
    Private MessagePanelVisibleFlag As Boolean
    Private SightHasFocusFlag As Boolean
    Private ThisFormFtt As Boolean

    Private ToolbarSequenceSaveWidth As Integer
    Private ToolbarDocumentSaveWidth As Integer

    Private DvInsertFormationSize As Integer

    Private lblSightCalLHelp As Label

    Private GetoutAllFlag As Boolean
    Private ShowAfterFlag As Boolean

    Private AfterStateData As StateDataRecord
    Private GetoutGridLeft As Integer
    Private GetoutGridTop As Integer
    Private GetoutGridWidth As Integer
    Private GetoutGridHeight As Integer

    Private SelectFramePopulateipFlag As Boolean

    Private ZoomPercent() As Integer

    Private AddDocumentIndex As Integer

    Private DragSourceIndex As Integer
    Private DragDestIndex As Integer

    Private TvSelectedIndex As Integer
    Private TvSelectText() As String

    Private GrabTooltip As String

    Private HighlightedLine As Integer

    Private PopupRtfIndex As Integer

    Private DesiredSortAllFlag As Boolean

    ''' <summary>
    ''' ReDim A(MAX_N_CURDATA) would give 401 elements, indices 0 to 400, because a Visual Basic
    ''' array bound is the last index, not the count.
    ''' </summary>
    Private Const MAX_N_CURDATA As Integer = 400
    Private NCurrentSeqText As Integer
    Private CurrentSeqText() As String
    Private CurrentSeqStateData() As StateDataRecord
    Private CurrentSeqLineValid() As Boolean
    Private CurrentSeqDataValidFlag As Boolean

    Private DateGridInfo As clsGridDataInformation
    Private DateGridDataTable As System.Data.DataTable

    Private PopupLocation As System.Drawing.Point

    ''' <summary>
    ''' Unlike the other arrays this one is Public, so code outside this form can read or replace
    ''' it. It is Nothing until sized.
    ''' </summary>
    Public mnuDanceHistory() As System.Windows.Forms.ToolStripMenuItem

    Private PrimarySpacingArray() As Integer

    'Temp for bug testing.
    Private UpdatePictSeqDb As String
    Private UpdatePictSeqIndex As Integer
    Private UpdatePictSeqRec As SeqRecord

    Private ClassCss As clsCss

    ''' <summary>
    ''' Like the sight call arrays, these Dim fields are Private and stay Nothing until sized.
    ''' </summary>
    Dim TT() As Integer
    Dim TB() As Integer
    Dim TDD() As Integer
    Dim TG() As Integer


    'Getouts re-implemented.
    Const GO_FIELDNAME_FROM As String = "From"
    Const GO_FIELDNAME_LEVEL As String = "Level"
    Const GO_FIELDNAME_TEXT As String = "Text"
    Const GO_FIELDNAME_RESOLVE As String = "Resolve"
    Const GO_FIELDNAME_RECORDID As String = "ID"
    Const GO_FIELDNAME_PERM As String = "Perm"

    Private GetoutGridDataTable As System.Data.DataTable

    Const PREFIX_TABPAGE As String = "TabPage"

    Const PREFIX_SSTAB As String = "SSTab"

    Const PREFIX_LBL_SEQ_INFO As String = "lblSeqInfo"

    Const PREFIX_RICHTEXTBOX1 As String = "RichTextBox1"

    Const PREFIX_CMD_SPLIT_SCREEN As String = "cmdSplitScreen"
    Private cmdSplitScreen() As Button

    Const PREFIX_LBL_SIGHTCALL_NAME As String = "lblSightCallName"

    Const PREFIX_IMG_SIGHTCALL_DEF As String = "ImageSightCallDef"

    Const PREFIX_CMD_SIGHTCALL_REMOVE As String = "cmdSightItemRemove"

    Const PREFIX_MNU_NAVIGATE_TO_SEQ_FRAME As String = "mnuNavigateToSeqFrame"

    Const PREFIX_MNU_NAVIGATE_TO_DOCUMENT As String = "mnuNavigateToDocument"

    Const PREFIX_MNU_PRIMARY_SPACING As String = "mnuPrimarySpacing"
    Private mnuPrimarySpacing() As ToolStripMenuItem


    Const PREFIX_TRANSPARENT_PANEL As String = "TransparentPanel"

    Const PREFIX_CMD_GETOUT_TYPE As String = "cmdGetoutType"
    Private cmdGetoutType() As Button
    Private GetoutRotValue() As Integer
    Private GetoutCoupleOffset() As Integer

    ''' <summary>
    ''' Dancer size runs from 16 to 120 inclusive.
    ''' </summary>
    Const DVCP_DANCER_SIZE_MIN As Integer = 16

End Class

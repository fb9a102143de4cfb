Imports csds2
Namespace Global.lanlelix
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
    ''' WithEvents lets methods attach through Handles clauses. Assigning another object to one of
    ''' these fields moves those handlers to the new object, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents mnuDanceNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDanceOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEmptyDance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashPref As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashEEQQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDanceProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashQFQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrintMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashDanceHistory As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDanceHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashIIEE As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashFunctions As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToSeqFramePlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashUsed As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavigateToUsed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToCueSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToLyrics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToDocumentPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToSightCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayColorsAndFonts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeSmallFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeFormationSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashIIRR As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrimarySpacingPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrimarySpacingRoot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashFormationSize As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDisplayBlankline3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashDates As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDisplayAtLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayDates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayDifficulty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayOutOfRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayNotProofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayProblems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplaySeqIdStr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplaySequences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtmlStyleSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCueSheetDecrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCueSheetIncrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtmlCueSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRtfStyleSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRtfLyrics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtmlZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtmlZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtmlDocuments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashOOO As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuScreenNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScreenSplit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScreenFull As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToggleFullHeightMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashOQOQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowEmptySeqFrames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDanceInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashEditDanceX As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditFrameTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditFrameBackground As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashEditS As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashF As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashIEEY As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProblemIt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSwapHeadsSides As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashWQQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParseSequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashJJ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveWithinToFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinFrameXXX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShuffleSeqAllFrames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShuffleSeqMainFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShuffleSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortSeqAllFrames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortSeqMainFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashMove As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUseIt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveIt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicPlayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashIQOQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSquareCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRoundCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLyricsDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicDash1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicSpecialEvents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashArf As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimerTipStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimerBreakStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimerStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashIIGE As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTimerSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEllavanChestDefinitions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents lblTimer1 As System.Windows.Forms.Label
    Friend WithEvents panelTimer1 As System.Windows.Forms.Panel
    Friend WithEvents lblSplitHelp As System.Windows.Forms.Label
    Friend WithEvents panelSplitHelp As System.Windows.Forms.Panel
    Friend WithEvents panelBorderBottom As System.Windows.Forms.PictureBox
    Friend WithEvents panelBorderRight As System.Windows.Forms.PictureBox
    Friend WithEvents panelBorderTop As System.Windows.Forms.PictureBox
    Friend WithEvents panelBorderLeft As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents panelMessage As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentBpmValue As System.Windows.Forms.Label
    Friend WithEvents lblCurrentBpmUnits As System.Windows.Forms.Label
    Friend WithEvents panelEffectiveBpm As System.Windows.Forms.Panel
    Friend WithEvents lblHiddenSplitScreen As System.Windows.Forms.Label
    Friend WithEvents panelSplitMenu As System.Windows.Forms.Panel
    Friend WithEvents RichTextBoxTemp As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolbarSequence As System.Windows.Forms.ToolStrip
    Friend WithEvents timerTimeOfDay As System.Windows.Forms.Timer
    Friend WithEvents lblTimer0 As System.Windows.Forms.Label
    Friend WithEvents lblTimerPlus As System.Windows.Forms.Label
    Friend WithEvents lblTimerMinus As System.Windows.Forms.Label
    Friend WithEvents panelTimer0 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblTimeUntilTrailer As System.Windows.Forms.Label
    Friend WithEvents lblTimeUntilHeader As System.Windows.Forms.Label
    Friend WithEvents panelResizeRL As System.Windows.Forms.PictureBox
    Friend WithEvents lblHiddenSplitMenu As System.Windows.Forms.Label
    Friend WithEvents lblHiddenTitle As System.Windows.Forms.Label
    Friend WithEvents cmdDateOpen As System.Windows.Forms.Button
    Friend WithEvents cmdDateClose As System.Windows.Forms.Button
    Friend WithEvents cmdToggleFullHeightMode As System.Windows.Forms.Button
    Friend WithEvents cmdTimerSettings As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStop As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStartTip As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStartBreak As System.Windows.Forms.Button
    Friend WithEvents cmdLoopReset As System.Windows.Forms.Button
    Friend WithEvents GridControlDate As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NowPlayingControl1 As NowPlayingControl
    Friend WithEvents ContextMenuDate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenDateSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenDateEditSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenDateEditAllDatesForSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuSort As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SortBySequenceIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortBySequenceIDToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByCreationDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByCreationDateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByDifficultyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByDifficultyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByLastModifiedDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByLastModifiedDateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByRatingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByRatingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuPopupSeq As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenShowPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenViewDef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenEditGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenProblemIt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenMisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveWithinToFirst2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToPrevious2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToNext2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToLast2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveSeq2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditFrameTitle2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditFrameBackground2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeqPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuPopupRtf As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRtfEditSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRtfChangeDocument As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRtfRemoveDocument As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRtfDashDocument As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRtfPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRtfProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuHtml As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuWebDocumentChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebDocumentRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebDashDocument As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWebEditFrameTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebDashFrameTitle As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWebDocumentEditSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebOpenWith As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWebPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWebProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelSightCallInner As System.Windows.Forms.Panel
    Friend WithEvents rtfSightFocus As System.Windows.Forms.RichTextBox
    Friend WithEvents lblHiddenSightCall As System.Windows.Forms.Label
    Friend WithEvents ToolbarSightCall As System.Windows.Forms.ToolStrip
    Friend WithEvents panelSightCallOuter As System.Windows.Forms.Panel
    Friend WithEvents cmdTimerBreakPlus As System.Windows.Forms.Button
    Friend WithEvents cmdTimerBreakMinus As System.Windows.Forms.Button
    Friend WithEvents PanelUpDownBreak As System.Windows.Forms.Panel
    Friend WithEvents PanelUpDownTip As System.Windows.Forms.Panel
    Friend WithEvents cmdTimerTipPlus As System.Windows.Forms.Button
    Friend WithEvents cmdTimerTipMinus As System.Windows.Forms.Button
    Friend WithEvents PanelUpDownCurrent As System.Windows.Forms.Panel
    Friend WithEvents cmdTimerCurrentPlus As System.Windows.Forms.Button
    Friend WithEvents cmdTimerCurrentMinus As System.Windows.Forms.Button
    Friend WithEvents mnuDefinitionDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProgression2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenProofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuDragDrop As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDragDropFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDragDropBeforeCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDragDropAfterCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDragDropLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewSeqGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MusicControl1 As MusicControl
    Friend WithEvents mnuDisplayMusicControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenParse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCloseWindow As System.Windows.Forms.Button
    Friend WithEvents mnuDisplayAsymmetric As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerSpaceBar As System.Windows.Forms.Timer
    Friend WithEvents TimerUpdatePict As System.Windows.Forms.Timer
    Friend WithEvents TimerAfterActivate As System.Windows.Forms.Timer
    Friend WithEvents mnuMusicRecorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelCurrentPosition As System.Windows.Forms.Panel
    Friend WithEvents rtfDvcpAfter As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolbarDvcp As System.Windows.Forms.ToolStrip
    Friend WithEvents lblDvcpHidden As System.Windows.Forms.Label
    Friend WithEvents PictureDvcpAfter As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipDvcp As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDvcpClose As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDisplayOptionHighlightRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayOptionShowFormation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCueSheetStyleHtml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCueSheetStyleRtf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCueSheetTwoColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerSightCall As System.Windows.Forms.Timer
    Friend WithEvents mnuDisplayOptionsAutoPositionFormationWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFInd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindBySeqId As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToGetouts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblGetoutLevel As System.Windows.Forms.Label
    Friend WithEvents lblGetoutTo As System.Windows.Forms.Label
    Friend WithEvents comboGetoutLevelMin As System.Windows.Forms.ComboBox
    Friend WithEvents comboGetoutLevelMax As System.Windows.Forms.ComboBox
    Friend WithEvents ToolbarGetout As System.Windows.Forms.ToolStrip
    Friend WithEvents PanelGetoutInner As System.Windows.Forms.Panel
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridGetout As DevExpress.XtraGrid.GridControl
    Friend WithEvents panelGetoutOuter As System.Windows.Forms.Panel
    Friend WithEvents PictureGetoutBefore As System.Windows.Forms.PictureBox
    Friend WithEvents PanelGetoutButtons As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuGetout As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupGetoutShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupGetoutCustomizeGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupGetoutViewGetout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGetoutFind As System.Windows.Forms.Button
    Friend WithEvents lblGetoutFIndText As System.Windows.Forms.Label
    Friend WithEvents cmdGetoutFindClear As System.Windows.Forms.Button
    Friend WithEvents lblHiddenGetoutFont As System.Windows.Forms.Label
    Friend WithEvents cmdShowProgression As System.Windows.Forms.Button
    Friend WithEvents cmdAfterOpen As System.Windows.Forms.Button
    Friend WithEvents cmdAfterClose As System.Windows.Forms.Button
    Friend WithEvents lblAfter As System.Windows.Forms.Label
    Friend WithEvents PictureGetoutAfter As System.Windows.Forms.PictureBox
    Friend WithEvents lblHiddenError As System.Windows.Forms.Label
    Friend WithEvents lblBefore As System.Windows.Forms.Label
    Friend WithEvents cmdGetoutRotate As System.Windows.Forms.Button
    Friend WithEvents cmdGetoutCoupleIncrement As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeqProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToHeld As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHold As System.Windows.Forms.Button
    Friend WithEvents cmdUse As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavigateSelectFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenSelectFrmae As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tvSelectFrame As System.Windows.Forms.TreeView
    Friend WithEvents mnuWebDocumentAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarDocument As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuMusicDanceHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuSelectFrame As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopup3FrameTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup3FrameBackgroundColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashBeforeMoveFrame As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFrameMoveTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrameMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrameMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrameMoveBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHeldMoveToAnotherFrame As System.Windows.Forms.Button
    Friend WithEvents mnuNavPrevSeqFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextSeqFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviouslyViewedSeqFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSightCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSightSelectLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSightSelectList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveSeqToAnotherFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFramesEnumerate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerFrameChange As System.Windows.Forms.Timer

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
    Const REG_BLANK_LINE_PERCENT As String = "DanceViewBlankLinePercent"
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

    Const REG_SIGHT_NCOL As String = "DanceViewSightNCol"
    Const REG_SIGHT_NROW As String = "DanceViewSightNRow"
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
    ''' 50 equals the largest grid the limits above allow: SIGHT_MAX_NCOL (5) times SIGHT_MAX_NROW
    ''' (10). Raising either maximum makes a full grid larger than this cap.
    ''' </summary>
    Const SIGHT_MAX_N_DISP As Integer = 50

    ''' <summary>
    ''' Dim at class level declares a Private field. An array declared with empty parentheses is
    ''' Nothing until ReDim sizes it. Before that it has no elements at all, so UBound or any index
    ''' on it throws. The same holds for every array field in this class.
    ''' </summary>
    Dim SightCallName() As String
    Dim SightCallHandle() As Short

    ''' <summary>
    ''' Four characters: a space, two dots and a space. The spaces are part of the value, so
    ''' matching or removing the delimiter needs all four.
    ''' </summary>
    Const SINGLE_LINE_DELIMITER As String = " .. "

    ''' <summary>
    ''' Boolean fields start False when the form is constructed, so each flag reads as not set until
    ''' code sets it.
    ''' </summary>
    Private DoEditTextFlag As Boolean
    Private FindTextIpFlag As Boolean
    Private FormLoadIpFlag As Boolean
    Private FullHeightFlag As Boolean
    Private LoadSightIpFlag As Boolean
    Private MessagePanelVisibleFlag As Boolean
    Private ResizeOkayFlag As Boolean
    Private SightHasFocusFlag As Boolean
    Private SkipUpdateAllFramesFlag As Boolean
    Private ThisFormFtt As Boolean
    Private TimerSightCallActiveFlag As Boolean
    Private TimerSightCallLastInd As Integer
    Private TimerSightCallLastKey As System.Windows.Forms.Keys
    ''' <summary>
    ''' Integer fields start at 0, which is also the first array index. An index field such as
    ''' DvActiveFrameIndex therefore holds a value that looks usable before anything assigns it.
    ''' </summary>
    Private BigTop As Integer
    Private DvActiveFrameIndex As Integer
    Private LeftFrameIndex As Integer
    Private RightFrameIndex As Integer
    Private TimerFrameChangeNewIndex As Integer

    Private DvDanceInfoRec As DanceInfoRecord
    Private NDanceFrameRec As Integer
    Private DanceFrameRecArray() As DanceFrameRecord
    Private NavSeqPreviouslyViewed As Integer

    Private MeScaleHeight As Integer
    Private MeScaleWidth As Integer

    Private ToolbarSequenceSaveWidth As Integer
    Private ToolbarDocumentSaveWidth As Integer

    Private LargeFontName As String
    Private LargeFontSize As Single
    Private SmallFontSize As Single
    Private SmallFontName As String
    Private DvBlankLinePercent As Short
    Private DvInsertFormationSize As Integer

    Private DanceViewDisplay As SeqViewDisplayType

    Private NVisibleFrame As Integer
    Private SightNCol As Integer
    Private SightNRow As Integer
    Private GetoutMaxNDisplay As Integer
    Private SightOrientation As Integer
    Private SightListName As String
    Private GetoutMaxLevel As String
    Private GetoutMinLevel As String

    Private SightNDisplayed As Integer
    Private SightLastHandleRemoved As Short
    Private SightSelectedIndex As Integer
    Private SightDeltaCol As Integer
    Private SightDeltaRow As Integer

    Private lblSightCalLHelp As Label

    Private GetoutAllFlag As Boolean
    Private ShowAfterFlag As Boolean

    Private AfterStateData As StateDataRecord
    Private GetoutGridLeft As Integer
    Private GetoutGridTop As Integer
    Private GetoutGridWidth As Integer
    Private GetoutGridHeight As Integer
    Private GetoutScIndex As Integer

    ''' <summary>
    ''' String fields start as Nothing, not as text, so calling a String method on one before it is
    ''' assigned throws.
    ''' </summary>
    Private RemovedSeqSeqDbName As String
    Private RemovedSeqSeqIndex As Integer
    Private RemovedSeqFrameIndex As Integer

    Private SelectFramePopulateipFlag As Boolean

    Private FrameInfoRec() As FrameInfoRecord

    Private ZoomPercent() As Integer

    Private AddDocumentIndex As Integer
    Private CurrentDocumentIndex As Integer
    Private DocTitle() As String
    Private DocPathname() As String

    Private DragSourceIndex As Integer
    Private DragDestIndex As Integer

    Private TvSelectedIndex As Integer
    Private TvSelectText() As String

    Private panelResizeRLStartX As Integer

    Private GrabTooltip As String

    Private LoadedCueSheetPathname As String
    Private LoadedLyricsPathname As String

    Private ViaSeqIdFrameIndex As Integer
    Private ViaSeqIdSeqDbName As String
    Private ViaSeqIdSexIndex As Integer

    Private HighlightedLine As Integer
    Private CueSheetIsFromCsDbFlag As Boolean

    Private PopupRtfIndex As Integer
    Private PopupWebBrowserFrameIndex As Integer

    Private NormalSplitFactor As Single
    Private DesiredSortAllFlag As Boolean

    Private FormFileSearch As frmFileSearch
    Private FormDanceViewFind As frmDanceViewFind


    Private CurrentPositionLoadedFlag As Boolean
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
    Private LocalSeqDatabase As clsSeqDatabase


    ''' <summary>
    ''' Like the sight call arrays, these Dim fields are Private and stay Nothing until sized.
    ''' </summary>
    Dim TT() As Integer
    Dim TB() As Integer
    Dim TDD() As Integer
    Dim TS() As Integer
    Dim TG() As Integer


    'Getouts re-implemented.
    Const GO_FIELDNAME_FROM As String = "From"
    Const GO_FIELDNAME_LEVEL As String = "Level"
    Const GO_FIELDNAME_TEXT As String = "Text"
    Const GO_FIELDNAME_RESOLVE As String = "Resolve"
    Const GO_FIELDNAME_RECORDID As String = "ID"
    Const GO_FIELDNAME_PERM As String = "Perm"

    Private GetoutGridInfo As clsGridDataInformation
    Private GetoutGridDataTable As System.Data.DataTable

    Const PREFIX_TABPAGE As String = "TabPage"
    Private TabPage() As System.Windows.Forms.TabPage

    Const PREFIX_SSTAB As String = "SSTab"
    Private SSTab() As TabControl

    Const PREFIX_LBL_SEQ_INFO As String = "lblSeqInfo"
    Private lblSeqInfo() As Label

    Const PREFIX_RICHTEXTBOX1 As String = "RichTextBox1"
    Private RichTextBox1() As RichTextBox

    Const PREFIX_WEBBROWSER1 As String = "WebBrowser1"
    Private WebBrowser1() As WebBrowser

    Const PREFIX_CMD_SPLIT_SCREEN As String = "cmdSplitScreen"
    Private cmdSplitScreen() As Button

    Const PREFIX_LBL_SIGHTCALL_NAME As String = "lblSightCallName"
    Private lblSightCallName() As Label

    Const PREFIX_IMG_SIGHTCALL_DEF As String = "ImageSightCallDef"
    Private ImageSightCallDef() As PictureBox

    Const PREFIX_CMD_SIGHTCALL_REMOVE As String = "cmdSightItemRemove"
    Private cmdSightItemRemove() As Button
    Const CMD_SIGHT_CALL_REMMOVE_HEIGHT As Integer = 41


    Const PREFIX_MNU_NAVIGATE_TO_SEQ_FRAME As String = "mnuNavigateToSeqFrame"
    Private mnuNavigateToSeqFrame() As ToolStripMenuItem

    Const PREFIX_MNU_NAVIGATE_TO_DOCUMENT As String = "mnuNavigateToDocument"
    Private mnuNavigateToDocument() As ToolStripMenuItem

    Const PREFIX_MNU_PRIMARY_SPACING As String = "mnuPrimarySpacing"
    Private mnuPrimarySpacing() As ToolStripMenuItem


    Const PREFIX_TRANSPARENT_PANEL As String = "TransparentPanel"
    Private TransparentPanelCurrentPosition() As TransparentPanel


    Const PREFIX_CMD_GETOUT_TYPE As String = "cmdGetoutType"
    Private cmdGetoutType() As Button
    Private GetoutRotValue() As Integer
    Private GetoutCoupleOffset() As Integer

    'Current position window.
    Const REG_DVCP_FONT_NAME As String = "DanceViewCurrentPositionFontName"
    Const REG_DVCP_FONT_SIZE As String = "DanceViewCurrentPositionFontSize"
    Const REG_DVCP_DANCER_SIZE As String = "DanceViewCurrentPositionDancerSize"
    Const REG_DVCP_VERY_FTT As String = "DanceViewCurrentPositionFtt"
    Const REG_DVCP_LEFT As String = "DanceViewCurrentPositionLeft"
    Const REG_DVCP_TOP As String = "DanceViewCurrentPositionTop"
    Const REG_DVCP_WIDTH As String = "DanceViewCurrentPositionWidth"
    Const REG_DVCP_HEIGHT As String = "DanceViewCurrentPositionHeight"

    Private DvcpRec As DvcpStructure
    Private DvcpTB() As Integer

    ''' <summary>
    ''' Dancer size runs from 16 to 120 inclusive.
    ''' </summary>
    Const DVCP_DANCER_SIZE_MIN As Integer = 16
    Const DVCP_DANCER_SIZE_MAX As Integer = 120


    Private DvcpMoveIpFlag As Boolean
    Private DvcpStartPoint As System.Drawing.Point


End Class
End Namespace

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Results window. The caller fills AddData and the public search fields, shows the form, and
''' after close reads DvFtAction, FtString, FtCount, DestFrameIndex, MoveToInd and PassedSaveId.
''' </summary>
Friend Class frmDanceViewFindResults
	Inherits System.Windows.Forms.Form
	Public FormCaption As String
   Public DvFtAction As DvFtActionEnum
	Public FtString As String
	Public FtCount As Integer
	Public DestFrameIndex As Integer
	Public MoveToInd As Integer
   Public PassedSaveId As Integer
	Public StringToFind As String
	Public HandleToFind As Short
	'
	' toolbar buttons
	'
	Private Enum IM
		EDIT_GRAPHICS
		EDIT_TEXT
		SHOW_PROGRESSION
		PARSE
		PROOFREAD
		PRINT
		UPLOAD
		SEQ_PROPERTIES
		EDIT_DATE
		PROBLEM
		EDIT_PROPERTIES
		SEQ_TEXT_COLORS
		SEQ_FONT
		GRID_CUSTOMIZE
		''' <summary>
		''' dimension must stay one above the last button member. TB(IM.dimension) gives slots 0
		''' to 14, and slots 0 to 13 are used. A new button goes before dimension, and dimension
		''' must be raised by one.
		''' </summary>
		dimension = 14
	End Enum
	'
	' registry strings to save settings
	'
	Const GRID_SAVE As String = "DvfResults"
	''' <summary>
	''' These key names select the stored values. Renaming one drops the user's saved setting,
	''' and the read falls back to its default.
	''' </summary>
	Const GRID_SAVE_PREVIEW_WIDTH As String = "DvfResultsSavePWidth"
	Const GRID_SAVE_PREVIEW_HEIGHT As String = "DvfResultsSavePHeight"
	Const REG_SHOW_PREVIEW As String = "DvfResultsShowPreview"
	Const REG_SEQ_FONT_NAME As String = "DvfResultsSeqFontName"
	Const REG_SEQ_FONT_SIZE As String = "DvfResultsSeqFontSize"
	'
	' field names for Grid
	'
	Const FIELDNAME_INDEX As String = "ID"
	Const FIELDNAME_SEQIDSTR As String = "Sequence"
	Const FIELDNAME_HIDDEN_SORT_BY_SEQID As String = "HiddenSeqId"
	Const FIELDNAME_FRAME As String = "Frame"
	Const FIELDNAME_POSITION_IN_FRAME As String = "Position"
	Const FIELDNAME_LEVELSTR As String = "Level"
	Const FIELDNAME_HIDDEN_LEVELINDEX As String = "HiddenLevelId"
	Const FIELDNAME_OOR_CALLS As String = "Warnings"
	Const FIELDNAME_PROBLEMS As String = "Problems"
	Const FIELDNAME_DATE As String = "LastModified"
	Const FIELDNAME_DIFFICULTY As String = "Difficulty"
	Const FIELDNAME_RATING As String = "Rating"
	Const FIELDNAME_STAR As String = "Star"
	Const FIELDNAME_SEQTEXT As String = "SeqText"
	Const FIELDNAME_PROOFREAD As String = "Proofread"
	Const FIELDNAME_LINECOUNT As String = "Lines"
	Const FIELDNAME_FOUND_TEXT As String = "FoundText"
	'
	' "in progress" control
	'
	Dim FormLoadIpFlag As Boolean = True
	Dim LoadDataFtt As Boolean = True
	Dim LoadDataIpFlag As Boolean = False
   Dim ShowPreviewFlag As Boolean
	'
	' is this form in focus untouched since it was activated?
	'
	Dim ThisFormFtt As Boolean = True
	'
	' current sequence database and sequence index
	'
	Dim CurId As Integer
	Dim CurSeqIndex As Integer
	'
	' position for grid
	'
	Dim GridLeft As Integer
	Dim GridTop As Integer
	Dim GridWidth As Integer
	Dim GridHeight As Integer
	'
	' current seq db
	'
	Dim CurSeqDb As String
	'
	' preview pane vars
	'
	Dim DvfResultsSeqFontName As String
	Dim DvfResultsSeqFontSize As Single
	'
	' search results
	'
	Dim NFound As Integer
	''' <summary>
	''' All Found arrays are 1-based and sized NFound + 1, with element 0 unused.
	''' </summary>
	Dim FoundFrameIndex() As Integer
	Dim FoundSeqDb() As String
	Dim FoundSeqIndex() As Integer
	Dim FoundPosition() As Integer
	Dim FoundPtr() As Integer
	Dim FrameTitle() As String
	'
	' grid information
	'
	Dim MeGridInfo As clsGridDataInformation
	'
	' This is an unbound grid.
	' We create a datatable and use it to set the values directly.
	'
	Dim GridDataTable As DataTable
	'
	' local seq database
	'
	Dim LocalSeqDatabase As New clsSeqDatabase
	'
	' holds toolbar items for use in enabling and disabling them
	'
	Dim TB(IM.dimension) As Integer
	'
	'
	'
	Private Sub cmdJumpToSeq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJumpToSeq.Click
     MeJumpToSeq()
   End Sub
   '
   '
   '
   Private Sub MeJumpToSeq()
     Try
       If NotOneSelected("Jump to", 0) Then
         GoTo EarlyExit
       End If
       ' The caller receives the Found-array index as text, with FtCount set to 1.
       FtString = CurId.ToString
       DvFtAction = DanceViewX.DvFtActionEnum.JumpToSequence
       FtCount = 1
       Me.Close()
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
EarlyExit:
   End Sub
   '
   '
   '
   Private Sub cmdRemoveFromDance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveFromDance.Click
     MeRemoveFromDance()
   End Sub
   '
   '
   '
   Private Sub cmdChangeFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeFrame.Click
     MeMoveToAnotherFrame()
   End Sub
   '
   ' update buttons and menu items
   '
   Private Sub MeUpdateButtons()
     Try
       Dim Flag As Boolean

       Flag = Not XtraGridNothingIsSelected(GridControl1)
       If Flag Then
         CurId = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
         ' CurId is an index into the Found arrays. Here it comes from the first selected row,
         ' while AfterNavigate takes it from the focused row. The single-sequence actions use
         ' whichever value was written last.
         CurSeqDb = FoundSeqDb(CurId)
         CurSeqIndex = FoundSeqIndex(CurId)
       End If

       TbButtonEnable(Toolbar1, TB(IM.EDIT_GRAPHICS), Flag)
       TbButtonEnable(Toolbar1, TB(IM.EDIT_TEXT), Flag)
       TbButtonEnable(Toolbar1, TB(IM.SHOW_PROGRESSION), Flag)
       TbButtonEnable(Toolbar1, TB(IM.PARSE), Flag)
       TbButtonEnable(Toolbar1, TB(IM.PROOFREAD), Flag)
       TbButtonEnable(Toolbar1, TB(IM.PRINT), Flag)
       TbButtonEnable(Toolbar1, TB(IM.UPLOAD), Flag)
       TbButtonEnable(Toolbar1, TB(IM.SEQ_PROPERTIES), Flag)
       TbButtonEnable(Toolbar1, TB(IM.EDIT_DATE), Flag)
       TbButtonEnable(Toolbar1, TB(IM.PROBLEM), Flag)
       TbButtonEnable(Toolbar1, TB(IM.EDIT_PROPERTIES), Flag)

       mnuPrint.Enabled = Flag
       mnuPrint2.Enabled = Flag
       mnuUpload.Enabled = Flag
       mnuEditGraphics.Enabled = Flag
       mnuEditGraphics2.Enabled = Flag
       mnuEditText.Enabled = Flag
       mnuEditText2.Enabled = Flag
       mnuShowProgression.Enabled = Flag
       mnuShowProgression2.Enabled = Flag
       mnuDateEdit.Enabled = Flag
       mnuDateEdit2.Enabled = Flag
       mnuProblemSeq.Enabled = Flag
       mnuProblemSeq2.Enabled = Flag
       mnuParse.Enabled = Flag
       mnuParse2.Enabled = Flag
       mnuProofread.Enabled = Flag
       mnuProofread2.Enabled = Flag
       cmdRemoveFromDance.Enabled = Flag
       mnuRemove2.Enabled = Flag
       cmdChangeFrame.Enabled = Flag
       mnuMove2.Enabled = Flag
       cmdJumpToSeq.Enabled = Flag
       mnuJumpToSequence2.Enabled = Flag
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
     '
     ' make form active
     '
     If ThisFormFtt Then
       ThisFormFtt = False
       LoadData()
       SetFocusTo(GridControl1)
     End If
   End Sub

   Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
     Dim KeyCode As Short = eventArgs.KeyCode
     Select Case KeyCode
       Case Keys.Enter
         If (Me.ActiveControl Is GridControl1) Then
           eventArgs.Handled = True
           MeJumpToSeq()
         End If
       Case Keys.Delete
         '
         ' remove the selected item from dance
         '
         If (Me.ActiveControl Is GridControl1) Then
           eventArgs.Handled = True
           ' Delete only starts the 500 ms timer. The Tick handler stops the timer before
           ' removing, so each tick removes at most once.
           timerRemove.Start()
         End If
       Case Keys.A
         '
         ' select all
         '
         If eventArgs.Control Then
           If (Me.ActiveControl Is GridControl1) Then
             eventArgs.Handled = True
             XtraGridSelectAll(GridControl1)
           End If
         End If
       Case Keys.Escape
         eventArgs.Handled = True
         Me.Close()
     End Select
   End Sub

   Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
     Try
       ' The outputs are reset on every load, so a reused instance does not return the previous
       ' action or count. Escape or Close without an action leaves DvFtAction at None.
       ThisFormFtt = True
       LoadDataFtt = True
       DvFtAction = DvFtActionEnum.None
       FtCount = 0
       '
       FormLoadIpFlag = True
       '
       ' set caption
       '
       Me.Text = FormCaption
       '
       ' make upper button panel background transparent
       '
       panelUpperButtons.BackColor = Color.Transparent
       '
       ' clear seq text
       '
       rtfPreview.Text = ""
       '
       ' make sure the preview pane is not visible
       '
       panelContainer.Visible = False
       '
       ' allow this form to be closed by esc or ctl-q
       '
       HandlerAddCloseFormOnEscapeOrControlQ(Me)
       '
       ' restore ShowPreviewFlag settings
       '
       ShowPreviewFlag = RegistryReadBoolean(REG_SHOW_PREVIEW, True)
       '
       ' restore preview pane width and height
       '
       Dim TempInt As Integer
       ' The saved preview width and height are clamped to 66 to 2000. Missing or out-of-range
       ' values give 321 by 233.
       Dim PreviewWidth As Integer = RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_WIDTH, 66, 2000, 321)
       TempInt = RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_HEIGHT, 66, 2000, 233)
       ' Left and top are passed as 0 here; the saved values cover the size only.
       Me.panelContainer.SetBounds(0, 0, PreviewWidth, TempInt)
       '
       ' get preview pane vars from registry
       '
       DvfResultsSeqFontName = RegistryReadString(REG_SEQ_FONT_NAME, "Microsoft Sans Serif")
       DvfResultsSeqFontSize = RegistryReadFontsize(REG_SEQ_FONT_SIZE, 10)
       '
       ' set form icon
       '
       FormSetIcon(Me, Bitmaps16.X16_FIND_RESULTS)
       '
       ' add picture to buttons
       '
       ButtonSetPicture(cmdRemoveFromDance, Bitmaps16.X16_REMOVE_FROM_DANCE, 0)
       ButtonSetPicture(cmdChangeFrame, Bitmaps16.X16_MOVE, 0)
       ButtonSetPicture(cmdJumpToSeq, Bitmaps16.X16_JUMP_TO_SEQUENCE, 0)
       ButtonSetPicture(cmdNewSearch, Bitmaps16.X16_FIND, 0)
       '
       ' add pictures to menu
       '
       MenuSetIcon(mnuRemove2, Bitmaps16.X16_REMOVE_FROM_DANCE)
       MenuSetIcon(mnuMove2, Bitmaps16.X16_MOVE)
       MenuSetIcon(mnuJumpToSequence2, Bitmaps16.X16_JUMP_TO_SEQUENCE)
       '
       ' initialize suff
       '
       GridInit()
       ToolbarInitialize()
       ' This runs before any data is loaded, so nothing is selected and the pane stays hidden
       ' whatever ShowPreviewFlag holds.
       UpdatePreviewVisibility()
       '
       ' allow preview pane window to resize
       '
       WindowAllowResize(Me.panelContainer.Handle)
       '
       ' restore size and position of form
       '
       FormPropertiesRestoreNew(Me, Me.Name, 0)
       '
       ' set focus to grid when form is ready
       '
       SetFocusTo(GridControl1)
       '
       FormLoadIpFlag = False
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
     MeResize()
   End Sub
   '
   ' resize controls
   '
   Private Sub MeResize()
     Dim W As Integer
     Dim H As Integer

     Try
       '
       ' get current Width and Height
       '
       GetScaleWidthHeight(Me, W, 346, H, 210)
       '
       ' resize toolbar
       '
       ToolbarMove(Toolbar1, 8, Me.MainMenu1.Top + Me.MainMenu1.Height, -1)
       '
       ' set position and size of grid
       '
       GridLeft = 8
       ' The grid fills the space below the toolbar with an 8-pixel margin. For example, W = 969,
       ' H = 655 and a toolbar ending at 53 give GridTop 57, GridWidth 953 and GridHeight 590.
       GridTop = Toolbar1.Top + Toolbar1.Height + 4
       GridHeight = H - GridTop - 8
       GridWidth = W - GridLeft * 2
       Me.GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
       '
       ' set position of panel containing buttos
       '
       CenterRout.PanelMove(panelUpperButtons, W - panelUpperButtons.Width - 8, Toolbar1.Top, -1)
       '
       ' set size and position of preview pane
       '
       MePreviewResize()

     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
     Try
       '
       ' close local seq database
       '
       LocalSeqDatabase.DatabaseClose()
       ' The database is released here, so nothing that runs after FormClosed may use
       ' LocalSeqDatabase.
       LocalSeqDatabase = Nothing
       '
       ' save ShowPreviewFlag settings
       '
       RegistryWriteInt32(GRID_SAVE_PREVIEW_WIDTH, panelContainer.Width)
       RegistryWriteInt32(GRID_SAVE_PREVIEW_HEIGHT, panelContainer.Height)
       RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewFlag)
       '
       ' save size and event position
       '
       XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
       FormPropertiesSaveNew(Me, Me.Name)

     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' loads data from found values and inserts them into the grid
   ' data must be in sequence date order
   '
   Private Sub LoadData()
     Dim CurGridDataRow As DataRow
     Dim TextOut As String

     Dim AvHandles(200) As Short
     '
     Dim N As Integer
     Dim I As Integer
     Dim LineIndex As Integer
     Dim FoundPos As Integer
     Dim LevelIndex As Integer
     Dim HandleCount As Integer
     Dim FindStringFlag As Boolean
     Dim FindHandleFlag As Boolean
     Dim SeqIndex As Integer
     Dim SeqErr As SeqIoRoutX.EnumSeqIoError
     Dim SeqRec As DatabaseCsdsX.SeqRecord
     '
     Dim FoundText As String
     Dim SeqDb As String

     Dim ParseStr As String = String.Empty
     '
     Dim MeInProgress As clsInProgress
     Dim StringLines() As String
     Dim HandleLines() As String
     '
     ' begin "in progress" form
     '
     Try
       ' Re-entry guard. LoadData calls DoEvents, and the progress form pumps events, so clicks
       ' and timers can run while the grid is half filled. Grid double-clicks also check this
       ' flag.
       If LoadDataIpFlag Then GoTo EarlyExit
       LoadDataIpFlag = True
       '
       ' first resize then if maximized the grid will resize properly
       '
       MeResize()
       '
       ' process any pending events after resizing
       '
       DoEvents()
       Me.Refresh()
       DoEvents()
       '
       ' begin form
       ' BEGINNING OF INPROGRESS CODE
       '
       MeInProgress = New clsInProgress
       With MeInProgress
         .SetCallingForm(Me)
         .FormCaption = FormCaption
         .IpMessage = "populating grid  - " & Plural(NFound, "item", 512) & "..."
         .CancelButtonVisible = False
         .ParentHourglassCursor = True
         .GaugeMaxValue = NFound
         .MakeModal = True
         .GaugeVisible = True
         .BeginForm()
       End With
       '
       ' save selected item
       '
       If XtraGridNothingIsSelected(Me.GridControl1) Then
         I = PassedSaveId
       Else
         I = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
       End If
       '
       FindStringFlag = StringToFind.Length > 0
       ' Only a positive HandleToFind turns on the handle search; 0 or a negative value skips it.
       FindHandleFlag = HandleToFind > 0
       '
       ' populate the grid - Step 1
       '
       XtraGridPopulateBefore(GridControl1, GridDataTable)
       '
       ' add then modify columns
       '
       For N = 1 To NFound
         '
         ' process pending events
         '
         MeInProgress.TryDoEvents()
         '
         ' get seq db and index
         '
         SeqDb = FoundSeqDb(N)
         SeqIndex = FoundSeqIndex(N)
         '
         ' open seq database and get the seq
         '
         LocalSeqDatabase.DatabaseOpen(SeqDb, 0, SeqErr)
         SeqRec = LocalSeqDatabase.DataRecGet(SeqIndex, SeqErr, 1)
         ' A record that fails to read adds no row, but the gauge still advances. The grid can
         ' then hold fewer rows than NFound, with gaps in the ID values.
         If (SeqErr = SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
           '
           ' ok
           '
           LevelIndex = SeqRecordToLevelIndex(SeqRec)
           TextOut = SeqRecordToSeqText(SeqRec)
           '
           ' lines of the sequence that contain what was searched for
           '
           FoundText = ""
           '
           ' if text string, find the lines of the sequence that contain it
           '
           If FindStringFlag Then
             SeqLineRemoveFormatting(TextOut)
             ' The whole text is checked first, case-insensitively, and the text is split into
             ' lines only on a hit. Each line is tested as returned by SeqTextArrayFromSeqRec, so
             ' a hit that spans two lines adds no line to FoundText.
             FoundPos = InStr(1, TextOut, StringToFind, CompareMethod.Text)
             If FoundPos > 0 Then
               StringLines = SeqTextArrayFromSeqRec(SeqRec, 1)
               ' Line arrays are used from index 1, and element 0 is never read.
               For LineIndex = 1 To StringLines.Length - 1
                 If InStr(1, StringLines(LineIndex), StringToFind, CompareMethod.Text) > 0 Then
                   If FoundText.Length > 0 Then
                     FoundText = FoundText & vbCrLf
                   End If
                   FoundText = FoundText & StringLines(LineIndex).Trim
                 End If
               Next
             End If
           End If
           '
           ' if called from handle, find part of sequence containing it
           '
           If FindHandleFlag Then
             HandleLines = SeqTextArrayFromSeqRec(SeqRec, 1)
             For LineIndex = 1 To HandleLines.Length - 1
               ParseTextString(HandleLines(LineIndex), ParseStr, HandleCount, AvHandles, 5)
               If HandleCount > 0 Then
                 Dim HandlePos As Integer
                 ' Only AvHandles(1) through AvHandles(HandleCount) are searched. A result
                 ' greater than 0 means the handle occurs in this line.
                 HandlePos = ArraySearchX.IndexOfValueInInt16Array(HandleToFind, AvHandles, 1, HandleCount)
                 If HandlePos > 0 Then
                   '
                   ' the handle was found in this line
                   ' append the line in the sequence to the string
                   '
                   SeqLineRemoveFormatting(HandleLines(LineIndex))
                   If FoundText.Length > 0 Then
                     FoundText = FoundText & vbCrLf
                   End If
                   FoundText = FoundText & HandleLines(LineIndex).Trim
                 End If
               End If
             Next
           End If
           '
           ' add new row
           '
           With GridDataTable
             CurGridDataRow = .NewRow
             ' ID holds N, the 1-based position in the Found arrays, so the grid's unique id
             ' leads straight back to FoundSeqDb(N) and FoundSeqIndex(N). CurId, PFtArray
             ' entries, PassedSaveId and FtString all carry this index, not a sequence number.
             CurGridDataRow.Item(FIELDNAME_INDEX) = N
             CurGridDataRow.Item(FIELDNAME_SEQIDSTR) = SeqDb & "-" & CStr(SeqIndex)
             ' This is a zero-padded copy of the Sequence text, so text order matches numeric
             ' order. For example, "db-000009" sorts before "db-000010", while the plain "db-9"
             ' would sort after "db-10".
             CurGridDataRow.Item(FIELDNAME_HIDDEN_SORT_BY_SEQID) = SeqDb & "-" & Format(SeqIndex, "000000")
             ' FrameTitle is offset by one. A FoundFrameIndex of -1 maps to FrameTitle(0), and 0
             ' maps to FrameTitle(1). The valid range is -1 to 36 for the 38 titles copied in
             ' AddData.
             CurGridDataRow.Item(FIELDNAME_FRAME) = FrameTitle(FoundFrameIndex(N) + 1)
             CurGridDataRow.Item(FIELDNAME_POSITION_IN_FRAME) = FoundPosition(N)
             CurGridDataRow.Item(FIELDNAME_LEVELSTR) = LevelIndToLevelStr(LevelIndex, 2)
             CurGridDataRow.Item(FIELDNAME_HIDDEN_LEVELINDEX) = LevelIndex
             CurGridDataRow.Item(FIELDNAME_OOR_CALLS) = SeqRecordToOorStr(SeqDb, SeqRec)
             CurGridDataRow.Item(FIELDNAME_PROBLEMS) = SeqRecordToProblemStr(SeqRec)
             ' A year of 0 or less means the record has no date. DBNull leaves the cell empty
             ' instead of building a date from zero parts.
             If SeqRec.LastModifiedYear <= 0 Then
               CurGridDataRow.Item(FIELDNAME_DATE) = DBNull.Value
             Else
               CurGridDataRow.Item(FIELDNAME_DATE) = VB.DateSerial(SeqRec.LastModifiedYear, SeqRec.LastModifiedMonth, SeqRec.LastModifiedDay)
             End If
             CurGridDataRow.Item(FIELDNAME_DIFFICULTY) = SeqDifficultyValueToStr(SeqRec.Difficulty)
             CurGridDataRow.Item(FIELDNAME_RATING) = RatingToFancyStr(SeqRec.Rating, 6)
             ' FlagMask bit value 2 drives Star and bit value 1 drives Proofread. For example,
             ' FlagMask = 3 sets both and FlagMask = 2 sets only Star.
             CurGridDataRow.Item(FIELDNAME_STAR) = BooleanToStrYesOrEmpty(Not ((SeqRec.FlagMask And 2) = 0))
             CurGridDataRow.Item(FIELDNAME_SEQTEXT) = TextOut
             CurGridDataRow.Item(FIELDNAME_PROOFREAD) = BooleanToStrEmptyOrNo(Not ((SeqRec.FlagMask And 1) = 0))
             CurGridDataRow.Item(FIELDNAME_LINECOUNT) = NumberOfLines(TextOut)
             CurGridDataRow.Item(FIELDNAME_FOUND_TEXT) = FoundText
             .Rows.Add(CurGridDataRow)
           End With
         End If
         '
         ' init "in progress" gauge
         '
         MeInProgress.GaugeValue = N
       Next
       '
       ' populate the grid - step 2
       '
       XtraGridPopulateAfter(GridControl1, GridDataTable)
       '
       ' set ftt false
       '
       If LoadDataFtt Then
         LoadDataFtt = False
       End If
       '
       ' reselect saved sequence, top sequence, or first sequence
       '
       If I <= 0 Then
         XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 0)
       Else
         XtraGridSelectByUniqueId(GridControl1, I, 1)
       End If
       XtraGridSelectNodeIfNoneSelected(GridControl1)
       SetFocusTo(GridControl1)
       ' This must run after the selection is restored, because it reloads CurId, CurSeqDb and
       ' CurSeqIndex from the first selected row.
       MeUpdateButtons()
       '
       ' end form
       '
       MeInProgress.EndForm()
       MeInProgress = Nothing
       '
       ' END OF INPROGRESS CODE
       '
       LoadDataIpFlag = False
EarlyExit:
     Catch ex As Exception
       If MeInProgress IsNot Nothing Then MeInProgress.EndForm()
       MeInProgress = Nothing
       LoadDataIpFlag = False
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' initialize toolbar
   '
   Private Sub ToolbarInitialize()
     Dim E As String

     '
     ' toolbar
     '
     Try
       '
       ' get string for ctrl
       '
       E = LocaleTranslate("Ctrl")
       '
       ' begin toolbar initialize
       '
       TbInit(Toolbar1, MasterImageList, TB)
       ' The order of these calls sets the toolbar order. Each call stores the button's index in
       ' TB, which ItemClicked and TbButtonEnable match against.
       TbAddWithMenu(Toolbar1, TB(IM.EDIT_GRAPHICS), Bitmaps16X.EDIT_GRAPHIC, "Edit sequence [Graphics]  (" & E & "+G)", mnuEditGraphics)
       TbAddWithMenu(Toolbar1, TB(IM.EDIT_TEXT), Bitmaps16X.EDIT_TEXT, "Edit sequence [Text]  (" & E & "+E)", mnuEditText)
       TbSep(Toolbar1)
       TbAddWithMenu(Toolbar1, TB(IM.SHOW_PROGRESSION), Bitmaps16X.PROGRESSION_FORM, "Show progression", mnuShowProgression)
       TbSep(Toolbar1)
       TbAddWithMenu(Toolbar1, TB(IM.PARSE), Bitmaps16X.PARSE_SEQUENCE, "Parse", mnuParse)
       TbAddWithMenu(Toolbar1, TB(IM.PROOFREAD), Bitmaps16X.PROOFREAD_SEQUENCE, "Proofread  (F12)", mnuProofread)
       TbSep(Toolbar1)
       TbAddWithMenu(Toolbar1, TB(IM.PRINT), Bitmaps16X.PRINT, "Print...", mnuPrint)
       TbAddWithMenu(Toolbar1, TB(IM.UPLOAD), Bitmaps16X.UPLOAD_TO_ELLAVAN, "Upload to ellavan.net Choreography Database", mnuUpload)
       TbSep(Toolbar1)
       ' The toolbar's SEQ_PROPERTIES button is paired with mnuFileProperties, not
       ' mnuEditProperties.
       TbAddWithMenu(Toolbar1, TB(IM.SEQ_PROPERTIES), Bitmaps16X.NOTE_INFORMATION_32, "Show properties", mnuFileProperties)
       TbAddWithMenu(Toolbar1, TB(IM.EDIT_DATE), Bitmaps16X.DATE_OF_SEQUENCE, "Edit date of sequence", mnuDateEdit)
       TbAddWithMenu(Toolbar1, TB(IM.PROBLEM), Bitmaps16X.PROBLEM, "Problems  (" & E & "+P)", mnuProblemSeq)
       TbAddWithMenu(Toolbar1, TB(IM.EDIT_PROPERTIES), Bitmaps16X.EDIT_SEQUENCE_PROPERTIES, "Edit properties", mnuEditProperties)
       TbSep(Toolbar1)
       TbAddWithMenu(Toolbar1, TB(IM.SEQ_TEXT_COLORS), Bitmaps16X.SEQ_TEXT_COLORS, "Sequence text colors and relative sizes (preview pane)...", mnuDisplayColorsAndFonts)
       TbAddWithMenu(Toolbar1, TB(IM.SEQ_FONT), Bitmaps16X.FONT, "Sequence font (preview pane)...", mnuSeqFont)
       TbSep(Toolbar1)
       TbAddWithMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), Bitmaps16X.CUST_RECT_RIGHT_ARROW, "Customize grid", mnuGridCustomize)
       TbMinimizeWidth(Toolbar1, False)
       MenuSetIcon(mnuFileClose, Bitmaps16X.X_RED)
       '
       ' set pictures to menu items
       '
       MenuSetIcon(mnuPrint2, Bitmaps16X.PRINT)
       MenuSetIcon(mnuShowProgression2, Bitmaps16X.PROGRESSION_FORM)
       MenuSetIcon(mnuEditGraphics2, Bitmaps16X.EDIT_GRAPHIC)
       MenuSetIcon(mnuEditText2, Bitmaps16X.EDIT_TEXT)
       MenuSetIcon(mnuDateEdit2, Bitmaps16X.DATE_OF_SEQUENCE)
       MenuSetIcon(mnuProofread2, Bitmaps16X.PROOFREAD_SEQUENCE)
       MenuSetIcon(mnuProblemSeq2, Bitmaps16X.PROBLEM)
       MenuSetIcon(mnuParse2, Bitmaps16X.PARSE_SEQUENCE)
       MenuSetIcon(mnuSeqFont2, Bitmaps16X.FONT)
       MenuSetIcon(mnuDisplayColorsAndFonts2, Bitmaps16X.SEQ_TEXT_COLORS)
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   Private Sub mnuDateEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDateEdit.Click
     MeDateEdit()
   End Sub

   Private Sub mnuEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGraphics.Click
     MeEditSeq(True)
   End Sub

   Private Sub mnuEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditText.Click
     MeEditSeq(False)
   End Sub

   Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
     Me.Close()
   End Sub

   Private Sub mnuParse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParse.Click
     MeSeqParse()
   End Sub

   Private Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click
     MePrint()
   End Sub
   '
   '
   '
   Private Sub MePrint()
     Try
       If NotOneSelected("Print", 0) Then
         GoTo EarlyExit
       End If
       SeqPrintAnySequence(CurSeqDb, CurSeqIndex)
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
EarlyExit:
   End Sub
   '
   '
   '
   Private Sub MeUpload()
     Try
       Dim PFtArray() As Integer
       Dim Result As MsgBoxResult
       Dim RecsUploaded As Integer
       Dim Text As String
       Dim SeqDb As String
       Dim SeqIndex As Integer
       Dim Uploaded As Boolean
       Dim J As Integer
       '
       ' Get array of selected items
       '
       PFtArray = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
       ' FtCount is also returned to the caller. Upload stores the selected count in it even
       ' though the form stays open.
       FtCount = XtraGridSelectedCount(GridControl1)
       If FtCount = 1 Then
         Text = "this sequence"
       Else
         Text = "these sequences"
       End If
       Text = Plural(FtCount, "sequence", 513) & "selected." & vbCrLf & vbCrLf & "Upload " & Text & " to ellavan.net?"
       Result = MyMsgBox2Owner(Me, Text, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Upload", MMB2.MUSIC, 514, 0, 0, "", "", "")
       If Result <> MsgBoxResult.Yes Then
         GoTo EarlyExit
       End If
       RecsUploaded = 0
       ' PFtArray is read from index 1. CurId is left at the last sequence in the loop.
       For J = 1 To FtCount
         CurId = PFtArray(J)
         SeqDb = FoundSeqDb(CurId)
         SeqIndex = FoundSeqIndex(CurId)
         WebChoreoDatabaseRout.SeqUpload(SeqDb, SeqIndex, Uploaded, 1)
         If Uploaded Then RecsUploaded += 1
       Next
       MsgBox(CStr(RecsUploaded) & " uploaded")
EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub mnuProblemSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProblemSeq.Click
     MeSeqProblem()
   End Sub

   Private Sub mnuProofread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofread.Click
     MeProofread()
   End Sub

   Private Sub mnuSeqFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqFont.Click
     MeSeqFont()
   End Sub

   Private Sub mnuUpload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUpload.Click
     MeUpload()
   End Sub

   Private Sub timerRemove_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerRemove.Tick
     timerRemove.Stop()
     MeRemoveFromDance()
   End Sub
   '
   ' determine which toolbar item was selected and select the same item on the menu
   '
   Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
     Dim Button As System.Windows.Forms.ToolStripItem = eventArgs.ClickedItem
     ' Static guard against a second toolbar click arriving while a handler's modal dialog is
     ' pumping messages.
     Static BusyFlag As Boolean
     '
     Dim Index As Double
     '
     If BusyFlag Then GoTo EarlyExit
     BusyFlag = True
     ' Val turns the Tag into a Double, which is then compared with the Integer TB entries.
     Index = Val(Button.Tag)
     If Index = TB(IM.EDIT_GRAPHICS) Then
       MeEditSeq(True)
     ElseIf Index = TB(IM.EDIT_TEXT) Then
       MeEditSeq(False)
     ElseIf Index = TB(IM.SHOW_PROGRESSION) Then
       MeProgression()
     ElseIf Index = TB(IM.PARSE) Then
       MeSeqParse()
     ElseIf Index = TB(IM.PROOFREAD) Then
       MeProofread()
     ElseIf Index = TB(IM.PRINT) Then
       MePrint()
     ElseIf Index = TB(IM.UPLOAD) Then
       MeUpload()
     ElseIf Index = TB(IM.SEQ_PROPERTIES) Then
       MeShowProperties()
     ElseIf Index = TB(IM.EDIT_DATE) Then
       MeDateEdit()
     ElseIf Index = TB(IM.PROBLEM) Then
       MeSeqProblem()
     ElseIf Index = TB(IM.EDIT_PROPERTIES) Then
       MeSeqPropertiesEdit()
     ElseIf Index = TB(IM.SEQ_TEXT_COLORS) Then
       MeTextColors()
     ElseIf Index = TB(IM.SEQ_FONT) Then
       MeSeqFont()
     ElseIf Index = TB(IM.GRID_CUSTOMIZE) Then
       MeGridCustomize()
     End If
     BusyFlag = False
EarlyExit:
   End Sub
   '
   ' initializes grid
   '
   Private Sub GridInit()
     Try
       MeGridInfo = New clsGridDataInformation
       With MeGridInfo
         .ColumnAdd(FIELDNAME_INDEX, 0, -1, "", 129, "")
         .ColumnAdd(FIELDNAME_SEQIDSTR, 133, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_HIDDEN_SORT_BY_SEQID, 0, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_FRAME, 160, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_POSITION_IN_FRAME, 80, -1, "", 129, "")
         .ColumnAdd(FIELDNAME_LEVELSTR, 82, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_HIDDEN_LEVELINDEX, 0, -1, "", 1, "")
         .ColumnAdd(FIELDNAME_OOR_CALLS, 200, -1, "", 1024, "")
         .ColumnAdd(FIELDNAME_PROBLEMS, 160, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_DATE, 115, 6, DateFormatGrid, 4, "")
         .ColumnAdd(FIELDNAME_DIFFICULTY, 67, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_RATING, 67, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_STAR, 67, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_SEQTEXT, 0, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_PROOFREAD, 93, -1, "", 2, "")
         .ColumnAdd(FIELDNAME_LINECOUNT, 67, -1, "", 129, "")
         .ColumnAdd(FIELDNAME_FOUND_TEXT, 133, -1, "", 1024, "")
       End With
       XtraGridInitGridView(GridControl1, GRID_SAVE, 71, 2)
       GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, GifImageList, FIELDNAME_INDEX)
       XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_SEQIDSTR, XtraGridRout1X.XtraGridSort.Ascending)
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' add data to be searched
   '
   Public Sub AddData(ByVal PassedNFound As Integer, ByRef PassedFoundFrameIndex() As Integer, ByRef PassedFoundSeqDb() As String, ByRef PassedFoundSeqIndex() As Integer, ByRef PassedFoundPosition() As Integer, ByRef PassedFoundPtr() As Integer, ByRef PassedFrameTitle() As String)
     Dim I As Integer
     Dim N As Integer

     Try
       NFound = PassedNFound
       ' ReDim(NFound) gives elements 0 to NFound, and element 0 is never used. NFound = 0 leaves
       ' the grid empty.
       ReDim FoundFrameIndex(NFound)
       ReDim FoundSeqDb(NFound)
       ReDim FoundSeqIndex(NFound)
       ReDim FoundPosition(NFound)
       ReDim FoundPtr(NFound)
       For I = 1 To NFound
         FoundFrameIndex(I) = PassedFoundFrameIndex(I)
         FoundSeqDb(I) = PassedFoundSeqDb(I)
         FoundSeqIndex(I) = PassedFoundSeqIndex(I)
         FoundPosition(I) = PassedFoundPosition(I)
         FoundPtr(I) = PassedFoundPtr(I)
       Next
       ReDim FrameTitle(37)
       For N = 0 To 37
         FrameTitle(N) = PassedFrameTitle(N)
       Next

     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' edit seq in graphics or text mode
   '
   Private Sub MeEditSeq(ByVal GraphicsModeFlag As Boolean)
     Dim CurSeqText As String
     Dim CurSeqTextAfter As String
     Dim SeqErr As SeqIoRoutX.EnumSeqIoError
     Dim SeqRec As DatabaseCsdsX.SeqRecord
     '

     Try

       If NotOneSelected("Edit", 0) Then
         GoTo EarlyExit
       End If

       ' The text is read before editing and again afterwards, so that the grid is reloaded only
       ' when the editor changed something.
       LocalSeqDatabase.DatabaseOpen(CurSeqDb, 0, SeqErr)
       SeqRec = LocalSeqDatabase.DataRecGet(CurSeqIndex, SeqErr, 1)
       If SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo EarlyExit

       CurSeqText = SeqRecordToSeqText(SeqRec)
       SeqLineRemoveFormatting(CurSeqText)
       If (GraphicsModeFlag) Then
         SeqEditGraphics2(CurSeqDb, CurSeqIndex)
       Else
         SeqEditTextMode(CurSeqDb, CurSeqIndex, 0)
       End If

       SeqRec = LocalSeqDatabase.DataRecGet(CurSeqIndex, SeqErr, 1)
       If (SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
         GoTo EarlyExit
       End If


       CurSeqTextAfter = SeqRecordToSeqText(SeqRec)
       SeqLineRemoveFormatting(CurSeqTextAfter)
       ' The comparison ignores case, so an edit that only changes letter case does not reload
       ' the grid.
       If (CurSeqText.ToUpper <> CurSeqTextAfter.ToUpper) Then
         LoadData()
       End If

EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' add or edit problems to the current sequence
   '
   Private Sub MeSeqProblem()
     Try
       Dim PlSelectedCount As Integer
       Dim MeProblemChangedFlag As Boolean
       Dim SelectedSeqIdArray() As String
       '
       ' count and get items selected
       '
       PlSelectedCount = XtraGridSelectedCount(GridControl1)
       ' With nothing selected, NotOneSelected returns True and the method exits. Several
       ' selected rows take the multi-item path below, and no prompt is shown.
       If PlSelectedCount = 0 Then
         If NotOneSelected("Edit problems", 0) Then
           GoTo EarlyExit
         End If
       End If
       If PlSelectedCount = 1 Then
         SeqProblemsEditSingleItem(CurSeqDb, CurSeqIndex, MeProblemChangedFlag)
       Else
         '
         ' get array of selected sequences
         '
         SelectedSeqIdArray = XtraGridGetSelectedArrayStr(GridControl1, FIELDNAME_SEQIDSTR)
         ' These are the display ids of the form "db-index", not the zero-padded sort ids.
         SeqProblemsEditMultipleItems(SelectedSeqIdArray, MeProblemChangedFlag)
       End If

       If MeProblemChangedFlag Then
         LoadData()
       End If

EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub MeSeqPropertiesEdit()
     If NotOneSelected("Edit properties", 0) Then
       GoTo EarlyExit
     End If
     Dim MeChangedFlag As Boolean
     SeqPropertiesEdit(Me, CurSeqDb, CurSeqIndex, MeChangedFlag)
     If MeChangedFlag Then LoadData()
EarlyExit:
   End Sub

   Private Sub panelContainer_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles panelContainer.Resize
     MePreviewResize()
   End Sub
   '
   ' preview pane - close
   '
   Private Sub cmdPreviewClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewClose.Click
     ShowPreviewFlag = False
     UpdatePreviewVisibility()
   End Sub
   '
   ' preview pane - open
   '
   Private Sub cmdPreviewOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewOpen.Click
     ShowPreviewFlag = True
     UpdatePreviewVisibility()
   End Sub
   '
   ' update preview pane visibility
   '
   Private Sub UpdatePreviewVisibility()
     Try
       Dim MeFlag As Boolean

       MeFlag = Not XtraGridNothingIsSelected(GridControl1)
       ' The menu check, the pane and the close button all show the combined state, and nothing
       ' is shown while no row is selected. With ShowPreviewFlag True and no selection the menu
       ' is unchecked, yet clicking it turns the flag off.
       mnuDisplayShowPreviewPane.Checked = ShowPreviewFlag And MeFlag
       panelContainer.Visible = ShowPreviewFlag And MeFlag
       cmdPreviewClose.Visible = ShowPreviewFlag And MeFlag
       cmdPreviewOpen.Visible = Not ShowPreviewFlag And MeFlag
       If panelContainer.Visible Then panelContainer.BringToFront()

     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' preview pane display - show preview pane menu item
   '
   Private Sub mnuDisplayShowPreviewPane_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayShowPreviewPane.Click
     ' This toggles the stored preference, not the visible state. The preference is written to
     ' the registry on close.
     ShowPreviewFlag = Not ShowPreviewFlag
     UpdatePreviewVisibility()
   End Sub
   '
   ' preview pane - position and size controls when the form is resized
   '
   Private Sub MePreviewResize()
     PreviewResize(GridControl1, panelContainer, rtfPreview, cmdPreviewClose, cmdPreviewOpen, True)
   End Sub

   Private Sub rtfPreview_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfPreview.DoubleClick
     MeShowPosition()
   End Sub
   '
   ' called by navigate, after records are added or deleted, after seq is changed, and when the form is loaded
   '
   Public Sub AfterNavigate()
     '
     ' update display
     '
     Dim SeqErr As SeqIoRoutX.EnumSeqIoError
     Dim SeqRec As DatabaseCsdsX.SeqRecord
     Dim Seq2Text As SEQLINE1X.SeqToRtfStyleRecord
     Dim I As Integer
     Dim SeqFullText As String

     Try
       UpdatePreviewVisibility()

       If Not XtraGridNothingIsSelected(GridControl1) Then
         CurId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
         CurSeqDb = FoundSeqDb(CurId)
         CurSeqIndex = FoundSeqIndex(CurId)
       End If
       If ShowPreviewFlag Then
         If XtraGridNothingIsSelected(GridControl1) Then
           rtfPreview.Text = ""
         Else
           ' The focused row is used here, not the first selected row that MeUpdateButtons uses.
           CurId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
           CurSeqDb = FoundSeqDb(CurId)
           CurSeqIndex = FoundSeqIndex(CurId)
           LocalSeqDatabase.DatabaseOpen(CurSeqDb, 0, SeqErr)
           SeqRec = LocalSeqDatabase.DataRecGet(CurSeqIndex, SeqErr, 0)
           If SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
             ' A read failure shows the error text in the pane instead of the sequence.
             rtfPreview.Text = SeqReadErrorText(SeqErr, CurSeqDb & "-" & CStr(CurSeqIndex))
             GoTo EarlyExit
           Else
             Seq2Text.FontName = DvfResultsSeqFontName
             Seq2Text.FontSize = DvfResultsSeqFontSize
             Seq2Text.BlankLinePercent = 100
             Seq2Text.InsertFormationSize = 30
             Seq2Text.SdFormatFontSize = 10.0!
             Seq2Text.SelHangingIndent = 500
             RtfPopulateWithSequence(rtfPreview, CurSeqDb, CurSeqIndex, SeqRec, Seq2Text, 1402)
             '
             ' look for occurrences of the string in the sequence
             '
             If (StringToFind.Length > 0) Then
               ' The search runs on the rendered text of the preview, not the record text, so
               ' positions match the characters in the rich text box. InStr is 1-based and
               ' SelectionStart is 0-based. A hit at InStr 5 is therefore selected from position
               ' 4.
               SeqFullText = rtfPreview.Text
               I = InStr(1, SeqFullText, StringToFind, CompareMethod.Text)
               Do While (I > 0)
                 With rtfPreview
                   .SelectionStart = I - 1
                   .SelectionLength = Len(StringToFind)
                   .SelectionBackColor = Color.Yellow
                 End With
                 ' The next search starts one character past the previous hit, so overlapping
                 ' matches are all highlighted. For example, "aa" in "aaa" is marked at 1 and at
                 ' 2. A one-character hit on the final character ends the loop directly.
                 If (Len(StringToFind) > 1) Or (I < Len(SeqFullText)) Then
                   '
                   ' search fro string find until all occurrences are found
                   '
                   I = InStr(I + 1, SeqFullText, StringToFind, CompareMethod.Text)
                 Else
                   '
                   ' no more occurrences can follow
                   '
                   I = -1
                 End If
               Loop
             End If
           End If
         End If
       End If
EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' sequence font
   '
   Private Sub MeSeqFont()
     Try
       Dim PFlag As Boolean
       '
       FontDialogBasic(DvfResultsSeqFontName, DvfResultsSeqFontSize, PFlag, 0)
       ' PFlag is True only when the dialog was accepted. The font is written to the registry at
       ' once, not on close.
       If PFlag Then
         RegistryWriteString(REG_SEQ_FONT_NAME, DvfResultsSeqFontName)
         RegistryWriteSingle(REG_SEQ_FONT_SIZE, DvfResultsSeqFontSize)
         AfterNavigate()
       End If

     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub mnuDisplayColorsAndFonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayColorsAndFonts.Click
     MeTextColors()
   End Sub
   '
   ' show colors and fonts dialog
   '
   Private Sub MeTextColors()
     SeqColorsAndFonts()
     AfterNavigate()
   End Sub
   '
   '
   '
   Private Sub MeDateEdit()
     Try
       Dim Changed As Boolean
       If NotOneSelected("Edit date", 0) Then
         GoTo EarlyExit
       End If
       SeqDateEdit(CurSeqDb, CurSeqIndex, Changed)
       If Changed Then
         AfterNavigate()
       End If
EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' parse sequence
   '
   Private Sub MeSeqParse()
     Try

       If NotOneSelected("Parse", 0) Then
         GoTo EarlyExit
       End If
       ' The form is disabled while the parse runs, so no other command can start on it. Focus is
       ' restored only if the form is still visible.
       Me.Enabled = False
       ParseSingleSequence(CurSeqDb, CurSeqIndex, 1)
       '
       ' update display
       '
       AfterNavigate()
       Me.Enabled = True
       If Me.Visible Then FormSetFocus(Me)

EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' proofread sequence
   '
   Private Sub MeProofread()
     Dim TestResults As String = String.Empty
     Dim InvalidChars As String = String.Empty
     Dim Flags As ProofSequencesX.StructProofFlags
     Flags.Initialize()
     Try
       ' The column name "Proofread" doubles as the verb in the prompt, giving "Proofread this
       ' sequence?".
       If NotOneSelected(FIELDNAME_PROOFREAD, 0) Then
         GoTo EarlyExit
       End If
       '
       ' proofread sequence
       '
       ProofSequencesX.ProofreadSingleSequence(CurSeqDb, CurSeqIndex, Flags, TestResults, InvalidChars)
       ' Only the preview is refreshed here; the grid row keeps the values it was loaded with.
       AfterNavigate()
       '
       ' show results
       '
       PRFGOX.ProofreadResults(Me, TestResults, CurSeqDb, CurSeqIndex)
EarlyExit:
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub
   '
   ' show sequence position cursor is at
   '
   Private Sub MeShowPosition()
     SeqShowPositionAtCursor(rtfPreview, CurSeqDb, CurSeqIndex, True)
   End Sub
   '
   'check to see if one and only one item is selected
   '
   Private Function NotOneSelected(ByVal ActionStr As String, ByVal OptionMask As Short) As Boolean
     Dim PFlag As Boolean

     Try
       If XtraGridNothingIsSelected(GridControl1) Then
         PFlag = True
         GoTo EarlyExit
       End If
       PFlag = (XtraGridSelectedCount(GridControl1) > 1)
       If PFlag Then
         Dim Text As String
         ' The prompt is offered only when the focused row is also selected, because that row's
         ' Sequence text is what it names. Otherwise the user is told to select one row.
         If XtraGridFocusedRowIsSelected(GridControl1) Then
           Dim SelectedSeqIdStr As String
           SelectedSeqIdStr = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_SEQIDSTR)
           Text = SelectedSeqIdStr & " was the last selected item." & vbCrLf & vbCrLf & ActionStr & " this sequence?"
           ' OK narrows the selection to the focused row, unless bit 1 of OptionMask is set, and
           ' then lets the action run on that row. Cancel leaves PFlag True, so the caller exits.
           If MyMsgBox2(Text, MsgBoxStyle.OkCancel, "Several items selected", MMB2.NONE, 2, 0, 0, "", "", "") = MsgBoxResult.Ok Then
             If (OptionMask And 1) = 0 Then
               XtraGridSelectNone(GridControl1)
               XtraGridSelectByFocusedRow(GridControl1)
             End If
             PFlag = False
           End If
         Else
           Text = "Please select one item only, then try again."
           MyMsgBox2NoReturn(Text, MsgBoxStyle.OkOnly, "Several items selected", MMB2.NONE, 0, 0, 0, "", "", "")
         End If
       End If
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
EarlyExit:
     NotOneSelected = PFlag
   End Function
   '
   ' remove selected sequences from the dance
   '
   Private Sub MeRemoveFromDance()
     ' Every jump to EarlyExit happens before BusyFlag is set, so those jumps do not need to
     ' clear it. Cancel goes to EarlyExit0, which does clear it.
     If XtraGridNothingIsSelected(GridControl1) Then
       GoTo EarlyExit
     End If
     Static BusyFlag As Boolean
     If BusyFlag Then GoTo EarlyExit
     BusyFlag = True
     Try
       Dim PFtArray() As Integer
       '
       Dim Result As MsgBoxResult
       '
       ' Get array of selected items
       '
       PFtArray = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
       FtCount = XtraGridSelectedCount(GridControl1)
       ' The comma-wrapped CSV gives every id a comma on both sides, e.g. ",3,7,". A lookup for
       ' ",7," then cannot match a 17 or a 70.
       FtString = "," & XtraGridGetSelectedUniqueIdListCsv(GridControl1) & ","
       Dim TheRemoveText As String
       If FtCount = 1 Then
         TheRemoveText = "this sequence"
       Else
         TheRemoveText = "these sequences"
       End If
       TheRemoveText = Plural(FtCount, "sequence", 513) & "selected." & vbCrLf & vbCrLf & "Remove " & TheRemoveText & " from the dance?"
       Result = MyMsgBox2Owner(Me, TheRemoveText, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Remove", MMB2.MUSIC, 514, 0, 0, "Remove", "Cancel", "")
       If (Result <> MsgBoxResult.Yes) Then
         GoTo EarlyExit0
       End If
       ' This is the id to select once the removed rows are gone. The caller gets it back through
       ' PassedSaveId.
       PassedSaveId = XtraGridUniqueIdAfterDelete(GridControl1)
       DvFtAction = DvFtActionEnum.RemoveFromDance
       Me.Close()
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
     '
     ' avoid multiple delete
     '
EarlyExit0:
     BusyFlag = False
     '
     ' exit early (useful for selecting line to set breakpoint on when debugging)
     '
EarlyExit:
   End Sub

   Private Sub MeMoveToAnotherFrame()
     '
     ' avoid re-entry
     '
     If XtraGridNothingIsSelected(GridControl1) Then
       GoTo EarlyExit
     End If
     Static BusyFlag As Boolean
     If BusyFlag Then GoTo EarlyExit
     BusyFlag = True
     '
     Dim Result As MsgBoxResult
     Dim PFtArray() As Integer
     '
     ' Get array of selected items
     '
     Try
       PFtArray = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
       FtCount = XtraGridSelectedCount(GridControl1)
       FtString = "," & XtraGridGetSelectedUniqueIdListCsv(GridControl1) & ","

       Dim TheMoveDialog As New frmDanceMoveSeq
       With TheMoveDialog
         .FormCaption = "Move to another frame"
         .HeaderStr = Plural(FtCount, "sequence", 513) & "selected"
         .FromStr = ""
         .FrameIndexToSkip = -1
         .ShowDialog()
         Result = .ReturnValue
       End With
       If Result = MsgBoxResult.Ok Then
         ' CShort allows only -32768 to 32767. A larger value raises an OverflowException, which
         ' is caught below.
         DestFrameIndex = CShort(TheMoveDialog.DestFrameIndex)
         MoveToInd = CShort(TheMoveDialog.MoveToInd)
       End If
       ' The result has already been read, so the dialog reference can be dropped before the form
       ' closes.
       TheMoveDialog.Dispose()
       TheMoveDialog = Nothing
       If Result = MsgBoxResult.Ok Then
         DvFtAction = DvFtActionEnum.MoveToAnotherFrame
         Me.Close()
       End If
     Catch ex2 As Exception
       ExceptionRout.ExceptionMessage(ex2, "")
     End Try
     '
     ' avoid multiple entry
     '
     BusyFlag = False
EarlyExit:
   End Sub
   '
   '
   '
   Private Sub MeShowProperties()
     If NotOneSelected("Show properties", 0) Then
       GoTo EarlyExit
     End If
     SeqPropertiesShow(Me, CurSeqDb, CurSeqIndex)
EarlyExit:
   End Sub
   '
   '
   '
   Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
     ' Focus, row-count and selection changes all start the 300 ms timer. Because the Tick
     ' handler stops the timer first, events that arrive within one interval lead to a single
     ' AfterNavigate.
     TimerAfterNavigate.Start()
   End Sub

   Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
     TimerAfterNavigate.Start()
   End Sub

   Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
     TimerAfterNavigate.Start()
   End Sub

   Private Sub TimerAfterNavigate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
     TimerAfterNavigate.Stop()
     AfterNavigate()
   End Sub

   Private Sub CustomizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
     MeGridCustomize()
   End Sub
   Private Sub MeGridCustomize()
     XtraGridCustomize(GridControl1, MeGridInfo, "Dance View Find Results", OutputFolder)
   End Sub

   Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
     ' Double-clicks are ignored while the grid is loading.
     If Me.LoadDataIpFlag Then GoTo EarlyExit
     If Not XtraGridDoubleClickOkay(GridControl1) Then
       GoTo EarlyExit
     End If
     MeJumpToSeq()
EarlyExit:
   End Sub

   Private Sub mnuFileProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileProperties.Click
     MeShowProperties()
   End Sub

   Private Sub mnuEditProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditProperties.Click
     MeSeqPropertiesEdit()
   End Sub

   Private Sub mnuSeqFont2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeqFont2.Click
     MeSeqFont()
   End Sub

   Private Sub mnuDisplayColorsAndFonts2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisplayColorsAndFonts2.Click
     MeTextColors()
   End Sub

   Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
     XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
   End Sub

   Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
     XtraGridGroupsExpandAll(GridControl1)
   End Sub

   Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
     XtraGridGroupsCollapseAll(GridControl1)
   End Sub

   Private Sub mnuShowProgression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click
     MeProgression()
   End Sub
   Private Sub MeProgression()
     Try
       If NotOneSelected("Show progression for", 0) Then
         GoTo EarlyExit
       End If
       ShowProgressionX.SeqShowProgression(Me, CurSeqDb, CurSeqIndex, 0)
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
EarlyExit:
   End Sub
   Private Sub mnuJumpToSequence2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJumpToSequence2.Click
     MeJumpToSeq()
   End Sub

   Private Sub mnuMove2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMove2.Click
     MeMoveToAnotherFrame()
   End Sub

   Private Sub mnuRemove2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove2.Click
     MeRemoveFromDance()
   End Sub

   Private Sub mnuPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint2.Click
     MePrint()
   End Sub

   Private Sub mnuShowProgression2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression2.Click
     MeProgression()
   End Sub

   Private Sub mnuEditGraphics2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditGraphics2.Click
     MeEditSeq(True)
   End Sub

   Private Sub mnuEditText2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditText2.Click
     MeEditSeq(False)
   End Sub

   Private Sub mnuDateEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateEdit2.Click
     MeDateEdit()
   End Sub

   Private Sub mnuProblemSeq2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProblemSeq2.Click
     MeSeqProblem()
   End Sub

   Private Sub mnuParse2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParse2.Click
     MeSeqParse()
   End Sub

   Private Sub mnuProofread2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProofread2.Click
     MeProofread()
   End Sub

   Private Sub RtfPreview_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles rtfPreview.PreviewKeyDown
     Try
       Dim KeyCode As Integer = e.KeyCode
       Select Case KeyCode
         Case Keys.E
           If e.Control Then
             MeEditSeq(False)
           End If
       End Select
     Catch ex As Exception
       ExceptionRout.ExceptionMessage(ex, "")
     End Try
   End Sub

   Private Sub cmdNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewSearch.Click
     ' Closing with NewSearch tells the caller to open a new search instead of acting on a
     ' selection.
     DvFtAction = DvFtActionEnum.NewSearch
     Me.Close()
   End Sub
 End Class

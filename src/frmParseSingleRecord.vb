Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
''' <summary>
''' Window that parses one record and lists each recognised token with its handle, type, level and
''' name. PassedDatabaseType selects how the record is read and which navigation bounds apply; the
''' caller sets the public fields before the form is shown.
''' </summary>
Friend Class frmParseSingleRecord
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Bit 1 set hides the Find and navigation buttons in Me_Load.
    ''' </summary>
    Public RecordOptionMask As Short
    Public PassedDatabaseType As CSDS1.DatabaseType
    Public DatabaseName As String
    ''' <summary>
    ''' Record index for sequences and getin/getouts, unique id for cue sheets; -1 means no record
    ''' is shown.
    ''' </summary>
    Public RecordIndex4 As Integer

    Private ThisFormFtt As Boolean = True
    Private ParseIpFlag As Boolean
    ''' <summary>
    ''' Stays -1 until a database is opened in Me_Load or MeFindRecord; UpdateToolbar and the Nav
    ''' routines compare RecordIndex4 against these bounds.
    ''' </summary>
    Private MinRecIndex As Integer = -1
    Private MaxRecIndex As Integer = -1
    Private ScaleHeight As Integer
    Private ScaleWidth As Integer
    Private SeqFirstRec As DatabaseCsdsX.SeqFirstRecord

    Private Const MAX_N_PROOFREAD_HANDLE_LIST As Integer = 500
    Private ProofreadHandleList(MAX_N_PROOFREAD_HANDLE_LIST) As Short
    Private NProofreadHandleList As Integer = 0
	
    ''' <summary>
    ''' Toolbar button order. dimension must stay last because it sizes TB.
    ''' </summary>
    Private Enum IM
        FIND_RECORD = 0
        SAVE_AS
        PRINT
        NAV_FIRST
        NAV_PREVIOUS
        NAV_NEXT
        NAV_LAST
        dimension
    End Enum
    '  TaskList indices
	Private TB(IM.dimension) As Integer
	
    Private Sub EnableControls()
        Try
            Me.Enabled = True
            cmdClose.Enabled = True
            Toolbar1.Enabled = True
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub


    ''' <summary>
    ''' The whole form is disabled while a record loads. Me_KeyDown checks Toolbar1.Enabled, so keys
    ''' cannot start a second load during one.
    ''' </summary>
    Private Sub DisableControls()
        Try
            Me.Enabled = False
            Toolbar1.Enabled = False
            cmdClose.Enabled = False
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    ''' <summary>
    ''' TextLine is 1-based: entries 1..NLines are shown and entry 0 is skipped. Each line is echoed
    ''' in red, followed by one black row per recognised token and a blue row for any unknown
    ''' tokens. The highest level over all lines goes to lblParsedLevel.
    ''' </summary>
    Private Sub MeSingleRecordDisplay(ByRef TextLine As String(), _
                                      ByVal NLines As Integer, _
                                      ByRef ProofreadHandleList As Short(), _
                                      ByVal NProofreadHandleList As Integer)
        Dim TString As String
        ' Holds up to 50 tokens per line, using indices 1..50.
        Dim HandleArr(50) As Short
        Dim J, I, N, LevelIndex, Temp As Integer
        Dim Temp1 As Integer
        Dim TempParenLevel As Integer
        Dim ParseString As String

        Dim ATextString As String = String.Empty
        Dim K As Integer
        Dim ProofreadX As Integer

        Try
            ProofreadX = 0
            With RichTextBox1
                '  Write the text of the sequence into the rich text box.
                RtfUpdateRout.RtfUpdateBegin(.Handle)
                .Text = ""
                LevelIndex = 0

                N = 0
                Do While (N < NLines)
                    N = N + 1
                    TString = " " & TextLine(N)
                    MAKESTARX.UndoStar(TString)
                    If (N > 1) Then .SelectedText = vbNewLine
                    .SelectionColor = System.Drawing.Color.Red

                    .SelectedText = TString & vbNewLine
                    .SelectionColor = System.Drawing.Color.Black

                    '*********** PARSE IT TO SEE WHAT THE LEVEL IS
                    ParseString = TString
                    ' A positive squiggle-bracket level from this call overrides the level taken
                    ' from the tokens below.
                    PARSCNAMX.ProcessSquiggleBrackets(ParseString, TempParenLevel, 2)
                    PARSROUTX.ParseTextString(ParseString, ATextString, Temp, HandleArr, 0)

                    '  Is this a proofread routine with proofread handles to be substituted?
                    If (NProofreadHandleList > 0) Then
                        For J = 1 To Temp
                            ProofreadX = ProofreadX + 1
                            If (ProofreadX <= ProofreadHandleList.Length - 1) Then PARSROUTX.FixRecycleToken(HandleArr(J), ProofreadHandleList(ProofreadX))
                        Next J
                    End If

                    For I = 1 To Temp

                        .SelectedText = " " & _
                                        JustifyRoutX.RightJustify(HandleArr(I).ToString, 6) & _
                                        "  " & Csds2X.ListDatabase.HandleToCallType(HandleArr(I)) & "   " & _
                                        LEVROUTX.LevelIndToLevelStr(Csds2X.ListDatabase.HandleToLevelIndex(HandleArr(I)), 0) & _
                                        "  " & Csds2X.ListDatabase.HandleToCallName(HandleArr(I)) & vbNewLine

                    Next I
                    If (TempParenLevel > 0) Then
                        Temp1 = TempParenLevel
                    Else
                        Temp1 = PARSROUTX.HandleListToLevelIndex(HandleArr, Temp)
                    End If
                    ' LevelIndex keeps the maximum over all lines and starts at 0, so a record
                    ' with no lines reports level index 0.
                    If (Temp1 > LevelIndex) Then LevelIndex = Temp1

                    If (ATextString.Length > 0) Then
                        .SelectedText = vbNewLine
                        .SelectionColor = System.Drawing.Color.Blue
                        .SelectedText = "    Unknown tokens:  " & ATextString & vbNewLine
                        .SelectionColor = System.Drawing.Color.Black
                    End If
                Loop
                ' Scrolls the view back to the top after appending.
                .SelectionStart = 0
                RtfUpdateRout.RtfUpdateEnd(.Handle)
            End With

            lblParsedLevel.Text = " " & LEVROUTX.LevelIndToLevelStr(LevelIndex, 1) & " "
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "TextLine(" & N & ") = " & TextLine(N).ToUpper)
        End Try
    End Sub
    Private Sub MeUpdateSequence()
        Dim Message As String = String.Empty
        Dim SeqIoError As SeqIoRoutX.EnumSeqIoError

        Try
            ' -1 means no record is selected, so nothing is loaded and the controls keep their
            ' state.
            If (RecordIndex4 = -1) Then Exit Sub
            DisableControls()

            Dim TStr As String
            TStr = DatabaseName & "-" & RecordIndex4
            UpdateIndexText(TStr)

            Dim SeqRec As DatabaseCsdsX.SeqRecord
            Dim ParseStringMessageDummy As String
            Dim TextLine_X1(0) As Short
            Dim I As Integer
            PINDSEQX.ParseIndivSeq(DatabaseName, _
                                   RecordIndex4, _
                                   False, _
                                   TextLine_X1, _
                                   Message, _
                                   SeqIoError, 0)

            SeqRec = SeqIoRoutX.SeqDbDataRecGet(DatabaseName, _
                                    RecordIndex4, _
                                    5, _
                                    SeqIoError)
            ' On a read error the previous display stays; the controls are still re-enabled below.
            If (SeqIoError = SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
                Dim LastLine As Integer
                Dim N As Integer
                Dim ProofreadHandleList(95) As Short

                LastLine = 0
                LastLine = 95
                ' Copies handles until the first non-positive one. LastLine is the count of
                ' positive handles, 95 if all are positive. For example, handles 12, 40, 0 give
                ' LastLine = 2.
                For N = 1 To 95
                    ProofreadHandleList(N) = SeqRec.Handl(N)
                    If (ProofreadHandleList(N) <= 0) Then
                        LastLine = N - 1
                        Exit For
                    End If
                Next N
                Dim TextLine As String()
                TextLine = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 5)
                ' Upper index of the 1-based text array, which is the number of lines.
                N = TextLine.Length - 1
                MeSingleRecordDisplay(TextLine, N, ProofreadHandleList, LastLine)
            End If
            EnableControls()
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    Private Sub MeUpdateGetinGetout()
        Dim AsymmetricFlag As Boolean
        Dim I As Integer

        Try
            If (RecordIndex4 = -1) Then Exit Sub
            DisableControls()

            Dim TStr As String
            TStr = DatabaseName & "-" & RecordIndex4
            UpdateIndexText(TStr)

            Dim SdRecord As DatabaseCsdsX.SquaredbRecord
            SdRecord = SQDBRT2X.SqdbRecordReadByRecIndex(RecordIndex4)

            If (SdRecord.MasterUniqueId > 0) Then
                TStr = TStr & "  master " & SdRecord.MasterUniqueId
                UpdateIndexText(TStr)
            End If

            Const MAX_HANDLE_LIST_INDEX As Integer = 18
            Dim ProofreadHandleList(MAX_HANDLE_LIST_INDEX) As Short
            Dim NProofreadHandleList As Integer
            NProofreadHandleList = 0

            ' Proofread substitution applies only when flag bit 4 is set; otherwise the count
            ' stays 0 and MeSingleRecordDisplay substitutes nothing.
            If (Misc.FlagIsSet(SdRecord.FlagMask, 4)) Then
                NProofreadHandleList = MAX_HANDLE_LIST_INDEX
                For I = 1 To MAX_HANDLE_LIST_INDEX
                    ProofreadHandleList(I) = SdRecord.Handl(I)
                    If (ProofreadHandleList(I) <= 0) Then
                        NProofreadHandleList = I - 1
                        Exit For
                    End If
                Next I
            End If

            Dim TextLine As String()
            Dim N As Integer

            TextLine = SQDBROUTX.SqdbTextArrayFromSqdbRec(SdRecord, 1)
            N = TextLine.Length - 1
            MeSingleRecordDisplay(TextLine, N, ProofreadHandleList, NProofreadHandleList)

            Dim StateData As DatabaseCsdsX.StateDataRecord
            StateData = New DatabaseCsdsX.StateDataRecord
            StateData.Initialize()

            StateData.NDancer = 8
            StateData.OrigNDancer = 8
            Dim FormNameTemp As Integer
            Dim position As Integer

            SQDBROUTX.SqdbCalcForm(SdRecord.Perm, FormNameTemp, StateData.Couple, StateData.Sex, StateData.Facing, AsymmetricFlag, 0)

            For I = 1 To 8
                ' The formation tables are indexed one past the value returned by SqdbCalcForm.
                StateData.X(I) = SqdbDisplayRecordX.SqdbFormX(FormNameTemp + 1, I)
                StateData.Y(I) = SqdbDisplayRecordX.SqdbFormY(FormNameTemp + 1, I)
            Next I

            ' Only dancers 1-4 are computed. Dancer 9-p mirrors dancer p with the same sex,
            ' opposite facing, and couple shifted by 2 wrapping past 4 (1→3, 2→4, 3→1, 4→2). For
            ' example, dancer 1 in couple 3 gives dancer 8 in couple 1.
            For position = 1 To 4
                Dim AA As Short

                AA = StateData.Couple(position) + 2
                If AA > 4 Then AA = AA - 4
                StateData.Couple(9 - position) = AA
                StateData.Sex(9 - position) = StateData.Sex(position)
                StateData.Facing(9 - position) = CsdsMiscX.FacingGetOpposite(StateData.Facing(position))
            Next position

            Dim Pic As New System.Windows.Forms.PictureBox
            PrinterDrawIconX.PictureDrawFormation(Pic, StateData, 32, 0.0F, 384, 0, 0, 0)
            Pic.Refresh()
            ClipboardX.ClipboardImageSetFromPictureBox(Pic)
            Pic = Nothing

            ' ReadOnly is lifted only around the paste and the newline after it. The picture lands
            ' at position 0, above the parsed text already written.
            RichTextBox1.ReadOnly = False
            RichTextBox1.SelectionStart = 0
            RtfRoutX.RtfPastePictureFromClipboard(RichTextBox1)
            RichTextBox1.SelectedText = vbNewLine
            RichTextBox1.ReadOnly = True

            EnableControls()
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    Private Sub MeUpdateCueSheet()
        Dim Temp As String
        Dim TCue As DatabaseCsdsX.CueSheetRecord
        Dim L, ParenType As Integer
        Dim Count, J As Integer
        Dim HandleList_X1(18) As Short
        Dim NProofreadHandleList As Integer
        Dim N As Integer
        Dim ATextLine As String()

        Try
            If (RecordIndex4 = -1) Then Exit Sub
            TCue = Csds2X.CueSheetDatabase.RecFromUniqueId(RecordIndex4)
            ' A negative unique id means the cue sheet was not found.
            If (TCue.UniqueId < 0) Then Exit Sub
            DisableControls()
            UpdateIndexText(TCue.Title & "  --  Web ID: " & TCue.WebRecordId)

            ATextLine = SeqRout2X.ExtractTextLines(TCue.Text, 0)
            N = ATextLine.Length - 1
            For L = 1 To N
                ' A line's "Parse String" C-tag content is preferred. Without one, the line is
                ' kept only if its text outside parentheses is unchanged by ToUpper; it is then
                ' wrapped in parentheses. All other lines are blanked.
                Temp = PARSROUTX.CTagsAltContentOnly(ATextLine(L), "Parse String")
                If (Temp.Length <= 0) Then
                    Temp = RemoveParenX.RemoveParentheses(ATextLine(L), RemoveParenX.ParenType.NORMAL).Trim
                    If (Temp.Length <= 0) Then
                        ATextLine(L) = ""
                    ElseIf (Temp.ToUpper = Temp) Then
                        ATextLine(L) = "(" & Temp & ")"
                    Else
                        ATextLine(L) = ""
                    End If
                Else
                    ATextLine(L) = Temp
                End If
            Next L
            ' Blank lines are removed here, and N is passed in so the display gets the remaining
            ' line count.
            StringArrayTrimRoutX.StringArrayRemoveBlankLines(ATextLine, N)
            NProofreadHandleList = 0
            ' The count is 0, so HandleList_X1 is never used for substitution.
            MeSingleRecordDisplay(ATextLine, N, HandleList_X1, NProofreadHandleList)

            EnableControls()
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    Private Sub MeFindRecord()
        Dim OKFlag As Boolean
        Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
        Dim TRecIndex As Integer
        Dim TDatabaseName As String
        Dim DummyFttFlag As Boolean

        Try
            Select Case PassedDatabaseType
                Case CSDS1.DatabaseType.Sequence
                    ' The prompt updates DatabaseName and RecordIndex4, and the bounds are re-read
                    ' from the chosen database's first record.
                    SeqIoRoutX.SeqPromptForDbNameAndIndex("", DatabaseName, RecordIndex4, OKFlag)
                    If (OKFlag) Then
                        SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(DatabaseName, SeqIoError)
                        If (SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
                            OKFlag = False
                        Else
                            MinRecIndex = SeqFirstRec.StartSeqIndex
                            MaxRecIndex = SeqFirstRec.EndSeqIndex
                            UpdateToolbar()
                            MeUpdateSequence()
                        End If
                    End If
                Case CSDS1.DatabaseType.GetinOut
                    ' The current name and index are saved so that a failed or cancelled choice
                    ' can reopen the previous database and keep the form on the record it shows.
                    TRecIndex = RecordIndex4
                    TDatabaseName = DatabaseName
                    SQDBRT3X.SqdbGetInitDatabase(DatabaseName, RecordIndex4, 0, OKFlag)
                    If (OKFlag) Then
                        MinRecIndex = 1
                        MaxRecIndex = SQDBRT2X.SqdbDatabaseNRec4
                        UpdateToolbar()
                        MeUpdateGetinGetout()
                    Else
                        SQDBRT2X.SqdbDatabaseClose()
                        DatabaseName = TDatabaseName
                        SQDBRT2X.SqdbDatabaseOpen(DatabaseName, 1, DummyFttFlag)
                        RecordIndex4 = TRecIndex
                    End If
            End Select
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
	
    ''' <summary>
    ''' Loading runs on the first activation only, after Me_Load has set the bounds and toolbar; the
    ''' update routine re-enables the controls.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, Me.Shown
        If (Me.ThisFormFtt) Then
            ThisFormFtt = False
            DisableControls()
            Select Case PassedDatabaseType
                Case CSDS1.DatabaseType.Sequence
                    MeUpdateSequence()
                Case CSDS1.DatabaseType.GetinOut
                    MeUpdateGetinGetout()
                Case CSDS1.DatabaseType.CueSheet
                    MeUpdateCueSheet()
            End Select
        End If
    End Sub
	
    ''' <summary>
    ''' KeyPreview is set in the designer, so these keys reach the form before the text box. Ctrl
    ''' chooses First or Last instead of Previous or Next.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.F8
                If (Toolbar1.Enabled) Then
                    eventArgs.Handled = True
                    MeFindRecord()
                End If
            Case System.Windows.Forms.Keys.F11
                If (Toolbar1.Enabled) Then
                    eventArgs.Handled = True
                    If (eventArgs.Control) Then
                        NavFirst()
                    Else
                        NavPrevious()
                    End If
                End If

            Case System.Windows.Forms.Keys.F12
                If (Toolbar1.Enabled) Then
                    eventArgs.Handled = True
                    If (eventArgs.Control) Then
                        NavLast()
                    Else
                        NavNext()
                    End If
                End If

        End Select
    End Sub

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim FrmName As Object
        Dim MenuOption As Boolean
        Dim MFlags As Integer
        Dim SeqIoError As SeqIoRoutX.EnumSeqIoError


        Dim Ok As Boolean

        Try
            ThisFormFtt = True
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            SetPictureRout.FormSetIcon(Me, CType(csdsResourceId.IDI_ValsavanMain, Short))
            SetPictureRout.ButtonSetPicture(cmdClose, CType(csdsResourceId.IDB_CtrlQ, Short), 0)

            ToolbarInitialize()

            lblDatabaseAndIndex.Text = ""
            lblParsedLevel.Text = ""

            Select Case PassedDatabaseType
                Case CSDS1.DatabaseType.Sequence
                    Me.Text = "Parse A Sequence"
                    SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(DatabaseName, SeqIoError)
                    If (SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
                        Me.Close()
                        Exit Sub
                    End If

                    MinRecIndex = SeqFirstRec.StartSeqIndex
                    MaxRecIndex = SeqFirstRec.EndSeqIndex

                Case CSDS1.DatabaseType.GetinOut
                    Me.Text = "Parse A Getin/Getout"
                    SQDBRT2X.SqdbDatabaseOpen(DatabaseName, 1, Ok)
                    If (Ok) Then
                        Me.Close()
                        Exit Sub
                    End If

                    MinRecIndex = 1
                    MaxRecIndex = SQDBRT2X.SqdbDatabaseNRec4

                Case CSDS1.DatabaseType.CueSheet
                    Me.Text = "Parse C-Tags in Cue Sheet"

                Case Else
                    MsgBox("frmParseSingleRecord: DatabaseType = " & CInt(PassedDatabaseType))
                    Me.Close()
                    Exit Sub
            End Select


            UpdateToolbar()

            ' Bit 1 set hides Find, the navigation buttons and the items at TB(0) + 1 and TB(3) -
            ' 1. Those two offsets depend on the item order in ToolbarInitialize.
            MenuOption = (RecordOptionMask And 1) = 0
            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(0), MenuOption)
            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(0) + 1, MenuOption)
            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(3) - 1, MenuOption)

            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(3), MenuOption)
            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(5), MenuOption)
            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(4), MenuOption)
            ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(6), MenuOption)


            lblDatabaseAndIndex.Text = ""
            lblParsedLevel.Text = ""
            RichTextBox1.Text = ""

            ' Saved under Me.Name in Me_FormClosed, so both calls must use the same key.
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)

        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim temp As Object

        Try

            Misc.GetScaleWidthHeight(Me, ScaleWidth, 400, ScaleHeight, 187)
            With RichTextBox1
                .Left = 8
                .Width = ScaleWidth - 16

                ' The text box fills the width with 8-pixel margins and leaves 16 pixels plus the
                ' Close button's height below it.
                .Height = ScaleHeight - .Top - 16 - cmdClose.Height
            End With

            CenterRout.LabelCenterX(lblDatabaseAndIndex, ScaleWidth)
            lblParsedLevelHeader.Left = ScaleWidth - lblParsedLevelHeader.Width - 8
            lblParsedLevel.Left = ScaleWidth - lblParsedLevel.Width - 8
            CenterRout.ButtonMove(cmdClose, ScaleWidth - cmdClose.Width - 8, ScaleHeight - cmdClose.Height - 8, -1)
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub

    Private Sub ChangeRecordIndex(ByVal NewRecIndex As Integer)

        Try
            ' Set first because the update routines read RecordIndex4. The toolbar is refreshed
            ' afterwards to reflect the new position.
            RecordIndex4 = NewRecIndex
            Select Case PassedDatabaseType
                Case CSDS1.DatabaseType.Sequence
                    MeUpdateSequence()
                Case CSDS1.DatabaseType.GetinOut
                    MeUpdateGetinGetout()
                Case CSDS1.DatabaseType.CueSheet
                    MeUpdateCueSheet()
            End Select
            UpdateToolbar()
            ParseIpFlag = False
            Misc.SetFocusTo(RichTextBox1)
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub
	
	
    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormPropertiesNewX.FormPropertiesSaveNew((Me), Me.Name)
    End Sub
	

    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)

            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.FIND_RECORD), CsdsResourceId.IDB_FORM, "Find Record  (F8)")
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.SAVE_AS), CsdsResourceId.IDB_SAVEAS, "Save As...")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.PRINT), CsdsResourceId.IDB_PRINT, "Print...")

            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.NAV_FIRST), CsdsResourceId.IDB_NAV_FIRST, "First  (Ctrl+F11)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.NAV_PREVIOUS), CsdsResourceId.IDB_NAV_PREVIOUS, "Previous  (F11)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.NAV_NEXT), CsdsResourceId.IDB_NAV_NEXT, "Next  (F12)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.NAV_LAST), CsdsResourceId.IDB_NAV_LAST, "Last  (Ctrl+F12)")
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub
	
    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        Dim Button As System.Windows.Forms.ToolStripItem = eventArgs.ClickedItem
        ' Static guard that ignores clicks arriving while a previous click is still being handled.
        ' Each called routine catches its own exceptions, so the flag is always cleared.
        Static InProcess As Boolean

        If (InProcess) Then Exit Sub
        InProcess = True

        ' Button tags are compared numerically against the ids stored in TB.
        Dim index As Double = Val(Button.Tag)
        Select Case index
            Case TB(IM.FIND_RECORD)
                MeFindRecord()
            Case TB(IM.SAVE_AS)
                MeSaveAs()
            Case TB(IM.PRINT)
                MePrint()
            Case TB(IM.NAV_FIRST)
                NavFirst()
            Case TB(IM.NAV_PREVIOUS)
                NavPrevious()
            Case TB(IM.NAV_NEXT)
                NavNext()
            Case TB(IM.NAV_LAST)
                NavLast()
        End Select

        InProcess = False
    End Sub

   
    Private Sub NavFirst()
        If (RecordIndex4 <> MinRecIndex) Then ChangeRecordIndex(MinRecIndex)
    End Sub
	
    Private Sub NavPrevious()
        If (RecordIndex4 > MinRecIndex) Then ChangeRecordIndex(RecordIndex4 - 1)
    End Sub
	
    Private Sub NavNext()
        If (RecordIndex4 < MaxRecIndex) Then ChangeRecordIndex(RecordIndex4 + 1)
    End Sub
	
    Private Sub NavLast()
        If (RecordIndex4 <> MaxRecIndex) Then ChangeRecordIndex(MaxRecIndex)
    End Sub
	
    Private Sub UpdateToolbar()

        Dim OkToGoForward As Boolean

        Try
            ' First and Previous are enabled only above MinRecIndex; Next and Last only below
            ' MaxRecIndex.
            OkToGoForward = RecordIndex4 > MinRecIndex
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_FIRST), OkToGoForward)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_PREVIOUS), OkToGoForward)

            OkToGoForward = RecordIndex4 < MaxRecIndex
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_NEXT), OkToGoForward)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_LAST), OkToGoForward)
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub
	
    Private Sub UpdateIndexText(ByVal TextStr As String)
        ' MeSaveAs undoes this with RemoveAmpersand before building a file name, so the two must
        ' stay matched.
        lblDatabaseAndIndex.Text = AmpersandX.Ampersand(" " & TextStr & " ")
        CenterRout.LabelCenterX(lblDatabaseAndIndex, ScaleWidth)
    End Sub
	
    Private Sub MeSaveAs()
        Dim Cancelled As Boolean
        Dim FileExists As Boolean
        Try
            Dim Temp As String
            ' For example, DatabaseName "Basic" with index 12 gives the label " Basic-12 " and the
            ' name "Parse Results Basic-12".
            Temp = "Parse Results " & AmpersandX.RemoveAmpersand(lblDatabaseAndIndex.Text.Trim)
            RtfRoutX.RtfSaveAs(RichTextBox1, CSDS1.OutputFolder, Temp, FileExists, Cancelled, 5)
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub
	
    Private Sub MePrint()
        Try
            RichTextBoxPrintNewX.RichTextBoxPrintNew(Me.Text, RichTextBox1, 0)
        Catch ecp As Exception
            ExceptionRout.ExceptionMessage(ecp, "")
        End Try
    End Sub
End Class

#Region " Imports "
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base ' FocusedRowChangedEventArgs
Imports DevExpress.XtraGrid.Views.Grid
#End Region ' Imports

Partial Class frmCurrentPosition ' part 6
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolbarNavigate As System.Windows.Forms.ToolStrip

#Region " Mouse location - used to display context menu "
#End Region ' Mouse location - used to display context menu

#Region " Proofread  "
   Private Sub GetinProofread()
      Dim ProofreadFlags As ProofSequencesX.StructProofFlags
      ProofreadFlags.Initialize()
      Try
         Dim IBTableRow As Int32 = XtraGridGetUniqueIdOfFocusedRow(GridControlGetin)
         ' A value of 0 or less means no data row has the focus.
         If IBTableRow <= 0 Then Exit Sub
         Dim ErrFlag As Boolean
         SqdbDatabaseOpen("GETIN", TableIdEnum.Get_1, ErrFlag)
         If ErrFlag Then Exit Sub
         Dim RecData As DatabaseCsdsX.SquaredbRecord = SqdbRecordReadByRecIndex(IBTableRow)
         ' Deleted records are refused before anything is proofread.
         If SqdbRecordIsDeleted(RecData) Then
            Dim s As String = "Deleted records may not be proofread."
            MyMsgBoxExclamation(s)
            Exit Sub
         End If
         Dim ProofreadErrors2 As String = String.Empty
         ProofreadSingleGetinOut(SqdbDatabaseName, IBTableRow, ProofreadFlags, ProofreadErrors2, 0)
         ' The get-in list is refilled before the results are shown. GetoutProofread passes 2
         ' here.
         PopulateGetinGetout(1, -1)
         ProofreadResults(Me, ProofreadErrors2, SqdbDatabaseName, IBTableRow)
         FormSetFocus(Me)

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub


   Private Sub GetoutProofread()
      Try
         Dim IBTableRow As Int32 = XtraGridGetUniqueIdOfFocusedRow(GridControlGetout)
         If IBTableRow <= 0 Then Exit Sub
         Dim ErrFlag As Boolean
         SqdbDatabaseOpen("GETOUT", TableIdEnum.Get_1, ErrFlag)
         If ErrFlag Then Exit Sub
         Dim RecData As DatabaseCsdsX.SquaredbRecord = SqdbRecordReadByRecIndex(IBTableRow)
         If SqdbRecordIsDeleted(RecData) Then
            Dim s As String = "Deleted records may not be proofread."
            MyMsgBoxExclamation(s)
            Exit Sub
         End If
         Dim ProofreadErrors As String = String.Empty
         Dim ProofreadFlags As ProofSequencesX.StructProofFlags
         ProofreadFlags.Initialize()
         ProofreadSingleGetinOut(SqdbDatabaseName, IBTableRow, ProofreadFlags, _
                                     ProofreadErrors, 0)
         PopulateGetinGetout(2, -1)
         ProofreadResults(Me, ProofreadErrors, SqdbDatabaseName, IBTableRow)
         FormSetFocus(Me)

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
#End Region ' Proofread 

#Region " Progression "
   Private Sub GetinProgression()
      Try
         Dim UniqueId As Int32 = XtraGridGetUniqueIdOfFocusedRow(GridControlGetin)
         If UniqueId <= 0 Then Exit Sub
         ' Get-in progressions start from a freshly squared-up set, while get-out progressions
         ' start from CurStateData, the current position.
         Dim StateData As DatabaseCsdsX.StateDataRecord = _
         StateDataSquareUp(ShowFunctionEnum.Current_1, 0, False, False, 0)
         SqdbShowProgression(Me, "GETIN", UniqueId, StateData, Not HeadsSidesOkayFlag)
         FormSetFocus(Me)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub GetoutProgression()
      Try
         Dim UniqueId As Int32 = XtraGridGetUniqueIdOfFocusedRow(GridControlGetout)
         If UniqueId <= 0 Then Exit Sub
         SqdbShowProgression(Me, "GETOUT", UniqueId, CurStateData, Not HeadsSidesOkayFlag)
         FormSetFocus(Me)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
#End Region ' Progression 

#Region " Font "
   Private Sub GetinFont()
      XtraGridFontsizeSelect(Me, GridControlGetin)
   End Sub

   Private Sub GetoutFont()
      XtraGridFontsizeSelect(Me, GridControlGetout)
   End Sub
#End Region ' Font

#Region " Declarations "

   ''' <summary>
   ''' Members index TN. dimension equals the number of members before it.
   ''' </summary>
   Private Enum INN
      FONT
      FIRST
      PREVIOUS
      [NEXT]
      LAST
      dimension
   End Enum

   Private Enum ID
      [NEW]
      EDIT
      PROGRESSION
      PROOFREAD
      TOGGLE_DELETE
      COLOR
      FONT
      dimension
   End Enum

   ''' <summary>
   ''' Members index TB. dimension equals the number of members before it.
   ''' </summary>
   Private Enum IM
      FORMATION_BITMAP
      FONT
      ICON_SIZE
      dimension
   End Enum

   ''' <summary>
   ''' Only used as Select Case labels in MeNavigate. Their numeric values are not used in
   ''' calculations here.
   ''' </summary>
   Private Enum EnumNav
      FIRST = -100
      PREVIOUS = -1
      [NEXT] = 1
      LAST = 100
   End Enum
#End Region ' Declarations

#Region " My Subs "
   Private Sub HighlightSelection(ByVal iPos As Integer, ByVal OptionMask As Short)
      Try
         Dim RemovedOffset As Integer = 0
         ' Bit 1 of OptionMask asks for an offset covering lines stripped from the display text.
         ' Without it iPos is used unchanged.
         If (OptionMask And 1) <> 0 Then
            Dim TextBuffer As String = rtfSequence.Text
            ' The only use of this call is that it resets and recounts RemovedCount, which the
            ' loop below reads. It must come before the loop.
            Dim SeqLines() As String = MeCopySeqTextIntoArray(TextBuffer)
            Dim CrLfPos As Integer = 0
            Dim SearchStart As Integer = CrLfPos + 1
            ' Finds the (RemovedCount - 1)th CrLf. With RemovedCount = 3 the loop runs twice. With
            ' 0 or 1 it does not run, and the offset stays 0.
            For I As Integer = 1 To RemovedCount - 1
               CrLfPos = InStr(SearchStart, TextBuffer, vbCrLf)
               SearchStart = CrLfPos + 1
            Next
            ' InStr is 1-based, so subtracting 1 gives the 0-based index of that CR. The clamp
            ' keeps a missing CrLf (InStr = 0) at offset 0.
            RemovedOffset = ZeroOrGreaterInt32(CrLfPos - 1)
         End If
         RtfHighlight(rtfSequence, Color.White, Color.Yellow, 0, iPos + RemovedOffset, 1)
         Dim TopLine As Integer = RtfGetTopLine(rtfSequence)
         Dim BottomLine As Integer = RtfGetBottomLine(rtfSequence)
         ' LfInd returns at least 1, so LineCount(LfIndex - 1) below never reads below index 0.
         Dim LfIndex As Integer = LfInd(rtfSequence.SelectionStart + rtfSequence.SelectionLength)
         Dim FirstRow As Integer = RowStart(LfIndex) - LineCount(LfIndex) + 1
         ' Scrolls only when the highlighted line is outside the visible rows, placing the line
         ' before it at the top.
         If FirstRow + LineCount(LfIndex) > BottomLine Then
            RtfSetTopLine(rtfSequence, FirstRow - LineCount(LfIndex - 1) - 1)
         ElseIf FirstRow < TopLine Then
            RtfSetTopLine(rtfSequence, FirstRow - LineCount(LfIndex - 1) - 1)
         End If
         ' These flags disable First/Previous at the start of the text and Next/Last at its end.
         AtTopFlag = iPos + RemovedOffset <= 0
         TbButtonEnable(ToolbarNavigate, TN(INN.FIRST), Not AtTopFlag)
         TbButtonEnable(ToolbarNavigate, TN(INN.PREVIOUS), Not AtTopFlag)
         AtBottomFlag = iPos + RemovedOffset >= rtfSequence.TextLength - 1
         TbButtonEnable(ToolbarNavigate, TN(INN.NEXT), Not AtBottomFlag)
         TbButtonEnable(ToolbarNavigate, TN(INN.LAST), Not AtBottomFlag)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Function MeCopySeqTextIntoArray(ByRef TextBuffer As String) As String()
      Dim SeqLines() As String = Nothing
      Dim LastIndex As Integer = 0
      Try
         SeqLines = ExtractTextLines(TextBuffer, 4)
         LastIndex = SeqLines.Length - 1
         RemovedCount = 0
         Dim I As Integer = 0
         Do While I < LastIndex
            I += 1
            Dim RemoveFlag As Boolean = False
            If InStr(1, SeqLines(I), "Choreo Database", CompareMethod.Text) > 0 Then
               RemoveFlag = True
            ElseIf InStr(1, SeqLines(I), "Warning:", CompareMethod.Text) > 0 Then
               RemoveFlag = True
            ElseIf InStr(1, SeqLines(I), "Ends at Home", CompareMethod.Text) > 0 Then
               If InStr(1, SeqLines(I), "(Ends at Home)", CompareMethod.Text) <= 0 Then
                  RemoveFlag = True
               End If
            ElseIf InStr(1, SeqLines(I), "Not proofread", CompareMethod.Text) > 0 Then
               RemoveFlag = True
            ElseIf InStr(1, SeqLines(I), "===", CompareMethod.Text) > 0 Then
               RemoveFlag = True
            ElseIf InStr(1, SeqLines(I), "***", CompareMethod.Text) > 0 Then
               RemoveFlag = True
            ElseIf SeqLines(I).Trim.Length <= 0 Then
               RemoveFlag = True
            Else
               Dim UpperLine As String = SeqLines(I).Trim.ToUpper
               Select Case UpperLine
                  Case "EASY", "MEDIUM EASY", "MEDIUM", "MEDIUM HARD", "HARD"
                     RemoveFlag = True
               End Select
            End If
            If RemoveFlag Then
               LastIndex -= 1
               For J As Integer = I To LastIndex
                  SeqLines(J) = SeqLines(J + 1)
               Next
               I -= 1
               RemovedCount += 1
            ElseIf SeqLines(I).Substring(0, 1) = " " Then
               SeqLines(I) = Mid(SeqLines(I), 2)
            End If
         Loop
         ConcatenateContinuationLines(SeqLines, LastIndex)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      ' This runs even after an exception, so the caller always gets the array trimmed to the
      ' lines that were kept.
      ReDim Preserve SeqLines(LastIndex)
      Return SeqLines
   End Function

   Private Sub MeNavigate(ByVal Direction As EnumNav)
      ' Static guard: a nested call made while navigating is dropped. It is cleared after the Try
      ' block, so an exception does not leave navigation locked.
      Static DoNotReenter As Boolean = False
      If DoNotReenter Then Exit Sub
      DoNotReenter = True
      Try
         Dim TextBuffer As String = Me.rtfSequence.Text
         Dim InBufferPos As Integer
         Select Case Direction
            Case EnumNav.FIRST
               InBufferPos = 0
            Case EnumNav.LAST
               InBufferPos = TextBuffer.Length
            Case EnumNav.PREVIOUS
               Dim CurrentStartPos As Integer = rtfSequence.SelectionStart
               ' A selection at position 0 or 1 goes back to the very start instead of looking up
               ' a previous line.
               If CurrentStartPos <= 1 Then
                  InBufferPos = 0
               Else
                  InBufferPos = ZeroOrGreaterInt32(Lf(LfInd(CurrentStartPos) - 1) - 1)
               End If
            Case EnumNav.NEXT
               Dim CurrentStartPos As Integer = rtfSequence.SelectionStart
               ' Past the last line, Next wraps round to the start of the text.
               CurrentStartPos += 1
               If CurrentStartPos >= TextBuffer.Length Then
                  InBufferPos = 0
               ElseIf CurrentStartPos <= 1 Then
                  ' From the start (nothing danced), Next goes to the end of the first line.
                  InBufferPos = ZeroOrGreaterInt32(Lf(1) - 1)
               Else
                  InBufferPos = ZeroOrGreaterInt32(Lf(LfInd(CurrentStartPos) + 1) - 1)
               End If
         End Select
         ' A position of 0 or less means nothing of the sequence has been danced yet, so MeSeqText
         ' becomes empty.
         If InBufferPos <= 0 Then
            MeSeqText = String.Empty
         Else
            ' Lf entries can point one past the text, and this keeps Substring within bounds.
            If InBufferPos > TextBuffer.Length Then InBufferPos -= 1
            MeSeqText = TextBuffer.Substring(0, InBufferPos)
         End If
         HighlightSelection(InBufferPos, 0)
         ProcessClick()
         RefreshAll(0)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      DoNotReenter = False
   End Sub

#Region " Toolbar1 - a toolbar at the top of the form "
   Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
      ' Static guard against re-entry while a toolbar action runs.
      Static DoNotReenter As Boolean = False
      If DoNotReenter Then Exit Sub
      DoNotReenter = True
      ' Val turns the item's Tag into a number for comparison with the TB index values.
      Dim Item As Double = Val(eventArgs.ClickedItem.Tag)
      If Item = TB(IM.FORMATION_BITMAP) Then
         MeFormationBitmap()

      ElseIf Item = TB(IM.ICON_SIZE) Then
         MeInsertedFormationSize()

      ElseIf Item = TB(IM.FONT) Then
         MeLeftFont()

      End If
      DoNotReenter = False
   End Sub

   Private Sub MeFormationBitmap()
      FormationView(Me, CurStateData, "Formation bitmap")
   End Sub

   Private Sub MeLeftFont()
      Try
         Dim FontWasSelected As Boolean
         FontDialogBasic(MeLeftFontName, MeLeftFontSize, FontWasSelected, 0)
         If FontWasSelected Then
            RegistryWriteString(REG_LEFT_FONT_NAME, MeLeftFontName)
            RegistryWriteSingle(REG_LEFT_FONT_SIZE, MeLeftFontSize)
            PicturePopulate()
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub MeRightFont()
      Try
         Dim FontWasSelected As Boolean
         FontDialogBasic(MeRightFontName, MeRightFontSize, FontWasSelected, 0)
         If FontWasSelected Then
            RegistryWriteString(REG_RIGHT_FONT_NAME, MeRightFontName)
            RegistryWriteSingle(REG_RIGHT_FONT_SIZE, MeRightFontSize)
            RefreshAll(1)
            ' Re-highlights the current point with bit 1 set, so the offset for stripped lines is
            ' recomputed after the refresh.
            HighlightSelection(MeSeqText.Length, 1)
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub MeInsertedFormationSize()
      Try
         Dim IconSizeWasSelected As Boolean
         ' The chosen size is limited to the range 12 to 140.
         InsertedFormationSizeEdit(DancerSize, IconSizeWasSelected, 12, 140, "Inserted Formation Size")
         If IconSizeWasSelected Then
            RegistryWriteInt32(REG_DANCER_SIZE, DancerSize)
            PicturePopulate()
         End If

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
#End Region ' Toolbar1 - a toolbar at the top of the form

   Private Sub UpdateFocus()
      Try
         ' Returns focus to the grid that last had it, falling back to the other grid if that one
         ' has no rows. If both grids are empty, focus is left where it is.
         If GetoutHadFocus Then
            If XtraGridDataRowCount(GridControlGetout) > 0 Then
               SetFocusTo(GridControlGetout)
            ElseIf XtraGridDataRowCount(GridControlGetin) > 0 Then
               SetFocusTo(GridControlGetin)
            End If
         Else
            If XtraGridDataRowCount(GridControlGetin) > 0 Then
               SetFocusTo(GridControlGetin)
            ElseIf XtraGridDataRowCount(GridControlGetout) > 0 Then
               SetFocusTo(GridControlGetout)
            End If
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
      If Not XtraGridDoubleClickOkay(GridControlGetin) Then Exit Sub
      GetinProgression()
   End Sub

   Private Sub GridView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
      If Not XtraGridDoubleClickOkay(GridControlGetout) Then Exit Sub
      GetoutProgression()
   End Sub

   Private Sub GridView2_FocusedRowChanged(ByVal sender As System.Object, ByVal e As FocusedRowChangedEventArgs)
      GetoutAfterNavigate()
   End Sub

   Private Sub GridView2_RowCountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      GetoutAfterNavigate()
   End Sub

   Private Sub GridView2_SelectionChanged(ByVal sender As System.Object, ByVal e As SelectionChangedEventArgs)
      GetoutAfterNavigate()
   End Sub

   Private Sub ToolbarGetIn_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolbarGetin.MouseClick
      MouseDownGetinLocation = e.Location
      ' The colour menu items are painted with the current row colours each time the toolbar is
      ' clicked, so they preview what is in use.
      mnuGetinColorOne.BackColor = ColorInOne
      mnuGetinColorTwo.BackColor = ColorInTwo
   End Sub

   Private Sub ToolbarGetout_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolbarGetout.MouseClick
      MouseDownGetoutLocation = e.Location
      mnuGetoutColorOne.BackColor = ColorOutOne
      mnuGetoutColorTwo.BackColor = ColorOutTwo
   End Sub

#Region " ToolbarNavigate at the bottom of the form - first, previous, next, last "
   Private Sub ToolbarNavigate_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
      Dim Item As Double = Val(e.ClickedItem.Tag)
      If Item = TN(INN.FONT) Then
         MeRightFont()
      ElseIf Item = TN(INN.FIRST) Then
         MeNavigate(EnumNav.FIRST)
      ElseIf Item = TN(INN.PREVIOUS) Then
         MeNavigate(EnumNav.PREVIOUS)
      ElseIf Item = TN(INN.NEXT) Then
         MeNavigate(EnumNav.NEXT)
      ElseIf Item = TN(INN.LAST) Then
         MeNavigate(EnumNav.LAST)
      End If
   End Sub
#End Region ' ToolbarNavigate at the bottom of the form - first, previous, next, last

   Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs)
      Try
         ' Color the Level column
         LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
         Dim DeletedText As String = XtraGridGetCellValueStringByRowHandle(GridControlGetin, e.RowHandle, FIELDNAME_DELETED)

         If Not XtraGridRowHandleIsSelected(GridControlGetin, e.RowHandle) Then
            ' If this row is selected, do not mess with the background color.
            If e.RowHandle Mod 2 = 0 Then ' Select alternating background colors for each line
               e.Appearance.BackColor = ColorInOne
            Else
               e.Appearance.BackColor = ColorInTwo
            End If
         End If
         ' Color entire row for deleted dancer, text is red - added 2006-May-29.
         If DeletedText = "Yes" Then
            e.Appearance.ForeColor = Color.Red
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub GridView2_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs)
      Try
         ' Color the Level column
         LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
         Dim DeletedText As String = XtraGridGetCellValueStringByRowHandle(GridControlGetout, e.RowHandle, FIELDNAME_DELETED)
         If Not XtraGridRowHandleIsSelected(GridControlGetout, e.RowHandle) Then
            ' If this row is selected, do not mess with the background color.
            If e.RowHandle Mod 2 = 0 Then ' Select alternating background colors for each line
               e.Appearance.BackColor = ColorOutOne
            Else
               e.Appearance.BackColor = ColorOutTwo
            End If
         End If
         ' Color entire row for deleted dancer, text is red - added 2006-May-29.
         If DeletedText = "Yes" Then
            e.Appearance.ForeColor = Color.Red
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As FilterPopupListBoxEventArgs)
      LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
   End Sub

   Private Sub GridView2_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As FilterPopupListBoxEventArgs)
      LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
   End Sub

   Private Sub UseDefaultToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ColorOutOne = Color.White
         ' The new colours are saved to the registry and the grid is invalidated, because
         ' CustomDrawCell reads these fields on every repaint.
         ColorOutTwo = DefaultColorTwo
         RegistryWriteColor(REG_COLOR_OUT_ONE, ColorOutOne)
         RegistryWriteColor(REG_COLOR_OUT_TWO, ColorOutTwo)
         GridControlGetout.Invalidate()
         SetFocusTo(GridControlGetout)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub UseDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Try
         ColorInOne = Color.White
         ' Same reset for the get-in grid: white plus DefaultColorTwo.
         ColorInTwo = DefaultColorTwo
         RegistryWriteColor(REG_COLOR_IN_ONE, ColorInOne)
         RegistryWriteColor(REG_COLOR_IN_TWO, ColorInTwo)
         GridControlGetin.Invalidate()
         SetFocusTo(GridControlGetin)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   Private Sub GridControlGETIN_Enter(ByVal sender As Object, ByVal e As EventArgs)
      GetoutHadFocus = False
   End Sub

   Private Sub GridControlGetout_Enter(ByVal sender As Object, ByVal e As EventArgs)
      GetoutHadFocus = True
   End Sub

   Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)
      GetinAfterNavigate()
   End Sub

   Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs)
      GetinAfterNavigate()
   End Sub

   Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs)
      GetinAfterNavigate()
   End Sub

   Private Sub GridControlGETIN_ProcessGridKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
      Select Case e.KeyCode
         Case Keys.Home
            ' Home and End jump to the first and last rows of this grid.
            XtraGridNavigateTo(GridControlGetin, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 2)
         Case Keys.End
            XtraGridNavigateTo(GridControlGetin, XtraGridRout3X.EnumXtraGridNavigate.LAST, 2)
      End Select
   End Sub

   Private Sub GridControlGetout_ProcessGridKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
      Select Case e.KeyCode
         Case Keys.Home
            XtraGridNavigateTo(GridControlGetout, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 2)
         Case Keys.End
            XtraGridNavigateTo(GridControlGetout, XtraGridRout3X.EnumXtraGridNavigate.LAST, 2)
      End Select
   End Sub

   Private Sub ContextMenuGETIN_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
      ' The menu uses the same test as double-click, so it opens only where a double-click would
      ' act.
      If Not XtraGridDoubleClickOkay(GridControlGetin) Then
         e.Cancel = True  ' Prevent the FlyOut from opening.
      End If
   End Sub

   Private Sub ContextMenuGetout_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
      If Not XtraGridDoubleClickOkay(GridControlGetout) Then
         e.Cancel = True  ' Prevent the FlyOut from opening.
      End If
   End Sub

   Private Sub TimerFtt_Tick(ByVal sender As Object, ByVal e As EventArgs)
      ' The timer is stopped on its first tick, so it brings the form to the front only once per
      ' start.
      Me.TimerFtt.Stop()
      Me.BringToFront()
   End Sub

   Private Sub MusicControl1_Play()
      MusicPlayerControl(Mpc.PAUSE_OR_PLAY)
   End Sub

   ''' <summary>
   ''' Scans Lf from index 1 and returns the first index whose value is at or beyond IB, so Lf(0) is
   ''' never matched. Lf must be ascending and its last entry must be at least any IB passed in, or
   ''' the scan runs past the end of the array. Example: with Lf = {0, 10, 25, 40} and IB = 12 it
   ''' returns 2.
   ''' </summary>
   Private Function LfInd(ByVal IB As Integer) As Integer
      Dim I As Integer
      I = 1
      Do While (IB > Lf(I))
         I += 1
      Loop
      LfInd = I
   End Function

#End Region ' My Subs

End Class

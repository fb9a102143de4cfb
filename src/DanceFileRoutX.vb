Module DanceFileRoutX

  ''' <summary>
  ''' Only frames 0-19 have editable titles; any other index returns with ModifiedFlag False.
  ''' Nothing is written unless the edit reports a change.
  ''' </summary>
  Public Sub DanceFrameTitleEdit(ByVal DanceName As String, ByVal FrameIndex As Integer, ByRef ModifiedFlag As Boolean)

    Dim AnswerStr As String
    Dim CurStr As String
    Dim CorrectFlag As Boolean
    Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord

    ModifiedFlag = False

    Try
      Select Case FrameIndex
        Case 0 To 19
        Case Else
          Exit Sub
      End Select


      DanceInfoRec = New DanceInfoRout.DanceInfoRecord()
      DanceInfoRec.Initialize()
      DanceInfoRout.DanceInfoRecRead(DanceName, DanceInfoRec, CorrectFlag)
      If CorrectFlag = False Then
        Exit Sub
      End If

      CurStr = DanceInfoRec.Frame(FrameIndex).Title.Trim

      ' The caption numbers frames from 1 to match the F-key names, so index 0 shows as F1.
      AnswerStr = "F" & CStr(FrameIndex + 1) & " - Edit frame title"

      EditTextX.EditText(AnswerStr, AnswerStr, CurStr, -1, ModifiedFlag, _
                        EditTextX.EnumEditTextIconIndex.NONE, "", 2)

      If ModifiedFlag = True Then
        DanceInfoRec.Frame(FrameIndex).Title = CurStr.Trim
        DanceInfoRout.DanceInfoRecWrite(DanceName, DanceInfoRec, CorrectFlag)
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Adds NSeq sequences to the linked chain of frame FrameIndex. SeqDatabase and SeqIndex are read
  ''' from index 1 to NSeq. Each sequence is written to the frame file before the next is handled,
  ''' and NAdded counts those written.
  ''' </summary>
  Public Sub DanceSequenceAdd(ByVal DanceName As String, ByVal FrameIndex As Integer,
    ByVal MoveTo As Integer, ByVal SetCurrentFlag As Boolean, ByVal NSeq As Integer, ByVal SeqDatabase() As String,
    ByVal SeqIndex() As Integer, ByRef NAdded As Integer)

    '//-----------------------------------------------------------------------------
    '//   MoveTo:  =1-First
    '//            =4-Last
    '//            =5-Prev
    '//            =6-Next
    '//-----------------------------------------------------------------------------

    Dim CurSeq As Integer
    Dim DoEvents As Boolean
    Dim DanceData As clsDanceData
    Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord
    Dim DanceFrameRec() As DanceInfoRout.DanceFrameRecord
    Dim DupCount As Integer
    Dim DupFrameIndex As Integer
    Dim ErrorMsg As String
    Dim ErrorMsgBoxResult As Integer
    Dim ErrorRemovePtr As Integer
    Dim i As Integer
    Dim j As Integer
    Dim LastDbStr As String = String.Empty
    Dim NextPtr As Integer
    Dim OkayFlag As Boolean
    Dim PrevPtr As Integer
    Dim RewriteInfoFlag As Boolean
    Dim RewriteRecFlag As Boolean
    Dim CorrectFlag As Boolean
    Dim NFrameRec As Integer                    '// Number of frame records in FrameFile
    Dim RtnCode As Integer                      '// 0=good, 1=bad
    Dim NewFrameRec As DanceInfoRout.DanceFrameRecord
    Dim OldDupStr As String = String.Empty
    Dim ResultButtons() As String

    NAdded = 0
    DanceData = New clsDanceData()

    Try
      ' A True flag from DatabaseOpen means the open failed; the method then skips straight to the
      ' close.
      DanceData.DatabaseOpen(DanceName, True, CorrectFlag)
      If CorrectFlag = True Then
        GoTo ExitPoint
      End If

      DanceInfoRec = DanceData.InfoRead()
      DanceFrameRec = DanceInfoRout.DanceFrmRead(DanceName)
      ' Frame records are 1-based and slot 0 is unused, so NFrameRec is the last valid index.
      ' Pointers use -1 for none.
      NFrameRec = DanceFrameRec.Length - 1
      RewriteInfoFlag = False


      ' Last, Prev and Next all need an existing record, so an empty frame starts with First.
      ' MoveTo is changed in place, so this and every later fallback hold for the rest of the
      ' batch. Adding A then B to an empty frame this way gives B, A.
      If DanceInfoRec.Frame(FrameIndex).FirstPtr = -1 Then MoveTo = 1

      For CurSeq = 1 To NSeq

        DoEvents = False
        DupCount = 0
        ErrorMsg = ""

        '//-----------------------------------------------------------------------------
        '//  Check for duplicates
        '//-----------------------------------------------------------------------------
        For i = 1 To NFrameRec
          ' A record matches when its index is equal and its database name matches after trimming,
          ' ignoring case. Records with FrameIndex -1 are unlinked leftovers and never count.
          If DanceFrameRec(i).SeqIndex = SeqIndex(CurSeq) Then
            If StrComp(DanceFrameRec(i).SeqDb.Trim, SeqDatabase(CurSeq), CompareMethod.Text) = 0 Then
              If DanceFrameRec(i).FrameIndex <> -1 Then
                DupCount = DupCount + 1
                If DupCount = 1 Then ErrorMsg = "Sequence " & SeqDatabase(CurSeq) _
                  & "-" & SeqIndex(CurSeq) & " is already in dance " _
                  & DanceName & vbNewLine
                ' Frames 0-19 are the twenty F-key frames; 20 and 21 hold the used sequences shown
                ' under Ctrl+F1 and Ctrl+F2.
                Select Case DanceFrameRec(i).FrameIndex
                  Case 0 To 19
                    OldDupStr = "F" & (DanceFrameRec(i).FrameIndex + 1) & ": " _
                      & DanceInfoRec.Frame(DanceFrameRec(i).FrameIndex).Title.Trim
                  Case 20
                    OldDupStr = LocaleRoutX.LocaleTranslate("Ctrl") & "+F1: Used sequences"
                  Case 21
                    OldDupStr = LocaleRoutX.LocaleTranslate("Ctrl") & "+F2: Used sequences"
                  Case Else
                    OldDupStr = "?"
                End Select
                ErrorMsg = ErrorMsg & vbNewLine & Space(5) & "in frame " & OldDupStr
              End If
            End If
          End If
        Next

        If DupCount > 0 Then
          ErrorMsg = ErrorMsg & vbNewLine & vbNewLine _
            & "Do you still want to add " _
            & SeqDatabase(CurSeq) & "-" & SeqIndex(CurSeq) _
            & " to the dance?"
          ResultButtons = New String(2) {}
          ResultButtons(1) = "Yes"
          ResultButtons(2) = "Yes, and remove duplicate(s)"
          ButtonBoxX.ButtonBox(Nothing, "Add sequence to dance", ErrorMsg, 2, ResultButtons,
            ErrorMsgBoxResult, MyMsgBox2X.MMB2.NONE, 833, 0)

          ' Result -1 ends the whole batch, but sequences added in earlier passes are already in
          ' the frame file. Result 2 asks for removal; any other result adds the sequence and
          ' keeps the duplicates.
          If ErrorMsgBoxResult = -1 Then GoTo ExitPoint
          DoEvents = (ErrorMsgBoxResult = 2)
        End If

        '//-----------------------------------------------------------------------------
        '// Remove duplicate(s) if requested
        '//-----------------------------------------------------------------------------
        If DoEvents = True Then
          For i = 1 To NFrameRec
            If DanceFrameRec(i).SeqIndex = SeqIndex(CurSeq) Then
              If StrComp(DanceFrameRec(i).SeqDb.Trim, _
                         SeqDatabase(CurSeq), CompareMethod.Text) = 0 Then
                If DanceFrameRec(i).FrameIndex <> -1 Then
                  PrevPtr = DanceFrameRec(i).Bptr
                  NextPtr = DanceFrameRec(i).Fptr
                  DupFrameIndex = DanceFrameRec(i).FrameIndex
                  ' Only duplicates in frames 0-19 are unlinked; copies in the used lists 20 and
                  ' 21 stay where they are.
                  If DupFrameIndex >= 0 AndAlso DupFrameIndex <= 19 Then
                    ' A record with no predecessor is the frame head, so FirstPtr moves to its
                    ' successor and the info record must be rewritten. Indexes start at 1, so
                    ' NextPtr > 0 means a successor exists.
                    If PrevPtr = -1 Then
                      DanceInfoRec.Frame(DupFrameIndex).FirstPtr = NextPtr
                      RewriteInfoFlag = True
                      If NextPtr > 0 Then
                        DanceFrameRec(NextPtr).Bptr = -1
                      End If
                    Else
                      DanceFrameRec(PrevPtr).Fptr = NextPtr
                      If NextPtr > 0 Then
                        DanceFrameRec(NextPtr).Bptr = PrevPtr
                      End If
                    End If
                    ' The record stays in the array marked -1 instead of being deleted, so every
                    ' other index and pointer keeps its meaning.
                    DanceFrameRec(i).FrameIndex = -1
                  End If
                End If
              End If
            End If
          Next
        End If

        '//-----------------------------------------------------------------------------
        '// IMPLEMENT MoveTo PRIOR TO INSERTING DANCEENTRY
        '//-----------------------------------------------------------------------------
        Select Case MoveTo
          Case 5, 6
            OkayFlag = False
            ' Prev and Next are relative to the frame's current sequence, LastSeqDb and
            ' LastSeqIndex. ErrorRemovePtr ends up holding its record index.
            j = DanceInfoRec.Frame(FrameIndex).LastSeqIndex
            LastDbStr = DanceInfoRec.Frame(FrameIndex).LastSeqDb.Trim
            i = 0

            While (i < NFrameRec)
              i = i + 1
              If DanceFrameRec(i).FrameIndex = FrameIndex AndAlso
                 DanceFrameRec(i).SeqIndex = j AndAlso
                 StrComp(DanceFrameRec(i).SeqDb.Trim, LastDbStr, CompareMethod.Text) = 0 Then
                OkayFlag = True
                ErrorRemovePtr = i
                Exit While
              End If
            End While

            ' If the current record is the head, Prev becomes First; if it is the tail, Next
            ' becomes Last. If it is not found, both fall back the same way. This ensures the
            ' neighbour used by cases 5 and 6 below exists.
            If OkayFlag Then
              Select Case MoveTo
                Case 5
                  If DanceFrameRec(ErrorRemovePtr).Bptr = -1 Then
                    MoveTo = 1
                  End If

                Case 6
                  If DanceFrameRec(ErrorRemovePtr).Fptr = -1 Then
                    MoveTo = 4
                  End If
              End Select
            Else
              Select Case MoveTo
                Case 5
                  MoveTo = 1

                Case 6
                  MoveTo = 4
              End Select
            End If

        End Select

        '//-----------------------------------------------------------------------------
        '//  Insert DanceEntry
        '//-----------------------------------------------------------------------------
        NewFrameRec.SeqDb = SeqDatabase(CurSeq)
        NewFrameRec.SeqIndex = SeqIndex(CurSeq)
        NewFrameRec.FrameIndex = FrameIndex
        NewFrameRec.IsUsedFlag = False
        NewFrameRec.IsHeldFlag = False
        NewFrameRec.Bptr = -1                 '//Insert 
        NewFrameRec.Fptr = -1

        If DanceInfoRec.Frame(FrameIndex).FirstPtr = -1 Then MoveTo = 1

        Select Case MoveTo

          Case 1                               '//Record is first
            NewFrameRec.Bptr = -1
            NewFrameRec.Fptr = DanceInfoRec.Frame(FrameIndex).FirstPtr
            ' The new record will occupy index NFrameRec + 1 once the array grows below, so
            ' pointers are set to that index before it exists.
            i = NewFrameRec.Fptr
            If i <> -1 Then
              DanceFrameRec(i).Bptr = NFrameRec + 1
            End If
            RewriteInfoFlag = True
            DanceInfoRec.Frame(FrameIndex).FirstPtr = NFrameRec + 1

          Case 4                              '//Frame.Last
            ' Walks from the head to the record whose Fptr is -1, so the frame needs at least one
            ' linked record.
            i = DanceInfoRec.Frame(FrameIndex).FirstPtr       '//Locate Last record
            While (DanceFrameRec(i).Fptr <> -1)
              i = DanceFrameRec(i).Fptr
            End While

            DanceFrameRec(i).Fptr = NFrameRec + 1

            NewFrameRec.Bptr = i
            NewFrameRec.Fptr = -1

          ' i is the current record's predecessor, never -1 here because of the fallback above.
          ' Example: chain 3 -> 7 with current 7 and NFrameRec 9 gives 3 -> 10 -> 7.
          Case 5                              '//Frame.Prev
            i = DanceFrameRec(ErrorRemovePtr).Bptr
            DanceFrameRec(ErrorRemovePtr).Bptr = NFrameRec + 1
            DanceFrameRec(i).Fptr = NFrameRec + 1

            NewFrameRec.Fptr = ErrorRemovePtr      '//Insert 
            NewFrameRec.Bptr = i                   '//record

          ' Mirrors case 5. Example: chain 3 -> 7 with current 3 and NFrameRec 9 gives 3 -> 10 ->
          ' 7.
          Case 6                              '//Frame.Next
            i = DanceFrameRec(ErrorRemovePtr).Fptr
            DanceFrameRec(ErrorRemovePtr).Fptr = NFrameRec + 1
            DanceFrameRec(i).Bptr = NFrameRec + 1

            NewFrameRec.Fptr = i                   '//Insert
            NewFrameRec.Bptr = ErrorRemovePtr      '//record

          Case Else
            MyMsgBox2X.MyMsgBoxExclamation("DanceSequenceAdd: MoveTo=" _
              & CStr(MoveTo))
        End Select

        NFrameRec = NFrameRec + 1
        ReDim Preserve DanceFrameRec(NFrameRec)
        DanceFrameRec(NFrameRec) = NewFrameRec
        DanceData.FrmWrite(NFrameRec, DanceFrameRec, RtnCode)
        If RtnCode <> 0 Then
          MsgBox("ErrorCode = " & RtnCode)
          GoTo ExitPoint
        End If

        NAdded = NAdded + 1

        '         FOR LastSeqDb, LastSeqIndex info
        If SetCurrentFlag = True Then
          RewriteInfoFlag = True
          DanceInfoRec.Frame(FrameIndex).LastSeqDb = SeqDatabase(CurSeq)
          DanceInfoRec.Frame(FrameIndex).LastSeqIndex = SeqIndex(CurSeq)
        End If

        ' RewriteInfoFlag is never reset inside the loop, so once set the info record is written
        ' on every later pass too.
        If RewriteInfoFlag = True Then
          DanceInfoRout.DanceInfoRecWrite(DanceName, DanceInfoRec, RewriteRecFlag)
        End If

      Next CurSeq

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

ExitPoint:
    DanceData.DatabaseClose()
    DanceData = Nothing

  End Sub

  ''' <summary>
  ''' Bit 1 of OptionMask creates the fixed dance DANCEMPT without a dialog, deleting any existing
  ''' one first. On cancel DanceName comes back empty, and CreatedFlag is True only after the info
  ''' record is written.
  ''' </summary>
  Public Sub DanceCreate(ByRef DanceName As String, ByVal ShowCopyHeaderFlag As Boolean, ByRef CreatedFlag As Boolean, ByVal OptionMask As Short)

    Dim CopiedFromDanceStr As String = String.Empty
    Dim DanceDate As DateTime = New DateTime()
    Dim DescriptionStr As String = String.Empty
    Dim DanceLevel As String = String.Empty
    Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord = New DanceInfoRout.DanceInfoRecord()
    Dim GroupStr As String = String.Empty
    Dim QuickListName As String = String.Empty
    Dim SightListName As String = String.Empty
    Dim GetOutMaxLevel As String = String.Empty
    Dim GetOutMinLevel As String = String.Empty
    Dim SightListStr As String = String.Empty
    Dim TipTimerMinutes As Integer
    Dim TipTimerSeconds As Integer
    Dim BreakTimerMinutes As Integer
    Dim BreakTimerSeconds As Integer
    Dim GetoutType As Integer
    Dim Template As Short
    Dim CorrectFlag As Boolean
    Dim OpenErrorFlag As Boolean
    Dim OptionFlags As Short
    Dim TemplateName As String
    Dim NDoc As Integer

    DanceInfoRec.Initialize()
    CreatedFlag = False

    Try
      If (OptionMask And 1) <> 0 Then
        DanceName = "DANCEMPT"
        DescriptionStr = "EMPTY Dance"
        SightListStr = ""
        GroupStr = ""
        QuickListName = ""
        Csds2X.TipTimer.ExtractTimeValues(TipTimerMinutes, TipTimerSeconds, BreakTimerMinutes, BreakTimerSeconds)
        SightListName = ""
        GetOutMaxLevel = ""
        GetOutMinLevel = ""
        GetoutType = 1
        Template = 0
        DanceSelectX.DanceDelete(DanceName)
      Else

        Dim FormDanceNew As New frmDanceNew()
        With FormDanceNew
          .DanceDate = Nothing
          .QuickListName = ""
          .DescriptionStr = "No name dance"
          .LocationStr = ""
          .GroupStr = ""
          .ShowCopyHeaderFlag = ShowCopyHeaderFlag
          .DanceName = ""
          .DanceLevel = ""
          Csds2X.TipTimer.ExtractTimeValues(TipTimerMinutes, TipTimerSeconds, BreakTimerMinutes, BreakTimerSeconds)
          .TipTimerMinutes = TipTimerMinutes
          .TipTimerSeconds = TipTimerSeconds
          .BreakTimerMinutes = BreakTimerMinutes
          .BreakTimerSeconds = BreakTimerSeconds

          .ShowDialog()
          If .ReturnValue = MsgBoxResult.Ok Then
            DanceName = .DanceName
            DescriptionStr = .DescriptionStr
            DanceLevel = .DanceLevel
            SightListStr = .LocationStr
            GroupStr = .GroupStr
            QuickListName = .QuickListName
            TipTimerMinutes = .TipTimerMinutes
            TipTimerSeconds = .TipTimerSeconds
            BreakTimerMinutes = .BreakTimerMinutes
            BreakTimerSeconds = .BreakTimerSeconds
            DanceDate = .DanceDate
            CopiedFromDanceStr = .DanceFromWhichHeaderWasCopied
          Else
            DanceName = ""
          End If
        End With
        FormDanceNew = Nothing
      End If

      ' An empty name, from cancelling or from the dialog, ends here with CreatedFlag still False.
      If String.IsNullOrEmpty(DanceName) Then GoTo ExitPoint
      If DescriptionStr.Length <= 0 Then DescriptionStr = "No name dance"
      FileRoutX.FolderCreate(CSDS1.DanceFolder)

      DanceInfoRout.DanceInfoRecInit(DanceInfoRec)
      DanceInfoRec.DanceDescription = DescriptionStr
      If (OptionMask And 1) <> 0 Then
        DanceInfoRec.DvScreenMode = 1
      End If
      DanceInfoRec.DanceLevel = DanceLevel
      DanceInfoRec.Location = SightListStr
      DanceInfoRec.GroupName = GroupStr
      DanceInfoRec.QuickListName = QuickListName
      ' Times are stored as total seconds; 3 minutes 30 seconds becomes 210.
      DanceInfoRec.TipSeconds = (TipTimerMinutes * 60) + TipTimerSeconds
      DanceInfoRec.BreakSeconds = (BreakTimerMinutes * 60) + BreakTimerSeconds
      DanceInfoRec.SightListName = SightListName
      DanceInfoRec.GetoutMaxLevel = GetOutMaxLevel
      DanceInfoRec.GetoutMinLevel = GetOutMinLevel
      DanceInfoRec.GetoutType = Convert.ToInt16(GetoutType)
      DanceInfoRec.DanceDate = DanceDate
      DanceInfoRec.NewDanceOptionMask = 0
      DanceInfoRec.NewDanceTemplate = String.Empty

      ' The options dialog is shown only when a level is given. Without one the mask stays 0 and
      ' the template name is the level text itself.
      If DanceName <> "DANCEMPT" Then
        OptionFlags = 0
        TemplateName = DanceLevel
        If DanceLevel.Trim.Length > 0 Then
          Dim frmD2 As New frmDanceNewOptions
          With frmD2
            .DanceName = DanceName
            .Description = DescriptionStr
            .DanceLevel = DanceLevel
            .TemplateName = TemplateName
            .ShowDialog()

            ' Bit 1 adds a sight call, 2 adds a list, 4 uses the template. A dialog closed without
            ' OK keeps the mask at 0.
            If .OkayFlag = True Then
              If .AddSightCallFlag Then OptionFlags = OptionFlags Or 1
              If .AddListFlag Then OptionFlags = OptionFlags Or 2
              If .UseTemplateFlag Then OptionFlags = OptionFlags Or 4
              TemplateName = .TemplateName
            End If
          End With
          frmD2 = Nothing
        End If

        DanceInfoRec.NewDanceOptionMask = OptionFlags
        DanceInfoRec.NewDanceTemplate = TemplateName
      End If

      Dim DanceData As clsDanceData = New clsDanceData()
      ' The info record is written only when the open succeeded; the close runs either way.
      DanceData.DatabaseOpen(DanceName, False, OpenErrorFlag)
      If Not OpenErrorFlag Then
        DanceData.InfoWrite(DanceInfoRec, NDoc)
      End If
      DanceData.DatabaseClose()
      DanceData = Nothing
      If OpenErrorFlag Then GoTo ExitPoint

      If CopiedFromDanceStr.Length > 0 Then
        Dim Items() As Integer
        Items = DanceInfoRout.DanceExcludedDatesRead(CopiedFromDanceStr)
        ' Slot 0 is not a date, so more than one element means at least one excluded date, and the
        ' count passed is Length - 1.
        If Items.Length > 1 Then
          Dim Result As MsgBoxResult
          Result = MyMsgBox2X.MyMsgBox2("Copy DATES TO EXCLUDE from " & CopiedFromDanceStr & " ?", _
                    MsgBoxStyle.YesNo, "Copy dates?", MyMsgBox2X.MMB2.ME, 8192, 0, 0, "Copy Dates", "Skip", "")
          If Result = MsgBoxResult.Yes Then
            DanceInfoRout.DanceExcludedDatesWrite(DanceName, Items, Items.Length - 1, CorrectFlag)
          End If
        End If
      End If

      CreatedFlag = True
      ' History and the default dance change only after a successful create.
      Csds2X.DanceHistory.AddDanceName(DanceName)
      CSDS1.DefaultDanceName = DanceName
ExitPoint:

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Documents occupy indexes 0 to 12. An index outside that range raises an exception, which is
  ''' reported, and nothing is written.
  ''' </summary>
  Public Sub DanceDocumentChange(ByVal DanceName As String, ByVal DocumentIndex As Integer, _
                                 ByVal DocumentTitle As String, ByVal DocumentPathname As String)

    Dim DocumentPathnames() As String
    Dim DocumentTitles() As String
    Dim SuccessFlag As Boolean

    Try
      DocumentTitles = New String(12) {}
      DocumentPathnames = New String(12) {}

      DanceInfoRout.DanceDocumentsRead(DanceName, DocumentPathnames, DocumentTitles)

      DocumentTitles(DocumentIndex) = DocumentTitle
      DocumentPathnames(DocumentIndex) = DocumentPathname

      ' Read takes pathnames before titles, but Write takes titles before pathnames; keep the
      ' argument order of each call.
      DanceInfoRout.DanceDocumentsWrite(DanceName, DocumentTitles, DocumentPathnames, SuccessFlag)

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Same 0-12 document range; the titles are rewritten only when the edit reports a change.
  ''' </summary>
  Public Sub DanceDocumentTitleEdit(ByVal DanceName As String, ByVal DocIndex As Integer, ByRef ModifiedFlag As Boolean)

    Dim Doc() As String
    Dim DocumentPathnames() As String

    ModifiedFlag = False
    Dim SuccessWriteRec As Boolean

    Try
      Doc = New String(12) {}
      DocumentPathnames = New String(12) {}
      DanceInfoRout.DanceDocumentsRead(DanceName, DocumentPathnames, Doc)
      EditTextX.EditText("Edit frame title", "Edit frame title", Doc(DocIndex), -1, ModifiedFlag, EditTextX.EnumEditTextIconIndex.NONE, "", 2)
      If ModifiedFlag Then DanceInfoRout.DanceDocumentsWrite(DanceName, Doc, DocumentPathnames, SuccessWriteRec)

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try


  End Sub

  ''' <summary>
  ''' A failed read returns with ModifiedFlag False; the record is written back only when the editor
  ''' reports a change.
  ''' </summary>
  Public Sub DanceEditDanceInfo2(ByVal PassedDanceName As String, ByRef ModifiedFlag As Boolean)

    Dim CorrectFlag As Boolean
    Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord

    ModifiedFlag = False
    Try
      DanceInfoRec = New DanceInfoRout.DanceInfoRecord()
      DanceInfoRec.Initialize()
      DanceInfoRout.DanceInfoRecRead(PassedDanceName, DanceInfoRec, CorrectFlag)
      If CorrectFlag = False Then Exit Sub

      DanceRoutines.DanceEditDanceInfo(PassedDanceName, DanceInfoRec, ModifiedFlag)

      If ModifiedFlag = True Then
        DanceInfoRout.DanceInfoRecWrite(PassedDanceName, DanceInfoRec, CorrectFlag)
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' The three writes run in this order and stop at the first failure, leaving earlier writes in
  ''' place. SuccessFlag reports the last step that ran.
  ''' </summary>
  Public Sub DanceSaveDance(ByVal DanceName As String, ByRef DanceInfoRec As DanceInfoRout.DanceInfoRecord, _
                            ByRef DocPathname() As String, ByRef DocTitle() As String, _
                            ByRef DateIdArray() As Integer, ByVal NDate As Integer, ByRef SuccessFlag As Boolean)

    SuccessFlag = False
    Try

      DanceInfoRout.DanceInfoRecWrite(DanceName, DanceInfoRec, SuccessFlag)
      If Not (SuccessFlag) Then
        MsgBox("DSD exit 1")
        Exit Sub
      End If

      DanceInfoRout.DanceDocumentsWrite(DanceName, DocTitle, DocPathname, SuccessFlag)
      If Not (SuccessFlag) Then
        MsgBox("DSD exit 2")
        Exit Sub
      End If

      DanceInfoRout.DanceExcludedDatesWrite(DanceName, DateIdArray, NDate, SuccessFlag)
      If Not (SuccessFlag) Then
        MsgBox("DSD exit 3")
        Exit Sub
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' SeqCount4 must have at least 20 slots. Each linked record is counted once: as used first, then
  ''' as held, otherwise under its frame. So a used or held sequence never adds to a frame count,
  ''' and records in frames 20 and 21 count only if used or held.
  ''' </summary>
  Public Sub DanceFileCountSeqsInEachFrame(ByVal DanceName As String, ByRef SeqCount4() As Integer, ByRef UsedCount As Integer, ByRef HeldCount As Integer)

    Dim DanceFrameRec() As DanceInfoRout.DanceFrameRecord
    Dim NFrameRec As Integer
    Dim NSeq4 As Integer
    Dim NSeq As Integer

    Try
      '//-----------------------------------------------------------------------------
      '//   Clear out existing header info
      '//-----------------------------------------------------------------------------

      For NSeq4 = 0 To 19
        SeqCount4(NSeq4) = 0
      Next NSeq4
      UsedCount = 0
      HeldCount = 0

      '//-----------------------------------------------------------------------------
      '//  Read in all frame entries
      '//    Count the number of sequencess and current number 
      '//-----------------------------------------------------------------------------

      DanceFrameRec = DanceInfoRout.DanceFrmRead(DanceName)
      NFrameRec = DanceFrameRec.Length - 1

      For NSeq = 1 To NFrameRec
        With DanceFrameRec(NSeq)

          If .FrameIndex <> -1 Then
            If .IsUsedFlag = True Then
              UsedCount = UsedCount + 1
            Else
              If .IsHeldFlag = True Then
                HeldCount = HeldCount + 1
              Else
                If .FrameIndex >= 0 AndAlso .FrameIndex <= 19 Then
                  SeqCount4(.FrameIndex) = SeqCount4(.FrameIndex) + 1
                End If
              End If
            End If
          End If

        End With
      Next NSeq

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Held sequences are never added. Used ones are added only when AddUsedFlag is set, the info
  ''' record reads and the used chain is not empty. The loop variable is a record index, not a frame
  ''' number.
  ''' </summary>
  Public Sub DancePopulatePrintListWithFrameItems(ByRef PassedList As clsPrintList, _
                                                  ByVal DanceName As String, ByVal AddNotUsedFlag As Boolean, _
                                                  ByVal AddUsedFlag As Boolean, ByVal OptionMask As Short)

    Dim AddFlag As Boolean
    Dim DanceFrameRec() As DanceInfoRout.DanceFrameRecord
    Dim NFrameRec As Integer
    Dim CorrectFlag As Boolean
    Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord
    Dim FrameIndex As Integer

    Try
      If AddUsedFlag = True Then
        DanceInfoRec = New DanceInfoRout.DanceInfoRecord()
        DanceInfoRec.Initialize()
        DanceInfoRout.DanceInfoRecRead(DanceName, DanceInfoRec, CorrectFlag)
        If CorrectFlag = False Then
          AddUsedFlag = False
        Else
          If DanceInfoRec.UsedFirstPtr = -1 Then
            AddUsedFlag = False
          End If
        End If
      End If

      DanceFrameRec = DanceInfoRout.DanceFrmRead(DanceName)
      NFrameRec = DanceFrameRec.Length - 1

      MousePointerX.MousePushOld()

      For FrameIndex = 1 To NFrameRec
        With DanceFrameRec(FrameIndex)

          If .FrameIndex <> -1 AndAlso Not (.IsHeldFlag) Then
            AddFlag = False

            If AddNotUsedFlag AndAlso Not (.IsUsedFlag) Then AddFlag = True
            If AddUsedFlag AndAlso .IsUsedFlag Then AddFlag = True
            If AddFlag Then PassedList.AddItem(.SeqDb, .SeqIndex, 1)

          End If
        End With
      Next FrameIndex

      ' With bit 1 set, AfterMultipleChanges runs once after all items are added.
      If (OptionMask And 1) <> 0 Then
        PassedList.AfterMultipleChanges()
      End If

      MousePointerX.MousePopOld()

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Compares trimmed names ignoring case, so "seq1 " matches "SEQ1". Unlinked records are renamed
  ''' too, and only dances with a change are rewritten. Dance names are read from index 1.
  ''' </summary>
  Public Sub DanceAfterRenameSeqDatabase(ByVal OldDbName As String, ByVal NewDbName As String)

    Dim DanceFrameRec() As DanceInfoRout.DanceFrameRecord
    Dim DanceNames() As String
    Dim FrameIndex As Integer
    Dim NeedToWriteFlag As Boolean
    Dim NFrameRec As Integer
    Dim OldDbStr As String
    Dim SC As Integer
    Dim SuccessFlag As Boolean

    Try
      OldDbStr = OldDbName.Trim.ToUpper()
      DanceNames = DanceSelectX.GetDanceNameArray()

      For SC = 1 To DanceNames.Length - 1
        DanceFrameRec = DanceInfoRout.DanceFrmRead(DanceNames(SC))
        NFrameRec = DanceFrameRec.Length - 1

        NeedToWriteFlag = False
        For FrameIndex = 1 To NFrameRec
          If DanceFrameRec(FrameIndex).SeqDb.Trim.ToUpper = OldDbStr Then
            NeedToWriteFlag = True
            DanceFrameRec(FrameIndex).SeqDb = NewDbName
          End If
        Next

        If NeedToWriteFlag Then
          DanceInfoRout.DanceFrmWrite(DanceNames(SC), NFrameRec, DanceFrameRec, SuccessFlag)
        End If
      Next

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' UpdateCount counts dances rewritten, not records; a dance with three matching records adds 1.
  ''' </summary>
  Public Sub DanceAfterMoveSeq(ByVal SourceDb As String, ByVal SourceSeqIndex As Integer,
                               ByRef DestDb As String, ByVal DestSeqIndex As Integer, ByRef UpdateCount As Integer)

    UpdateCount = 0
    Try
      Dim DanceNames() As String
      Dim DF As Integer
      Dim DanceFrameRec() As DanceInfoRout.DanceFrameRecord
      Dim NDanceFrameRec As Integer
      Dim NeedToWriteFlag As Boolean
      Dim NF As Integer
      Dim SuccessFlag As Boolean

      DanceNames = DanceSelectX.GetDanceNameArray()
      For NF = 1 To DanceNames.Length - 1

        DanceFrameRec = DanceInfoRout.DanceFrmRead(DanceNames(NF))
        NDanceFrameRec = DanceFrameRec.Length - 1

        NeedToWriteFlag = False
        For DF = 1 To NDanceFrameRec
          If DanceFrameRec(DF).SeqIndex = SourceSeqIndex Then
            If StrComp(DanceFrameRec(DF).SeqDb.Trim, _
                       SourceDb, CompareMethod.Text) = 0 Then
              NeedToWriteFlag = True
              With DanceFrameRec(DF)
                .SeqDb = DestDb
                .SeqIndex = DestSeqIndex
              End With
            End If
          End If
        Next DF

        If NeedToWriteFlag = True Then
          UpdateCount = UpdateCount + 1
          DanceInfoRout.DanceFrmWrite(DanceNames(NF), NDanceFrameRec, DanceFrameRec, SuccessFlag)
        End If
      Next NF

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Writes only the records on the chain starting at StartPtr, following Fptr; -1 writes nothing.
  ''' The loop stops with a message when the chain returns to StartPtr or a pointer falls outside 0
  ''' to NFrame. Records written before that stay written.
  ''' </summary>
  Public Sub DanceFrameUpdate(ByVal DanceName As String, ByRef PassedFrameRec() As DanceInfoRout.DanceFrameRecord, ByVal StartPtr As Integer)

    Dim DanceData As clsDanceData
    Dim NFrame As Integer
    Dim CorrectFlag As Boolean
    Dim Ptr As Integer
    Dim ErrorMsg As String

    Try
      DanceData = New clsDanceData()
      DanceData.DatabaseOpen(DanceName, True, CorrectFlag)
      If CorrectFlag = True Then Exit Sub

      NFrame = PassedFrameRec.Length - 1
      Select Case StartPtr
        Case Is = -1

        Case 1 To NFrame
          Ptr = StartPtr
          While Ptr <> -1
            DanceData.FrameRecordWrite(PassedFrameRec(Ptr), Ptr)
            Ptr = PassedFrameRec(Ptr).Fptr
            If Ptr <> -1 Then
              If Ptr = StartPtr Then
                ErrorMsg = "DanceFrameUpdate: Infinite loop detected, CurPtr=" _
                  & CStr(Ptr)
                MyMsgBox2X.MyMsgBoxExclamation(ErrorMsg)
                Exit While
              End If

              If (Ptr < 0) Or (Ptr > NFrame) Then
                ErrorMsg = "DanceFrameUpdate: pointer out of range, CurPtr=" _
                  & CStr(Ptr)
                MyMsgBox2X.MyMsgBoxExclamation(ErrorMsg)
                Exit While
              End If
            End If
          End While

        Case Else
          ErrorMsg = "DanceFrameUpdate: pointer out of range, StartPtr=" _
            & CStr(StartPtr)
          MyMsgBox2X.MyMsgBoxExclamation(ErrorMsg)

      End Select
      DanceData.DatabaseClose()
      DanceData = Nothing

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Public Sub DanceDateFilterClear(ByVal DanceName As String)

    Dim PrDnData() As Integer
    Dim SuccessFlag As Boolean

    Try
      PrDnData = New Integer(1) {}
      ' Writes the excluded-date list with a count of 0.
      DanceInfoRout.DanceExcludedDatesWrite(DanceName, PrDnData, 0, SuccessFlag)

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

End Module

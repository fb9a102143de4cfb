''' <summary>
''' Prints one sequence in the normal style: plain text, one page, fixed-pitch font; and the
''' handling of the underline/bold marker characters in sequence text.
''' </summary>
Module SEQPRINTX
  Private Const NORMAL_MAX_LINES As Integer = 60
  Private Const NORMAL_MAX_LINE_LENGTH As Integer = 80
  Private Const NORMAL_FONT_NAME As String = "Courier New"
  Private Const NORMAL_FONT_SIZE As Single = 10

  ''' <summary>
  ''' A doubled marker ("%%" or "$$") stands for the character itself, so it is hidden from the
  ''' underline/bold toggles here and restored by SeqUnconvertUlDl.
  ''' </summary>
  Public Sub SeqConvertUlDl(ByRef TextLine As String)
    If String.IsNullOrEmpty(TextLine) Then Exit Sub
    TextLine = TextLine.Replace(UNDERLINE_CH & UNDERLINE_CH, ChrW(1)).Replace(DOUBLELINE_CH & DOUBLELINE_CH, ChrW(2))
  End Sub

  Public Function SeqUnconvertUlDl(ByVal Text As String) As String
    If String.IsNullOrEmpty(Text) Then Return String.Empty
    Return Text.Replace(ChrW(1), UNDERLINE_CH).Replace(ChrW(2), DOUBLELINE_CH)
  End Function

  ''' <summary>
  ''' Prints the sequence as plain text on one page. BadFlag: more than the lines that fit
  ''' (Longest returns that maximum + 1). LongFlag: a line is too wide (Longest returns its line
  ''' number). LinesFlag: the sequence has no lines. Nothing is printed in these cases.
  ''' OptionMask bit 2 shows a preview; bit 4 writes a text file instead (the user gives its name).
  ''' </summary>
  Public Sub SeqPrintStyleNormal(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef BadFlag As Boolean, _
      ByRef LongFlag As Boolean, ByRef LinesFlag As Boolean, ByRef Longest As Integer, ByVal OptionMask As Short)
    BadFlag = False : LongFlag = False : LinesFlag = False : Longest = 0
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
        MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqDbName & "-" & SeqIndex))
        Exit Sub
      End If
      Dim Lines() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(R, 0)
      Dim NLines As Integer = Lines.Length - 1
      If NLines <= 0 OrElse (NLines = 1 AndAlso Lines(1).Length = 0) Then
        LinesFlag = True
        Exit Sub
      End If
      ' Two lines go to the title and the blank line under it.
      If NLines + 2 > NORMAL_MAX_LINES Then
        BadFlag = True
        Longest = NORMAL_MAX_LINES - 2 + 1
        Exit Sub
      End If
      For i As Integer = 1 To NLines
        ' Plain text has no underline or bold: the single markers go, doubled ones stay as characters.
        Dim L As String = Lines(i)
        SeqConvertUlDl(L)
        Lines(i) = SeqUnconvertUlDl(L.Replace(UNDERLINE_CH, "").Replace(DOUBLELINE_CH, ""))
        If Lines(i).Length > NORMAL_MAX_LINE_LENGTH Then
          LongFlag = True
          Longest = i
          Exit Sub
        End If
      Next
      Dim Title As String = SeqDbName & "-" & SeqIndex
      If (OptionMask And 4) <> 0 Then
        Dim Dlg As New SaveFileDialog
        Dlg.FileName = Title & ".txt"
        Dlg.Filter = "Text files (*.txt)|*.txt"
        If Dlg.ShowDialog <> DialogResult.OK Then Exit Sub
        Dim Tw As IO.TextWriter = TextWriterRout.TextWriterOpen(Dlg.FileName, BadFlag, 0)
        If BadFlag Then BadFlag = False : Exit Sub
        Tw.WriteLine(Title)
        Tw.WriteLine()
        For i As Integer = 1 To NLines
          Tw.WriteLine(Lines(i))
        Next
        TextWriterRout.TextWriterClose(Tw)
        OutputFileCreatedX.OutputFileCreated("", "Print " & Title, Dlg.FileName, 0)
        Exit Sub
      End If
      Dim Doc As New System.Drawing.Printing.PrintDocument
      Doc.DocumentName = Title
      AddHandler Doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                  Dim Fnt As New Font(NORMAL_FONT_NAME, NORMAL_FONT_SIZE)
                                  Dim H As Single = Fnt.GetHeight(e.Graphics)
                                  Dim Y As Single = e.MarginBounds.Top
                                  e.Graphics.DrawString(Title, New Font(NORMAL_FONT_NAME, NORMAL_FONT_SIZE, FontStyle.Bold), Brushes.Black, e.MarginBounds.Left, Y)
                                  Y += 2 * H
                                  For i As Integer = 1 To NLines
                                    e.Graphics.DrawString(Lines(i), Fnt, Brushes.Black, e.MarginBounds.Left, Y)
                                    Y += H
                                  Next
                                  e.HasMorePages = False
                                End Sub
      If (OptionMask And 2) <> 0 Then
        PrintPreviewRout.PrintPreviewWithPageSetup(Doc, "Print " & Title)
      Else
        Doc.Print()
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' The incomplete sequences of SeqList: those with text that are not yet proofread (FlagMask
  ''' SEQ_PROOFREAD_BIT clear, shown as "Not proofread" elsewhere).
  ''' </summary>
  Public Function SeqListNotDone(ByVal SeqList As clsPrintList) As clsPrintList
    Dim NotDone As New clsPrintList
    NotDone.Init(8)
    Dim Db As String = String.Empty
    Dim A, B As Integer
    Dim Ier As SeqIoRoutX.EnumSeqIoError
    For I As Integer = 1 To SeqList.GetNEntry
      SeqList.GetEntryByIndex(I, Db, A, B)
      If A = -1 Then Continue For
      For J As Integer = A To B
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(Db, J, 1, Ier)
        If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso R.LenText > 0 AndAlso (R.FlagMask And SEQ_PROOFREAD_BIT) = 0 Then NotDone.AddItem(Db, J, 1)
      Next
    Next
    NotDone.AfterMultipleChanges()
    Return NotDone
  End Function

  ''' <summary>
  ''' Prints the incomplete sequences of SeqList (WhatStr names it) in the print list form, which
  ''' works on them in place of the print list; the print list is kept as it was.
  ''' </summary>
  Public Sub SeqPrintNotDone(ByVal SeqList As clsPrintList, ByVal WhatStr As String)
    Dim NotDone As clsPrintList = SeqListNotDone(SeqList)
    If NotDone.GetNEntry <= 0 Then MyMsgBox2X.MyMsgBoxOk("There are no incomplete (not proofread) sequences in " & WhatStr & ".") : Exit Sub
    Dim Saved As clsPrintList = Csds2X.SeqPrintList
    Csds2X.SeqPrintList = NotDone
    Try
      Using Frm As New frmSeqPrint
        Frm.Text = "Print Incomplete Sequences - " & WhatStr
        Frm.ShowDialog()
      End Using
    Finally
      Csds2X.SeqPrintList = Saved
    End Try
  End Sub

End Module

''' <summary>
''' Parses a sequence's text into its handle list after the text was entered, edited or imported.
''' </summary>
Module PROCSEQXX

  ''' <summary>
  ''' Parses every call line of SeqRec (comments in parentheses, blank lines, formation lines and
  ''' PERM= lines are skipped) into SeqRec.Handl/NHandl. Returns False when a line is not a known
  ''' call; ErrorStr then lists those lines. The first SEQ_MAX_N_HANDL handles are kept.
  ''' </summary>
  Public Function SeqParseText(ByRef SeqRec As SeqRecord, ByRef ErrorStr As String, ByVal OptionMask As Short) As Boolean
    Dim Sb As New System.Text.StringBuilder
    Dim Lines() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 5)
    Dim Handl(SEQ_MAX_N_HANDL) As Short
    Dim NTotal As Integer = 0
    If SeqRec.Handl Is Nothing Then ReDim SeqRec.Handl(SEQ_MAX_N_HANDL)
    For i As Integer = 1 To Lines.Length - 1
      If Lines(i).Contains("(#formation#)") OrElse SeqRout2X.SdFormationText(Lines(i)) Then Continue For
      Dim Work As String = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(Lines(i), RemoveParenX.ParenType.NORMAL), 0)
      SEQLINE1X.SeqLineRemoveFormatting(Work)
      Work = Work.Trim
      If Work.Length > 1 AndAlso Work.EndsWith(",") Then Work = Work.Substring(0, Work.Length - 1)
      If Work.Length = 0 OrElse ProofSequencesX.CallNameToPerm(Work) <> -1 Then Continue For
      Dim NHandl As Integer, LevelIndex As Integer, OkFlag As Boolean, Msg As String = String.Empty, Bracket As Boolean
      PARSCNAMX.ParseCallName(Work, NHandl, Handl, LevelIndex, OkFlag, Msg, Bracket, CShort(OptionMask And 8))
      If Not OkFlag Then
        Sb.AppendLine("Line " & i & ": " & Lines(i).Trim & If(Msg.Length > 0, "  --  " & Msg, ""))
        Continue For
      End If
      For j As Integer = 1 To NHandl
        If NTotal < SEQ_MAX_N_HANDL Then
          NTotal += 1
          SeqRec.Handl(NTotal) = Handl(j)
        End If
      Next
    Next
    For j As Integer = NTotal + 1 To SEQ_MAX_N_HANDL
      SeqRec.Handl(j) = 0
    Next
    SeqRec.NHandl = CShort(NTotal)
    ErrorStr = Sb.ToString
    SeqRec.ParseFlag = (Sb.Length = 0)
    Return SeqRec.ParseFlag
  End Function

  ''' <summary>
  ''' Parses the sequence and saves it. When a line is not understood the user may edit the
  ''' sequence (NeedToEdit YES), go on (NO) or abort (ABORT). OptionMask bit 1 only checks (nothing
  ''' is written), bit 8 handles {level} brackets, bit 16 asks nothing and keeps the sequence as
  ''' is. NoEditFlag leaves the edit choice out.
  ''' </summary>
  Public Sub ProcSeq(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef SeqRec As SeqRecord, ByVal NoEditFlag As Boolean, _
      ByRef NeedToEdit As SEQEDITX.EnumNeedToEdit, ByVal OptionMask As Short)
    NeedToEdit = SEQEDITX.EnumNeedToEdit.NO
    Try
      ' SD-formatted sequences are kept as pasted; they are not parsed.
      If (SeqRec.FlagMask And SEQ_SD_STYLE_BIT) <> 0 Then Exit Sub
      Dim ErrorStr As String = String.Empty
      Dim OldText As String = SeqRec.Text
      Dim Ok As Boolean = SeqParseText(SeqRec, ErrorStr, OptionMask)
      ' Changed text must be proofread again.
      SeqRec.FlagMask = SeqRec.FlagMask And Not SEQ_PROOFREAD_BIT
      If (OptionMask And 1) = 0 Then SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
      If Ok OrElse (OptionMask And 16) <> 0 Then Exit Sub
      Dim Msg As String = "Sequence " & SeqDbName & "-" & SeqIndex & vbCrLf & vbCrLf & "Calls not recognized:" & vbCrLf & ErrorStr
      If NoEditFlag Then
        If MyMsgBox2X.MyMsgBox2(Msg & vbCrLf & "Continue?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation, "Parse Sequence", _
            MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then NeedToEdit = SEQEDITX.EnumNeedToEdit.ABORT
      Else
        Select Case MyMsgBox2X.MyMsgBox2(Msg & vbCrLf & "Edit the sequence?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, _
            "Parse Sequence", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
          Case MsgBoxResult.Yes : NeedToEdit = SEQEDITX.EnumNeedToEdit.YES
          Case MsgBoxResult.Cancel : NeedToEdit = SEQEDITX.EnumNeedToEdit.ABORT
        End Select
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

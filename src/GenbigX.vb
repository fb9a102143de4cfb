Module GENBIGX

  ''' <summary>
  ''' File units and record counts shared with GenBigReadGetin and GenBigReadGetout. GenBig sets
  ''' them before any read.
  ''' </summary>
  Private GetinFile As Integer
  Private GetoutFile As Integer
  Private NRecGetinFile4 As Integer
  Private NRecGetoutFile4 As Integer

  ' Purpose: To produce small segments.
  ' Notes:   The output text file format is varied.
  Public Sub GenBig(ByVal OwnerForm As System.Windows.Forms.Form)

    ' Inputs from getin.dat and getout.dat
    Const MAXLEN As Integer = 5
    Dim TextArr() As String
    Dim LevelStr As String
    Dim LevelIndex As Integer
    Dim GetinFileSpec As String
    Dim GetoutFileSpec As String
    Dim RecGetin As DatabaseCsdsX.SquaredbRecord
    Dim RecGetout As DatabaseCsdsX.SquaredbRecord
    Dim RecX As DatabaseCsdsX.SquaredbRecord
    Dim I4Getin As Integer
    Dim I4Getout As Integer

    ' Screen forms and dialogs
    Dim ReturnValue As MsgBoxResult
    Dim FormCaption As String
    Dim OutputPathname As String
    Dim InternetStyleFlag As Boolean
    Dim OneLevelOnlyFlag As Boolean
    Dim LevelIndexToSkip As Integer
    Dim LevelStrToSkip As String

    Dim GetinOkayX As Boolean                      ' Most recent result from GenBigReadGetin()
    Dim GetoutOkayX As Boolean                     ' Most recent result from GenBigReadGetout()

    Dim BothExist As Boolean
    Dim NGelev As Integer
    Dim DeltaPercent As Single
    Dim PermStr As String
    Dim StartGetin As Integer
    Dim StopGetin As Integer
    Dim StartGetout As Integer
    Dim StopGetout As Integer
    Dim msg As String
    Dim QarWork As New System.Text.StringBuilder              ' to build tnxt array() from getin.dat and getout.dat
    Dim OutputWork As String            ' to build array into output text array

    ' Looping
    Dim I4 As Integer                              ' Looping
    Dim ii As Integer
    Dim WasError As Boolean
    Dim IncludeFlag As Boolean

    Dim IP As clsInProgress
    Dim TextWriter As System.IO.TextWriter

    Dim NGetinText As Integer
    Dim NGetoutText As Integer

    Dim IsMLabelSectionStartingFlag As Boolean

    Try

      GetinFile = 0
      GetoutFile = 0

      ' Both databases are taken from GetoutFolder.
      GetinFileSpec = FolderAndFilename(GetoutFolder, "GETIN.DAT")
      If FileNotFound("", GetinFileSpec, "GETIN Database", 0) = True Then Exit Sub
      GetoutFileSpec = FolderAndFilename(GetoutFolder, "GETOUT.DAT")
      If FileNotFound("", GetoutFileSpec, "GETOUT Database", 0) = True Then Exit Sub

      ' Get input from the user
      FormCaption = "Generate Short Sequences"
      Dim frm As New frmGenBig
      frm.FormCaption = FormCaption
      frm.ShowDialog()
      ReturnValue = frm.ReturnValue
      If ReturnValue = MsgBoxResult.Ok Then
        OutputPathname = frm.OutputPathname
        InternetStyleFlag = frm.InternetStyleFlag
        OneLevelOnlyFlag = frm.OneLevelOnlyFlag
        LevelIndexToSkip = frm.LevelIndex
        LevelStrToSkip = frm.LevelStr
      End If
      frm = Nothing
      If ReturnValue <> MsgBoxResult.Ok Then Exit Sub

      ' Notify the user what is going to occur
      msg = "Matching records within GETIN and GETOUT databases." & vbCrLf
      If OneLevelOnlyFlag = True Then
        msg = msg & "Limiting on level " & LevelStrToSkip & "..."
      Else
        msg = msg & "All levels..."
      End If
      msg = msg & vbCrLf & _
  "Output file: " & OutputPathname

      ' Open files
      OpenFile(GetinFileSpec, GetinFile, 5, 270, WasError, 0)
      If WasError = True Then Exit Sub
      ' Record count is the file length divided by the 270-byte record length passed to OpenFile,
      ' and a partial record at the end is dropped. For example, 27,135 bytes gives 100 records.
      NRecGetinFile4 = Convert.ToInt32(LOF(GetinFile) \ 270)

      OpenFile(GetoutFileSpec, GetoutFile, 5, 270, WasError, 0)
      If WasError = True Then
        FileClose(GetinFile)
        Exit Sub
      End If
      NRecGetoutFile4 = Convert.ToInt32(LOF(GetoutFile) \ 270)

      TextWriter = TextWriterOpen(OutputPathname, WasError, 0)
      If WasError = True Then
        FileClose(GetinFile)
        FileClose(GetoutFile)
        Exit Sub
      End If

      ' Progress bar
      IP = New clsInProgress
      With IP
        .SetCallingForm(OwnerForm)
        .FormCaption = FormCaption
        .IpMessage = msg
        .CancelButtonVisible = True
        .GaugeVisible = True
        .MakeModal = True
        ' The gauge runs over both files together. Later it is set to StopGetin + StopGetout,
        ' which nears this maximum as both scans reach their ends.
        .GaugeMaxValue = NRecGetinFile4 + NRecGetoutFile4
        .BeginForm()
      End With

      ' Write HTML heading if we are to output for Internet
      If InternetStyleFlag = True Then

        ' Fix the level
        Select Case LevelStrToSkip.Trim

          Case "MS"
            LevelStrToSkip = "Mainstream"

          Case "PL"
            LevelStrToSkip = "Plus"

        End Select

        ' Only MS and PL are replaced by full names, and other codes appear as given. The page
        ' title uses the level even when OneLevelOnlyFlag is False.
        TextWriter.WriteLine("<?php")
        TextWriter.WriteLine("  require '../include/inc_top.inc';")
        TextWriter.WriteLine("  require '../include/inc_determine_browser.inc';")
        TextWriter.WriteLine("  require '../include/inc_link.inc';")
        TextWriter.WriteLine("  doctype();")
        TextWriter.WriteLine()
        TextWriter.WriteLine("  $FormTitle = 'Short Sequences -- " & LevelStrToSkip.Trim & "';")
        TextWriter.WriteLine("  head($FormTitle,true,true,true,'none');")
        TextWriter.WriteLine("?>")
        TextWriter.WriteLine("<STYLE TYPE=""text/css"">")
        TextWriter.WriteLine("  <!--")
        TextWriter.WriteLine("  .bef {color:#660000; background-color:#FFE4B5; padding:3px; font-size:14px; font-weight:normal;}")
        TextWriter.WriteLine("  .aft {color:#000066; background-color:#FFDDDD; padding:3px; font-size:14px; font-weight:normal;}")
        TextWriter.WriteLine("  .aaa {font-size:8pt; color:#999999; white-space:nowrap; vertical-align:middle;}")
        TextWriter.WriteLine("  .w100 {width:100%;}")
        TextWriter.WriteLine("  .w16 {width:16px;}")
        TextWriter.WriteLine("  .w32 {width:32px;}")
        TextWriter.WriteLine("  .t010 {border:0px solid; border-spacing:0px;}")
        TextWriter.WriteLine("  table.t010 td {padding:1px; border:0px solid;}")
        TextWriter.WriteLine("  li {margin-top: 5px;}")
        TextWriter.WriteLine("  hr {color:#999999;};")
        TextWriter.WriteLine("  -->")
        TextWriter.WriteLine("</STYLE>")
        TextWriter.WriteLine("</HEAD>")
        TextWriter.WriteLine("<?php")
        TextWriter.WriteLine("  body('shortseq');")
        TextWriter.WriteLine("  header1('icon_short_seq.gif',$FormTitle,'shortseq/short_seq.php','Short Sequences');")
        TextWriter.WriteLine("  require 'inc_short_seq_menubar.inc';")
        TextWriter.WriteLine("  Frame2Begin();")
        TextWriter.WriteLine("?>")
        TextWriter.Write("<TABLE CLASS=""t010 w100"">")
        TextWriter.WriteLine("<TR STYLE=""vertical-align:top;""><TD STYLE=""text-align:left;"" CLASS=""w100"">")
        TextWriter.WriteLine("<SPAN CLASS=""size3bold"">To create a sequence,<BR>")
        TextWriter.WriteLine("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;select <SPAN CLASS=""bef"">one line from the first group</SPAN><BR>")
        TextWriter.WriteLine("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;and <SPAN CLASS=""aft"">one line from the second group</SPAN>.")
        TextWriter.WriteLine("</SPAN></TD><TD CLASS=""w16"">&nbsp;</TD>")
        TextWriter.WriteLine("<TD STYLE=""white-space:nowrap; text-align:right;"">last updated<BR>" & Format(Today, "dd-MMM-yyyy") & "</TD></TR></TABLE><P>")
        TextWriter.WriteLine()
        ' True means the next GETIN entry writes the Perm separator and opens a new list.
        IsMLabelSectionStartingFlag = True

      Else

        ' Heading
        TextWriter.WriteLine(FormCaption)
        TextWriter.WriteLine(GetTimeStampStr(DateFormatGrid, 0))
        TextWriter.WriteLine()
        If OneLevelOnlyFlag = True Then
          TextWriter.WriteLine("=== Limited to level " & LevelStrToSkip.Trim & " ===")
        Else
          TextWriter.WriteLine("=== All levels ===")
        End If
        TextWriter.WriteLine()
        TextWriter.WriteLine("rec = record index")
        TextWriter.WriteLine("lvl = level")
        TextWriter.WriteLine(" QC = quick use")
        TextWriter.WriteLine()
        TextWriter.WriteLine(New String("-"c, 80))
        TextWriter.WriteLine()

      End If

      ' Move each file to its first record that is not deleted. If either file has none, BothExist
      ' is False and the main loop never runs.
      I4Getin = 0
      Do
        I4Getin += 1
        RecGetin = GenBigReadGetin(I4Getin, GetinOkayX)
      Loop Until GetinOkayX = False Or SqdbRecordIsDeleted(RecGetin) = False

      I4Getout = 0
      Do
        I4Getout += 1
        RecGetout = GenBigReadGetout(I4Getout, GetoutOkayX)
      Loop Until GetoutOkayX = False Or SqdbRecordIsDeleted(RecGetout) = False

      BothExist = GetinOkayX And GetoutOkayX

      DeltaPercent = GetDeltaPercent(NRecGetinFile4 + NRecGetoutFile4)
      NGelev = 0

      ' Scan files synchronously, looking for matching records on PERM #.
      Do While BothExist And IP.IsCancelled = False

        ' Lets the Cancel button be handled between steps.
        IP.TryDoEvents()

        ' This comparison only works if both files are in ascending Perm order. Advancing the
        ' lower side is what lets matching Perms meet.
        If RecGetin.Perm <> RecGetout.Perm Then

          ' This is the key portion of the synchronous scan.
          ' At least one of the records does not have a match.
          ' Just advance the one which has the smaller PERM number.
          ' Do NOT advance both because that would miss any
          ' other getin/getout combinations!  Instead, only advance
          ' the record with the lower PERM # and keep the orther
          ' one in storage until we get another match in the future.
          If RecGetin.Perm < RecGetout.Perm Then

            ' Get may be higher than GetOut.  We must advance Getin.
            Do
              I4Getin += 1
              RecGetin = GenBigReadGetin(I4Getin, GetinOkayX)
            Loop Until GetinOkayX = False Or SqdbRecordIsDeleted(RecGetin) = False
            BothExist = GetinOkayX

          Else

            ' GetOut may be higher than Getin.  We must advance GetOut.
            Do
              I4Getout += 1
              RecGetout = GenBigReadGetout(I4Getout, GetoutOkayX)
            Loop Until GetoutOkayX = False Or SqdbRecordIsDeleted(RecGetout) = False
            BothExist = GetoutOkayX

          End If

        Else

          ' Do output.  PERM numbers match.

          Dim GetinMayBeZeroFlag As Boolean
          Dim GetinHintFlag As Boolean
          Dim MayBeZeroFlag As Boolean
          Dim HintFlag As Boolean
          Dim GetinQuickFlag As Boolean
          Dim QuickFlag As Boolean

          ' Scan the GETIN records.

          StartGetin = I4Getin
          StopGetin = I4Getin
          GetinHintFlag = False
          GetinMayBeZeroFlag = False
          GetinQuickFlag = False
          Do

            ' Read the next one
            RecX = GenBigReadGetin(StopGetin, GetinOkayX)

            ' Check for EOF.  This should not happen because it
            ' would imply there are linkages beyond the end of GETIN.DAT.
            If GetinOkayX = False Then Exit Do

            If SqdbRecordIsDeleted(RecX) = True Then

              ' Ignore this deleted record.
              ' Advance to the next record.
              StopGetin += 1

            ElseIf (RecX.FlagMask And 4) = 0 Then

              ' Do not use this record because it is not flagged as a
              ' quick use.

              ' Advance to the next record.
              StopGetin += 1

            ElseIf RecX.Perm <> RecGetin.Perm Then

              ' We have reached a new PERM # so get out of this
              ' infinite PUT loop to pick up the new PERM #. 
              Exit Do

            Else

              ' We are still working on the same PERM # and using a
              ' quick use record to start a sequence, so process it.

              LevelIndex = LevelIndexFromLevelStr(RecX.LevelStr)
              GetinQuickFlag = True
              ' Level index below LevelIndexToSkip sets the hint flag and equal sets the
              ' may-be-zero flag. Indices above it or below 1 set nothing. These flags matter only
              ' when OneLevelOnlyFlag is True.
              If LevelIndex >= 1 Then

                If LevelIndex < LevelIndexToSkip Then

                  ' This is a valid elevated level.
                  GetinHintFlag = True

                ElseIf LevelIndex = LevelIndexToSkip Then

                  ' This is a valid m3.
                  GetinMayBeZeroFlag = True

                Else

                  ' Do nothing.
                  ' This is a corrupt level, but it could
                  ' have been a corruption that was force subtituted when
                  ' the user tried to upgrade this database.

                End If

              End If
              ' Advance to the next record.
              StopGetin += 1

            End If

          Loop
          ' End get out of the infinite DO loop
          StopGetin -= 1

          StartGetout = I4Getout
          StopGetout = I4Getout
          HintFlag = False
          QuickFlag = False
          MayBeZeroFlag = False
          Do

            ' Read the next one
            RecX = GenBigReadGetout(StopGetout, GetoutOkayX)

            ' Check for EOF.  This should not happen because it
            ' would imply there are linkages beyond the end of GETOUT.DAT.
            If GetoutOkayX = False Then Exit Do

            If SqdbRecordIsDeleted(RecX) = True Then

              ' Ignore this deleted record.
              ' Advance to the next record.
              StopGetout += 1

            ElseIf (RecX.FlagMask And 4) = 0 Then

              ' Do not use this record because it is not flagged as a
              ' quick use.

              ' Advance to the next record.
              StopGetout += 1

            ElseIf RecX.Perm <> RecGetout.Perm Then

              ' We have reached a new PERM # so get out of this
              ' infinite PUT loop to pick up the new PERM #. 
              Exit Do

            Else

              ' We are still working on the same PERM # and using a
              ' quick use record to start a sequence, so process it.

              LevelIndex = LevelIndexFromLevelStr(RecX.LevelStr)
              QuickFlag = True
              If LevelIndex >= 1 Then

                If LevelIndex < LevelIndexToSkip Then

                  ' This is a valid elevated level.
                  HintFlag = True

                ElseIf LevelIndex = LevelIndexToSkip Then

                  ' This is a valid m3.
                  MayBeZeroFlag = True

                Else

                  ' Do nothing.
                  ' This is a corrupt level, but it could
                  ' have been a corruption that was force
                  ' subtituted when the user tried to upgrade
                  ' this database.

                End If

              End If
              ' Advance to the next record.
              StopGetout += 1

            End If

          Loop
          ' End get out of the infinite DO loop
          StopGetout -= 1

          ' Determine if we should include this PERM # in the report.
          If OneLevelOnlyFlag = True Then

            ' Output must mandatorily include at least one getin and
            ' one getout on the limited level.
            IncludeFlag = False
            ' One side must have a record at exactly the chosen level and the other side a record
            ' at that level or below. With level index 3, GETIN at 3 and GETOUT at 2 is included,
            ' but GETIN at 2 and GETOUT at 2 is not.
            If GetinMayBeZeroFlag = True Then
              If MayBeZeroFlag = True Or HintFlag = True Then
                IncludeFlag = True
              End If
            Else
              If MayBeZeroFlag = True Then
                If GetinMayBeZeroFlag = True Or GetinHintFlag = True Then
                  IncludeFlag = True
                End If
              End If
            End If

          Else

            ' Output must include one or more getin and getout
            ' quick use records at any qualified level for this PERM #.
            IncludeFlag = GetinQuickFlag And QuickFlag

          End If

          If IncludeFlag = True Then

            ' Output the getin and getout text to one unified text array.
            ' The getin text comes first, followed by the getout text.

            NGetinText = 0
            ' These count the records actually printed on each side. Their product is added to
            ' NGelev as the number of sequences, so 3 and 4 add 12.
            NGetoutText = 0
            PermStr = PermNumberToPermStr(RecGetin.Perm)

            If InternetStyleFlag = False Then
              ' Print heading.
              TextWriter.WriteLine("PERM # " & PermStr & " (" & RecGetin.Perm.ToString & ")")
            End If

            If InternetStyleFlag = True Then
              ' Omit heading
            Else
              ' Print a heading for the Getin text
              TextWriter.WriteLine()
              TextWriter.Write("   rec #  lvl   ")
              TextWriter.WriteLine("QC  GETIN text")
            End If
            ' Clean up display file
            If InternetStyleFlag = False Then TextWriter.WriteLine()

            For I4 = StartGetin To StopGetin

              ' Read the next one
              RecX = GenBigReadGetin(I4, GetinOkayX)

              ' Check for EOF.  This should not happen because it
              ' would imply there are linkages beyond the end of getin.dat.
              If SqdbRecordIsDeleted(RecX) = True Then

                ' Ignore this deleted record.

              ElseIf (RecX.FlagMask And 4) = 0 Then

                ' Do not use this record.

              Else

                LevelStr = RecX.LevelStr
                LevelIndex = LevelIndexFromLevelStr(LevelStr)

                If OneLevelOnlyFlag = True Then

                  ' Output must mandatorily include at least one getin and
                  ' one getout on the limited level.
                  IncludeFlag = False
                  ' Only levels 1 to LevelIndexToSkip print. A lower level prints only when the
                  ' other side has a record at exactly the chosen level, so a lower-level pair
                  ' never appears.
                  If LevelIndex > 0 And LevelIndex <= LevelIndexToSkip Then
                    If LevelIndex = LevelIndexToSkip Or MayBeZeroFlag = True Then
                      IncludeFlag = True
                    End If
                  End If

                Else

                  ' Output must include one or more getin or getout
                  ' records at any qualified level.  So unconditionally this report is
                  ' to include PERM # in the analysis.
                  IncludeFlag = True

                End If

                If IncludeFlag = True Then

                  ' Get the text from this quick use record.
                  NGetinText += 1
                  TextArr = SqdbTextArrayFromSqdbRec(RecX, MAXLEN)
                  If InternetStyleFlag = True Then

                    ' Create a semi-colon delimited string with only the actual text
                    QarWork.Length = 0
                    ' Fields start at index 1, and index 0 of TextArr is not output.
                    For ii = 1 To TextArr.Length - 1
                      If ii <> 1 Then QarWork.Append("; ")
                      QarWork.Append(TextArr(ii).TrimStart)
                    Next

                    OutputWork = QarWork.ToString()
                    UndoStar(OutputWork)
                    ' Order matters. Escaping " & " produces "&amp; ", whose semicolon the next
                    ' separator rule also widens. The fourth replacement restores it, so "A & B"
                    ' becomes "A &amp; B", then "A &amp;&nbsp;&nbsp; B", then "A &amp; B" again.
                    ReplaceSubstring(OutputWork, " & ", " &amp; ", 2)
                    ' Drops a trailing comma from a field before the separator.
                    ReplaceSubstring(OutputWork, ",;", ";", 2)
                    ReplaceSubstring(OutputWork, "; ", ";&nbsp;&nbsp; ", 0)
                    ReplaceSubstring(OutputWork, "&amp;&nbsp;&nbsp;", "&amp;", 0)
                    ReplaceSubstring(OutputWork, vbCrLf, " ", 2)
                    OutputWork = RemoveExtraSpaces(OutputWork, 0)

                    ' The Perm separator line is written only here in the GETIN list, once per
                    ' Perm block.
                    If IsMLabelSectionStartingFlag = True Then
                      IsMLabelSectionStartingFlag = False
                      TextWriter.WriteLine("<TABLE><TR><TD><HR CLASS=""w32""></TD><TD CLASS=""aaa"">" & PermStr & "</TD><TD CLASS=""w100""><HR></TD></TR></TABLE>")
                      TextWriter.WriteLine("<UL>")
                    End If

                    TextWriter.Write("<LI><SPAN CLASS=""bef"">" & OutputWork & "</SPAN></LI>")

                  Else

                    ' Output to the display file
                    TextWriter.Write("   ")
                    TextWriter.Write(RightJustify(I4.ToString, 5))
                    TextWriter.Write("  " & LevelStr & "  ")
                    TextWriter.Write(RightJustify(RecX.ShortUseCount.ToString, 2))
                    TextWriter.Write("  ")

                    ' Concatenate all of the fields into one long string and output it.
                    QarWork.Length = 0
                    For ii = 1 To TextArr.Length - 1
                      If ii <> 1 Then QarWork.Append(" .. ")
                      QarWork.Append(TextArr(ii).TrimStart)
                    Next

                    OutputWork = QarWork.ToString()
                    MeWriteWrapped(TextWriter, OutputWork)

                  End If

                End If

              End If

            Next

            If InternetStyleFlag = True Then
              TextWriter.WriteLine("</UL>")
            End If

            If InternetStyleFlag = True Then
              ' Omit heading
            Else
              ' Print a heading for the Getout text
              TextWriter.WriteLine()
              TextWriter.Write("   rec #  lvl   ")
              TextWriter.WriteLine("QC  GETOUT text")
            End If
            ' After the GETIN list the flag is set again so the GETOUT entries open their own
            ' list. The separator is not written, because only the GETIN branch writes it.
            If InternetStyleFlag = True Then
              TextWriter.WriteLine("<P>")
              IsMLabelSectionStartingFlag = True
            Else
              ' Clean up display file
              TextWriter.WriteLine()
            End If

            For I4 = StartGetout To StopGetout

              RecX = GenBigReadGetout(I4, GetinOkayX)

              ' Check for EOF.  This should not happen because it
              ' would imply there are linkages beyond the end of GETOUT.DAT.
              If SqdbRecordIsDeleted(RecX) = True Then

                ' Ignore this deleted record.

              ElseIf (RecX.FlagMask And 4) = 0 Then

                ' Do not use this record.

              Else

                LevelStr = RecX.LevelStr
                LevelIndex = LevelIndexFromLevelStr(LevelStr)

                If OneLevelOnlyFlag = True Then

                  ' Output must mandatorily include at least one getin and
                  ' one getout on the limited level.
                  IncludeFlag = False
                  If LevelIndex > 0 And LevelIndex <= LevelIndexToSkip Then
                    If LevelIndex = LevelIndexToSkip Or GetinMayBeZeroFlag = True Then
                      IncludeFlag = True
                    End If
                  End If

                Else

                  ' Output must include one or more getin or getout
                  ' records at any qualified level.  So unconditionally this report is
                  ' to include PERM # in the analysis.
                  IncludeFlag = True

                End If

                If IncludeFlag = True Then

                  ' Get the text from this quick use record.
                  NGetoutText += 1
                  TextArr = SqdbTextArrayFromSqdbRec(RecX, MAXLEN)
                  If InternetStyleFlag = True Then

                    ' Create a semi-colon delimited string with only the actual text
                    QarWork.Length = 0
                    For ii = 1 To TextArr.Length - 1
                      If ii <> 1 Then QarWork.Append("; ")
                      QarWork.Append(TextArr(ii).TrimStart)
                    Next

                    OutputWork = QarWork.ToString()
                    UndoStar(OutputWork)
                    ReplaceSubstring(OutputWork, " & ", " &amp; ", 2)
                    ReplaceSubstring(OutputWork, ",;", ";", 2)
                    ReplaceSubstring(OutputWork, "; ", ";&nbsp;&nbsp; ", 0)
                    ReplaceSubstring(OutputWork, "&amp;&nbsp;&nbsp;", "&amp;", 0)
                    ' Only GETOUT text gets these two abbreviation replacements.
                    ReplaceSubstring(OutputWork, "R.L.G.", "RLG", 2)
                    ReplaceSubstring(OutputWork, "L.A.", "AL", 2)
                    ReplaceSubstring(OutputWork, vbCrLf, " ", 2)
                    OutputWork = RemoveExtraSpaces(OutputWork, 0)

                    If IsMLabelSectionStartingFlag = True Then
                      IsMLabelSectionStartingFlag = False
                      TextWriter.WriteLine("<UL>")
                    End If

                    TextWriter.WriteLine("<LI><SPAN CLASS=""aft"">" & OutputWork & "</SPAN></LI>")

                  Else

                    ' Output to the display file
                    TextWriter.Write("   ")
                    TextWriter.Write(RightJustify(I4.ToString, 5))
                    TextWriter.Write("  " & LevelStr & "  ")
                    TextWriter.Write(RightJustify(RecX.ShortUseCount.ToString, 2))
                    TextWriter.Write("  ")

                    ' Concatenate all of the fields into one long string and output it.
                    QarWork.Length = 0
                    For ii = 1 To TextArr.Length - 1
                      If ii <> 1 Then QarWork.Append(" .. ")
                      QarWork.Append(TextArr(ii).TrimStart)
                    Next

                    OutputWork = QarWork.ToString()
                    MeWriteWrapped(TextWriter, OutputWork)

                  End If

                End If

              End If

            Next

            If InternetStyleFlag = True Then
              TextWriter.WriteLine("</UL>")
            End If

            If InternetStyleFlag = True Then
              TextWriter.WriteLine()
              ' Reset so the next Perm block starts with its separator.
              IsMLabelSectionStartingFlag = True
            Else
              ' Blank lines between mechanical ladders
              TextWriter.WriteLine()
              ' Dashed line between mechanical label
              TextWriter.WriteLine(New String("-"c, 80))
              TextWriter.WriteLine()
            End If

            ' Add the total number of sequences generated.
            NGelev += NGetinText * NGetoutText

          End If

          ' Advance to the next record.

          ' Advance getin
          ' Try the next record.
          I4Getin = StopGetin
          ' Resume just past the last index scanned for this Perm on each side. Both sides advance
          ' because this Perm is finished in both files.
          Do
            I4Getin += 1
            RecGetin = GenBigReadGetin(I4Getin, GetinOkayX)
          Loop Until GetinOkayX = False Or SqdbRecordIsDeleted(RecGetin) = False

          ' Advance getout
          ' Try the next record.
          I4Getout = StopGetout
          Do
            I4Getout += 1
            RecGetout = GenBigReadGetout(I4Getout, GetoutOkayX)
          Loop Until GetoutOkayX = False Or SqdbRecordIsDeleted(RecGetout) = False
          BothExist = GetinOkayX And GetoutOkayX
          If BothExist = True Then
            ' Shows the running sequence total, updated only while both files still have records.
            IP.CounterValue = NGelev
          End If

          IP.GaugeValue = StopGetin + StopGetout

        End If

      Loop
      '   End get out of the infinite DO loop

      If IP.IsCancelled = True Then
        ' A cancelled run still writes the page footer and closes all files, so the output is a
        ' partial listing marked as aborted.
        TextWriter.WriteLine()
        TextWriter.WriteLine("Processing aborted via user request")
        If InternetStyleFlag = True Then
          TextWriter.WriteLine("<P>")
        End If
      End If

      If InternetStyleFlag = True Then
        TextWriter.WriteLine("<?php")
        TextWriter.WriteLine("  Frame2End();")
        TextWriter.WriteLine("  require 'inc_short_seq_menubar.inc';")
        TextWriter.WriteLine("  require '../include/inc_bottom.inc';")
        TextWriter.WriteLine("?>")
      End If

      FileClose(GetinFile)

      FileClose(GetoutFile)

      TextWriterClose(TextWriter)
      TextWriter = Nothing

      IP.EndForm()
      IP = Nothing

      OutputFileCreated("", FormCaption, OutputPathname, 0)

    Catch ex As Exception
      If IP IsNot Nothing Then IP.EndForm()
      If TextWriter IsNot Nothing Then TextWriterClose(TextWriter)
      If GetinFile <> 0 Then FileClose(GetinFile)
      If GetoutFile <> 0 Then FileClose(GetoutFile)
      ExceptionMessage(ex, "")
    End Try

  End Sub

  ' Purpose: Read one record from GETIN.DAT.
  ' Inputs:  Rec4 = Record index.
  ' Output:  Function = Record read.
  '          OkayFlag = True if the routine functioned properly.
  Private Function GenBigReadGetin(ByVal Rec4 As Integer, ByRef OkayFlag As Boolean) As DatabaseCsdsX.SquaredbRecord

    ' Local variables
    Dim Rec As DatabaseCsdsX.SquaredbRecord

    ' Valid indices run from 1 to NRecGetinFile4. Outside that range no read happens, and an
    ' initialized empty record comes back with OkayFlag False, which callers treat as end of file.
    OkayFlag = Rec4 >= 1 And Rec4 <= NRecGetinFile4

    If OkayFlag = True Then
      Rec = SqdbRecordReadByFileUnitAndRecIndex(GetinFile, Rec4)
    Else
      Rec = Nothing
      Rec.Initialize()
    End If

    Return Rec

  End Function

  ' Purpose: Read one record from GETOUT.DAT.
  ' Inputs:  Rec4 = Record index.
  ' Output:  Function = Record read.
  '          OkayFlag = True if the routine functioned properly.
  Private Function GenBigReadGetout(ByVal Rec4 As Integer, ByRef OkayFlag As Boolean) As DatabaseCsdsX.SquaredbRecord

    ' Local variables
    Dim Rec As DatabaseCsdsX.SquaredbRecord

    ' Same rule as GenBigReadGetin, using the GETOUT record count.
    OkayFlag = Rec4 >= 1 And Rec4 <= NRecGetoutFile4

    If OkayFlag = True Then
      Rec = SqdbRecordReadByFileUnitAndRecIndex(GetoutFile, Rec4)
    Else
      Rec = Nothing
      Rec.Initialize()
    End If

    Return Rec

  End Function

  ' Writes OutputWork wrapped at 57 characters, breaking at the last space at or before column 57.
  ' The space is dropped, and the remainder gets three leading spaces and is printed after a
  ' 20-column indent. For example, 70 characters with a space at 50 print characters 1 to 49, then
  ' "   " plus characters 51 to 70. A run with no space is cut at column 57.
  Private Sub MeWriteWrapped(ByVal TextWriter As System.IO.TextWriter, ByVal OutputWork As String)
    Dim NChar As Integer
    Do Until OutputWork.Length = 0

      If OutputWork.Length <= 57 Then
        ' This remaining line is short enough that we can display it
        ' and get out.
        TextWriter.WriteLine(OutputWork)
        OutputWork = ""

      Else
        ' Break it out on a blank.
        NChar = 57
        Do Until NChar <= 3 OrElse Mid(OutputWork, NChar, 1) = " "
          NChar -= 1
        Loop
        If NChar <= 3 Then
          TextWriter.WriteLine(Mid(OutputWork, 1, 57))
          OutputWork = "   " & Mid(OutputWork, 58)
        Else
          TextWriter.WriteLine(Mid(OutputWork, 1, NChar - 1))
          OutputWork = "   " & Mid(OutputWork, NChar + 1)
        End If
        ' Indentation for next pass
        TextWriter.Write(Space(20))
      End If

    Loop
  End Sub

End Module

''' <summary>
''' The RtfCmd fields are module state set by SeqConvertLineRtfInit. SeqLineToRtfFormat uses
''' whatever the last SeqToRtf produced, and the fields are Nothing before the first call.
''' </summary>
Module SEQLINE1X
    '
    'Module to perform RichEdit formatting on the CSDS sequences.
    '
    Public Structure SeqToRtfStyleRecord
        Dim FontName As String          '// "Times New Roman" or "Lucida Console" or "Courier New"
        ''' <summary>
        ''' SeqConvertLineRtfInit truncates this to whole points. The fraction still affects the
        ''' blank-line size in SeqToRtf.
        ''' </summary>
        Dim FontSize As Single  '// fractional font size supported
        ''' <summary>
        ''' Percent of FontSize used for the small blank lines. Ignored when FontSize is 10 or less.
        ''' </summary>
        Dim BlankLinePercent As Short
        Dim InsertFormationSize As Integer
        Dim SdFormatFontSize As Single
        Dim SelHangingIndent As Integer
    End Structure
    '
    Public Const SEQTORTF_SPECIAL As String = "<SPECIAL>"
    '/ * * * * * * * * * *   R T F   C O L O R   I N D E X E S   * * * * * * * * *
    Public Const SEQRTFCOLOR_NORMAL_TEXT As Short = 1               '// regular CSDS text, not highlight
    ''' <summary>
    ''' These numbers are the \cf indexes in the RTF colour table and also the indexes into
    ''' SeqRtfColor and SeqRtfPercent.
    ''' </summary>
    Public Const SEQRTFCOLOR_HIGHLIGHTED As Short = 2
    Public Const SEQRTFCOLOR_COMMENTS As Short = 11
    Public Const SEQRTFCOLOR_WARNING As Short = 6
    Public Const SEQRTFCOLOR_PROBLEMS As Short = 5
    Public Const SEQRTFCOLOR_PROM_HOME As Short = 16
    Public Const SEQRTFCOLOR_MOVE_ON As Short = 17
    Public Const SEQRTFCOLOR_CALLS_AT_LEVEL As Short = 15
    ''' <summary>
    ''' Upper bound of the colour arrays. Index 0 of each is unused; 1 to 17 are valid.
    ''' </summary>
    Public Const MAX_SEQ_RTF_COLOR As Integer = 17
    '
    Private Const REG_RTF_COLOR As String = "SeqRtfColor"
    Private Const REG_RTF_PERCENT As String = "SeqRtfPercent"
    '
    Private RtfCmdAtLevel As String
    Private RtfCmdComment As String
    Private RtfCmdHighlight As String
    Private RtfCmdNormal As String
    Private RtfCmdWarning As String
    Private RtfCmdProblems As String
    Private RtfCmdChoreoDb As String
    Private RtfCmdModuleFrom As String
    Private RtfCmdHomeDistance As String
    Private RtfCmdMoveOn As String
    '
    Public SeqRtfColor(MAX_SEQ_RTF_COLOR) As Color
    Public SeqRtfPercent(MAX_SEQ_RTF_COLOR) As Integer
    Private DefaultSeqRtfColor(MAX_SEQ_RTF_COLOR) As Color
    Private DefaultSeqRtfPercent(MAX_SEQ_RTF_COLOR) As Integer
    '
    '/ * * * * * S E Q   C O N V E R T   L I N E   R T F   I N I T * * * * * * *
    Public Sub SeqConvertLineRtfInit(ByRef OutStr As System.Text.StringBuilder,
        ByVal FontName As String, ByVal FontSize As Single)
        '
        '// Called ONCE by SeqToRtf.
        '
        Dim CurFontSize As Integer
        Dim TextFontSize As Single
        Dim CurColor As Integer
        '
        Try
            ' The fractional part of FontSize is dropped, and \fs counts half-points, so 12.5
            ' becomes 12 and then \fs24.
            CurFontSize = CInt(Int(FontSize))
            ' The colour table starts with an empty entry, which RTF treats as the automatic
            ' colour. So \cfN selects SeqRtfColor(N), and the SEQRTFCOLOR_ constants are used
            ' directly as \cf numbers. f4 is the chosen font; f7 is used only for the small blank
            ' lines in SeqToRtf.
            OutStr.Append("{\rtf1\ansi {\fonttbl{\f4 " & FontName _
                & ";}{\f7\froman\fcharset0\fprq2 Times New Roman;}}" _
                & "{\colortbl;")
            '
            For CurColor = 1 To MAX_SEQ_RTF_COLOR
                OutStr.Append(RtfRoutX.RtfColorStrFromColor(SeqRtfColor(CurColor)))
            Next
            OutStr.Append("}{\stylesheet{\widctlpar \f4\fs" _
                & CStr(CurFontSize * 2) & " \snext0 Normal;}}" _
                & "\widctlpar\f4\fs" & CStr(CurFontSize * 2) & " ")
            '
            TextFontSize = CSng(CurFontSize * 0.02)
            '
            RtfCmdComment = MeFontStr(CStr(SEQRTFCOLOR_COMMENTS), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_COMMENTS))
            RtfCmdHighlight = MeFontStr(CStr(SEQRTFCOLOR_HIGHLIGHTED), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_HIGHLIGHTED))
            RtfCmdNormal = MeFontStr(CStr(SEQRTFCOLOR_NORMAL_TEXT), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_NORMAL_TEXT))
            RtfCmdWarning = MeFontStr(CStr(SEQRTFCOLOR_WARNING), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_WARNING))
            RtfCmdHomeDistance = MeFontStr(CStr(SEQRTFCOLOR_PROM_HOME), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_PROM_HOME))
            ' MAX_SEQ_RTF_COLOR and SEQRTFCOLOR_MOVE_ON are both 17, so this reads the move-on
            ' percent.
            RtfCmdMoveOn = MeFontStr(CStr(SEQRTFCOLOR_MOVE_ON), TextFontSize * SeqRtfPercent(MAX_SEQ_RTF_COLOR))
            RtfCmdProblems = MeFontStr(CStr(SEQRTFCOLOR_PROBLEMS), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_PROBLEMS))
            '
            RtfCmdChoreoDb = MeFontStr(CStr(SEQRTFCOLOR_COMMENTS), CSng(TextFontSize * SeqRtfPercent(SEQRTFCOLOR_COMMENTS) * 0.5))
            ' Comment colour at three quarters of the highlighted size. At 12 pt and 100 percent
            ' this gives \fs18.
            RtfCmdModuleFrom = MeFontStr(CStr(SEQRTFCOLOR_COMMENTS), CSng(TextFontSize * SeqRtfPercent(SEQRTFCOLOR_HIGHLIGHTED) * 0.75))
            RtfCmdAtLevel = MeFontStr(CStr(SEQRTFCOLOR_CALLS_AT_LEVEL), TextFontSize * SeqRtfPercent(SEQRTFCOLOR_CALLS_AT_LEVEL))
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        '
    End Sub
    '/ * * * * * * * * *   M E   F O N T   S T R * * * * * * * * * * * * * * * * *
    Private Function MeFontStr(ByVal NumStr As String, ByVal PassedFontSize As Single) As String
        '
        '// Called by SeqConvertLineRtfInit.
        '
        '// Convert font number / size into RTF command for the sequence line.
        '
        Dim FontSize As Single
        '
        FontSize = PassedFontSize
        ' Sizes below 15 half-points (7.5 pt) are raised to 15. For example, the choreo line at 12
        ' pt asks for 24 * 0.5 = 12 and gets 15.
        If FontSize < 15 Then FontSize = 15
        MeFontStr = "\cf" & NumStr & "\fs" & Format(FontSize, "##0")
    End Function
    '
    '/ * * * * * * * * *   S E Q   L I N E   T O   R T F   F O R M A T   * * * * *
    Public Function SeqLineToRtfFormat(ByRef PassedLine As String,
        ByVal OptionMask As Short) As String
        '
        '// Called by SeqToRtf, SeqPrint.
        '
        '// Convert Sequence Text to RichText Format.
        '//  1. bars of 1 char:  % underline,  $ bold and underline.
        '//  2. parentheses are shown in the comment font, <> in the "move on" font.
        '//  3. %, $ and the opening ( < are output after the font change.
        '//  OptionMask bit 1 == do NOT start with a new paragraph.
        '//  OptionMask bit 2 == remove extra spaces and join the lines.
        '
        Dim TextLine As String      '// text line to print
        '
        Dim ParenCount As Integer
        Dim AngleCount As Integer
        '
        Dim AngleOffFlag, ParenOffFlag As Boolean
        Dim FontChange As Boolean
        Dim PrintCharAfterChange As Boolean
        Dim OrigCharIndex, SpanCharChangeCount As Integer
        Dim ch1 As String
        Dim MyRtfString As New System.Text.StringBuilder
        '
        Try
            '
            ParenOffFlag = False
            AngleOffFlag = False
            ParenCount = 0
            AngleCount = 0
            TextLine = PassedLine.TrimEnd()
            If ((OptionMask And 2) <> 0) Then
                ' With bit 2, CR is dropped and each LF becomes " .. ", so a multi-line entry is
                ' joined into one line before spaces are reduced.
                TextLine = RemoveCharX.RemoveExtraSpaces(TextLine.Replace(Chr(13), "").Replace(Chr(10), " .. "), 0)
            End If
            '
            If ((OptionMask And 1) = 0) Then MyRtfString.Append("\par ")
            ' Every line starts in the normal font, so no span state carries over from a previous
            ' line.
            MyRtfString.Append(RtfCmdNormal & " ")
            '
            SEQPRINTX.SeqConvertUlDl(TextLine)  '//  translate special chars
            ' The remaining line feeds become RTF paragraph breaks with an indent. This runs after
            ' SeqConvertUlDl, and the backslash text passes through the character loop unchanged.
            TextLine = TextLine.Replace(Chr(10), "\par    ")
            '
            SpanCharChangeCount = 0
            For OrigCharIndex = 0 To TextLine.Length - 1
                '
                FontChange = False
                PrintCharAfterChange = False
                ch1 = CStr(TextLine(OrigCharIndex))     '// get the char at this position
                Select Case ch1
                    Case "%"    '// start/end underline
                        ' % toggles ParenOffFlag and $ toggles AngleOffFlag. The marker character
                        ' itself is never appended, so it does not reach the output.
                        ParenOffFlag = Not ParenOffFlag       '// if off - on, or on - off
                        FontChange = True
                    Case "$"    '  start/end boldface
                        AngleOffFlag = Not AngleOffFlag       '// if off - on, or on - off
                        FontChange = True
                    Case "("    '  start call at this level
                        ParenCount += 1
                        FontChange = True
                        ' ( and < are appended after the new group is opened, so they show in the
                        ' new font.
                        PrintCharAfterChange = True
                    Case "<"    '  start move onto next level
                        AngleCount += 1
                        FontChange = True
                        PrintCharAfterChange = True
                    Case Else       '// something to be printed
                        ' ) and > are appended here, before the font change below, so they keep
                        ' the font of the span they close. A ) or > with no open partner changes
                        ' nothing.
                        MyRtfString.Append(ch1)
                        Select Case ch1
                            Case ")"    '  end call at this level
                                If ParenCount > 0 Then
                                    ParenCount -= 1
                                    FontChange = True
                                End If
                            Case ">"    '  end moving onto next level
                                If AngleCount > 0 Then
                                    AngleCount -= 1
                                    FontChange = True
                                End If
                        End Select
                End Select
                '
                If FontChange Then              '// is anything changing?
                    FontChange = False
                    ' Each change closes the previous group before opening the next, so at most
                    ' one group is open and SpanCharChangeCount is only ever 0 or 1.
                    If SpanCharChangeCount > 0 Then                   '// end prev section
                        MyRtfString.Append("}")
                        SpanCharChangeCount -= 1
                    End If
                    '
                    '                               specify next font sequence
                    '
                    If AngleOffFlag Or ParenOffFlag Or ParenCount > 0 Or AngleCount > 0 Then
                        MyRtfString.Append("{")
                        SpanCharChangeCount += 1
                        If AngleOffFlag Then MyRtfString.Append("\b")
                        If AngleOffFlag Or ParenOffFlag Then MyRtfString.Append("\ul")
                        ' Comment colour wins over move-on, which wins over highlight. Bold and
                        ' underline are added whichever colour is chosen.
                        If ParenCount > 0 Then
                            MyRtfString.Append(RtfCmdComment)
                        ElseIf AngleCount > 0 Then
                            MyRtfString.Append(RtfCmdMoveOn)
                        ElseIf AngleOffFlag Or ParenOffFlag Then
                            MyRtfString.Append(RtfCmdHighlight)
                        End If
                        MyRtfString.Append(" ")
                    End If
                End If
                '
                '		display the opening char in the new font
                '
                If PrintCharAfterChange Then
                    PrintCharAfterChange = False
                    MyRtfString.Append(ch1)
                End If
            Next
            '
            MyRtfString.Append(New String("}"c, SpanCharChangeCount))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The return is outside the Try, so after an exception the partial text is still returned.
        Return SEQPRINTX.SeqUnconvertUlDl(MyRtfString.ToString)
    End Function
    '
    '/ * * * * * * * * * *   S E Q   T O   R T F   * * * * * * * * * * * * * * * *
    Public Function SeqToRtf(ByRef SeqDbName As String, ByRef SeqIndex As Integer,
        ByRef SeqRec As SeqRecord, ByRef SeqToRtfStyle As SeqToRtfStyleRecord,
        ByVal OptionMask As Short) As String
        '
        '// Convert sequence to RTF format, for output in a rich edit window.
        '//! OptionsMask&1 == if set, insert small blank lines between lines.
        '//! OptionsMask&2 == add header messages at beginning of sequence.
        '//! OptionsMask&4 == append an extra blank line after end of sequence.
        '//! OptionsMask&8 == add "Not proofread" message.
        '//! OptionsMask&16 == display a warning message for calls above the database level.
        '//! OptionsMask&32 == If SeqFlag_Problems=1, add message about seq problem.
        '//! OptionsMask&64 == add difficulty message at beginning of sequence.
        '//! OptionsMask&128 == list calls at the same level at beginning of sequence.
        '//! OptionsMask&256 == Asymmetric is shown at beginning of sequence.
        '//! OptionsMask&512 == max 3 formation lines before a blank line
        '//! OptionsMask&4096 == do not include db-index at start of sequence
        '
        Dim IsSymmetricSequence As Boolean
        Dim WarnHigherLevelCalls As Boolean
        Dim SearchCallfileIndex, SearchIndex As Integer
        Dim SeqSubmitName As String = String.Empty
        Dim SearchHandle As Short
        Dim SearchLevelIndex As Integer
        Dim SearchLevelStr As String
        Dim SeqLevelIndex As Integer
        Dim OutStr As New System.Text.StringBuilder
        Dim OutStrHdr As System.Text.StringBuilder
        Dim OutStrHandl As System.Text.StringBuilder
        Dim NoPrevLineFlag As Short
        Dim OutLine As String
        Dim FontSizeSmall As Integer
        Dim BadHandlingUnknownHandle As Boolean
        Dim SearchHandleName As String = String.Empty
        Dim SeqAt30X20Frmt As SeqFirstRecord
        Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
        Dim TextArrayUbound As Integer
        Dim SeqFormationsInsertNewline As Boolean
        Dim SeqModuleTo As String
        Dim QuoteIndex As Integer
        Dim SearchFoundIndex As Integer
        Dim SearchProblem As Integer
        Dim SeqProbFlagBit As Short
        Dim CharString() As String
        Dim CharStringIndex As Integer
        Dim SeqHeaderDisplayLimit As String
        Dim SeqMaxLevelPosition As Integer
        Dim AtSamelevelCount As Integer
        Dim ExtraSpacesCount As Integer
        Dim FirstImportantIndex As Integer
        Dim SquiggleBrackets As String
        Dim BoxOffsetIndex As Integer
        Dim SeqTextStart As Integer
        Dim SeqTextIndex As Integer
        Dim SeqText() As String
        Dim LineLength As Integer
        Dim SeqHandlesCount As Integer
        Dim SeqMaxLevelIndex As Integer
        Dim SeqMaxLevelStr As String = String.Empty
        '
        Try
            WarnHigherLevelCalls = ((OptionMask And 16) <> 0)
            IsSymmetricSequence = ((SeqRec.FlagMask And 64) <> 0)
            ' Blank-line size in half-points: FontSize 12 with BlankLinePercent 50 gives 6, which
            ' is \fs6. At 10 pt or less the small blank lines are skipped, and the blank line that
            ' is always written uses \fs0.
            If SeqToRtfStyle.FontSize <= 10 Then
                FontSizeSmall = 0
            Else
                FontSizeSmall = CInt(SeqToRtfStyle.FontSize * SeqToRtfStyle.BlankLinePercent * 0.01)
            End If
            '
            If SeqDbName = SEQTORTF_SPECIAL Then
                '// special case for help database
                SeqMaxLevelStr = "A1  "
                ' SeqAt30X20Frmt is not loaded in this branch.
                SeqMaxLevelIndex = LEVROUTX.LevelIndexFromLevelStr(SeqMaxLevelStr)
            Else
                SeqAt30X20Frmt = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)
                SeqIoRoutX.SeqDbMaxLevelGet(SeqDbName, SeqMaxLevelStr, SeqMaxLevelIndex, 0)
            End If
            SeqText = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 0)
            ' Element 0 is the title line. A value of 0 or less here means the sequence has no
            ' content lines.
            TextArrayUbound = SeqText.Length - 1
            '
            If Not IsSymmetricSequence Then
                '
                '			For non-symmetric seq, remove squiggles and concatenate separate lines
                '
                CONCATXTX.ConcatenateSquiggleLines(SeqText, TextArrayUbound)
            End If
            '
            SeqTextStart = 1
            If TextArrayUbound > 0 Then
                SquiggleBrackets = SeqText(1).Trim
                If SquiggleBrackets.Length > 4 Then
                    ' The first content line can be "((digits))((name))". For "((1234))((abc))",
                    ' the first "))" is at position 7, so Mid(s, 3, 4) = "1234". Only a numeric
                    ' value moves SeqTextStart to 2, which drops that line from the body.
                    If SquiggleBrackets.Substring(0, 2) = "((" Then
                        BoxOffsetIndex = InStr(SquiggleBrackets, "))")
                        If BoxOffsetIndex > 3 Then
                            SquiggleBrackets = Mid(SquiggleBrackets, 3, BoxOffsetIndex - 3)
                            If StrIsDecimalNumericX.StrIsDecimalNumeric(SquiggleBrackets, 0) Then
                                SeqTextStart = 2
                                SeqHandlesCount = NetMisc.ValInt32(SquiggleBrackets)
                            End If
                        End If
                        '
                        '			If 2nd half of squiggle brackets is present, keep information
                        '
                        SquiggleBrackets = SeqText(1).Trim
                        ' For "((1234))((abc))", "))((" is at position 7, Mid(s, 11) = "abc))",
                        ' and the name is "abc". The name is shown only when the number above was
                        ' numeric.
                        BoxOffsetIndex = InStr(SquiggleBrackets, "))((")
                        If BoxOffsetIndex > 0 Then
                            If (BoxOffsetIndex + 4) <= SquiggleBrackets.Length Then
                                SquiggleBrackets = Mid(SquiggleBrackets, BoxOffsetIndex + 4)
                                BoxOffsetIndex = InStr(SquiggleBrackets, "))")
                                If BoxOffsetIndex > 1 Then
                                    SeqSubmitName = Mid(SquiggleBrackets, 1, BoxOffsetIndex - 1)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '
            '		SeqLevelIndex = level index of the sequence
            '
            SeqLevelIndex = SeqRecordRoutX.SeqRecordToLevelIndex(SeqRec)
            '
            OutStrHdr = New System.Text.StringBuilder
            '
            If ((OptionMask And 4096) = 0) Then
                ' Header messages are separated by AppendLine. They are split again below, and
                ' each line gets its own paragraph in the warning colour.
                OutStrHdr.Append(SeqDbName & "-" & CStr(SeqIndex))
            End If
            OutStrHandl = New System.Text.StringBuilder
            If TextArrayUbound <= 0 Then
                '
                '	write empty sequence message (sequence has only the title line).
                '
                If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                OutStrHdr.Append("(sequence is empty)")
            End If
            '
            '		Header messages about the sequence
            '
            If ((OptionMask And &H2S) <> 0) Then
                '
                '	display "Asymmetric" at start of line.
                '
                If ((OptionMask And 256) <> 0) Then
                    ' Shown only when both bit 2 and bit 256 are set.
                    If ListDatabase.HandleListIsAsymmetric(SeqRec.Handl, SeqRec.NHandl) Then
                        If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                        OutStrHdr.Append("Asymmetric")
                    End If
                End If
                '
                '	Display difficulty messages
                '
                If ((OptionMask And 64) <> 0) Then
                    Select Case SeqRec.Difficulty
                        Case 1, 3, 15, 25
                            If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                            OutStrHdr.Append(SeqRout3X.SeqDifficultyValueToStr(SeqRec.Difficulty))
                        Case 2
                            If CSDS1.SeqDisplayDifficultyMediumFlag Then
                                If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                                OutStrHdr.Append(SeqRout3X.SeqDifficultyValueToStr(SeqRec.Difficulty))
                            End If
                    End Select
                End If
                '
                '	Display "Not proofread" if needed
                '
                If ((OptionMask And 8) <> 0) Then
                    ' FlagMask bit 1 clear means not proofread. The message appears only for
                    ' sequences with content lines.
                    If (((SeqRec.FlagMask And 1) = 0) And TextArrayUbound > 0) Then  '//SEQ_NOT_PROOFREAD_FLAG
                        If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                        OutStrHdr.Append("Not proofread")
                    End If
                End If
                '
                '	Display "*** Star sequence ***" if star flag is set
                '
                If (SeqRec.FlagMask And 2) <> 0 Then
                    If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                    OutStrHdr.Append("*** Star sequence ***")
                End If
                '
                '	Warn about calls above the level of the database
                '
                If WarnHigherLevelCalls AndAlso TextArrayUbound > 0 Then
                    If (SeqLevelIndex > SeqMaxLevelIndex) Then
                        ' Handl is used from 1 to NHandl.
                        For SearchIndex = 1 To SeqRec.NHandl
                            BadHandlingUnknownHandle = False
                            SearchHandle = SeqRec.Handl(SearchIndex)
                            If (SeqLevelIndex > SeqMaxLevelIndex) Then
                                SearchLevelIndex = ListDatabase.HandleToLevelIndex(SearchHandle)
                                If SearchLevelIndex > SeqMaxLevelIndex Then
                                    BadHandlingUnknownHandle = True
                                End If
                            End If
                            '
                            If BadHandlingUnknownHandle Then
                                ' Only the first occurrence of a handle is reported. Later repeats
                                ' are cleared by scanning the earlier handles.
                                For SearchCallfileIndex = 1 To SearchIndex - 1
                                    If (SeqRec.Handl(SearchCallfileIndex) = SearchHandle) Then
                                        BadHandlingUnknownHandle = False
                                        Exit For
                                    End If
                                Next
                            End If
                            If BadHandlingUnknownHandle Then
                                If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                                OutStrHdr.Append("Warning:  " _
                                    & ListDatabase.HandleToCallName(SearchHandle) _
                                    & "  [" & LevelIndToLevelStr(ListDatabase.HandleToLevelIndex(SearchHandle), 0).Trim _
                                    & "]")
                            End If
                        Next SearchIndex
                    End If
                End If
                '
                '	Messages for the last call
                '
                If (TextArrayUbound > 0 And SeqRec.NHandl > 0) Then
                    Select Case (SeqRec.Handl(SeqRec.NHandl))
                        Case 1508
                            If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                            OutStrHdr.Append("Ends at Home")
                        Case 1896   '// Handle for Stir the Bucket
                            If OutStrHdr.Length > 0 Then OutStrHdr.AppendLine()
                            OutStrHdr.Append("Stir the Bucket")
                    End Select
                End If
            End If
            '
            If ((OptionMask And 128) <> 0) AndAlso TextArrayUbound > 0 Then
                '
                '			Determine min and max levelindex for calls at same level
                '
                SeqMaxLevelPosition = SeqMaxLevelIndex
                ' The same-level range runs from SearchFoundIndex to the database maximum. A
                ' maximum level string ending in "V" lowers the bottom by one. A three-character
                ' level starting with "C4" uses the C4A index, or the maximum when that lookup
                ' gives 0 or less.
                SearchFoundIndex = SeqMaxLevelIndex
                SearchLevelStr = SeqMaxLevelStr.Trim
                If SearchLevelStr.Length > 0 Then
                    If SearchLevelStr.Substring(SearchLevelStr.Length - 1).ToUpper = "V" Then SearchFoundIndex -= 1
                    If ((SearchLevelStr.Length = 3) AndAlso (Mid(SeqMaxLevelStr, 1, 2).ToUpper = "C4")) Then
                        SearchFoundIndex = LevelIndexFromLevelStr("C4A")
                        If SearchFoundIndex <= 0 Then SearchFoundIndex = SeqMaxLevelIndex
                    End If
                End If
                '
                AtSamelevelCount = 0
                For SearchIndex = 1 To SeqRec.NHandl
                    '
                    SearchHandle = SeqRec.Handl(SearchIndex)
                    SearchCallfileIndex = ListDatabase.HandleToLevelIndex(SearchHandle)
                    If (SearchCallfileIndex >= SearchFoundIndex) And (SearchCallfileIndex <= SeqMaxLevelPosition) Then
                        BadHandlingUnknownHandle = True
                        ' Repeated handles are listed once.
                        For SearchLevelIndex = 1 To SearchIndex - 1
                            If (SeqRec.Handl(SearchLevelIndex) = SearchHandle) Then
                                BadHandlingUnknownHandle = False
                                Exit For
                            End If
                        Next
                        If BadHandlingUnknownHandle Then
                            If OutStrHandl.Length > 0 Then OutStrHandl.Append(",  ")
                            AtSamelevelCount += 1
                            ' Three names per line. Before the fourth name, a line break follows
                            ' the ",  " separator and the counter restarts at 1, so a b c d e
                            ' gives "a,  b,  c,  " and then "d,  e".
                            If (AtSamelevelCount = 4) Then
                                AtSamelevelCount = 1
                                OutStrHandl.AppendLine()
                            End If
                            Select Case SearchHandle
                                Case 74
                                    SearchHandleName = "(n) By (m)"
                                Case Else
                                    SearchHandleName = ListDatabase.HandleToCallName(SearchHandle)
                            End Select
                            '
                            OutStrHandl.Append(SearchHandleName.Replace("No handle ", ""))
                        End If
                    End If
                Next SearchIndex
            End If
            '
            SeqConvertLineRtfInit(OutStr, SeqToRtfStyle.FontName, SeqToRtfStyle.FontSize)
            ' NoPrevLineFlag stays 1 until the first visible line is written. While it is 1, no
            ' leading \par or small blank line is emitted. It is also passed as the OptionMask of
            ' SeqLineToRtfFormat, where 1 means do not start a new paragraph.
            NoPrevLineFlag = 1
            '
            If SeqTextStart <> 1 Then
                OutLine = "Choreo Database ID = " & CStr(SeqHandlesCount)
                If SeqSubmitName.Length > 0 Then OutLine += " -- submitted by " & SeqSubmitName
                OutStr.Append(" {" & RtfCmdChoreoDb & OutLine & "}")
                ' The choreo and module lines end with their own \par and leave NoPrevLineFlag at
                ' 1, so the next item does not add a second break.
                OutStr.Append("\par ")
            End If
            '
            '		Write "module from" line
            '
            If (TextArrayUbound > 0 AndAlso SeqAt30X20Frmt.SeqType = 4) Then
                '
                Select Case SeqAt30X20Frmt.ModuleFrom
                    Case 0, 4
                        '// Leave defaults alone.
                    Case Else
                        OutLine = SeqRout3X.SeqModuleTypeToStr(SeqAt30X20Frmt.ModuleFrom, 0)
                        OutStr.Append(" {" & RtfCmdModuleFrom & "=====" & " " & OutLine & " " & "=====" & "}")
                        OutStr.Append("\par ")
                End Select
            End If
            '
            '		Write problem messages
            '
            If ((OptionMask And 32) <> 0) Then
                ' Each problem bit set in ProblemTypeMask produces its own line in the problems
                ' colour.
                If ((SeqRec.FlagMask And 4) <> 0) Then            '//SEQ_FLAG_PROBLEMS
                    '
                    '	if any problems, write message about bad sequences
                    '
                    For SearchProblem = 1 To SeqProblem.SeqProblemNFlag()
                        SeqProbFlagBit = SeqProblem.SeqProblemFlagValue(SearchProblem)
                        If ((SeqRec.ProblemTypeMask And SeqProbFlagBit) <> 0) Then
                            If ((OptionMask And 1) <> 0) Then
                                If (NoPrevLineFlag <> 1 And FontSizeSmall > 0) Then
                                    OutStr.Append("\f7\fs" & CStr(FontSizeSmall) & " \f4\par ")
                                End If
                            End If
                            If (NoPrevLineFlag = 0) Then OutStr.Append("\par ")
                            OutStr.Append(" {" & RtfCmdProblems & SeqProblem.SeqProblemText(SeqProbFlagBit) & "}")
                            NoPrevLineFlag = 0
                        End If
                    Next SearchProblem
                End If
            End If
            '
            If (OutStrHdr.Length > 0) Then
                '
                CharString = Split(OutStrHdr.ToString.Replace(Chr(13), ""), vbLf)
                For CharStringIndex = 0 To CharString.Length - 1
                    SeqHeaderDisplayLimit = CharString(CharStringIndex)
                    If SeqHeaderDisplayLimit.Length > 0 Then
                        If ((OptionMask And 1) <> 0) Then
                            If (NoPrevLineFlag <> 1 And FontSizeSmall > 0) Then
                                OutStr.Append("\f7\fs" & CStr(FontSizeSmall) & " \f4\par ")
                            End If
                        End If
                        If (NoPrevLineFlag = 0) Then OutStr.Append("\par ")
                        OutStr.Append(" {" & RtfCmdWarning & " " & SeqHeaderDisplayLimit & "}")
                        NoPrevLineFlag = 0
                    End If
                Next
            End If
            '
            '			display all messages about calls @ same level
            '
            If (OutStrHandl.Length > 0) Then
                CharString = Split(OutStrHandl.ToString.Replace(Chr(13), ""), vbLf)
                If ((OptionMask And 1) <> 0) Then
                    If (NoPrevLineFlag <> 1 And FontSizeSmall > 0) Then
                        OutStr.Append("\f7\fs" & CStr(FontSizeSmall) & " \f4\par ")
                    End If
                End If
                For CharStringIndex = 0 To CharString.Length - 1
                    SeqHeaderDisplayLimit = CharString(CharStringIndex)
                    If SeqHeaderDisplayLimit.Length > 0 Then
                        ' A zero-size paragraph break between the same-level lines keeps them on
                        ' separate lines with no visible gap.
                        If (NoPrevLineFlag = 0) Then OutStr.Append("\f7\fs0 \f4\par ")
                        OutStr.Append("{" & RtfCmdAtLevel & "   " & SeqHeaderDisplayLimit & " }")
                        NoPrevLineFlag = 0
                    End If
                Next
            End If
            '
            OutStr.Append("\f4\fs1 {\cf8 " & ChrW(1) & "}")
            '
            ExtraSpacesCount = 0
            For SeqTextIndex = SeqTextStart To TextArrayUbound
                '
                If ((OptionMask And 1) <> 0) Then
                    If (NoPrevLineFlag <> 1 And FontSizeSmall > 0) Then  '// insert blank line if needed
                        OutStr.Append("\f7\fs" & CStr(FontSizeSmall) & " \f4\par ")
                    End If
                End If
                '
                '	1st step -- convert all squiggle brackets
                '
                SeqHeaderDisplayLimit = SeqText(SeqTextIndex)
                PARSCNAMX.ProcessSquiggleBrackets(SeqHeaderDisplayLimit, QuoteIndex, 1)
                LineLength = SeqHeaderDisplayLimit.Length
                FirstImportantIndex = 1
                SearchCallfileIndex = 1
                If LineLength > 0 Then
                    ' Lines accepted by SdFormationText get a 3-space prefix. Other lines get as
                    ' many spaces as the column of their first text character: 1 for text at
                    ' column 1, and 1 for an empty line.
                    SeqFormationsInsertNewline = SeqRout2X.SdFormationText(SeqHeaderDisplayLimit)
                    If SeqFormationsInsertNewline Then
                        SearchCallfileIndex += 2
                    Else
                        FirstImportantIndex = FIRSTCHRX.FirstTextChar(SeqHeaderDisplayLimit)
                        If FirstImportantIndex > 0 Then SearchCallfileIndex += FirstImportantIndex - 1
                        '
                        '				insert a blank line after 3 lines of formations
                        '
                        If ((OptionMask And 512) <> 0) AndAlso FirstImportantIndex = 1 Then
                            If ExtraSpacesCount >= 3 Then
                                ' NoPrevLineFlag is 0 here, because at least three lines were
                                ' already written.
                                OutStr.Append(SeqLineToRtfFormat("", NoPrevLineFlag))
                                ExtraSpacesCount = 0
                            End If
                        End If  '/max 3 rows of formations
                    End If
                End If
                SeqHeaderDisplayLimit = Space(SearchCallfileIndex) & SeqHeaderDisplayLimit
                OutStr.Append(SeqLineToRtfFormat(SeqHeaderDisplayLimit, NoPrevLineFlag))
                '
                If LineLength > 0 Then
                    If SeqFormationsInsertNewline Then
                        ExtraSpacesCount = 0
                    ElseIf FirstImportantIndex = 1 Then
                        ExtraSpacesCount += 1
                    End If
                Else
                    ExtraSpacesCount = 0
                End If
                ' From the second body line on, each line starts a new paragraph.
                NoPrevLineFlag = 0
            Next
            '
            If TextArrayUbound > 0 Then
                SeqRtfAppendDistance(OutStr, SeqRec.PromHomeDistance)
            End If
            '
            '	Write "module to" line
            '
            If (TextArrayUbound > 0 AndAlso SeqAt30X20Frmt.SeqType = 4) Then
                Select Case SeqAt30X20Frmt.ModuleTo
                    Case 0, 4
                        '// Leave defaults alone.
                    Case Else
                        SeqModuleTo = SeqRout3X.SeqModuleTypeToStr(SeqAt30X20Frmt.ModuleTo, 0)
                        OutStr.Append("\par  {" & RtfCmdModuleFrom & "=====" & " " & SeqModuleTo & " " & "=====}")
                        OutStr.Append("\par ")
                End Select
            End If
            '
            OutStr.Append("\f7\fs" & CStr(FontSizeSmall) & " \f4\par ")
            If ((OptionMask And 4) <> 0) Then
                ' The "." is in colour 8, white by default, so the extra trailing line holds a
                ' character.
                OutStr.Append("\f7\fs" & CStr(FontSizeSmall) & " \f4\par " & "{" & "\cf8" & " .}")
            End If
            '
            OutStr.Append("}")
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Returned outside the Try. If an exception stops the build, the text can lack the closing
        ' brace.
        Return OutStr.ToString
    End Function
    '
    '/ * * * * * * * *   S E Q   R T F   A P P E N D   D I S T A N C E   * * * * *
    Public Sub SeqRtfAppendDistance(ByRef RtfStr As System.Text.StringBuilder,
        ByVal PromHomeDistance As Short)
        '
        '// Append the promenade home distance text on a new line if needed.
        '
        Dim MyString As String
        '
        Try
            MyString = PRFROUTX.GetPromHomeDistanceStr(PromHomeDistance)
            If MyString.Length > 0 Then
                ' A last line ending in a parenthesised comment closes with ")}", and the distance
                ' then starts on its own line. Otherwise it follows on the same line. ToString
                ' copies the whole builder on each call.
                If RtfStr.ToString.EndsWith(")}") Then RtfStr.Append("\par ")
                RtfStr.Append(" {" & RtfCmdHomeDistance & MyString & "}")
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '/ * * * * * * * * *   S E Q   L I N E   R E M O V E   F O R M A T T I N G * *
    Public Sub SeqLineRemoveFormatting(ByRef CurLine As String)
        '
        '// Remove Sequence % and $ formatting characters, in RichTextBox and other places needed.
        '
        CurLine = CurLine.Replace("%", "").Replace("$", "")
        '
    End Sub
    '
    '/ * * * * * * * * *   S E Q   L I N E   R E M O V E   F O R M A T T I N G   * *
    Public Sub SeqLineRemoveFormattingStringBuilder(ByRef CurLine As System.Text.StringBuilder)
        '
        '// Remove Sequence % and $ formatting characters, in RichTextBox and other places needed.
        '
        CurLine.Replace("%", "").Replace("$", "")
        '
    End Sub
    '
    '/ * * * * * * * *   I S   S D   F O R M A T I O N   L I N E * * * * * * * * *
    Public Function IsSdFormationLine(ByVal StrToTest As String) As Boolean
        '
        '//  Returns TRUE if line contains only SD formation characters
        '
        Dim MyByte() As Byte
        Dim ByteIndex As Integer
        '
        Try
            MyByte = ByteRoutX.StrToByteArray(StrToTest)
            ' An empty string returns True because the loop does not run. An exception returns
            ' False.
            For ByteIndex = 0 To MyByte.Length - 1
                Select Case MyByte(ByteIndex)
                    Case 32, 49 To 52, 66, 71, 98, 103, 60, 62, 86, 94, 118, 46, 44  '// Space 1234 BG bg <>V^v . ,
                    Case Else
                        Return False
                End Select
            Next
            Return True
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function
    '/ * * * * *   S E Q R T F   I N I T I A L I Z E   * * * * * * * * * * * * * *
    Public Sub SeqRtfInitialize()
        '
        '	set rtf color scheme on sequence list and calculation windows
        '
        ' The colors are configurable in the registry
        ' and the "Color & Font sizes" window.
        '
        Try
            ' Defaults must be filled before SeqRtfColorRegistryRead, which falls back to them.
            ' Until this runs all percents are 0, so every size drops to the 15 half-point
            ' minimum.
            DefaultSeqRtfColor(SEQRTFCOLOR_NORMAL_TEXT) = Color.Black
            DefaultSeqRtfColor(SEQRTFCOLOR_HIGHLIGHTED) = Color.Blue        '// blue
            DefaultSeqRtfColor(3) = Color.FromArgb(0, 255, 255)
            DefaultSeqRtfColor(4) = Color.Lime
            DefaultSeqRtfColor(SEQRTFCOLOR_PROBLEMS) = Color.FromArgb(255, 0, 255)
            DefaultSeqRtfColor(SEQRTFCOLOR_WARNING) = Color.Red
            DefaultSeqRtfColor(7) = Color.FromArgb(255, 255, 0)
            ' Colour 8 is used as \cf8 by SeqToRtf for the marker character and the trailing ".".
            DefaultSeqRtfColor(8) = Color.White
            DefaultSeqRtfColor(9) = Color.FromArgb(0, 0, 128)
            DefaultSeqRtfColor(10) = Color.FromArgb(0, 128, 128)
            DefaultSeqRtfColor(SEQRTFCOLOR_COMMENTS) = Color.FromArgb(0, 128, 0)
            DefaultSeqRtfColor(12) = Color.FromArgb(128, 0, 128)
            DefaultSeqRtfColor(13) = Color.FromArgb(128, 0, 0)
            DefaultSeqRtfColor(14) = Color.FromArgb(128, 128, 0)
            DefaultSeqRtfColor(SEQRTFCOLOR_CALLS_AT_LEVEL) = Color.FromArgb(205, 133, 63)              '// tan
            DefaultSeqRtfColor(SEQRTFCOLOR_PROM_HOME) = Color.FromArgb(128, 128, 128)
            DefaultSeqRtfColor(MAX_SEQ_RTF_COLOR) = Color.FromArgb(255, 113, 0)
            '
            ' set default percentages; 100 percent means the same size as the
            '                          sequence text.  For example,
            '                          "at same level" is smaller than the sequence text.
            '
            DefaultSeqRtfPercent(SEQRTFCOLOR_NORMAL_TEXT) = 100
            DefaultSeqRtfPercent(SEQRTFCOLOR_HIGHLIGHTED) = 100
            DefaultSeqRtfPercent(3) = 100
            DefaultSeqRtfPercent(4) = 100
            DefaultSeqRtfPercent(SEQRTFCOLOR_PROBLEMS) = 100
            DefaultSeqRtfPercent(SEQRTFCOLOR_WARNING) = 100
            DefaultSeqRtfPercent(7) = 100
            DefaultSeqRtfPercent(8) = 100
            DefaultSeqRtfPercent(9) = 100
            DefaultSeqRtfPercent(10) = 100
            DefaultSeqRtfPercent(SEQRTFCOLOR_COMMENTS) = 100
            DefaultSeqRtfPercent(12) = 100
            DefaultSeqRtfPercent(13) = 100
            DefaultSeqRtfPercent(14) = 100
            ' Calls at the same level print at 60 percent. At 12 pt this gives \fs14, which is
            ' raised to 15.
            DefaultSeqRtfPercent(SEQRTFCOLOR_CALLS_AT_LEVEL) = 60
            DefaultSeqRtfPercent(SEQRTFCOLOR_PROM_HOME) = 100
            DefaultSeqRtfPercent(MAX_SEQ_RTF_COLOR) = 100
            '
            SeqRtfColorRegistryRead()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub SetRtfColorSetDefault(ByVal CurIndex As Integer)
        '
        Try
            ' Out-of-range indexes show a message and change nothing.
            If CurIndex < 1 Or CurIndex > MAX_SEQ_RTF_COLOR Then
                MsgBox("SetRtfColorSetDefault, CurIndex=" & CStr(CurIndex))
                Exit Sub
            End If
            SeqRtfColor(CurIndex) = DefaultSeqRtfColor(CurIndex)
            SeqRtfPercent(CurIndex) = DefaultSeqRtfPercent(CurIndex)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub SeqRtfColorRegistryRead()
        '/ * * * * S E Q   R T F   R E G I S T R Y   R E A D * * * * * * * * * * *
        Dim CurIndexStr As String
        Dim CurIndex As Integer
        '
        '               Read color and printed font size from the Windows registry.
        '               ** If any registry entry does not exist, use default.
        '
        Try
            For CurIndex = 1 To MAX_SEQ_RTF_COLOR
                ' Keys run from "SeqRtfColor01" to "SeqRtfColor17" and from "SeqRtfPercent01" to
                ' "SeqRtfPercent17". SeqRtfColorRegistryWrite must build the same names.
                CurIndexStr = Format(CurIndex, "00")
                SeqRtfColor(CurIndex) = RegistryX.RegistryReadColor(REG_RTF_COLOR & CurIndexStr, DefaultSeqRtfColor(CurIndex))
                ' The percent is read with the bounds 1 to 900.
                SeqRtfPercent(CurIndex) = RegistryX.RegistryReadInt32WithRange(REG_RTF_PERCENT & CurIndexStr, 1, 900, DefaultSeqRtfPercent(CurIndex))
            Next CurIndex
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '/ * * * * S E Q   R T F   R E G I S T R Y   W R I T E * * * * * * * * * * * *
    Public Sub SeqRtfColorRegistryWrite()
        '
        '               Write RTF font options to registry.
        '
        Dim CurIndexStr As String
        Dim CurIndex As Integer
        '
        Try
            For CurIndex = 1 To MAX_SEQ_RTF_COLOR
                CurIndexStr = Format(CurIndex, "00")
                RegistryX.RegistryWriteColor(REG_RTF_COLOR & CurIndexStr, SeqRtfColor(CurIndex))
                RegistryX.RegistryWriteInt32(REG_RTF_PERCENT & CurIndexStr, SeqRtfPercent(CurIndex))
            Next CurIndex
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Square dance cue sheets: the cue sheet database window, the sections of a cue sheet text, the
''' cue sheet style sheet (cuesheet2.css in the cue sheet folder) and the text, RTF and HTML files
''' made from a cue sheet record.
''' </summary>
Module CueSheetsX

  ' Cue sheet file types, as LyricsX: 0 = text, 1 = RTF, 2 = HTML.
  Public Const CUESHEET_TYPE_TEXT As Integer = 0
  Public Const CUESHEET_TYPE_RTF As Integer = 1
  Public Const CUESHEET_TYPE_HTML As Integer = 2

  ' Style records 1 to 7 of CueSheetCssFileRead, in the order frmCueSheetCssEdit writes them.
  Private ReadOnly CSS_SELECTORS() As String = {"", ".title", ".label", ".artist", ".hdr", ".text", ".call", ".lyrics"}
  Private ReadOnly SECTION_WORDS() As String = {"OPENER", "INTRO", "FIGURE", "MIDDLE", "BREAK", "CLOSER", "ENDING", "TAG"}
  Private ReadOnly CTagRegex As New Regex("<c(?:\s+alt\s*=\s*""[^""]*"")?\s*>(.*?)</c\s*>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

  Public Structure CueSheetStyleRecord
    Dim FontName As String
    Dim FontSize As Single
    Dim FontBoldFlag As Boolean
    Dim FontItalicFlag As Boolean
    Dim ForeColor As Color
    Dim BackColor As Color
    Dim UppercaseFlag As Boolean
  End Structure

  'SUB:         CueSheetDatabaseShow
  'PURPOSE:     Show the square dance cue sheet database window (one instance)
  Sub CueSheetDatabaseShow()
    Try
      If Not MusicFoldersSpecified(2048 Or 2) Then Exit Sub
      If Not SquareCueDatabaseLoadedFlag OrElse FormSquareCueDatabase Is Nothing OrElse FormSquareCueDatabase.IsDisposed Then
        FormSquareCueDatabase = New frmCueSheetDatabase
      End If
      FormEnsureVisible(SquareCueDatabaseLoadedFlag, FormSquareCueDatabase)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'FUNCTION:    CsIsFigure / CsIsOMC
  'PURPOSE:     Whether a section heading names a figure, or an opener, middle break or closer
  Function CsIsFigure(ByVal SectionHead As String) As Boolean
    Return If(SectionHead, "").ToUpper.Contains("FIGURE")
  End Function

  Function CsIsOMC(ByVal SectionHead As String) As Boolean
    Dim S As String = If(SectionHead, "").ToUpper
    Return S.Contains("OPENER") OrElse S.Contains("MIDDLE") OrElse S.Contains("BREAK") OrElse S.Contains("CLOSER")
  End Function

  ''' <summary>
  ''' Splits a cue sheet text into sections. A heading is a line (tags aside) in capitals that
  ''' ends with ":" or starts with a section word (OPENER, FIGURE, MIDDLE BREAK, CLOSER, TAG, ...).
  ''' Heads and Bodies come back 1-based with NSections entries; heads lose the ":". Text before
  ''' the first heading is section 1 with an empty head.
  ''' </summary>
  Sub CueSheetExtractSections(ByVal Text As String, ByRef NSections As Integer, ByRef Heads() As String, ByRef Bodies() As String)
    Dim HeadList As New List(Of String), BodyList As New List(Of StringBuilder)
    Dim Body As StringBuilder = Nothing
    NSections = 0
    Try
      For Each Line As String In If(Text, "").Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
        Dim Plain As String = HtmlEntitiesRemove(Regex.Replace(Line, "<[^>]*>", "")).Trim
        If CsIsHeading(Plain) Then
          HeadList.Add(Plain.TrimEnd(":"c).Trim)
          Body = New StringBuilder
          BodyList.Add(Body)
        ElseIf Line.Trim.Length > 0 OrElse Body IsNot Nothing Then
          If Body Is Nothing Then
            HeadList.Add("")
            Body = New StringBuilder
            BodyList.Add(Body)
          End If
          If Body.Length > 0 Then Body.Append(vbCrLf)
          Body.Append(Line.TrimEnd)
        End If
      Next Line
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    NSections = HeadList.Count
    ReDim Heads(NSections)
    ReDim Bodies(NSections)
    Heads(0) = "" : Bodies(0) = ""
    For I As Integer = 1 To NSections
      Heads(I) = HeadList(I - 1)
      Bodies(I) = BodyList(I - 1).ToString.Trim(ControlChars.Cr, ControlChars.Lf)
    Next I
  End Sub

  Private Function CsIsHeading(ByVal Plain As String) As Boolean
    If Plain.Length = 0 OrElse Plain.Length > 40 Then Return False
    If Plain <> Plain.ToUpper OrElse Not Regex.IsMatch(Plain, "[A-Z]") Then Return False
    If Plain.EndsWith(":") Then Return True
    For Each W As String In SECTION_WORDS
      If Plain.StartsWith(W) Then Return True
    Next W
    Return False
  End Function

  ''' <summary>
  ''' A cue sheet line reduced to the words of its calls: C-tags give their call, other tags,
  ''' entities, parenthesised remarks and punctuation go.
  ''' </summary>
  Function CueSheetParsingCleanUp(ByVal TextLine As String) As String
    Dim S As String = PARSROUTX.CTagsConvert(If(TextLine, ""))
    S = HtmlEntitiesRemove(Regex.Replace(S, "<[^>]*>", " "))
    S = Regex.Replace(S, "\([^)]*\)|\[[^\]]*\]", " ")
    S = Regex.Replace(S, "[,.;:!?""]", " ")
    Return Regex.Replace(S, "\s+", " ").Trim
  End Function

  'SUB:         CueSheetCssFileCreate
  'PURPOSE:     Write the default cuesheet2.css into the cue sheet folder when it is missing
  Sub CueSheetCssFileCreate()
    Dim ErrorFlag As Boolean
    Try
      Dim CssPathname As String = FolderAndFilename(CueSheetFolder, CSS_FILENAME)
      If CueSheetFolder.Length = 0 OrElse ExistFile(CssPathname) Then Exit Sub
      Dim Sb As New StringBuilder
      Sb.AppendLine(".title { font-family: Arial; font-size: 16pt; font-weight: bold; font-style: normal; color: #0000FF; background-color: #FFFFFF; }")
      Sb.AppendLine(".label { font-family: Arial; font-size: 12pt; font-weight: bold; font-style: normal; color: #A52A2A; background-color: #FFFFFF; }")
      Sb.AppendLine(".artist { font-family: Arial; font-size: 12pt; font-weight: normal; font-style: italic; color: #007F00; background-color: #FFFFFF; }")
      Sb.AppendLine(".hdr { font-family: Arial; font-size: 12pt; font-weight: bold; font-style: normal; color: #A020F0; background-color: #FFFFFF; }")
      Sb.AppendLine(".text { font-family: Arial; font-size: 11pt; font-weight: normal; font-style: normal; color: #000000; background-color: #FFFFFF; }")
      Sb.AppendLine(".call { font-family: Arial; font-size: 11pt; font-weight: bold; font-style: normal; color: #0000FF; background-color: #FFFFFF; }")
      Sb.AppendLine(".lyrics { font-family: Arial; font-size: 11pt; font-weight: normal; font-style: italic; color: #000000; background-color: #FFFFFF; }")
      Sb.AppendLine(".text {line-height:140%;}")
      Sb.AppendLine(".hdr {margin-left:25px;}")
      Sb.AppendLine(".lyrics {line-height:120%;}")
      Sb.AppendLine(".call {line-height:120%;}")
      Sb.AppendLine("font {font-family:Tahoma,Arial,Helvetica,sans-serif;}")
      Sb.AppendLine("body, p, font {font-family:Arial,Helvetica,Verdana,sans-serif; font-size:10pt;}")
      Sb.AppendLine("body {background:#FFFFFF; color:#000000;}")
      Sb.AppendLine("dd {margin-left:50px;}")
      FileContentsWriteString(CssPathname, Sb.ToString, ErrorFlag)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Reads the seven styles of cuesheet2.css into StyleRecord(1) to StyleRecord(7) (title, label,
  ''' artist, hdr, text, call, lyrics). The first rule of a selector that names a font counts;
  ''' anything not given keeps Arial 10pt, black on white.
  ''' </summary>
  Sub CueSheetCssFileRead(ByRef StyleRecord() As CueSheetStyleRecord)
    Dim ErrorFlag As Boolean
    Dim Contents As String = ""
    Try
      If StyleRecord Is Nothing OrElse StyleRecord.Length < CSS_SELECTORS.Length Then ReDim Preserve StyleRecord(CSS_SELECTORS.Length - 1)
      CueSheetCssFileCreate()
      Dim CssPathname As String = FolderAndFilename(CueSheetFolder, CSS_FILENAME)
      If ExistFile(CssPathname) Then Contents = FileContentsReadString(CssPathname, ErrorFlag)
      For I As Integer = 1 To CSS_SELECTORS.Length - 1
        With StyleRecord(I)
          .FontName = "Arial" : .FontSize = 10 : .FontBoldFlag = False : .FontItalicFlag = False
          .ForeColor = Color.Black : .BackColor = Color.White : .UppercaseFlag = False
          Dim M As Match = Regex.Match(Contents, "(?m)^\s*" & Regex.Escape(CSS_SELECTORS(I)) & "\s*\{([^}]*font-family[^}]*)\}")
          If Not M.Success Then Continue For
          For Each Decl As String In M.Groups(1).Value.Split(";"c)
            Dim P As Integer = Decl.IndexOf(":"c)
            If P <= 0 Then Continue For
            Dim V As String = Decl.Substring(P + 1).Trim
            Select Case Decl.Substring(0, P).Trim.ToLower
              Case "font-family" : .FontName = V.Split(","c)(0).Trim.Trim(""""c)
              Case "font-size" : .FontSize = CSng(Val(V.Replace("pt", "")))
              Case "font-weight" : .FontBoldFlag = (V.ToLower = "bold")
              Case "font-style" : .FontItalicFlag = (V.ToLower = "italic")
              Case "color" : .ForeColor = ColorFromHtmlColorStr(V)
              Case "background-color" : .BackColor = ColorFromHtmlColorStr(V)
              Case "text-transform" : .UppercaseFlag = (V.ToLower = "uppercase")
            End Select
          Next Decl
          If .FontSize <= 0 Then .FontSize = 10
        End With
      Next I
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' The cue sheet of CueSheetRec as text, RTF or HTML (CUESHEET_TYPE_*). PreviewFontSize above
  ''' zero sets the size of the body text of an HTML page.
  ''' </summary>
  Function CueSheetTextFromRec(ByRef CueSheetRec As DatabaseCsdsX.CueSheetRecord, ByVal CueSheetType As Integer, ByVal PreviewFontSize As Integer, ByVal OptionMask As Integer) As String
    Dim Sb As New StringBuilder
    Dim NSections As Integer
    Dim Heads() As String = Nothing, Bodies() As String = Nothing
    Try
      With CueSheetRec
        Dim Title As String = If(.Title, "").Trim
        Dim LabelStr As String = MusicLabels.IdToLabelName(.LabelId, 4) & "-" & If(.LabelNumber, "").Trim
        Dim Artists As String = If(.ArtistsList, "").Trim
        Dim IdStr As String = "ID: " & If(.WebRecordId > 0, .WebRecordId, .UniqueId)
        CueSheetExtractSections(.Text, NSections, Heads, Bodies)
        Select Case CueSheetType
          Case CUESHEET_TYPE_HTML
            Sb.AppendLine("<!DOCTYPE HTML>")
            Sb.AppendLine("<HTML>")
            Sb.AppendLine("<HEAD>")
            Sb.AppendLine("<TITLE>" & Title & " - Cue Sheet</TITLE>")
            Sb.AppendLine("<META HTTP-EQUIV=""Content-Type"" CONTENT=""text/html;charset=utf-8"">")
            Sb.AppendLine("<LINK REL=""stylesheet"" TYPE=""text/css"" HREF=""" & CSS_FILENAME & """>")
            If PreviewFontSize > 0 Then
              Sb.AppendLine("<STYLE TYPE=""text/css"">.text, .call, .lyrics {font-size:" & PreviewFontSize & "pt;}</STYLE>")
            End If
            Sb.AppendLine("</HEAD>")
            Sb.AppendLine("<BODY>")
            Sb.AppendLine("<P><SPAN CLASS=""title"">" & Title & "</SPAN><BR>")
            Sb.AppendLine("<SPAN CLASS=""label"">" & HtmlEntitiesAdd(LabelStr) & "</SPAN> &nbsp; <SPAN CLASS=""text"">" & IdStr & "</SPAN><BR>")
            If Artists.Length > 0 Then Sb.AppendLine("<SPAN CLASS=""artist"">" & Artists & "</SPAN>")
            Sb.AppendLine("</P>")
            For I As Integer = 1 To NSections
              If Heads(I).Length > 0 Then Sb.AppendLine("<P CLASS=""hdr"">" & HtmlEntitiesAdd(Heads(I)) & "</P>")
              Sb.AppendLine("<DIV CLASS=""text""><DL><DD>")
              For Each Line As String In Bodies(I).Split({vbCrLf}, StringSplitOptions.None)
                Sb.AppendLine(CTagRegex.Replace(Line, "<SPAN CLASS=""call"">$1</SPAN>") & "<BR>")
              Next Line
              Sb.AppendLine("</DD></DL></DIV>")
            Next I
            Sb.AppendLine("</BODY>")
            Sb.AppendLine("</HTML>")
          Case CUESHEET_TYPE_RTF
            Dim Style(7) As CueSheetStyleRecord
            CueSheetCssFileRead(Style)
            Sb.AppendLine("{\rtf1\ansi\deff0\deftab720")
            Sb.Append("{\fonttbl")
            For I As Integer = 1 To 7
              Sb.Append("{\f" & I & "\fswiss " & Style(I).FontName & ";}")
            Next I
            Sb.AppendLine("}")
            Sb.Append("{\colortbl;")
            For I As Integer = 1 To 7
              Sb.Append(RtfColorStrFromColor(Style(I).ForeColor))
            Next I
            Sb.AppendLine("}")
            Sb.AppendLine(MeRtfStyle(Style, 1) & " " & RtfAddExtra(HtmlEntitiesRemove(Title)) & "\par")
            Sb.AppendLine(MeRtfStyle(Style, 2) & " " & RtfAddExtra(LabelStr) & MeRtfStyle(Style, 5) & "    " & IdStr & "\par")
            If Artists.Length > 0 Then Sb.AppendLine(MeRtfStyle(Style, 3) & " " & RtfAddExtra(HtmlEntitiesRemove(Artists)) & "\par")
            For I As Integer = 1 To NSections
              If Heads(I).Length > 0 Then Sb.AppendLine("\pard\li360" & MeRtfStyle(Style, 4) & " " & RtfAddExtra(Heads(I)) & "\par")
              Sb.Append("\pard\li720")
              For Each Line As String In Bodies(I).Split({vbCrLf}, StringSplitOptions.None)
                Dim Pos As Integer = 0
                For Each M As Match In CTagRegex.Matches(Line)
                  Sb.Append(MeRtfStyle(Style, 5) & " " & MeRtfPlain(Line.Substring(Pos, M.Index - Pos)))
                  Sb.Append(MeRtfStyle(Style, 6) & " " & MeRtfPlain(M.Groups(1).Value))
                  Pos = M.Index + M.Length
                Next M
                Sb.AppendLine(MeRtfStyle(Style, 5) & " " & MeRtfPlain(Line.Substring(Pos)) & "\line")
              Next Line
              Sb.AppendLine("\par")
            Next I
            Sb.AppendLine("}")
          Case Else
            Sb.AppendLine(HtmlEntitiesRemove(Title))
            Sb.AppendLine(LabelStr & "    " & IdStr)
            If Artists.Length > 0 Then Sb.AppendLine(HtmlEntitiesRemove(Artists))
            For I As Integer = 1 To NSections
              Sb.AppendLine()
              If Heads(I).Length > 0 Then Sb.AppendLine(Heads(I) & ":")
              For Each Line As String In Bodies(I).Split({vbCrLf}, StringSplitOptions.None)
                Sb.AppendLine("    " & MePlain(Line))
              Next Line
            Next I
        End Select
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Return Sb.ToString
  End Function

  Private Function MePlain(ByVal Line As String) As String
    Return HtmlEntitiesRemove(Regex.Replace(CTagRegex.Replace(Line, "$1"), "<[^>]*>", "")).TrimEnd
  End Function

  Private Function MeRtfPlain(ByVal Text As String) As String
    Return RtfAddExtra(HtmlEntitiesRemove(Regex.Replace(Text, "<[^>]*>", "")))
  End Function

  Private Function MeRtfStyle(ByRef Style() As CueSheetStyleRecord, ByVal I As Integer) As String
    With Style(I)
      Return "\plain\f" & I & "\fs" & CInt(.FontSize * 2) & "\cf" & I & RtfBold(.FontBoldFlag) & RtfItalic(.FontItalicFlag) & If(.UppercaseFlag, "\caps", "")
    End With
  End Function

  ''' <summary>
  ''' Writes the cue sheet of CueSheetRec as a CUESHEET_TYPE_* file into the cue sheet folder,
  ''' named from label and number (bit 1 of OptionMask: a "_temp_" file in the temp folder, with a
  ''' copy of the style sheet beside an HTML file). CreatedFlag tells whether it was written.
  ''' </summary>
  Sub CueSheetCreateFile(ByRef CueSheetRec As DatabaseCsdsX.CueSheetRecord, ByRef CreatedFlag As Boolean, ByVal CueSheetType As Integer, ByRef OutputPathname As String, ByVal OptionMask As Integer)
    Dim ErrorFlag As Boolean
    Dim Folder As String = CueSheetFolder
    CreatedFlag = False
    OutputPathname = ""
    Try
      Dim Filename As String = RemoveIllegalFilenameCharacters((MusicLabels.IdToLabelName(CueSheetRec.LabelId, 4) & "_" & If(CueSheetRec.LabelNumber, "").Trim).Replace(" ", "").Replace("-", ""))
      If Filename.Trim("_"c).Length = 0 Then Filename = "CueSheet" & CueSheetRec.UniqueId
      If (OptionMask And 1) <> 0 Then
        Filename = "_temp_" & Filename
        Folder = TempFolder
      End If
      If Folder.Length = 0 Then Exit Sub
      Select Case CueSheetType
        Case CUESHEET_TYPE_HTML : Filename &= ".html"
        Case CUESHEET_TYPE_RTF : Filename &= ".rtf"
        Case Else : Filename &= ".txt"
      End Select
      OutputPathname = FolderAndFilename(Folder, Filename)
      If CueSheetType = CUESHEET_TYPE_HTML Then
        CueSheetCssFileCreate()
        If (OptionMask And 1) <> 0 AndAlso ExistFile(FolderAndFilename(CueSheetFolder, CSS_FILENAME)) Then
          IO.File.Copy(FolderAndFilename(CueSheetFolder, CSS_FILENAME), FolderAndFilename(Folder, CSS_FILENAME), True)
        End If
      End If
      FileContentsWriteString(OutputPathname, CueSheetTextFromRec(CueSheetRec, CueSheetType, 0, 0), ErrorFlag)
      CreatedFlag = Not ErrorFlag
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'SUB:         CueSheetViewByUniqueId
  'PURPOSE:     Show the cue sheet of the music record with the given unique ID; a database
  '             cue sheet ("SD: ...") is first written to a temporary file
  Sub CueSheetViewByUniqueId(ByVal UniqueId As Integer)
    Dim OK As Boolean
    Dim MusicRec As MusicRecord
    Dim Pathname As String
    Dim FoundFlag As Boolean
    Try
      MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, OK, 1)
      If Not OK Then Exit Sub
      Pathname = If(MusicRec.CueSheetPathname, "").Trim
      If Pathname.Length = 0 Then Exit Sub
      If Pathname.StartsWith(SD_CS_ID, StringComparison.OrdinalIgnoreCase) Then
        If Not MusicFoldersSpecified(64 Or 8 Or 2) Then Exit Sub
        Dim CsRec As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.RecFromPathname(Pathname, FoundFlag)
        If Not FoundFlag Then
          MyMsgBox2X.MyMsgBoxExclamation("Unable to find cue sheet " & Pathname & " in the Square Dance Cue Sheet Database.")
          Exit Sub
        End If
        CueSheetCreateFile(CsRec, OK, If(CSDS1.CueSheetsUseRtfFlag, CUESHEET_TYPE_RTF, CUESHEET_TYPE_HTML), Pathname, 1)
        If Not OK Then Exit Sub
      End If
      MusicDocumentView(Pathname, MusicRec.Title.Trim, EnumDocViewType.SquareCue, 0)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

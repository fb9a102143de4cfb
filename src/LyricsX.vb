Option Strict Off
Option Explicit On

Imports System.Text

Module LyricsX
  Public Const LRF_TITLE As Integer = 0
  Public Const LRF_LYRICS As Integer = 1
  Public Const LRF_COMMENTS As Integer = 2
  Public Const LRF_LYRICS_ID As Integer = 3
  Public Const LRF_MIN_INDEX As Integer = 0
  Public Const LRF_MAX_INDEX As Integer = 3

  'FUNCTION:    LyricsRtfLoad
  'PURPOSE:     Load RTF contents into RichTextBox1
  '             LyricsPathname should be set to proper value for Tag
  Sub LyricsRtfLoad(ByRef RichTextBox1 As RichTextBox, LyricsPathname As String)
    Dim ErrorFlag As Boolean
    Dim RtfContents As String

    Try
      RtfContents = FileContentsReadString(LyricsPathname, ErrorFlag)
      ' On a read failure the box keeps its current contents and Tag.
      If ErrorFlag = True Then
        Exit Sub
      End If
      ' The contents are converted before assignment, so the box only ever receives the converted
      ' RTF.
      LyricsRtfConvertContents(RtfContents)
      With RichTextBox1
        .Rtf = RtfContents
        ' Tag keeps the source pathname so the box can be matched to its file later.
        .Tag = LyricsPathname
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Function RtfBold(ByVal BoolVal As Boolean) As String
    If BoolVal Then
      RtfBold = "\b"
    Else
      RtfBold = "\b0"
    End If
  End Function

  Function RtfItalic(ByVal BoolVal As Boolean) As String
    If BoolVal Then
      RtfItalic = "\i"
    Else
      RtfItalic = "\i0"
    End If
  End Function

  'FUNCTION:    LyricsRtfUpdateAll
  'PURPOSE:     Reload lyrics into all open message boxes flagged for lyrics updates
  Sub LyricsRtfUpdateAll()
    Dim Form1 As Form
    Dim LyricsPathname As String

    Try
      If DanceViewLoadedFlag Then
        FormDanceView.CheckLyrics()
      End If
      For Each Form1 In System.Windows.Forms.Application.OpenForms
        If TypeOf Form1 Is frmMyMsgBox Then
          With CType(Form1, frmMyMsgBox)
            ' Bit 16 of OptionMaskTwo marks message boxes that show a lyrics file, and PromptStr
            ' holds that file's pathname.
            If (.OptionMaskTwo And 16) <> 0 Then
              LyricsPathname = .PromptStr
              ' If the file has since been removed, the box is left showing its old text.
              If ExistFile(LyricsPathname) Then
                LyricsRtfLoad(.RichTextBox1, LyricsPathname)
              End If
            End If
          End With
        End If
      Next Form1
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'FUNCTION:    LyricsDatabaseShow()
  'PURPOSE:     Show LyricsDatabase
  Sub LyricsDatabaseShow()
    Try
      Dim NoArgDelegate1 As New NoArgDelegate(AddressOf LyricsDatabaseShow2)
      ' Invoke runs LyricsDatabaseShow2 synchronously on the calling thread.
      NoArgDelegate1.Invoke()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Sub LyricsDatabaseShow2()
    Try
      If Not MusicFoldersSpecified(4100) Then
        Exit Sub
      End If
      ' The form is only created when none is loaded, so repeated calls bring the existing window
      ' forward instead of opening a second one.
      If LyricsDatabaseLoadedFlag = False Then
        FormLyricsDatabase = New frmLyricsDatabase
      End If
      FormEnsureVisible(LyricsDatabaseLoadedFlag, FormLyricsDatabase)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'SUB:         LyricsCreateFile
  'PURPOSE:     Create lyrics file
  Sub LyricsCreateFile(ByRef LyricsRec As LyricsRecord, LyricsFormat As Integer,
    ByRef DestinationFolder As String, ByRef ErrorFlag As Boolean, ByRef OutputPathname As String,
    OptionMask As Short)
    Dim LyricsContents As String
    Try
      OutputPathname = LyricsGetOutputPathname(LyricsRec, LyricsFormat, DestinationFolder, OptionMask)
      If OutputPathname.Length <= 0 Then
        Exit Sub
      End If
      ' The text is always built as non-preview with font size -1, so file contents never use the
      ' preview sizes. Bit 1 of OptionMask only changes the pathname.
      LyricsContents = LyricsTextFromLyricsRec(LyricsRec, LyricsFormat, -1, 0)
      FileContentsWriteString(OutputPathname, LyricsContents, ErrorFlag)
      Exit Sub
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'FUNCTION:    LyricsGetOutputPathname
  'PURPOSE:     Get output pathname using title; return "" on error
  Function LyricsGetOutputPathname(ByRef LyricsRec As LyricsRecord,
    LyricsFormat As Integer, ByRef DestinationFolder As String,
    OptionMask As Short) As String
    Dim OutputFilename As String
    Dim DestinationFolder2 As String

    Try
      ' Hyphens and spaces are removed before illegal characters, so "Blue Moon - Live" becomes
      ' "BlueMoonLive". A title with nothing left gives "", and no file is written.
      OutputFilename = RemoveIllegalFilenameCharacters(LyricsRec.Title.Trim().Replace("-", "").Replace(" ", "")).Trim()
      If OutputFilename.Length <= 0 Then
        Exit Try
      End If
      If String.IsNullOrEmpty(DestinationFolder) Then
        DestinationFolder2 = ""
      Else
        DestinationFolder2 = DestinationFolder
      End If
      ' Bit 1 marks a temporary preview. The file gets a "_temp_" prefix and goes to TempFolder
      ' whatever folder was passed in.
      If (OptionMask And 1) <> 0 Then
        OutputFilename = "_temp_" & OutputFilename
        DestinationFolder2 = TempFolder
      End If
      Dim Extension As String = ""
      ' Format codes are 0 = text, 1 = RTF and 2 = HTML. Any other code gets no extension, and
      ' LyricsTextFromLyricsRec builds an empty document for it.
      Select Case LyricsFormat
        Case 1 : Extension = ".rtf"
        Case 0 : Extension = ".txt"
        Case 2 : Extension = ".html"
      End Select
      LyricsGetOutputPathname = FolderAndFilename(DestinationFolder2, OutputFilename) & Extension
      Exit Function
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Return String.Empty
  End Function

  'FUNCTION:    LyricsTextFromLyricsRec
  'PURPOSE:     Convert LyricsRec comprised of individual fields to string variable for Form1
  Function LyricsTextFromLyricsRec(ByRef LyricsRec As LyricsRecord, ByRef LyricsFormat As Integer,
    PreviewFontSize As Integer, OptionMask As Short) As String
    Dim FontSize(LRF_MAX_INDEX) As Single
    Dim FontSizeTitle As Single
    Dim LyricsId As Integer
    Dim Lyrics, Comments, RecordedBy, LyricsBy, ComposedBy As String
    Dim Year1 As Integer
    Dim Title As String
    Dim LyricsLines As String()
    Dim LyricsLineCount As Integer
    Dim CommentLines As String()
    Dim CommentCount, CommentCount2 As Integer
    Dim i As Integer
    Dim TempInt As Integer
    Dim Msg1 As String
    Dim Msg2 As String
    Dim LyricsLinesMore As String()
    Dim Extra1 As String
    'initialization
    Dim StringBuilder1 As StringBuilder = New StringBuilder()

    Try
      LyricsId = LyricsRec.LyricsId
      Lyrics = LyricsRec.Text.Trim()
      Comments = LyricsRec.Comments.Trim()
      RecordedBy = LyricsRec.RecordedBy.Trim()
      LyricsBy = LyricsRec.LyricsBy.Trim()
      ComposedBy = LyricsRec.ComposedBy.Trim()
      Year1 = LyricsRec.LyricsYear
      Title = LyricsRec.Title.Trim()
      ' Split always returns at least one element, even for empty text, so the line counts are
      ' never below 1. The credit and comment loops skip empty slots so that missing credits print
      ' no blank lines.
      LyricsLines = Split(Lyrics, vbCrLf)
      LyricsLineCount = LyricsLines.Length
      ' Stored comments may use <BR> as a line break. It is turned into CRLF before the split so
      ' that each part becomes its own line.
      ReplaceSubstring(Comments, "<BR>", vbCrLf, 0)
      CommentLines = Split(Comments, vbCrLf)
      CommentCount = CommentLines.Length
      Msg1 = "Lyrics are provided for informational and educational purposes only.  Lyrics are"
      Msg2 = "subject to all U.S. copyright laws and remain property of their respective owners."
      CommentCount2 = CommentCount + 3
      ' Slot 0 is never used: 1 to 3 hold the credit lines and 4 to CommentCount + 3 hold the
      ' comment lines, so the upper bound must stay CommentCount + 3. For example, two comment
      ' lines give slots 1 to 5.
      ReDim LyricsLinesMore(CommentCount2)
      If LyricsBy.Length > 0 Then
        LyricsLinesMore(1) = "Lyrics by " & LyricsBy & "."
      Else
        LyricsLinesMore(1) = ""
      End If
      If ComposedBy.Length > 0 Then
        LyricsLinesMore(2) = "Composed by " & ComposedBy & "."
      Else
        LyricsLinesMore(2) = ""
      End If
      If RecordedBy.Length > 0 Then
        LyricsLinesMore(3) = "Recorded by " & RecordedBy & "."
      Else
        LyricsLinesMore(3) = ""
      End If
      For i = 1 To CommentCount
        LyricsLinesMore(i + 3) = CommentLines(i - 1)
      Next i
      Select Case LyricsFormat
        Case 1
          If (OptionMask And 1) <> 0 Then
            ' RTF \fs counts half-points, so each size is the preview size times two, scaled. With
            ' PreviewFontSize 10: title 25, lyrics 20, comments Int(17.5) = 17, ID 20. Int
            ' truncates and does not round.
            FontSize(LRF_TITLE) = Int(PreviewFontSize * 2.5)
            FontSize(LRF_LYRICS) = PreviewFontSize * 2
            FontSize(LRF_COMMENTS) = Int(PreviewFontSize * 1.75)
            FontSize(LRF_LYRICS_ID) = PreviewFontSize * 2
            FontSizeTitle = PreviewFontSize * 2
          Else
            FontSize(LRF_TITLE) = LyricsDefaultFontSize(LRF_TITLE)
            FontSize(LRF_LYRICS) = LyricsDefaultFontSize(LRF_LYRICS)
            FontSize(LRF_COMMENTS) = LyricsDefaultFontSize(LRF_COMMENTS)
            FontSize(LRF_LYRICS_ID) = LyricsDefaultFontSize(LRF_LYRICS_ID)
            FontSizeTitle = 22
          End If
          StringBuilder1.AppendLine("{\rtf1\ansi\deff0\deftab720")
          StringBuilder1.AppendLine(" {\fonttbl")
          ' Font numbers \f0 to \f3 are the LRF_* indices, so later \f and \cf codes built from
          ' LRF_* only match while the constants stay 0 to 3 and in the same order as the
          ' LyricsDefault* arrays.
          For i = LRF_MIN_INDEX To LRF_MAX_INDEX
            StringBuilder1.AppendLine("  {\f" & i & "\fswiss " & LyricsDefaultFontName(i) & ";}")
          Next i
          StringBuilder1.AppendLine(" }")
          StringBuilder1.Append("{\colortbl")
          For i = LRF_MIN_INDEX To LRF_MAX_INDEX
            StringBuilder1.Append(RtfColorStrFromColor(LyricsDefaultColor(i)))
          Next i
          StringBuilder1.AppendLine("}")
          If (OptionMask And 1) <> 0 Then TempInt = 100 Else TempInt = 100
          StringBuilder1.AppendLine("\plain\li" & TempInt & "\f" & LRF_TITLE & "\fs" & FontSize(LRF_TITLE) &
            "\cf" & LRF_TITLE & RtfBold(LyricsDefaultFontBold(LRF_TITLE)) & RtfItalic(LyricsDefaultFontItalic(LRF_TITLE)))
          StringBuilder1.AppendLine(RtfAddExtra(Title))
          If Year1 <> 0 Then
            StringBuilder1.AppendLine("\plain\f1\fs" & FontSizeTitle & "\cf1\b0\i0" & "    (" & Year1 & ")")
          End If
          StringBuilder1.AppendLine("\par")
          If LyricsLineCount > 0 Then
            ' \li is in twips: 800 indents about 0.56 inch for saved files, and 200 indents less
            ' for the narrow preview.
            If (OptionMask And 1) <> 0 Then TempInt = 200 Else TempInt = 800
            StringBuilder1.AppendLine("\par\plain\pard\li" & TempInt & "\f1\fs" & FontSize(LRF_LYRICS) &
            "\cf" & LRF_LYRICS & RtfBold(LyricsDefaultFontBold(LRF_LYRICS)) & RtfItalic(LyricsDefaultFontItalic(LRF_LYRICS)))
            For i = 1 To LyricsLineCount
              StringBuilder1.AppendLine(RtfAddExtra(LyricsLines(i - 1).TrimEnd) & " \line")
            Next i
          End If
          If (CommentCount > 0) Or (LyricsBy.Length > 0) Or (RecordedBy.Length > 0) Or (ComposedBy.Length > 0) Then
            If (OptionMask And 1) <> 0 Then TempInt = 200 Else TempInt = 800
            StringBuilder1.AppendLine("\par\plain\pard\li" & TempInt & "\f2\fs" & FontSize(LRF_COMMENTS) &
              "\cf" & LRF_COMMENTS & RtfBold(LyricsDefaultFontBold(LRF_COMMENTS)) & RtfItalic(LyricsDefaultFontItalic(LRF_COMMENTS)))
            For i = 1 To CommentCount2
              If LyricsLinesMore(i).Length > 0 Then
                StringBuilder1.AppendLine(RtfAddExtra(LyricsLinesMore(i).TrimEnd) & " \line")
              End If
            Next i
          End If
          If (OptionMask And 1) = 0 Then
            ' -1 means the record has no lyrics ID, so the link is omitted.
            If LyricsId <> -1 Then
              StringBuilder1.AppendLine("\par\plain\pard\li800\f3\fs" &
              FontSize(LRF_LYRICS_ID) & "\cf" & LRF_LYRICS_ID & RtfBold(LyricsDefaultFontBold(LRF_LYRICS_ID)) & RtfItalic(LyricsDefaultFontItalic(LRF_LYRICS_ID)))
              Extra1 = "https://www.lyrics-archive.example/recorddb/lyrics_viewsingle.php?LyricsId=" & LyricsId
              StringBuilder1.AppendLine(RtfAddExtra(Extra1) & " \line")
            End If
            ' The notice uses font 3 with color 1, the lyrics color, not the ID color.
            StringBuilder1.AppendLine("\par\plain\pard\li800\f3\fs" & FontSize(LRF_LYRICS_ID) & "\cf1" &
            RtfBold(LyricsDefaultFontBold(LRF_LYRICS_ID)) & RtfItalic(LyricsDefaultFontItalic(LRF_LYRICS_ID)))
            StringBuilder1.AppendLine(RtfAddExtra(Msg1) & " \line")
            StringBuilder1.AppendLine(RtfAddExtra(Msg2))
          End If
          StringBuilder1.AppendLine("\par }")
        Case 0
          StringBuilder1.Append(Title)
          If Year1 <> 0 Then
            StringBuilder1.AppendLine("  (" & Year1 & ")")
          Else
            StringBuilder1.AppendLine()
          End If
          If LyricsLineCount > 0 Then
            StringBuilder1.AppendLine()
            For i = 1 To LyricsLineCount
              StringBuilder1.AppendLine(LyricsLines(i - 1).TrimEnd)
            Next i
          End If
          If (CommentCount > 0) Or (LyricsBy.Length > 0) Or (RecordedBy.Length > 0) Or (ComposedBy.Length > 0) Then
            StringBuilder1.AppendLine()
            For i = 1 To CommentCount2
              If LyricsLinesMore(i).Trim.Length > 0 Then
                StringBuilder1.AppendLine(LyricsLinesMore(i).TrimEnd)
              End If
            Next i
          End If
          If Not LyricsId = -1 Then
            StringBuilder1.AppendLine()
            StringBuilder1.AppendLine("Lyrics ID: " & LyricsId)
          End If
          StringBuilder1.AppendLine()
          ' The rule is as long as Msg2 so that it matches the width of the notice text below it.
          StringBuilder1.AppendLine(New String("-"c, Msg2.Length))
          StringBuilder1.AppendLine()
          StringBuilder1.AppendLine(RtfAddExtra(Msg1))
          StringBuilder1.AppendLine(RtfAddExtra(Msg2))
        Case 2
          StringBuilder1.AppendLine("<!DOCTYPE HTML>")
          StringBuilder1.AppendLine("<HTML>")
          StringBuilder1.AppendLine("<HEAD>")
          StringBuilder1.AppendLine("<TITLE>" & Title & " - Lyrics</TITLE>")
          StringBuilder1.AppendLine("<META HTTP-EQUIV=""Window-target"" CONTENT=""_top"">")
          StringBuilder1.AppendLine("<META HTTP-EQUIV=""Content-Type"" CONTENT=""text/html;charset=utf-8"">")
          StringBuilder1.AppendLine("<STYLE TYPE=""text/css"">")
          StringBuilder1.AppendLine(".footnote {font-size:8pt;}")
          StringBuilder1.AppendLine(".hdr {margin-left:25px; " & LyricsRtfGetHtmlStyle(0) & "}")
          StringBuilder1.AppendLine(".text {margin-left:50px; line-height:140%; " & LyricsRtfGetHtmlStyle(1) & "}")
          StringBuilder1.AppendLine(".comments {margin-left:50px; line-height:140%; " & LyricsRtfGetHtmlStyle(2) & "}")
          StringBuilder1.AppendLine(".lyrid {margin-left:50px; line-height:140%; " & LyricsRtfGetHtmlStyle(3) & "}")
          StringBuilder1.AppendLine(".red {color:red;}")
          StringBuilder1.AppendLine("font {font-family:Tahoma,Arial,Helvetica,sans-serif;}")
          StringBuilder1.AppendLine("body, p, font {font-family:Arial,Helvetica,Verdana,sans-serif; font-size:10pt;}")
          StringBuilder1.AppendLine("</STYLE>")
          StringBuilder1.AppendLine("</HEAD>")
          StringBuilder1.AppendLine("<BODY BGCOLOR=""#FFFFFF"" TEXT=""#000000"">")
          StringBuilder1.Append("<P><SPAN CLASS=""hdr"">" & HtmlEntitiesAdd(Title) & "</SPAN>")
          If Year1 <> 0 Then
            StringBuilder1.AppendLine(" &nbsp;&nbsp;&nbsp;(" & Year1 & ")")
          End If
          StringBuilder1.AppendLine("<P CLASS=""text"">")
          For i = 1 To LyricsLineCount
            StringBuilder1.AppendLine(HtmlEntitiesAdd(LyricsLines(i - 1).TrimEnd) & "<BR>")
          Next i
          StringBuilder1.AppendLine("</P>")
          If (CommentCount > 0) Or (LyricsBy.Length > 0) Or (RecordedBy.Length > 0) Or (ComposedBy.Length > 0) Then
            StringBuilder1.Append("<P CLASS=""comments"">")
            For i = 1 To CommentCount2
              If LyricsLinesMore(i).Trim.Length > 0 Then
                StringBuilder1.AppendLine(HtmlEntitiesAdd(LyricsLinesMore(i).TrimEnd) & "<BR>")
              End If
            Next i
            StringBuilder1.AppendLine("</P>")
          End If
          If LyricsId <> -1 Then
            Extra1 = "https://www.lyrics-archive.example/recorddb/lyrics_viewsingle.php?LyricsId=" & LyricsId
            StringBuilder1.Append("<DIV><A CLASS=""lyrid"" HREF=""" & Extra1 & """>" & Extra1 &
              "</A></DIV>")
          End If
          StringBuilder1.AppendLine("<P><TABLE ALIGN=""center"" BORDER=2 bgcolor=""#FFFFCC"" CELLPADDING=2 CELLSPACING=1><TR>")
          StringBuilder1.AppendLine("<TD CLASS=""footnote""><SPAN CLASS=""red"">Lyrics are provided for informational and educational purposes only. Lyrics are<BR> subject to all U.S. copyright laws and remain property of their respective owners.</SPAN></TD>")
          StringBuilder1.AppendLine("</TR></TABLE>")
          StringBuilder1.AppendLine("</BODY>")
          StringBuilder1.AppendLine("</HTML>")
      End Select
      LyricsTextFromLyricsRec = StringBuilder1.ToString()
      Exit Function
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    ' Reached only after an exception has been reported; callers get "" rather than partial text.
    Return String.Empty
  End Function

  'FUNCTION:    LyricsViewByLyricsId
  'PURPOSE:     Create lyrics file for selected record; create and show document
  Sub LyricsViewByLyricsId(LyricsId As Integer, ViewFormat As Integer)
    Dim LyricsRec As LyricsRecord
    Dim OutputPathname As String
    Dim ErrorFlag As Boolean

    Try
      If Not MusicFoldersSpecified(142) Then
        Exit Sub
      End If
      LyricsRec = LyricsDatabase.GetRecByLyricsId(LyricsId)
      ' An ID of zero or below counts as not found.
      If LyricsRec.LyricsId <= 0 Then
        Dim Msg1 As String = "Unable to find lyrics ID " & LyricsId & " in Lyrics Database."
        MyMsgBox2NoReturn(Msg1, MsgBoxStyle.OkOnly, "Lyrics Not Found", MMB2.ME, 0, 0, 0, "", "", "")
        Exit Sub
      End If
      OutputPathname = ""
      ' OptionMask 1 writes the document as a temporary "_temp_" file in TempFolder.
      LyricsCreateFile(LyricsRec, ViewFormat, LyricsFolder, ErrorFlag, OutputPathname, 1)
      ' If the write failed, no viewer is opened.
      If ErrorFlag Then
        Exit Sub
      End If
      MusicDocumentView(OutputPathname, LyricsRec.Title.Trim, EnumDocViewType.Lyrics, 256)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'SUBROUTINE:  LyricsViewByUniqueId
  'PURPOSE:     Show the lyrics document of the music record with the given unique ID
  Sub LyricsViewByUniqueId(UniqueId As Integer)
    Dim OK As Boolean
    Dim MusicRec As MusicRecord
    Dim TheTitle As String
    Dim LyricsPathname As String

    Try
      MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, OK, 1)
      If Not OK Then
        Exit Sub
      End If
      TheTitle = MusicRec.Title.Trim()
      LyricsPathname = MusicRec.LyricsPathname.Trim()
      ' A record without a lyrics pathname is skipped silently.
      If LyricsPathname.Length > 0 Then
        MusicDocumentView(LyricsPathname, TheTitle, EnumDocViewType.Lyrics, 0)
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'SUBROUTINE:  LyricsUpdateMusicIdArray
  'PURPOSE:     Update Music ID List for specified LyricsId
  Sub LyricsUpdateMusicIdArray(LyricsId As Integer)
    Dim LyricsRec As LyricsRecord
    Dim MusicIdList As String
    Dim NMusicId As Integer

    Try
      LyricsRec = LyricsDatabase.GetRecByLyricsId(LyricsId)
      If LyricsRec.LyricsId <= 0 Then
        Exit Sub
      End If
      MusicIdList = ""
      ' The count and the list are recomputed from the music database and replace the stored
      ' values, so stale links are dropped.
      MusicDatabase.LyricsIdToMusicIdList(LyricsRec.LyricsId, NMusicId, MusicIdList)
      LyricsRec.NMusicId = NMusicId
      LyricsRec.MusicIdList = MusicIdList
      LyricsDatabase.PutRec(LyricsRec)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

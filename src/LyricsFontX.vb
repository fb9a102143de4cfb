Imports System.Text.RegularExpressions

''' <summary>
''' Fonts of the four lyric parts (LRF_TITLE, LRF_LYRICS, LRF_COMMENTS, LRF_LYRICS_ID). The
''' LyricsDefault* values are the ones lyrics files are written with (sizes in RTF half-points);
''' the user's choice is kept apart and put in place by LyricsRtfConvertContents when a file is shown.
''' </summary>
Module LyricsFontX

  Private Const REG_LYRICS_FONT As String = "LyricsRtfFont"

  Public ReadOnly LyricsDefaultFontName() As String = {"Arial", "Arial", "Arial", "Arial"}
  Public ReadOnly LyricsDefaultFontSize() As Single = {28, 24, 20, 16}
  Public ReadOnly LyricsDefaultFontBold() As Boolean = {True, False, False, False}
  Public ReadOnly LyricsDefaultFontItalic() As Boolean = {False, False, True, False}
  Public ReadOnly LyricsDefaultColor() As Color = {Color.Blue, Color.Black, Color.Green, Color.Purple}

  ' The user's fonts; sizes in points.
  Private UserFontName() As String = {"Arial", "Arial", "Arial", "Arial"}
  Private UserFontSize() As Single = {14, 12, 10, 8}
  Private UserFontBold() As Boolean = {True, False, False, False}
  Private UserFontItalic() As Boolean = {False, False, True, False}
  Private UserColor() As Color = {Color.Blue, Color.Black, Color.Green, Color.Purple}

  'SUB:         LyricsRtfFontGet
  'PURPOSE:     Return the user's font for one lyric part (size in points)
  Sub LyricsRtfFontGet(ByVal Index As Integer, ByRef FontName As String, ByRef FontSize As Single,
    ByRef BoldFlag As Boolean, ByRef ItalicFlag As Boolean, ByRef FontColor As Color)
    If Index < LRF_MIN_INDEX OrElse Index > LRF_MAX_INDEX Then Exit Sub
    FontName = UserFontName(Index)
    FontSize = UserFontSize(Index)
    BoldFlag = UserFontBold(Index)
    ItalicFlag = UserFontItalic(Index)
    FontColor = UserColor(Index)
  End Sub

  'SUB:         LyricsRtfFontPut
  'PURPOSE:     Store the user's font for one lyric part (size in points)
  Sub LyricsRtfFontPut(ByVal Index As Integer, ByVal FontName As String, ByVal FontSize As Single,
    ByVal BoldFlag As Boolean, ByVal ItalicFlag As Boolean, ByVal FontColor As Color)
    If Index < LRF_MIN_INDEX OrElse Index > LRF_MAX_INDEX Then Exit Sub
    UserFontName(Index) = FontName
    UserFontSize(Index) = FontSize
    UserFontBold(Index) = BoldFlag
    UserFontItalic(Index) = ItalicFlag
    UserColor(Index) = FontColor
  End Sub

  Sub LyricsRtfFontRegistryRead()
    Try
      For I As Integer = LRF_MIN_INDEX To LRF_MAX_INDEX
        UserFontName(I) = RegistryReadString(REG_LYRICS_FONT & "Name" & I, LyricsDefaultFontName(I))
        UserFontSize(I) = RegistryReadSingleWithRange(REG_LYRICS_FONT & "Size" & I, 4, 72, LyricsDefaultFontSize(I) / 2)
        UserFontBold(I) = RegistryReadBoolean(REG_LYRICS_FONT & "Bold" & I, LyricsDefaultFontBold(I))
        UserFontItalic(I) = RegistryReadBoolean(REG_LYRICS_FONT & "Italic" & I, LyricsDefaultFontItalic(I))
        UserColor(I) = RegistryReadColor(REG_LYRICS_FONT & "Color" & I, LyricsDefaultColor(I))
      Next I
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Sub LyricsRtfFontRegistryWrite()
    Try
      For I As Integer = LRF_MIN_INDEX To LRF_MAX_INDEX
        RegistryWriteString(REG_LYRICS_FONT & "Name" & I, UserFontName(I))
        RegistryWriteSingle(REG_LYRICS_FONT & "Size" & I, UserFontSize(I))
        RegistryWriteBoolean(REG_LYRICS_FONT & "Bold" & I, UserFontBold(I))
        RegistryWriteBoolean(REG_LYRICS_FONT & "Italic" & I, UserFontItalic(I))
        RegistryWriteColor(REG_LYRICS_FONT & "Color" & I, UserColor(I))
      Next I
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  'FUNCTION:    LyricsRtfGetHtmlStyle
  'PURPOSE:     CSS declarations of the user's font for one lyric part
  Function LyricsRtfGetHtmlStyle(ByVal Index As Integer) As String
    If Index < LRF_MIN_INDEX OrElse Index > LRF_MAX_INDEX Then Return ""
    Return "font-family:" & UserFontName(Index) & "; font-size:" & CStr(UserFontSize(Index)).Replace(",", ".") & "pt; color:" &
      HtmlColorStrFromColor(UserColor(Index)) & "; font-weight:" & If(UserFontBold(Index), "bold", "normal") &
      "; font-style:" & If(UserFontItalic(Index), "italic", "normal") & ";"
  End Function

  'SUB:         LyricsRtfConvertContents
  'PURPOSE:     Put the user's fonts into RTF written by LyricsTextFromLyricsRec: the font and
  '             colour tables, and each "\f<n>\fs<size>\cf<c>\b..\i.." run (sizes are scaled by
  '             the user's size over the default, so a preview keeps its proportions).
  Sub LyricsRtfConvertContents(ByRef RtfContents As String)
    Dim I As Integer
    Try
      If String.IsNullOrEmpty(RtfContents) Then Exit Sub
      For I = LRF_MIN_INDEX To LRF_MAX_INDEX
        RtfContents = RtfContents.Replace("{\f" & I & "\fswiss " & LyricsDefaultFontName(I) & ";}", "{\f" & I & "\fswiss " & UserFontName(I) & ";}")
      Next I
      Dim ColorTbl As New System.Text.StringBuilder("{\colortbl")
      For I = LRF_MIN_INDEX To LRF_MAX_INDEX
        ColorTbl.Append(RtfColorStrFromColor(UserColor(I)))
      Next I
      ColorTbl.Append("}")
      RtfContents = Regex.Replace(RtfContents, "\{\\colortbl[^}]*\}", ColorTbl.ToString.Replace("$", "$$"))
      ' The font table is written one font a line; a reader that won't take spaces between its
      ' entries (Mono's) gets it on one line.
      RtfContents = Regex.Replace(RtfContents, "\{\\fonttbl\s*((?:\{[^}]*\}\s*)*)\}", Function(M As Match) "{\fonttbl" & Regex.Replace(M.Groups(1).Value, "\}\s+", "}") & "}")
      RtfContents = Regex.Replace(RtfContents, "\\f([0-3])\\fs(\d+)\\cf(\d)(\\b0?)?(\\i0?)?",
        Function(M As Match) As String
          Dim F As Integer = CInt(M.Groups(1).Value)
          Dim Size As Integer = CInt(Math.Round(CDbl(M.Groups(2).Value) * UserFontSize(F) * 2 / LyricsDefaultFontSize(F)))
          If Size < 2 Then Size = 2
          Dim S As String = "\f" & F & "\fs" & Size & "\cf" & M.Groups(3).Value
          If M.Groups(4).Success Then S &= RtfBold(UserFontBold(F)) & RtfItalic(UserFontItalic(F))
          Return S
        End Function)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

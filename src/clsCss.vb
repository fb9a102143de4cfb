Option Compare Text

''' <summary>
''' CssContents keeps the text as first read and is never overwritten. Each SizeChange rescales
''' those original sizes by the running total percent, so rounding does not drift. Example: 10pt,
''' then +20, then -20 gives a total of 100 and 10.00pt.
''' </summary>
Class clsCss

    ''' <summary>
    ''' These limits apply to the scaled smallest and largest sizes checked by FontAllowDecrease and
    ''' FontAllowIncrease.
    ''' </summary>
    Const MIN_FONT_SIZE As Single = 5.0
    Const MAX_FONT_SIZE As Single = 40.0

    Dim CssTotalPercent As Integer
    Dim CssMinFontSize As Single
    Dim CssMaxFontSize As Single
    Dim CssPathname As String = String.Empty
    Dim CssContents As String = String.Empty

    ''' <summary>
    ''' checks contents of passed Url to see if PassedCssFilename is used
    ''' </summary>
    ''' <param name="Url">url to check for "LINK REL=StyleSheet  HREF=xxx"</param>
    ''' <param name="PassedCssFilename">find and read this file</param>
    ''' <param name="CssFoundFlag">returns true if LINK found and file is read</param>
    ''' <remarks>otherwise false</remarks>
    Public Sub Initialize(ByVal Url As String, ByVal PassedCssFilename As String, ByRef CssFoundFlag As Boolean)
        Dim UrlContents As String
        Dim LocalErrorFlag As Boolean
        Try
            '
            CssFoundFlag = False
            If PassedCssFilename.Length <= 0 Then
                Exit Sub
            End If
            '
            If Url.StartsWith("file://") = False Then
                Exit Sub
            End If
            Dim UrlPathFilename As String = Url.Substring("file://".Length)
            '
            UrlContents = FileRoutX.FileContentsReadString(UrlPathFilename, LocalErrorFlag)
            If LocalErrorFlag Then
                Exit Sub
            End If
            ' String.Contains ignores Option Compare Text, so HREF must match this exact case with
            ' double quotes.
            If UrlContents.Contains("HREF=""" & PassedCssFilename & """") Then
                Dim MeFile As String = String.Empty
                Dim MePath As String = String.Empty
                FileRoutX.SplitPathname(UrlPathFilename, MePath, MeFile)
                ' The stylesheet is looked up in the same folder as the page.
                ReadContents(FileRoutX.FolderAndFilename(MePath, PassedCssFilename), CssFoundFlag)
            End If
            '

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Find all font references
    ''' </summary>
    ''' <remarks>Assume
    ''' 1. font-size must be only ":" and nothing else
    ''' 2. always has "pt" or no suffix
    ''' </remarks>
    Public Sub ReadContents(ByVal PassedCssPathname As String, ByRef SuccessFlag As Boolean)
        SuccessFlag = False
        '
        Dim Pos As Integer
        Dim I As Integer
        Dim CharPosn As Integer
        Dim Token As Single
        Dim ReadErrorFlag As Boolean
        '
        Try
            CssPathname = PassedCssPathname
            CssTotalPercent = 100
            CssContents = FileRoutX.FileContentsReadString(CssPathname, ReadErrorFlag)
            If ReadErrorFlag Then Exit Sub
            '
            CssMinFontSize = -1
            CssMaxFontSize = -1
            Pos = 1
            I = 1
            Do While I > 0
                I = InStr(Pos, CssContents, "font-size:", CompareMethod.Text)
                If I > 0 Then
                    '
                    ' found font
                    '
                    CharPosn = I + "font-size:".Length - 1
                    Token = NetMisc.ValSingle(CssContents.Substring(CharPosn))
                    If Token > 0 Then
                        If CssMinFontSize = -1 Then
                            CssMinFontSize = Token
                            CssMaxFontSize = Token
                        Else
                            If Token < CssMinFontSize Then CssMinFontSize = Token
                            If Token > CssMaxFontSize Then CssMaxFontSize = Token
                        End If
                    End If
                    ' Moves past this match so the loop ends when InStr returns 0.
                    Pos = I + "font-size:".Length
                End If
            Loop
            If CssMinFontSize <> -1 Then
                SuccessFlag = True
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Increase or decrease font-size in Css
    ''' </summary>
    ''' <param name="DeltaPercent">To increase font size by 20%, pass 20, to decrease by 20%, pass -20</param>
    Public Sub SizeChange(ByVal DeltaPercent As Integer)
        Dim ReadErrorFlag As Boolean
        '
        Try
            If String.IsNullOrEmpty(CssPathname) Then Exit Sub
            '
            Dim CssNewContents As String
            Dim NewSize As Single
            Dim Pos As Integer
            Dim I As Integer
            Dim CharPosn As Integer
            Dim SemiColonPosn As Integer
            Dim BracePosn As Integer
            '
            CssTotalPercent = CssTotalPercent + DeltaPercent
            CssNewContents = CssContents
            Pos = 1
            I = 1
            Do While I > 0
                ' With no compare method given, Option Compare Text applies, so matching ignores
                ' case as in ReadContents.
                I = InStr(Pos, CssNewContents, "font-size:")
                If I > 0 Then
                    '
                    ' found font
                    '   Pos is position first char after "font-size"
                    '   CharPosn is position first char after colon
                    '   SemiColonPosn is position of semicolon to end
                    '
                    SemiColonPosn = InStr(I, CssNewContents, ";")
                    BracePosn = InStr(I, CssNewContents, "}")
                    If BracePosn > 0 AndAlso (SemiColonPosn = 0 OrElse BracePosn < SemiColonPosn) Then
                        SemiColonPosn = BracePosn - 1
                    End If
                    If SemiColonPosn = 0 Then SemiColonPosn = CssNewContents.Length
                    CharPosn = I + "font-size:".Length - 1
                    NewSize = NetMisc.ValSingle(CssNewContents.Substring(CharPosn))
                    If NewSize > 0 Then
                        NewSize = CType(NewSize * CssTotalPercent * 0.01, Single)
                        ' Format uses the current culture. CommaToPeriod turns a decimal comma
                        ' into the period that CSS requires.
                        CssNewContents = CssNewContents.Substring(0, I + "font-size:".Length - 1) _
                            & " " & CommaToPeriod(Format(NewSize, "####0.00")) & "pt;" _
                            & CssNewContents.Substring(SemiColonPosn)
                    End If
                    ' The text before the match is unchanged by the replacement, so this position
                    ' is still valid in the new string.
                    Pos = I + "font-size:".Length
                End If
            Loop

            FileRoutX.FileDelete(CssPathname, 9)
            FileRoutX.FileContentsWriteString(CssPathname, CssNewContents, ReadErrorFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' true if font not minimum
    ''' </summary>
    ReadOnly Property FontAllowDecrease() As Boolean
        Get
            ' This tests the current scaled size, not the size after the next step. Example: a
            ' smallest size of 6pt at 80 gives 4.8, so decreasing is refused.
            Return (CssMinFontSize * CssTotalPercent * 0.01) >= MIN_FONT_SIZE
        End Get
    End Property
    '
    ReadOnly Property FontAllowIncrease() As Boolean
        Get
            Return (CssMaxFontSize * CssTotalPercent * 0.01) <= MAX_FONT_SIZE
        End Get
    End Property
    '
    Private Shared Function CommaToPeriod(ByVal PassedStr As String) As String
        If String.IsNullOrEmpty(PassedStr) Then
            Return String.Empty
        Else
            Return PassedStr.Replace(",", ".")
        End If
    End Function
End Class

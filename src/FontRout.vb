Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CompilerServices
''' <summary>
''' Every helper builds a new Font instead of altering the one passed. On any error it shows the
''' message and returns DefaultFont, so callers never receive Nothing.
''' </summary>
Module FontRout
    ''' <summary>
    ''' A fresh Courier New 8 pt Regular font is made on each call and used as every helper's
    ''' fallback.
    ''' </summary>
    Private Function DefaultFont() As Font
        DefaultFont = New Font("Courier New", 8, FontStyle.Regular)
    End Function
    Public Function FontChangeName(PassedFont As Font, _
                 NewName As String) As Font
        'This Function will Change the Font Name of a Passed Font
        'Returning the new Font
        'Usage:  
        'FontA = FontChangeName(FontA,"Courier New")
        Try
            ' A Nothing PassedFont throws on this line; the catch notes it in the message.
            Return New Font(NewName, PassedFont.Size, PassedFont.Style)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing"
            End If
            ExceptionMessage(ex, s)
        End Try
        Return DefaultFont()
    End Function
    Public Function FontChangeSize(PassedFont As Font, _
            NewSize As Single) As Font
        'This function will change the Font Size of a Passed Font
        'Returning the new font
        'Usage:  FontA = FontChangeSize(FontA,14) etc
        Try
            ' A NewSize of 0 or less makes the Font constructor throw. The size goes into the
            ' message and DefaultFont is returned.
            Return New Font(PassedFont.Name, NewSize, PassedFont.Style)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing" & vbCrLf
            End If
            s = s & "NewSize=" & NewSize
            ExceptionMessage(ex, s)
        End Try
        Return DefaultFont()
    End Function
    Public Function FontChangeBold(PassedFont As Font, _
        BoldFlag As Boolean) As Font
        'This gets a Font, Changes the Bold Attribute and returns the Font
        'Usage:  FontChangeBold(NewFont, True) to Make Bold
        'Usage:  FontChangeBold(NewFont, False) to take off Bold
        Dim FontStyleA As FontStyle
        Try
            FontStyleA = PassedFont.Style
            If BoldFlag Then
                FontStyleA = FontStyleA Or FontStyle.Bold
            Else
                ' And Not clears only the Bold bit and keeps the other style bits. For example,
                ' Bold|Underline (5) becomes Underline (4).
                FontStyleA = FontStyleA And (Not FontStyle.Bold)
            End If
            Return New Font(PassedFont.Name, PassedFont.Size, FontStyleA)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing"
            End If
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    Public Function FontChangeItalic(PassedFont As Font, _
            ItalicFlag As Boolean) As Font
        'This gets a Font, Changes the Italic Attribute and returns the Font
        'Usage:  FontChangeItalic(NewFont, True) to Make Italic
        'Usage:  FontChangeItalic(NewFont, False) to take off Italic
        Dim FontStyleA As FontStyle
        Try
            FontStyleA = PassedFont.Style
            If ItalicFlag Then
                FontStyleA = FontStyleA Or FontStyle.Italic
            Else
                FontStyleA = FontStyleA And (Not FontStyle.Italic)
            End If
            Return New Font(PassedFont.Name, PassedFont.Size, FontStyleA)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing"
            End If
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    Public Function FontChangeBoldItalic(PassedFont As Font, _
            BoldFlag As Boolean, ItalicFlag As Boolean) As Font
        'This gets a Font, Changes the Bold and Italic Attributes and returns the Font
        'Usage:  FontChangeBoldItalic(NewFont, True, True) to Make Bold & Italic
        'Usage:  FontChangeBoldItalic(NewFont, False, False) to take off Bold & Italic
        Dim StyleA As FontStyle
        Try
            StyleA = PassedFont.Style
            If BoldFlag Then
                StyleA = StyleA Or FontStyle.Bold
            Else
                StyleA = StyleA And (Not FontStyle.Bold)
            End If
            If ItalicFlag Then
                StyleA = StyleA Or FontStyle.Italic
            Else
                StyleA = StyleA And (Not FontStyle.Italic)
            End If
            Return New Font(PassedFont.Name, PassedFont.Size, StyleA)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing"
            End If
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    Public Function FontChangeUnderline(PassedFont As Font, _
                       UnderlineFlag As Boolean) As Font
        'This gets Passed a Font Variable and returns the Changed font which
        'has Underline set to True Or False based on parameter UnderLineFlag
        Dim StyleA As FontStyle
        Try
            StyleA = PassedFont.Style
            If UnderlineFlag Then
                StyleA = StyleA Or FontStyle.Underline
            Else
                StyleA = StyleA And (Not FontStyle.Underline)
            End If
            Return New Font(PassedFont.Name, PassedFont.Size, StyleA)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing"
            End If
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    ''' <summary>
    ''' The style is kept whole from PassedFont, underline included. A Nothing PassedFont or a size
    ''' of 0 or less fails and returns DefaultFont.
    ''' </summary>
    Public Function FontChangeNameSize(PassedFont As Font, NewName As String, NewSize As Single) As Font
        Try
            Return New Font(NewName, NewSize, PassedFont.Style)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing" & vbCrLf
            End If
            s = s & "NewName=" & NewName & ", NewSize=" & NewSize
            ExceptionMessage(ex, s)
        End Try
        Return DefaultFont()
    End Function
    ''' <summary>
    ''' This starts from Regular, so the result never has Underline or Strikeout, unlike
    ''' FontChangeNameSizeBoldItalic.
    ''' </summary>
    Public Function FontNameSizeBoldItalic(NewName As String, NewSize As Single, _
                BoldFlag As Boolean, ItalicFlag As Boolean) As Font
        Try
            Dim FontStyleA As FontStyle
            FontStyleA = FontStyle.Regular
            If BoldFlag Then FontStyleA = FontStyleA Or FontStyle.Bold
            If ItalicFlag Then FontStyleA = FontStyleA Or FontStyle.Italic
            Return New Font(NewName, NewSize, FontStyleA)
        Catch ex As Exception
            Dim s As String
            s = "NewName=" & NewName & ", NewSize=" & NewSize
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    Public Function FontChangeNameSizeBoldItalic(PassedFont As Font, NewName As String, NewSize As Single, _
                BoldFlag As Boolean, ItalicFlag As Boolean) As Font
        Try
            Dim FontStyleA As FontStyle
            ' Bold and Italic are cleared first so the flags set them exactly, while Underline and
            ' Strikeout carry over. For example, Bold|Italic|Underline (7) with the flags False,
            ' True gives Italic|Underline (6).
            FontStyleA = PassedFont.Style And (Not FontStyle.Bold) _
                And (Not FontStyle.Italic)
            If BoldFlag Then FontStyleA = FontStyleA Or FontStyle.Bold
            If ItalicFlag Then FontStyleA = FontStyleA Or FontStyle.Italic
            Return New Font(NewName, NewSize, FontStyleA)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            If PassedFont Is Nothing Then
                s = "PassedFont Is Nothing" & vbCrLf
            End If
            s = s & "NewName=" & NewName & ", NewSize=" & NewSize
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    Public Function FontFromNameSizeBoldItalic(FontName As String, _
            FontSize As Single, BoldFlag As Boolean, ItalicFlag As Boolean) As System.Drawing.Font
        Try
            Dim FontStyleA As FontStyle = FontStyle.Regular
            If BoldFlag Then FontStyleA = FontStyleA Or FontStyle.Bold
            If ItalicFlag Then FontStyleA = FontStyleA Or FontStyle.Italic
            Return New System.Drawing.Font(FontName, FontSize, _
             FontStyleA)
        Catch ex As Exception
            Dim s As String
            s = String.Empty
            s = "Name=" & FontName & ", Size=" & FontSize
            ExceptionMessage(ex, s)
            Return DefaultFont()
        End Try
    End Function
    Public Function FontDescription(PassedFont As Font) As String
        'This returns a string with the Font Name Size Bold and Italic
        Dim Temp As String
        Temp = String.Empty
        Try
            With PassedFont
                Temp = .Name.ToString
                ' SizeInPoints converts from the font's own unit, so the text is always in points,
                ' for example "Arial  12 pt  Bold  Italic". Underline and Strikeout are not
                ' described.
                Temp = Temp & "  " & .SizeInPoints & " pt"
                Dim Test As FontStyle
                Test = .Style
                If (.Style And FontStyle.Bold) <> 0 Then
                    Temp = Temp & "  Bold"
                End If
                If (.Style And FontStyle.Italic) <> 0 Then
                    Temp = Temp & "  Italic"
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' After an error, this returns whatever was built so far, which is an empty string when
        ' PassedFont is Nothing.
        Return Temp
    End Function
End Module

Imports csds2
Module PluralX

    ''' <summary>
    ''' Builds count plus noun from OptionMask bits, e.g. Plural(3, "box", 3) gives "3 boxes".
    ''' Without bit 1, Str leaves a leading space: " 3 boxes".
    ''' </summary>
    Public Function Plural(ByVal Value4 As Integer, ByVal TextStr As String, ByVal OptionMask As Short) As String
        Dim Sb As New System.Text.StringBuilder
        Try
            ' OptionMask -
            '   0x0001  no leading spaces in "21"
            '   0x0002  use "es" for plural, default is "s"
            '   0x0004  use "ies" for plural, default is "s"
            '   0x0008  use the "." from "No." if count = 1
            '   0x0010  test for plural or singular of the verb "to be"
            '   0x0020  no reason
            '   0x0040  use string as singular and plural
            '   0x0080  if 'value' = 1 then use just the singular nobject
            '   0x0100  singular and plural versions of hasbeen
            '   0x0200  append a trailing space (usually for followed by another string)

            If (OptionMask And 64) <> 0 Then
                ' The count is not written, but the suffix step below still runs when Value4 is
                ' not 1.
                Sb.Append(TextStr)
            ElseIf ((OptionMask And 128) <> 0) And Value4 = 1 Then
                Sb.Append(TextStr)
            Else
                If (OptionMask And 1) <> 0 Then
                    Sb.Append(Str(Value4).TrimStart)        ' "21" not " 21"
                Else
                    Sb.Append(Str(Value4))
                End If
                If (OptionMask And 8) <> 0 Then
                    Sb.Append(".")
                End If
                ' There is always one space between the count and the text.
                Sb.Append(" ")
                Sb.Append(TextStr)
            End If

            If Value4 <> 1 Then
                If (OptionMask And 4) <> 0 Then
                    ' Drops the last character before "ies", e.g. Plural(2, "entry", 5) gives "2
                    ' entries".
                    Sb.Length = (Sb.Length) - 1
                    Sb.Append("ies")
                ElseIf (OptionMask And 2) <> 0 Then
                    Sb.Append("es")
                Else
                    Sb.Append("s")
                End If
            End If

            ' When both bit 16 and bit 256 are set, bit 16 wins.
            If (OptionMask And 16) <> 0 Then
                If Value4 = 1 Then
                    Sb.Append(" is")
                Else
                    Sb.Append(" are")
                End If
            ElseIf (OptionMask And 256) <> 0 Then
                If Value4 = 1 Then
                    Sb.Append(" was")
                Else
                    Sb.Append(" were")
                End If
            End If

            If (OptionMask And 512) <> 0 Then
                Sb.Append(" ")
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return Sb.ToString
    End Function

End Module

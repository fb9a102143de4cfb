Imports System
Imports System.Windows.Forms
Imports System.Text

Module Misc

    ' "Trust" based functions, NO ERROR CHECKING

    ' Flag Update, Toggle, and Check
    Public Sub FlagUpdate(ByRef FlagMask As Short, ByVal BitMask As Short, ByVal BoolVal As Boolean)

        If BoolVal Then
            ' Sets every bit of BitMask. Example: FlagMask 5 and BitMask 2 give 7; with BoolVal
            ' False and BitMask 4, 5 becomes 1.
            FlagMask = FlagMask Or BitMask
        Else
            FlagMask = FlagMask And (Not BitMask)
        End If

    End Sub
    Public Sub FlagToggle(ByRef FlagMask As Short, ByVal BitMask As Short)

        ' The test is true if any bit of BitMask is set, and then all of them are cleared.
        ' Example: FlagMask 5 and BitMask 6 give 1.
        If (FlagMask And BitMask) Then
            FlagMask = FlagMask And (Not BitMask)
        Else
            FlagMask = FlagMask Or BitMask
        End If

    End Sub
    Public Function FlagIsSet(ByRef FlagMask As Short, ByVal BitMask As Short) As Boolean
        ' True when any bit of BitMask is set, not only when all are. FlagMask is not modified.
        FlagIsSet = Not ((FlagMask And BitMask) = 0)
    End Function

    ' Highlight the contents of a text box (NO ERROR CHECKING PROVIDED)
    Public Sub TextBoxHighlight(ByVal TextBox1 As TextBox)
        TextBox1.SelectAll()
    End Sub
    Public Sub MaskedTextBoxHighlight(ByVal MaskedTextBox1 As MaskedTextBox)
        MaskedTextBox1.SelectAll()
    End Sub
    Public Sub ComboBoxHighlight(ByVal ComboBox1 As ComboBox)
        ComboBox1.SelectAll()
    End Sub
    Public Sub NumericUpDownHighlight(ByVal NumericUpDown1 As NumericUpDown)
        NumericUpDown1.Select(0, NumericUpDown1.ToString.Length)
    End Sub

    ' Set the focus. No checking if the control is enabled etc
    Public Sub SetFocusTo(ByVal Control1 As Control)
        Try
            Control1.Focus()
        Catch ex As Exception
            ' Ignore errors
        End Try
    End Sub

    ' Get the Scale Height and Width, forcing a minimum (avoid -ve mathematics)
    Public Sub GetScaleWidthHeight(ByVal CurForm As Form, ByRef ScaleWidth As Integer, _
                                   ByVal MinScaleWidth As Integer, ByRef ScaleHeight As Integer, _
                                   ByVal MinScaleHeight As Integer)
        ' Get the width and height of the form
        Try
            With CurForm.ClientRectangle
                ScaleWidth = .Width                 ' Set the width of the picture vector
                ScaleHeight = .Height               ' Set the Height of the picture vector
            End With
            ' Clamping keeps later arithmetic non-negative. Example: a client width of 0 with
            ' MinScaleWidth 100 returns 100.
            If ScaleWidth < MinScaleWidth Then ScaleWidth = MinScaleWidth
            If ScaleHeight < MinScaleHeight Then ScaleHeight = MinScaleHeight
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' return true if in the IDE debugging
    Public Function InIDE() As Boolean
        ' True whenever any debugger is attached, not only inside the IDE.
        Return System.Diagnostics.Debugger.IsAttached
    End Function

    ' Return a string containing the program version information
    Public Function ProgramVersion(ByVal OptionMask As Short) As String

        Dim sb As StringBuilder
        Dim Major As String
        Dim Minor As String
        Dim Revision As String

        Dim assemblyInfo As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo

        sb = New StringBuilder

        Try
            assemblyInfo = My.Application.Info
            With assemblyInfo
                Major = .Version.Major
                Minor = Format(.Version.Minor, "00")
                Revision = Format(.Version.Revision, "00")

                ' ProgramVersion is used as a local here. The value returned is always sb, which
                ' stays empty if an exception happens before the final Append.
                ProgramVersion = Major & "." & Minor
                If (OptionMask And 1) Then ProgramVersion = ProgramVersion & "." & Revision
                If (OptionMask And 4) Then ProgramVersion = ProgramVersion & "  (" & .Description & ")"
            End With

            If (OptionMask And 8) Then sb.Append(" ")
            ' Bit 32 adds the assembly name with one space, bit 64 with two; 32 wins if both are
            ' set. Bit 16's "v" likewise wins over bit 2's "Version ".
            If (OptionMask And 32) Then
                sb.Append(NorleniaMisc.GetAssemblyName() & " ")
            ElseIf (OptionMask And 64) Then
                sb.Append(NorleniaMisc.GetAssemblyName() & "  ")
            End If
            If (OptionMask And 16) Then
                sb.Append("v")
            ElseIf (OptionMask And 2) Then
                sb.Append("Version ")
            End If

            sb.Append(ProgramVersion)
            If (OptionMask And 8) Then sb.Append(" ")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return sb.ToString()
    End Function
    '
    ' Remove NULL characters from a string
    '
    Public Function RemoveNulls(ByVal PassedStr As String) As String

        ' Nothing and empty both return String.Empty. Every null character is removed, not just
        ' trailing ones.
        If String.IsNullOrEmpty(PassedStr) Then
            Return String.Empty
        Else
            Return PassedStr.Replace(vbNullChar, "")       ' Remove \0 characters
        End If
    End Function

    ' ZeroOrGreaterInt32() - enforce a 0 value
    Public Function ZeroOrGreaterInt32(ByVal IVal4 As Integer) As Integer
        If IVal4 < 0 Then Return 0
        Return CInt(IVal4)
    End Function
    ' ZeroOrGreaterSingle() - enforce a 0 value
    Public Function ZeroOrGreaterSingle(ByVal RVal4 As Single) As Single
        If RVal4 < 0 Then Return 0.0F
        Return RVal4
    End Function

    ' DateSerialWrapper() - handle date errors
    Public Function DateSerialWrapper(ByVal TheYear As Integer, ByVal TheMonth As Integer, ByVal TheDay As Integer) As Date
        Try
            ' DateSerial rolls overflowing months and days forward, e.g. month 13 becomes January
            ' of the next year; only results outside the Date range throw. Then the error is
            ' reported and the default Date value is returned.
            Return DateSerial(TheYear, TheMonth, TheDay)
        Catch ex As Exception
            ExceptionMessage(ex, "Year=" & TheYear & ", Month=" & TheMonth & ", Day=" & TheDay)
        End Try
    End Function

End Module

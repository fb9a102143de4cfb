Option Explicit On
Option Strict On

''' <summary>
''' Checks database text against the 7-bit printable range.
''' </summary>
Module TESTSTRX
   '************************************************************************************************************
   'DatabaseValidateString                    11Dec2007                                     (SeqRout5X)
   '----------------------------------------------------------12Oct2015--------------------------------------------
   'This routine examines the input string and sets the OkayFlag false if it contains any illegal characters.
   'The allowed characters are all printable characters in the 7-bit ASCII character set.
   'Only use this routine for sequence database fields that use PTR & DAT Paradox files for variable length fields.
   '--------------------------------------------------------------------------------
   'Legal codes are > 31 (SPC) and < 128 (delete).
   'Bit 0 of OptionMask is set to accept a terminating zero.
   'Bit 1 of OptionMask is set to accept CR & LF.
   '----------------------------------------------------------------------------------------------------------------
   Public Sub DatabaseValidateString(ByVal StringToTest As String, ByRef OkayFlag As Boolean, _
         ByVal OptionMask As Int16)
      Try
         Dim Code As Int32
         ' An empty string passes.
         OkayFlag = True
         ' Every character is checked. OkayFlag is never set back to True, so one bad character
         ' anywhere fails the string.
         For k As Int32 = 0 To StringToTest.Length - 1
            Code = Convert.ToInt32(StringToTest.Chars(k))
            ' Codes 32 to 127 always pass. Tab (9) always fails. With OptionMask 3, zero, CR and
            ' LF also pass. With 0, they fail.
            If Code < 32 Or Code > 127 Then
               'code is outside the printable range

               If Code = 0 Then
                  'the code is zero
                  If (OptionMask And 1) = 0 Then OkayFlag = False

               ElseIf Code = 10 Or Code = 13 Then
                  'the code is CR or LF
                  If (OptionMask And 2) = 0 Then OkayFlag = False

               Else
                  'code too low or too high
                  OkayFlag = False

               End If
            End If
         Next

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

End Module

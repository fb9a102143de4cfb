''' <summary>
''' Names for sequence difficulty, database type and module type, and the count of sequences.
''' </summary>
Module SeqRout3X

  ''' <summary>
  ''' Each of the five SEQ_DL constants maps to its display name; any other value gives an empty
  ''' string rather than a number, so an empty result marks an unknown level.
  ''' </summary>
  Public Function SeqDifficultyValueToStr(ByVal Difficulty As Integer) As String
    Select Case Difficulty
      Case SEQ_DL_EASY : Return "Easy"
      Case SEQ_DL_MEDIUM_EASY : Return "Medium Easy"
      Case SEQ_DL_MEDIUM : Return "Medium"
      Case SEQ_DL_MEDIUM_HARD : Return "Medium Hard"
      Case SEQ_DL_HARD : Return "Hard"
      Case Else : Return String.Empty
    End Select
  End Function

  Public Function SeqTypeToStr(ByVal SeqType As Integer) As String
    Select Case SeqType
      Case SEQ_TYPE_NORMAL : Return "Normal"
      Case SEQ_TYPE_SHORT : Return "Short"
      Case SEQ_TYPE_SCS_CORNER : Return "Singer (corner)"
      Case SEQ_TYPE_STIR_BUCKET : Return "Stir the Bucket"
      Case SEQ_TYPE_MODULE : Return "Module"
      Case SEQ_TYPE_SCS_RH_LADY : Return "Singer (r-h lady)"
      Case SEQ_TYPE_KALEIDOSCOPE_ROTH : Return "Kaleidoscope - Harlow"
      Case SEQ_TYPE_PROGRESSIVE : Return "Progressive"
      Case SEQ_TYPE_KALEIDOSCOPE_VIC : Return "Kaleidoscope - Dunmore"
      Case SEQ_TYPE_TANDEM : Return "Tandem"
      Case SEQ_TYPE_CONTRA_BECKET : Return "Contra (Becket)"
      Case SEQ_TYPE_CONTRA_IMPROPER : Return "Contra (Improper)"
      Case SEQ_TYPE_SICILIAN_CIRCLE : Return "Sicilian Circle"
      Case SEQ_TYPE_HEX : Return "Hex"
      Case SEQ_TYPE_TRIANGLE : Return "Triangle"
      Case SEQ_TYPE_RECTANGLE : Return "Rectangle"
      Case SEQ_TYPE_EXPLODING : Return "Exploding"
      ' An unlisted type falls back to its number as text, so 99 gives "99" and the result is
      ' never empty, unlike SeqDifficultyValueToStr.
      Case Else : Return SeqType.ToString
    End Select
  End Function

  ''' <summary>
  ''' OptionMask bit 2 gives the long form used as a database description ("Zero Box Module").
  ''' </summary>
  Public Function SeqModuleTypeToStr(ByVal ModuleType As Integer, ByVal OptionMask As Short) As String
    Dim S As String
    Select Case ModuleType
      Case MT_ZERO_BOX : S = "Zero Box"
      Case MT_ZERO_LINE : S = "Zero Line"
      Case MT_STATIC_SET : S = "Static Set"
      Case MT_RESOLVE : S = "Resolve"
      Case MT_OPPOSITE_LINE : S = "Opposite Line"
      Case MT_L4P : S = "Lines of Four (Partner)"
      Case MT_ZERO__WAVE : S = "Zero Wave"
      Case MT_DIXIE_GRAND : S = "Dixie Grand"
      Case MT_HEADS_LEAD_RIGHT : S = "Heads Lead Right"
      Case MT_SWING_THE_FRACTIONS : S = "Swing the Fractions"
      Case MT_SQUARE_THRU_THREE : S = "Square Thru Three"
      Case MT_PASS_THRU : S = "Pass Thru"
      Case MT_ACROSS_BOX : S = "Across Box"
      Case MT_CORNER_LINE : S = "Corner Line"
      Case MT_HEADS_PASS_THE_OCEAN : S = "Heads Pass the Ocean"
      Case MT_HEADS_FAN_THE_TOP : S = "Heads Fan the Top"
      Case Else : S = "Undefined"
    End Select
    ' Only bit value 2 of OptionMask counts here: MT_ZERO_BOX with OptionMask 2 or 3 gives "Zero
    ' Box Module", and with 0 or 1 just "Zero Box". An unknown type gives "Undefined Module" or
    ' "Undefined".
    If (OptionMask And 2) <> 0 Then S = S & " Module"
    Return S
  End Function

  ''' <summary>
  ''' Type of a database as shown to the user; a module database also names its from/to types.
  ''' </summary>
  Public Function SeqFirstRecGetTypeStr(ByRef SeqFirstRec As SeqFirstRecord) As String
    Dim S As String = SeqTypeToStr(SeqFirstRec.SeqType)
    If SeqFirstRec.SeqType = SEQ_TYPE_MODULE Then
      ' Both ends use OptionMask 0, the short form, so a module database reads like "Module (Zero
      ' Box to Zero Line)" without repeating the word Module.
      S = S & " (" & SeqModuleTypeToStr(SeqFirstRec.ModuleFrom, 0) & " to " & SeqModuleTypeToStr(SeqFirstRec.ModuleTo, 0) & ")"
    End If
    ' A hex database adds ", Hex" unless its type is already Hex, which would read "Hex, Hex".
    If SeqFirstRec.HexFlag AndAlso SeqFirstRec.SeqType <> SEQ_TYPE_HEX Then S = S & ", Hex"
    Return S
  End Function

  ''' <summary>
  ''' Number of sequence indices in use (End - Start + 1; 0 for an empty database).
  ''' </summary>
  Public Function SeqFirstRecGetNSeq(ByRef SeqFirstRec As SeqFirstRecord) As Integer
    ' Math.Max clamps an inverted range. Start 1 and End 10 give 10, and Start 1 and End 0 give 0.
    ' Start 5 and End 3 would give -1, so they also give 0.
    Return Math.Max(0, SeqFirstRec.EndSeqIndex - SeqFirstRec.StartSeqIndex + 1)
  End Function

End Module

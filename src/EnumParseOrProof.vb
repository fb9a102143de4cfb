''' <summary>
''' How frmParseSingleRecord is opened for a sequence: PARSE_PROOF shows the one sequence only
''' (its RecordOptionMask bit 1 hides Find and the navigation buttons).
''' </summary>
Public Enum EnumParseOrProof As Short
  PARSE_PROOF = 1
End Enum

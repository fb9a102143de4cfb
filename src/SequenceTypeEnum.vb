''' <summary>
''' Sequence database types (SeqFirstRecord.SeqType) that decide how a sequence must resolve.
''' STIR_BUCKET and COMPLETE_RESOLVE are the SEQ_TYPE_ values; a complete-resolve (module)
''' database names its end formation in ModuleTo. ZERO_LINE and OPPOSITE_LINE follow the 17
''' SEQ_TYPE_ values.
''' </summary>
Public Enum SequenceTypeEnum As Short
  STIR_BUCKET = SEQ_TYPE_STIR_BUCKET
  COMPLETE_RESOLVE = SEQ_TYPE_MODULE
  ZERO_LINE = 17
  OPPOSITE_LINE = 18
End Enum

''' <summary>
''' Permutation numbers of the formations a sequence may resolve to; each name carries its number.
''' </summary>
Module SeqResolvePermX
  Public Const PERM69075082_ZERO_LINE_BOX_RESOLVE As Integer = 69075082
  Public Const PERM81985837_POLAR_ZERO_LINE_RESOLVE As Integer = 81985837
  Public Const PERM270467958_CENTER_BOX_12INCH_WAVES_MATCH_ENDS As Integer = 270467958
  Public Const PERM83034925_L4P_ZERO_LINE_RESOLVE As Integer = 83034925
  Public Const PERM82510381_CORNER_DANCERS_TALL_LINE_RESOLVE As Integer = 82510381
  Public Const PERM83034413_POLAR_L4P_RESOLVE As Integer = 83034413
  Public Const PERM71237927_L4P_ZERO__WAVE_RESOLVE As Integer = 71237927
  Public Const PERM68682396_FOUR_DIAMOND_DIXIE_GRAND As Integer = 68682396
  Public Const PERM69075098_ZERO_WAVE_TRADES_LEAD_RIGHT_RESOLVE As Integer = 69075098
  Public Const PERM78316467_SWING_THE_FRACTIONS As Integer = 78316467
  Public Const PERM67633308_SQUARE_THRU_THREE_AT_THE_END As Integer = 67633308
  Public Const PERM68681868_PASS_THRU As Integer = 68681868
  Public Const PERM68026522_ACROSS_BOX_ACROSS_REV_ACROSS_BOX As Integer = 68026522
End Module

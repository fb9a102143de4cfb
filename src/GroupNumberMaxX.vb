''' <summary>
''' Option values frmSeqFindById passes when it opens and shows a sequence.
''' </summary>
Module GroupNumberMaxX
  ''' <summary>Seq: open and read the sequence database (no writing).</summary>
  Public Enum EnumSeq
    Seq = 0
  End Enum

  ''' <summary>
  ''' SEQ_FIND: SeqToRtf options of the preview: header messages (2), a blank line after (4), not
  ''' proofread (8), calls above the level (16), problems (32) and difficulty (64).
  ''' </summary>
  Public Enum EnumSeqFind
    SEQ_FIND = 2 Or 4 Or 8 Or 16 Or 32 Or 64
  End Enum
End Module

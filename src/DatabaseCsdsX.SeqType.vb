Partial Module DatabaseCsdsX

    ''' <summary>
    ''' Kinds of sequence database (SeqFirstRecord.SeqType) by the names the proofreader uses.
    ''' SQUARE_DANCE to Z_Z are the square kinds SEQ_TYPE_NORMAL to SEQ_TYPE_SCS_RH_LADY, which are
    ''' proofread as usual; FIGURE_FILE to CAR_LIN are the specialty kinds SEQ_TYPE_KALEIDOSCOPE_ROTH
    ''' to SEQ_TYPE_EXPLODING, edited and proofread in frmSpecialtySquares. SIGNED_STANDARD has no
    ''' database type here, so no database is of that kind.
    ''' </summary>
    Public Enum ESeqType As Short
        SQUARE_DANCE = SEQ_TYPE_NORMAL
        ANYTIME_SQ = SEQ_TYPE_SHORT
        MAZE = SEQ_TYPE_SCS_CORNER
        PROPOSITION_COMPARISON = SEQ_TYPE_STIR_BUCKET
        TRACING_INFINITY_SYMBOLS = SEQ_TYPE_MODULE
        Z_Z = SEQ_TYPE_SCS_RH_LADY
        FIGURE_FILE = SEQ_TYPE_KALEIDOSCOPE_ROTH
        CAR_LIN = SEQ_TYPE_EXPLODING
        SIGNED_STANDARD = -1
    End Enum

End Module

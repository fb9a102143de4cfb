Partial Public Class frmSpecialtySquares

    ''' <summary>
    ''' Facing codes by direction as this form lays out its sets: east is +X, north is +Y;
    ''' Ignored (the any-facing code) matches every facing in the move-on tests.
    ''' </summary>
    Private Enum Facing As Short
        FACING_OUT_EAST = 0
        FACING_IN_EAST = 0
        FACING_OUT_SOUTH = 1
        FACING_IN_SOUTH = 1
        FACING_OUT_WEST = 2
        FACING_IN_WEST = 2
        FACING_OUT_NORTH = 3
        FACING_IN_NORTH = 3
        Ignored = 129
    End Enum

    ''' <summary>
    ''' Sequence types by the names this form uses (DatabaseCsdsX: 7 progressive, 10 contra
    ''' becket, 11 contra improper).
    ''' </summary>
    Private Const SEQ_TYPE_PROG_CLOVER As Short = DatabaseCsdsX.SEQ_TYPE_PROGRESSIVE
    Private Const SEQ_TYPE_CONTRA_LINE As Short = DatabaseCsdsX.SEQ_TYPE_CONTRA_BECKET
    Private Const SEQ_TYPE_CONTRA_LINE_BY_THREES As Short = DatabaseCsdsX.SEQ_TYPE_CONTRA_IMPROPER

    ''' <summary>
    ''' Layouts the form has cases for that are not sequence types of this program (those run
    ''' 0 to 16); numbered from 101 so no sequence type takes their branches.
    ''' </summary>
    Private Enum SeqType As Short
        Couples = 101
        Twd
        LinesBackToBack
        GinoutBackToBack
        CoupleInCenter
        Trade
        TradeEndsOnly
        ExplodingFourFromLinesOneByOne
        ExplodingFourFromLinesTwoByTwo
        ExplodingFourFromLinesThreeByThree
        ExplodingFourFromSquaredSetFourInside
    End Enum

    ' The start of each kind of square (MeClearAll) by its sequence type (SEQ_TYPE_*, 6 to 16).
    Private Enum EnumSpecialSeqTypes As Short
        ECKERT_SINGLE_SQUARES = 6
        SPIDER_SQUARES = 9
        CLASSIC_EXPLODING = 7
        COLUMNS = 11
        WAVES = 10
        BACK_TO_BACK_LINES = 13
        BACK_TO_BACK_COLUMNS = 14
        BACK_TO_BACK_WAVES = 15
        DIAMOND_CHAIN = 16
        MATRIX = 8
        TWO_LINES = 12
    End Enum

    ''' <summary>
    ''' How the dancers move on to the next set in a progressive square.
    ''' </summary>
    Private Enum EnumMoveOnType As Integer
        NONE = 0
        LINES_OUT_ONE
        LINES_OUT_TWO
        TRADE_BY_HORI
        TRADE_BY_VERT
        SQUARED_SET_OUT
        EXPLODING_FOUR_IN
        EXPLODING_FOUR_OUT
    End Enum

    ''' <summary>
    ''' Progress of an exploding square: which couples have moved on, or the inner square formed.
    ''' </summary>
    Private Enum EnumExplodingState As Integer
        NONE = 0
        HEADS_MOVED_ON
        SIDES_MOVED_ON
        ALL_MOVED_ON
        INNER_SQUARE
    End Enum

    ''' <summary>
    ''' A corner of a contra set's box: Upper is Y = -1, Left is X = -1.
    ''' </summary>
    Private Enum EnumPos As Integer
        UpperLeft
        UpperRight
        LowerLeft
        LowerRight
    End Enum

    ''' <summary>
    ''' The set a contra dancer moves on to: the same one, or the neighbour on the left or right.
    ''' </summary>
    Private Enum EnumDeltaSet As Integer
        None = 0
        Left = -1
        Right = 1
    End Enum

    Private Enum EnumNavigate As Integer
        UndoAll
        UndoOne
        ForwardOne
        ForwardAll
    End Enum

    Private Enum EnumModified As Integer
        CLEAR
        UNDO
        GO
    End Enum

    ''' <summary>
    ''' One contra move-on rule: the spot and facing before, the spot and facing after, and the set
    ''' the dancer goes to.
    ''' </summary>
    Private Structure StructContraMoveOn
        Dim BefX As Short
        Dim BefY As Short
        Dim BefFac As Short
        Dim AftX As Short
        Dim AftY As Short
        Dim AftFac As Short
        Dim DeltaSet As EnumDeltaSet
    End Structure

    ''' <summary>
    ''' A dancer in transit between sets: couple, facing, sex and spot.
    ''' </summary>
    Private Structure StructCsfxy
        Dim C As Short
        Dim S As Short
        Dim F As Short
        Dim X As Short
        Dim Y As Short
    End Structure

End Class

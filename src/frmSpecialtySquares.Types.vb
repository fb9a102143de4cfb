Partial Public Class frmSpecialtySquares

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

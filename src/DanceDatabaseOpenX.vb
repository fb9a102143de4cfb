''' <summary>
''' Option bits for opening an old-format dance file (.DNC).
''' </summary>
Module DanceDatabaseOpenX
    Public Const DanceReadOnlyFlag As Short = 1
    Public Const DanceReadExclusiveFlag As Short = 2
    Public Const DancePrepareToCreateFlag As Short = 4
    Public Const DanceSuppressError As Short = 8
End Module

''' <summary>
''' Module types of a module sequence database by the formation the module works from; the values
''' are the stored ModuleFrom/ModuleTo numbers (the MT_ constants of the same position).
''' </summary>
Module ModuleTypes
    Public Const MODULE_TYPE_COUPLES_IN_LINE As Integer = 1               ' zero box
    Public Const MODULE_TYPE_COUPLES As Integer = 2                       ' zero line
    Public Const MODULE_TYPE_COUPLES_IN_COLUMN As Integer = 5             ' opposite line
    Public Const MODULE_TYPE_COMPLETE_DOUBLE_PASS_THRU As Integer = 6     ' lines of four (partner)
    Public Const MODULE_TYPE_COMPLETE_DOUBLE_PASS_IN As Integer = 7       ' zero wave
    Public Const MODULE_TYPE_COMPLETE_DOUBLE_PASS_OUT As Integer = 8      ' dixie grand
    Public Const MODULE_TYPE_COMPLETE_DOUBLE_PHANTOM_COLUMNS As Integer = 9 ' heads lead right
    Public Const MODULE_TYPE_DOUBLE_PASS_THRU As Integer = 10             ' swing the fractions
    Public Const MODULE_TYPE_COMPLETE_SINGLE_PASS_THRU As Integer = 11    ' square thru three
    Public Const MODULE_TYPE_HEADS_FACING_NEIGHBOR As Integer = 12        ' pass thru
    Public Const MODULE_TYPE_COUPLES_FACING_NEIGHBOR As Integer = 13      ' across box
    Public Const MODULE_TYPE_COUPLES_FACING_OUT As Integer = 14           ' corner line
    Public Const MODULE_TYPE_TWO_FACING_TWO As Integer = 15               ' heads pass the ocean
    Public Const MODULE_TYPE_SPLIT_TWO_FACING_TWO As Integer = 16         ' heads fan the top
End Module

Partial Friend Class frmHelpDatabaseView
    ''' <summary>
    ''' The order of the administrator's tree view.
    ''' </summary>
    Private Enum EnumAdminSort
        Title
        UniqueId
        LastModified
    End Enum

    Private Structure NameAndIdRecord
        Dim Name As String
        Dim Id As Integer
    End Structure

    ''' <summary>
    ''' A whole record of the HelpDb table, with the state of its node in the tree view.
    ''' </summary>
    Private Structure FullRecord
        Dim UniqueId As Integer
        Dim ProgramId As Integer
        Dim DataType As Integer
        Dim HelpTitle As String
        Dim DataBlob As String
        Dim ByteArray() As Byte
        Dim ImageWidth As Integer
        Dim ImageHeight As Integer
        Dim ModDateTime As Date
        Dim DirtyFlag As Boolean
        Dim DoneFlag As Boolean
        Dim IsValidFlag As Boolean
    End Structure
End Class

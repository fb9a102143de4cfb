''' <summary>
''' The values are explicit and not contiguous. Any stored number must match them, so do not
''' renumber.
''' </summary>
Public Enum XftTypeEnum
    xftInt32 = 50
    xftString = 150
    xftDate = 250
    xftBoolean = 450
    xftDouble = 550
    xftMemo = 650
    xftUInt32 = 750
    xftInt64 = 850
End Enum
Public Structure GridDataRecord
    Public FieldId As Integer
    Public FieldName As String
    Public ColumnCaption As String
    Public DefaultWidth As Integer
    Public Alignment As System.Windows.Forms.HorizontalAlignment
    Public GifIndex As Integer
    Public DisplayFormat As String
    Public FixedLeftFlag As Boolean
    Public xftType As XftTypeEnum
End Structure

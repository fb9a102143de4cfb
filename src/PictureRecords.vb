''' <summary>
''' Records of the picture database (PictDbRout): the index record (102 bytes) and the picture
''' record (118 bytes). Arrays are 1-based, as PictDbRout reads and writes them.
''' </summary>
Public Structure PictureIndexRecord
    Dim SeqDbName As String
    Dim SeqIndex As Integer
    Dim NPicture As Short
    Dim PictRec() As Integer
    Dim Unused As String
    Public Sub Initialize()
        ReDim PictRec(20)
    End Sub
End Structure

Public Structure PictureRecord
    Dim Version As Short
    Dim NDancer As Short
    Dim HexFlag As Boolean
    Dim Unused As String
    Dim DancerId() As Byte
    Dim X() As Byte
    Dim Y() As Byte
    Dim Facing() As Byte
    Dim RotationValue As Short
    Dim HexCcwRot() As Byte
    Public Sub Initialize()
        ReDim DancerId(12)
        ReDim X(12)
        ReDim Y(12)
        ReDim Facing(12)
        ReDim HexCcwRot(12)
    End Sub
End Structure

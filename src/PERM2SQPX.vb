Option Strict Off
Option Explicit On

Imports csds2.DatabaseCsdsX

Module PERM2SQPX
Function PermNumberToStateData(ByVal PermNumber4 As Integer, ByRef ErrorFlag As Boolean) As StateDataRecord

    Dim I As Integer
    Dim SqpxNoOffset As Integer
    Dim Temp As Short
    Dim Temp2 As Short
    Dim Pass As Boolean

    ' Stays True on the early exit or an exception; cleared only after all eight dancers load.
    ErrorFlag = True
    PermNumberToStateData = New StateDataRecord
    PermNumberToStateData.Initialize()
    Try
        PermNumberToStateData.NDancer = 8
        PermNumberToStateData.OrigNDancer = 8
        PermNumberToStateData.RotationValue = 0
        PermNumberToStateData.CircularFlag = False
        'get couple and sex information
        SQDBROUTX.SqdbCalcForm(PermNumber4, SqpxNoOffset, PermNumberToStateData.Couple, PermNumberToStateData.Sex, PermNumberToStateData.Facing, Pass, 1)
        If Pass Or (SqpxNoOffset = -1) Then Exit Function

        SqpxNoOffset = SqpxNoOffset + 1
        For I = 1 To 4
            ' Dancer 9-I is the opposite of dancer I: 1 with 8, 2 with 7.
            Temp = System.Convert.ToInt16(9 - I)
            ' Partner couple is two on and wraps into 1..4, e.g. couple 3 becomes 5, then 1.
            Temp2 = PermNumberToStateData.Couple(I) + 2
            If Temp2 > 4 Then Temp2 = Temp2 - 4
            PermNumberToStateData.Couple(Temp) = Temp2
            PermNumberToStateData.Sex(Temp) = PermNumberToStateData.Sex(I)
            ' Facing turns half around and wraps into 0..3, e.g. facing 2 becomes 4, then 0.
            Temp2 = PermNumberToStateData.Facing(I) + 2
            If Temp2 > 3 Then Temp2 = Temp2 - 4
            PermNumberToStateData.Facing(Temp) = Temp2
        Next I
        For I = 1 To 8
            'load the form when form found
            PermNumberToStateData.X(I) = SqdbDisplayRecordX.SqdbFormX(SqpxNoOffset, I)
            PermNumberToStateData.Y(I) = SqdbDisplayRecordX.SqdbFormY(SqpxNoOffset, I)
            PermNumberToStateData.Roll(I) = 0
            PermNumberToStateData.Active(I) = True
        Next I
        ErrorFlag = False
    Catch ex As Exception
        ExceptionMessage(ex, "")
    End Try
End Function
End Module

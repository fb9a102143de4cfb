Module CHKFSYMX
Function FormationIsSymmetric(ByRef StateData As StateDataRecord, _
                              ByVal OptionMask As Short _
                              ) As Boolean
'---------------------------------------------------------------------------------------
' Procedure : FormationIsSymmetric
' DateTime  : 7/20/2005 09:25
' Purpose   : Checks to see if the dancers X and Y SHOULD be identical with one
'             another (after 180 rotation.
' Variables : StateData     - current state
'             OptionMask:   1 = sex bit
'                           2 = couple bit
' Returns   : FormationIsSymmetric
'---------------------------------------------------------------------------------------
    Try
        Dim NCountSame As Integer
        Dim SexIsRelevant As Boolean
        Dim CoupleIsRelevant As Boolean
        Dim CoupleMask As Integer 'mask to get 2 couples in the same box
        Dim i1 As Integer, i2 As Integer
        ' A set bit 1 skips the sex comparison below and a set bit 2 skips the couple comparison,
        ' so more bits mean a looser match.
        SexIsRelevant = ((OptionMask And 1) <> 0)
        CoupleIsRelevant = ((OptionMask And 2) <> 0)
        ' Hex formations are always reported symmetric.
        If StateData.HexFlag Then
            FormationIsSymmetric = True
            Exit Function
        End If
        ' Couples match by remainder: with 12 dancers couples 1 and 4 match (mod 3), otherwise
        ' couples 1 and 3 match (mod 2).
        If StateData.NDancer = 12 Then
            CoupleMask = 3
        Else '8 int10, splitphanom, could be for others, too
            CoupleMask = 2
        End If
        NCountSame = 0
        For i1 = 1 To StateData.NDancer - 1
            For i2 = i1 + 1 To StateData.NDancer
                ' A pair matches when each stands at the other's position rotated 180 degrees
                ' about the origin and they face opposite ways.
                If StateData.X(i1) = -StateData.X(i2) AndAlso _
                   StateData.Y(i1) = -StateData.Y(i2) AndAlso _
                   (SexIsRelevant Or StateData.Sex(i1) = StateData.Sex(i2)) AndAlso _
                   (CoupleIsRelevant Or (StateData.Couple(i1) Mod CoupleMask = StateData.Couple(i2) Mod CoupleMask)) AndAlso _
                   StateData.Facing(i2) = FacingGetOpposite(StateData.Facing(i1)) Then
                    NCountSame = NCountSame + 1
                End If
            Next
        Next
        ' Symmetric only when matched pairs cover every dancer, e.g. 4 pairs for 8 dancers; an odd
        ' dancer count never passes.
        FormationIsSymmetric = (NCountSame * 2 = StateData.NDancer)
    Catch ex As Exception
        ExceptionRout.ExceptionMessage(ex, "")
        ' Any error yields False.
        FormationIsSymmetric = False
    End Try
End Function
Function FormationIsSymmetric2(ByRef Handl() As Short, ByVal NHandl As Integer, _
                               ByRef StateData As StateDataRecord _
                               ) As Boolean
'-----------------------------------------------------------------------------------------
' Purpose   : Check if the formation is symmetric.
'             Returns False if there are constraints that would make the
'             formation symmetric, but the action must be executed without regard
'             to these constraints.
'             For example, if you have specifically moved people by moves, they will
'             take back their sex, type, and couple by AllEvery.
' Variables : Handl() - The handle list of the action so that symm constraints can
'                       be accounted for.
'      Input: StateData - state to test symmetry in.
'     Output: True/False
'-----------------------------------------------------------------------------------------
    'This function adds/removes options to accomodate listed symmetry constraints.
    Try
        Dim bForceNonSymAll_Sex As Boolean 'True means sex shuffle, no sex stuff
        Dim bForceNonSymAll_All As Boolean 'True means all shuffle, no sex,type,couple stuff
        Dim i As Integer
        Dim OptionMask As Short

        bForceNonSymAll_Sex = False
        bForceNonSymAll_All = False
        ' Handl is read from index 1 through NHandl.
        For i = 1 To NHandl
            Select Case Handl(i)
                Case Is = 1435, 1436
                    bForceNonSymAll_Sex = True
                Case Is = 1431, 1432, 1972, 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026
                    bForceNonSymAll_All = True
            End Select
            If Not bForceNonSymAll_Sex Then
                ' Handles with list flag 2 act like 1435 and 1436.
                If HandleHasListFlagSet(Handl(i), 2) Then
                    bForceNonSymAll_Sex = True
                End If
            End If
        Next

        ' Start with both comparisons skipped; each force flag clears its bit so that attribute
        ' must then match.
        OptionMask = 3
        If bForceNonSymAll_Sex Then OptionMask = OptionMask And Not 1
        If bForceNonSymAll_All Then OptionMask = OptionMask And Not 2

        FormationIsSymmetric2 = FormationIsSymmetric(StateData, OptionMask)

    Catch ex As Exception
        ExceptionRout.ExceptionMessage(ex, "")
        FormationIsSymmetric2 = False
    End Try
End Function
End Module

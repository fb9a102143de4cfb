''' <summary>
''' Getout types of the sight call frame and the dance heading: 0 all, 1-14 the module types a
''' sequence can end in (SeqRout3X names, SeqResolveX permutation numbers).
''' </summary>
Module SightGetoutX

    Public Const SIGHT_GETOUT_LAST_INDEX As Integer = 14

    ''' <summary>Name of getout type Index (OptionMask unused).</summary>
    Public Function SightGetoutIndexToName(ByVal Index As Integer, ByVal OptionMask As Short) As String
        If Index = 0 Then Return "All"
        Return SeqRout3X.SeqModuleTypeToStr(Index, 0)
    End Function

    ''' <summary>Permutation number (getout database) of getout type Index; -1 when it has none.</summary>
    Public Function SightGetoutIndexToPermNumber(ByVal Index As Integer) As Integer
        Return SeqResolveX.SeqResolveTypeToPermNumber(Index)
    End Function

    ''' <summary>Fills the combo with the getout types, item data = type index.</summary>
    Public Sub SightGetoutFillCombo(ByVal Combo As ComboBox)
        ComboBoxRoutX.ComboBoxPopulateBegin(Combo)
        For I As Integer = 0 To SIGHT_GETOUT_LAST_INDEX
            ComboBoxRoutX.ComboBoxAddItem(Combo, SightGetoutIndexToName(I, 0), I)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(Combo)
    End Sub

End Module

Module GetFilesX
    Public Const COMBOBOX_ITEM_NONE As String = "<none>"
    ''' <summary>
    ''' Bit &amp;H1 selects the first item. Bit &amp;H8 recurses into subfolders. Bits &amp;H10 and
    ''' &amp;H20 add the default items. Bit &amp;H40 keeps existing items.
    ''' </summary>
    Public Sub ComboBoxPopulateWithFileList(ByVal ComboBox1 As ComboBox, _
      ByVal Folder As String, ByVal FileTemplate As String, ByVal OptionMask As Short)
        ' GetFilesX
        ' OptionMask
        '   &H1 - select first file
        '   &H8 - Recursively add files in subfolders
        '   &H10 - &H20 add the default items at the beginning
        '   &H40 - do not clear combobox
        Dim GetFilesArray() As String
        Dim OpMask As Short = 0
        Dim IndexInt As Integer
        '
        Try
            If CBool(OptionMask And &H8) Then
                ' Bit &H8 here maps to bit &H2 of FileList.
                OpMask = OpMask Or &H2S
            End If
            GetFilesArray = FileList(Folder, FileTemplate, OpMask)
            ' clear old list, if any
            If 0 = (OptionMask And &H40) Then
                Call ComboBoxClear(ComboBox1)
            End If
            If CBool(OptionMask And &H10) Then
                ' Default items carry item data -2 and -1. File entries carry their array index.
                ComboBoxAddItem(ComboBox1, COMBOBOX_ITEM_NONE, -2)
            End If
            If CBool(OptionMask And &H20) Then
                ComboBoxAddItem(ComboBox1, "-", -1)
            End If
            ' Starts at index 1, so element 0 is never listed. Empty names are skipped.
            For IndexInt = 1 To GetFilesArray.Length - 1
                If 0 < GetFilesArray(IndexInt).Length Then
                    ComboBoxAddItem(ComboBox1, GetFilesArray(IndexInt), IndexInt)
                End If
            Next IndexInt
            If CBool(OptionMask And &H1) Then
                With ComboBox1
                    ' Guards against an empty list, because SelectedIndex 0 would throw.
                    If .Items.Count > 0 Then
                        .SelectedIndex = 0
                    End If
                End With
            End If
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try
    End Sub

End Module

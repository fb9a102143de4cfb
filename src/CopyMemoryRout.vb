Option Strict On
Option Explicit On
'
' in the android sql database file VersionTable, "Version" is written into data section of the first 3 bytes
' out of 4 bytes. The declaration
'   -END OF ODBC ROW RECORD STRUCTURE-
'    VERSION = 1%
' makes it 2 bytes of data and 2 vbNullChar bytes.
'
''' <summary>
''' Each Int32 maps to four bytes. OptionMask bit 1 swaps the order of the four fields, putting the
''' 24-31 field first. Without bit 1 the 0-7 field comes first.
''' </summary>
Module CopyMemoryRout
    '
    ' --- Convert Int32Array to ByteArray
    '   If NItem <= 0, return a ByteArray with one element of vbNullChar
    Public Function Int32ArrayToByteArray(ByVal Int32Array() As Integer, ByVal NItem As Integer) As Byte()
        ' NItem of 0 or less returns a one-element zero byte array, never an empty one.
        If NItem <= 0 Then
            Int32ArrayToByteArray = New Byte(0) {}
        Else
            ReDim Int32ArrayToByteArray(NItem * 4 - 1)
            ' The Int32 source starts at index 1, so element 0 is never packed. Items 1..NItem
            ' fill bytes 0..NItem*4-1.
            Call CopyMemoryDestByteSourceInt32(Int32ArrayToByteArray, 0, Int32Array, 1, NItem * 4, 1)
        End If
    End Function
    '
    ' --- Convert Int32Array into ByteArray
    '   If NItem <= 0 Or NItem > UBound(ByteArray) Then return ByteArray with one element of vbNullChar
    '   Int32Array is not redimed. ByteArray has 4 elements per Int32 element
    '         Int32Array contains values, ByteArray contains chr$() of each byte
    ' --- ie, vdctmp1 --> ststr$
    '         vdctmp1(0) = int32 - name length --> ststr$(0) = int32 - length, not including null terminating character
    '         vdctmp1(1) = int32 - first char of name --> ststr$(4...6) = 3 chars in name
    '         vdctmp1(2) = int32 - 3 3-allways 2-variants 1-nulls 0-char
    '         vdctmp1(3) = int32 - compid
    '
    Public Function ByteArrayToInt32Array(ByVal ByteArray() As Byte, ByVal NItem As Integer) As Integer()
        If NItem <= 0 Then
            ByteArrayToInt32Array = New Integer(0) {}
        Else
            ' ReDim (NItem) gives NItem+1 elements. Index 0 stays 0 and bytes fill 1..NItem,
            ' mirroring Int32ArrayToByteArray, so a round trip keeps the layout.
            ReDim ByteArrayToInt32Array(NItem)
            CopyMemoryDestInt32SourceByte(ByteArrayToInt32Array, 1, ByteArray, 0, NItem * 4, 1)
        End If
    End Function

    ' --- Copy MemoryArray To StrArray
    Public Sub CopyMemoryDestByteSourceInt32(ByRef DestByteArray() As Byte _
            , ByVal DestStartIndex As Integer _
            , ByRef SourceInt32Array() As Integer _
            , ByVal SourceStartIndex As Integer _
            , ByVal NBytesToCopy As Integer _
            , ByVal OptionMask As Short _
            )
        '
        Dim IDest As Integer
        ' IMod4 is the byte position, 0 to 3, within the current Int32 element.
        Dim IMod4 As Integer
        Dim ISource As Integer
        Dim I As Integer
        '
        Try
            '
            ' ByteArray at I goes to StrAr at I + IOffset
            '
            IDest = DestStartIndex
            ISource = SourceStartIndex
            IMod4 = 0
            ' NBytesToCopy need not be a multiple of 4. A partial last element gets only its first
            ' positions. An index past either array's end is caught and reported, and bytes
            ' already copied stay.
            For I = 1 To NBytesToCopy
                If (OptionMask And 1) <> 0 Then
                    Select Case IMod4
                        Case 3
                            DestByteArray(IDest) = CType(IFld4(0, 7, SourceInt32Array(ISource)), Byte)
                        Case 2
                            DestByteArray(IDest) = CType(IFld4(8, 15, SourceInt32Array(ISource)), Byte)
                        Case 1
                            DestByteArray(IDest) = CType(IFld4(16, 23, SourceInt32Array(ISource)), Byte)
                        Case 0
                            DestByteArray(IDest) = CType(IFld4(24, 31, SourceInt32Array(ISource)), Byte)
                    End Select
                Else
                    Select Case IMod4
                        Case 0
                            DestByteArray(IDest) = CType(IFld4(0, 7, SourceInt32Array(ISource)), Byte)
                        Case 1
                            DestByteArray(IDest) = CType(IFld4(8, 15, SourceInt32Array(ISource)), Byte)
                        Case 2
                            DestByteArray(IDest) = CType(IFld4(16, 23, SourceInt32Array(ISource)), Byte)
                        Case 3
                            DestByteArray(IDest) = CType(IFld4(24, 31, SourceInt32Array(ISource)), Byte)
                    End Select
                End If
                IDest = IDest + 1
                IMod4 = IMod4 + 1
                If IMod4 = 4 Then
                    IMod4 = 0
                    ' The source element advances only after all four of its byte positions are
                    ' written.
                    ISource = ISource + 1
                End If
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' --- Copy MemoryArray To StrArray
    Public Sub CopyMemoryDestInt32SourceByte(ByRef DestInt32Array() As Integer _
            , ByVal DestStartIndex As Integer _
            , ByRef SourceByteArray() As Byte _
            , ByVal SourceStartIndex As Integer _
            , ByVal NBytesToCopy As Integer _
            , ByVal OptionMask As Short _
            )
        '
        Dim IDest As Integer
        Dim IMod4 As Integer
        Dim ISource As Integer
        Dim I As Integer
        '
        Try
            '
            ' ByteArray at I goes to StrAr at I + IOffset
            '
            IDest = DestStartIndex
            ISource = SourceStartIndex
            IMod4 = 0
            For I = 1 To NBytesToCopy
                If (OptionMask And 1) <> 0 Then
                    Select Case IMod4
                        Case 3
                            Call Ifld4Set(SourceByteArray(ISource), 0, 7, DestInt32Array(IDest))
                        Case 2
                            Call Ifld4Set(SourceByteArray(ISource), 8, 15, DestInt32Array(IDest))
                        Case 1
                            Call Ifld4Set(SourceByteArray(ISource), 16, 23, DestInt32Array(IDest))
                        Case 0
                            Call Ifld4Set(SourceByteArray(ISource), 24, 31, DestInt32Array(IDest))
                    End Select
                Else
                    Select Case IMod4
                        Case 0
                            Call Ifld4Set(SourceByteArray(ISource), 0, 7, DestInt32Array(IDest))
                        Case 1
                            Call Ifld4Set(SourceByteArray(ISource), 8, 15, DestInt32Array(IDest))
                        Case 2
                            Call Ifld4Set(SourceByteArray(ISource), 16, 23, DestInt32Array(IDest))
                        Case 3
                            Call Ifld4Set(SourceByteArray(ISource), 24, 31, DestInt32Array(IDest))
                    End Select
                End If
                ISource = ISource + 1
                IMod4 = IMod4 + 1
                If IMod4 = 4 Then
                    IMod4 = 0
                    ' The destination element advances only after four source bytes have been
                    ' placed into it.
                    IDest = IDest + 1
                End If
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "IMod4=" & IMod4 & "   ISource=" & ISource & "   IDest=" & IDest)
        End Try
    End Sub

End Module

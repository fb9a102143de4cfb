Option Strict Off
Option Explicit On
Module PictDbRout

    'PictDbRout handles the read, write of picture database records

    '--------------PictureIndexRecordRead--------------------------------------------------
    Public Function PictureIndexRecordRead(ByVal FileUnit As Integer, ByVal IRec As Integer) As PictureIndexRecord
        'read database index record information

        Dim Ptr, I As Integer
        ' VB array bounds are inclusive, so (101) gives 102 bytes, one full index record; changing
        ' it changes how much the record holds.
        Dim TempArray(101) As Byte
        Dim TempPIRec As PictureIndexRecord

        ' The record is built and initialized before the Try, so a failed read still returns a
        ' usable record, with any fields read before the failure filled in.
        TempPIRec = New PictureIndexRecord
        TempPIRec.Initialize()

        Try
            'read the record
            Call NetMisc.WrapperFileGet(FileUnit, TempArray, IRec)

            'extract data from record
            'use ptr to get the next piece of data, bump ptr 
            'ptr and byte starts at 0; same as the file record layout

            'byte   byte number   #bytes   field-- PictureIndexRecord       current type = 102} 
            '0--    1             8        SeqDbName   -- the database associated with the sequence 
            '8--    9             4        SeqIndex    -- the index record of that sequence in PreFile$ 
            '12--   13            2        NPicture    -- number of pictures associated with a given sequence 
            '14--   15            4*20     PictRec(I)  -- Index of each picture section in PictFile$ 
            '94--   101           8        Unused      -- 2 unused fields 
            'Total 102 = record size

            Ptr = 0
            ' The reads must follow the file layout in order, since Ptr carries each field's
            ' offset to the next: 8 + 4 + 2 + 20*4 + 8 = 102.
            TempPIRec.SeqDbName = ByteArrayExtractStringAdvance(TempArray, Ptr, 8)
            TempPIRec.SeqIndex = ByteArrayExtractInt32Advance(TempArray, Ptr)
            TempPIRec.NPicture = ByteArrayExtractInt16Advance(TempArray, Ptr)
            ' Slots 1 to 20 are stored, starting at byte 14; slot 0 of PictRec is never read or
            ' written.
            For I = 1 To 20
                TempPIRec.PictRec(I) = ByteArrayExtractInt32Advance(TempArray, Ptr)
            Next
            TempPIRec.Unused = ByteArrayExtractStringAdvance(TempArray, Ptr, 8)

            ' Ptr must end exactly at the record size. Any change to a field width shows up here
            ' as a mismatch.
            If Ptr <> 102 Then CsdsMsgBoxSanityCheck("PictureIndexRecordRead", Ptr, 102)
        Catch ex As Exception
            ' IRec is added to the message so the failing record can be found in the file.
            ExceptionMessage(ex, "IRec = " & IRec)
        End Try

        Return TempPIRec

    End Function

    '--------------PictureIndexRecordWrite--------------------------------------------------
    Public Sub PictureIndexRecordWrite(ByVal FileUnit As Integer, ByVal PictureIndexRec As PictureIndexRecord _
            , ByVal IRec As Integer)

        '3/17/2009
        'note! fix write has saved the record length in the field, so we don't need to spare the
        'write routine that record length as the first argument

        Dim Ptr, I As Integer
        ' Bytes 0 to 101, the same 102-byte layout as PictureIndexRecordRead.
        Dim ArrayData(101) As Byte  'the record is 102 bytes long
        Try
            'write database index record information
            If IRec < 1 Then
                ' FilePut record numbers start at 1, so zero or negative IRec is refused before
                ' anything is written.
                MsgBox("PictureIndexRecordWrite - IRec=" & IRec)
                Exit Sub
            End If

            'clear the array
            For I = 0 To 101
                ArrayData(I) = 0
            Next

            'enter data into array
            'starting at zero here

            'byte   byte number   #bytes   field-- PictureIndexRecord       current type = 102} 
            '0--    1             8        SeqDbName   -- the database associated with the sequence 
            '8--    9             4        SeqIndex    -- the index record of that sequence in PreFile$ 
            '12--   13            2        NPicture    -- number of pictures associated with a given sequence 
            '14--   15            4*20     PictRec(I)  -- Index of each picture section in PictFile$ 
            '94--   101           8        Unused      -- 2 unused fields 
            'Total 102 = record size

            Ptr = 0
            ' Write order and widths must match PictureIndexRecordRead exactly, or records already
            ' on file will be misread.
            Call ByteArrayInsertStringAdvance(ArrayData, Ptr, PictureIndexRec.SeqDbName, 8)
            Call ByteArrayInsertInt32Advance(ArrayData, Ptr, PictureIndexRec.SeqIndex)
            Call ByteArrayInsertInt16Advance(ArrayData, Ptr, PictureIndexRec.NPicture)
            For I = 1 To 20
                Call ByteArrayInsertInt32Advance(ArrayData, Ptr, PictureIndexRec.PictRec(I))
            Next
            Call ByteArrayInsertStringAdvance(ArrayData, Ptr, PictureIndexRec.Unused, 8)

            'write the record. 
            FilePut(FileUnit, ArrayData, IRec)
            ' The size check runs after FilePut, so a layout mismatch is reported only after the
            ' record has been written.
            If Ptr <> 102 Then CsdsMsgBoxSanityCheck("PictureIndexRecordWrite", Ptr, 102)

        Catch ex As Exception
            ExceptionMessage(ex, "IRec = " & IRec)
        End Try
    End Sub

    '--------------PictureRecordRead--------------------------------------------------
    Public Function PictureRecordRead(ByVal FileUnit As Integer, ByVal IRec As Integer) As PictureRecord

        Dim Ptr, I As Integer
        ' Bytes 0 to 117, one 118-byte picture record.
        Dim TempArray(117) As Byte
        Dim TempPRec As PictureRecord

        TempPRec = New PictureRecord
        TempPRec.Initialize()

        Try
            'read the record
            Call NetMisc.WrapperFileGet(FileUnit, TempArray, IRec)

            'extract data from record
            'use ptr to get the next piece of data, bump ptr 
            'ptr and byte starts at 0; same as the file record layout
            '{Byte	byte number	#bytes	field-- PictureRecord:} 
            '0—	1	2	Version    -- s/w number at time of volunteering 
            '2—	3	2	NDancer  -- number of dancer figures 
            '4—	5	2	HexFlag     -- True if hex base figure 
            '6—	55	50	Unused     -- available bytes for future expansion 
            '56—	67	12	DancerId(I) --symbol or letter name for a given dancer on the picture 
            '68—	79	12	X(I)        -- x value of the dancer position; 0 center, 7 right wall 
            '80—	91	12	Y(I)        -- y value of the dancer position; 0 center, 7 back wall 
            '92—	103	12	Facing(I)  -- value between –10 and 13 of the direction each dancer is facing 
            '104—	105	2   RotationValue--degree of rotation of picture about origin 
            '106—	117	12	HexCcwRot(I) --if hexadecimal base, counter-clockwise rotation in  degrees 
            'size = 118 

            Ptr = 0
            TempPRec.Version = ByteArrayExtractInt16Advance(TempArray, Ptr)
            TempPRec.NDancer = ByteArrayExtractInt16Advance(TempArray, Ptr)
            ' Any nonzero stored value reads back as True.
            TempPRec.HexFlag = Convert.ToBoolean(ByteArrayExtractInt16Advance(TempArray, Ptr))
            TempPRec.Unused = ByteArrayExtractStringAdvance(TempArray, Ptr, 50)
            ' The four dancer arrays take one byte per dancer, 12 dancers each: bytes 56 to 103.
            For I = 1 To 12
                TempPRec.DancerId(I) = TempArray(Ptr)
                Ptr = Ptr + 1
            Next
            For I = 1 To 12
                TempPRec.X(I) = TempArray(Ptr)
                Ptr = Ptr + 1
            Next
            For I = 1 To 12
                TempPRec.Y(I) = TempArray(Ptr)
                Ptr = Ptr + 1
            Next
            For I = 1 To 12
                TempPRec.Facing(I) = TempArray(Ptr)
                Ptr = Ptr + 1
            Next
            ' RotationValue sits between Facing and HexCcwRot, at bytes 104 to 105: 56 + 4*12 =
            ' 104.
            TempPRec.RotationValue = ByteArrayExtractInt16Advance(TempArray, Ptr)
            For I = 1 To 12
                TempPRec.HexCcwRot(I) = TempArray(Ptr)
                Ptr = Ptr + 1
            Next
            ' 2 + 2 + 2 + 50 + 48 + 2 + 12 = 118; Ptr must land there.
            If Ptr <> 118 Then CsdsMsgBoxSanityCheck("PictureRecordRead", Ptr, 118)

        Catch ex As Exception
            ExceptionMessage(ex, "IRec = " & IRec)
        End Try

        Return TempPRec

    End Function

    '--------------PictureRecordWrite--------------------------------------------------
    Public Sub PictureRecordWrite(ByVal FileUnit As Integer, ByVal PictureRec As PictureRecord, ByVal IRec As Integer)

        '3/17/2009
        'note! fix write has saved the record length in the field, so we don't need to spare the
        'write routine that record length as the first argument

        Dim I, Ptr As Integer
        Dim ArrayData(117) As Byte

        Try
            'write database index record information
            If IRec < 1 Then
                ' Same 1-based record rule as PictureIndexRecordWrite.
                MsgBox("PictureRecordWrite - IRec=" & IRec)
                Exit Sub
            End If

            'clear the array
            For I = 0 To 117
                ArrayData(I) = 0
            Next

            'enter data into array
            'starting at zero here

            'this is the PictureRecord:	current type = 118}
            '0—	1	2	Version    -- s/w number at time of volunteering 
            '2—	3	2	NDancer  -- number of dancer figures 
            '4—	5	2	HexFlag     -- True if hex base figure 
            '6—	55	50	Unused     -- available bytes for future expansion 
            '56—	67	12	DancerId(I) --symbol or letter name for a given dancer on the picture 
            '68—	79	12	X(I)        -- x value of the dancer position; 0 center, 7 right wall 
            '80—	91	12	Y(I)        -- y value of the dancer position; 0 center, 7 back wall 
            '92—	103	12	Facing(I)  -- value between –10 and 13 of the direction each dancer is facing 
            '104—	105	2   RotationValue--degree of rotation of picture about origin 
            '106—	117	12	HexCcwRot(I) --if hexadecimal base, counter-clockwise rotation in  degrees 

            Ptr = 0
            ' Field order and widths must match PictureRecordRead, or existing picture records
            ' will be misread.
            Call ByteArrayInsertInt16Advance(ArrayData, Ptr, PictureRec.Version)
            Call ByteArrayInsertInt16Advance(ArrayData, Ptr, PictureRec.NDancer)
            ' Convert.ToInt16(True) stores 1, not the -1 that CShort gives.
            Call ByteArrayInsertInt16Advance(ArrayData, Ptr, Convert.ToInt16(PictureRec.HexFlag))
            Call ByteArrayInsertStringAdvance(ArrayData, Ptr, PictureRec.Unused, 50)
            For I = 1 To 12
                ' Each dancer value is stored as one byte, so it must fit in a Byte.
                ArrayData(Ptr) = PictureRec.DancerId(I)
                Ptr = Ptr + 1
            Next
            For I = 1 To 12
                ArrayData(Ptr) = PictureRec.X(I)
                Ptr = Ptr + 1
            Next
            For I = 1 To 12
                ArrayData(Ptr) = PictureRec.Y(I)
                Ptr = Ptr + 1
            Next
            For I = 1 To 12
                ArrayData(Ptr) = PictureRec.Facing(I)
                Ptr = Ptr + 1
            Next
            Call ByteArrayInsertInt16Advance(ArrayData, Ptr, PictureRec.RotationValue)
            For I = 1 To 12
                ArrayData(Ptr) = PictureRec.HexCcwRot(I)
                Ptr = Ptr + 1
            Next

            'write the record. 
            FilePut(FileUnit, ArrayData, IRec)
            ' As in PictureIndexRecordWrite, this check follows the write, so a wrong size is only
            ' reported, not prevented.
            If Ptr <> 118 Then CsdsMsgBoxSanityCheck("PictureRecordWrite", Ptr, 118)

        Catch ex As Exception
            ExceptionMessage(ex, "IRec = " & IRec)
        End Try

    End Sub
End Module

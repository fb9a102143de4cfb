Imports System.Text

''' <summary>
''' Bit set over MinBitIndex..MaxBitIndex, stored 32 bits per Integer word. The lowest index of each
''' word sits in bit 31, so bits are packed most significant first.
''' </summary>
Public Class clsBitArray
    Private InitializedFlag As Boolean = False
    Private RangeStringOptionMask As Short = 0

    Private LocalMinBitIndex As Integer = 0
    Private LocalMaxBitIndex As Integer = LocalMinBitIndex
    Private LongArrayMaxIndex As Integer
    ''' <summary>
    ''' Word k holds offsets 32*k to 32*k+31 counted from LocalMinBitIndex.
    ''' </summary>
    Private LongArray() As Integer

    Public Sub New()
        UpdateLongArrayMaxIndex()
        ' UpdateLongArrayMaxIndex sets the flag to True, so it must be reset after that call. Bit
        ' access then raises until Init or a bound property is set.
        InitializedFlag = False
    End Sub

    ''' <summary>
    ''' Reversed bounds are swapped, so Init(40, 0) equals Init(0, 40). Every word is then
    ''' overwritten, so no preserved bits survive.
    ''' </summary>
    Public Sub Init(ByVal NewMinBitIndex As Integer, ByVal NewMaxBitIndex As Integer, Optional ByVal SetAlLBitsFlag As Boolean = False)
        Try
            If NewMinBitIndex > NewMaxBitIndex Then
                LocalMinBitIndex = NewMaxBitIndex
                LocalMaxBitIndex = NewMinBitIndex
            Else
                LocalMinBitIndex = NewMinBitIndex
                LocalMaxBitIndex = NewMaxBitIndex
            End If

            UpdateLongArrayMaxIndex()

            If SetAlLBitsFlag Then
                SetAll()
            Else
                ClearAll()
            End If

            InitializedFlag = True
        Catch e As Exception
            ExceptionMessage(e, "")
        End Try
    End Sub

    Private Sub UpdateLongArrayMaxIndex()
        ' For example, Min 0 and Max 40 give 40 \ 32 = 1, which is two words (64 bits), with 23
        ' spare bits past index 40.
        LongArrayMaxIndex = (LocalMaxBitIndex - LocalMinBitIndex) \ 32
        ' Preserve keeps the old words in place. After a bound change, stored bits are read
        ' relative to the new LocalMinBitIndex.
        ReDim Preserve LongArray(0 To LongArrayMaxIndex)
        InitializedFlag = True
    End Sub

    Property MinBitIndex() As Integer
        Get
            Return LocalMinBitIndex
        End Get
        Set(ByVal Value As Integer)
            ' A minimum above the current maximum drags the maximum up with it, leaving a one-bit
            ' range.
            If Value > LocalMaxBitIndex Then LocalMaxBitIndex = Value
            LocalMinBitIndex = Value
            UpdateLongArrayMaxIndex()
        End Set
    End Property

    Property MaxBitIndex() As Integer
        Get
            Return LocalMaxBitIndex
        End Get
        Set(ByVal Value As Integer)
            Dim OldMaxBitIndex As Integer = LocalMaxBitIndex
            Dim lcvBit As Integer

            ' A maximum below the current minimum drags the minimum down with it.
            If Value < LocalMinBitIndex Then LocalMinBitIndex = Value
            LocalMaxBitIndex = Value
            UpdateLongArrayMaxIndex()

            ' Spare bits of the old last word may hold ones from SetAll or InvertAll, so any that
            ' become valid indices start cleared.
            If Value > OldMaxBitIndex Then
                For lcvBit = OldMaxBitIndex + 1 To CInt(Math.Min(CLng(Value), CLng(OldMaxBitIndex) + 31))
                    BitModify(lcvBit, 0)
                Next
            End If
        End Set
    End Property

    Property RangeString() As String
        Get
            Dim OctalAddressFlag As Boolean
            Dim SpaceAfterCommaFlag As Boolean
            Dim StartRange As Integer
            Dim EndRange As Integer
            Dim RangeStringTemp As New System.Text.StringBuilder()
            Dim BitIndexLoopVar As Integer

            Try
                '
                '   Results formatted as: "2,5-17,33-40"
                '
                '   Brackets represent required parameters.  Parentheses represent optional parameters
                '   [...] Required
                '   (...) Optional
                '
                '   [xxx]            A single item, (typically a single wire/bit assignment number)
                '
                '   [xxx-xxx]        A range from one item to another (typically a range of wire/bit
                '                    assignments)
                '   [xxx,xxx]        A string of two single items
                '


                OctalAddressFlag = (RangeStringOptionMask And 1) <> 0
                SpaceAfterCommaFlag = (RangeStringOptionMask And 2) <> 0

                ' The value -111 marks "no run open". EndRange always holds the previous loop
                ' index, so it is the last set bit when a run closes.
                StartRange = -111
                EndRange = -1

                For BitIndexLoopVar = LocalMinBitIndex To LocalMaxBitIndex
                    If BitIsSet(BitIndexLoopVar) Then
                        If StartRange = -111 Then StartRange = BitIndexLoopVar
                    Else
                        If StartRange <> -111 Then
                            If RangeStringTemp.Length > 0 Then
                                RangeStringTemp.Append(",")
                                If SpaceAfterCommaFlag Then RangeStringTemp.Append(" ")
                            End If

                            ' A run of one bit prints as a single number, and a longer run prints
                            ' as "a-b". With option bit 1 the numbers are octal, so 8 to 15 prints
                            ' as "10-17".
                            If StartRange = EndRange Then
                                If OctalAddressFlag Then
                                    RangeStringTemp.Append(Oct(StartRange))
                                Else
                                    RangeStringTemp.Append(StartRange)
                                End If
                            Else
                                If OctalAddressFlag Then
                                    RangeStringTemp.Append(Oct(StartRange) & "-" & Oct(EndRange))
                                Else
                                    RangeStringTemp.Append(StartRange & "-" & EndRange.ToString)
                                End If
                            End If

                            StartRange = -111
                        End If
                    End If

                    EndRange = BitIndexLoopVar
                Next

                ' A run still open here reaches MaxBitIndex, and EndRange equals MaxBitIndex.
                If StartRange <> -111 Then
                    If RangeStringTemp.Length > 0 Then
                        RangeStringTemp.Append(",")
                        If SpaceAfterCommaFlag Then RangeStringTemp.Append(" ")
                    End If

                    If StartRange = EndRange Then
                        If OctalAddressFlag Then
                            RangeStringTemp.Append(Oct(StartRange))
                        Else
                            RangeStringTemp.Append(StartRange.ToString)
                        End If
                    Else
                        If OctalAddressFlag Then
                            RangeStringTemp.Append(Oct(StartRange) & "-" & Oct(EndRange))
                        Else
                            RangeStringTemp.Append(StartRange & "-" & EndRange.ToString)
                        End If
                    End If
                End If
            Catch e As Exception
                ExceptionMessage(e, "")
            End Try

            ' An empty set, or an exception, yields "" or whatever text was built so far.
            Return RangeStringTemp.ToString()
        End Get

        Set(ByVal Value As String)
            Dim ErrorCode As Short
            Dim LocalStartOfRange As Integer
            Dim LocalEndOfRange As Integer
            Dim RangeStringNoCRLF As String
            Dim SplitArray() As String
            Dim OctalAddressFlag As Boolean
            Dim lcvSplitArray As Integer
            Dim ErrorMessage As String
            Dim lcvBitIteration As Integer

            Try
                OctalAddressFlag = (RangeStringOptionMask And 1) <> 0

                ' Nothing or "" produces no tokens, so ClearAll below leaves every bit cleared.
                If String.IsNullOrEmpty(Value) Then
                    RangeStringNoCRLF = ""
                Else
                    ' Spaces and CR+LF pairs act as separators. The added trailing comma closes
                    ' the last token. A lone CR or LF is not replaced.
                    RangeStringNoCRLF = (Value.Trim & ",").Replace(" ", ",").Replace(vbCrLf, ",")
                End If

                lcvSplitArray = -1

                ' Repeats until the length stops changing. For example, "2,  5-17" becomes
                ' "2,,,5-17," and then "2,5-17,".
                Do While RangeStringNoCRLF.Length <> lcvSplitArray
                    lcvSplitArray = RangeStringNoCRLF.Length
                    RangeStringNoCRLF = RangeStringNoCRLF.Replace(",,", ",")
                Loop

                '
                '   Split string "2,5-17,33-40" to array of tokens at comma characters
                '
                '   [xxx]               A simple token.  An integer value (typically a single wire/bit assignment
                '                       number)
                '   [xxx-xxx]           An indexing token.  A range from an integer value to another integer value
                '                       (typically a range of wire/bit assignments)
                '   [xxx,xxx]           A list token.  A list, or string of two tokens, each of which can be simple,
                '                       or indexing token types
                '
                SplitArray = Split(RangeStringNoCRLF, ",")

                '
                '   Test the syntax of all the tokens.  If no error, then combine into one BitArray object
                '

                For lcvSplitArray = 0 To SplitArray.Length - 1
                    ' Empty tokens from a leading or trailing comma are skipped.
                    If SplitArray(lcvSplitArray).Length > 0 Then
                        If OctalAddressFlag Then
                            DecodeRangeTokenOctal4(SplitArray(lcvSplitArray), LocalMinBitIndex, LocalMaxBitIndex, LocalStartOfRange, LocalEndOfRange, ErrorCode)
                        Else
                            DecodeRangeToken4(SplitArray(lcvSplitArray), LocalMinBitIndex, LocalMaxBitIndex, LocalStartOfRange, LocalEndOfRange, ErrorCode)
                        End If

                        If Not (ErrorCode = 0) Then
                            ErrorMessage = "Bad token encountered in range string" & vbCrLf & vbCrLf _
                                           & "Token = " & SplitArray(lcvSplitArray) & vbCrLf & vbCrLf _
                                           & "Reason = " & RangeTokenErrorText(ErrorCode) & vbCrLf & vbCrLf _
                                           & "Range string = " & RangeStringNoCRLF
                            MsgBox(ErrorMessage)
                            ' Leaves the Try before ClearAll, so a bad string changes no bits. The
                            ' update is all or nothing.
                            Exit Try
                        End If
                    End If
                Next

                ClearAll()

                For lcvSplitArray = 0 To SplitArray.Length - 1
                    If SplitArray(lcvSplitArray).Length > 0 Then
                        If OctalAddressFlag Then
                            ' ErrorCode is not rechecked because every token passed the first
                            ' loop. Overlapping or duplicate ranges simply set the same bits
                            ' again.
                            DecodeRangeTokenOctal4(SplitArray(lcvSplitArray), LocalMinBitIndex, LocalMaxBitIndex, LocalStartOfRange, LocalEndOfRange, ErrorCode)
                        Else
                            DecodeRangeToken4(SplitArray(lcvSplitArray), LocalMinBitIndex, LocalMaxBitIndex, LocalStartOfRange, LocalEndOfRange, ErrorCode)
                        End If

                        For lcvBitIteration = LocalStartOfRange To LocalEndOfRange
                            BitModify(lcvBitIteration, 1)
                        Next
                    End If
                Next
            Catch e As Exception
                ExceptionMessage(e, "")
            End Try
        End Set
    End Property

    Public Sub ClearAll()
        Dim lcvLongArray As Integer

        For lcvLongArray = 0 To LongArrayMaxIndex
            LongArray(lcvLongArray) = 0
        Next
    End Sub

    Public Sub InvertAll()
        Dim lcvLongArray As Integer

        For lcvLongArray = 0 To LongArrayMaxIndex
            LongArray(lcvLongArray) = Not LongArray(lcvLongArray)
        Next
    End Sub

    Public Sub SetAll()
        Dim lcvLongArray As Integer

        For lcvLongArray = 0 To LongArrayMaxIndex
            ' This fills whole words, so spare bits past MaxBitIndex in the last word become 1.
            ' InvertAll flips them too. BitIsSet never reads them.
            LongArray(lcvLongArray) = &HFFFFFFFF
        Next
    End Sub

    Public Sub BitClear(ByVal BitIndex As Integer)
        BitModify(BitIndex, 0)
    End Sub

    Public Sub BitSet(ByVal BitIndex As Integer)
        BitModify(BitIndex, 1)
    End Sub

    ''' <summary>
    ''' Zero clears the bit, and any other value sets it. An index outside the range raises in
    ''' NotValidated and is reported here, and the bits stay unchanged.
    ''' </summary>
    Public Sub BitModify(ByVal BitIndex As Integer, ByVal ZeroOrOne As Short)
        Dim TempBitIndex As Integer
        Dim RegisterIndex As Integer
        Dim BitFieldIndex As Integer
        Dim BitFieldAnd As Short

        Try
            If NotValidated(BitIndex) Then Exit Sub

            TempBitIndex = BitIndex - LocalMinBitIndex
            RegisterIndex = TempBitIndex \ 32
            TempBitIndex = TempBitIndex And &H1FS
            BitFieldIndex = 1
            ' For example, offset 33 gives word 1, position 1 and shift 30, so the mask is
            ' &H40000000. Offset 31 gives shift 0.
            BitFieldAnd = 31 - TempBitIndex

            ' A shift of zero keeps the mask at 1, which is the lowest bit of the word.
            If BitFieldAnd Then
                BitFieldIndex = Shift32Left(BitFieldIndex, BitFieldAnd)
            End If

            If ZeroOrOne = 0 Then
                LongArray(RegisterIndex) = LongArray(RegisterIndex) And Not BitFieldIndex
            Else
                LongArray(RegisterIndex) = LongArray(RegisterIndex) Or BitFieldIndex
            End If
        Catch e As Exception
            ExceptionMessage(e, "")
        End Try
    End Sub

    Public Function BitIsSet(ByVal BitIndex As Integer) As Boolean
        Dim TempBitIndex As Integer
        Dim RegisterIndex As Integer

        Try
            If NotValidated(BitIndex) Then Return False

            TempBitIndex = BitIndex - LocalMinBitIndex
            RegisterIndex = TempBitIndex \ 32
            TempBitIndex = TempBitIndex And &H1FS

            ' Shifts the addressed bit down to bit 0 before masking, mirroring BitModify's layout.
            Return ((Shift32Right(LongArray(RegisterIndex), (31 - TempBitIndex))) And 1) = 1
        Catch e As Exception
            ExceptionMessage(e, "")
        End Try

        Return False
    End Function

    Public Function BitValue(ByVal BitIndex As Integer) As Short
        Dim TempBitIndex As Integer
        Dim RegisterIndex As Integer

        Try
            If NotValidated(BitIndex) Then Return 0

            TempBitIndex = BitIndex - LocalMinBitIndex
            RegisterIndex = TempBitIndex \ 32
            TempBitIndex = TempBitIndex And &H1FS

            Return CShort(Shift32Right(LongArray(RegisterIndex), (31 - TempBitIndex)) And 1)
        Catch e As Exception
            ExceptionMessage(e, "")
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Copies raw words, including spare bits past MaxBitIndex. The caller's array needs at least
    ''' LongArrayMaxIndex + 1 elements.
    ''' </summary>
    Public Sub GetBitArray(ByRef PassedBitArray() As Integer)
        Dim lcv As Integer

        For lcv = 0 To LongArrayMaxIndex
            PassedBitArray(lcv) = LongArray(lcv)
        Next
    End Sub

    ''' <summary>
    ''' Option bit 1 selects octal for both reading and writing RangeString. Option bit 2 adds a
    ''' space after each comma, on output only.
    ''' </summary>
    Public Sub SetRangeStringOptionMask(ByVal OptionMask As Short)
        RangeStringOptionMask = OptionMask
    End Sub

    ''' <summary>
    ''' Err.Raise throws, so the caller's Catch reports the problem through ExceptionMessage.
    ''' BitIsSet and BitValue then return False or 0.
    ''' </summary>
    Private Function NotValidated(ByVal BitIndex As Integer) As Boolean
        If Not InitializedFlag Then
            Err.Raise(Number:=vbObjectError + 32112, Description:="clsBitArray not initialized" & vbCrLf)
            Return True
        End If

        If BitIndex < LocalMinBitIndex Or BitIndex > LocalMaxBitIndex Then
            Err.Raise(Number:=vbObjectError + 32112, Description:="Invalid bit index" & vbCrLf & "Value " & BitIndex & " is not in range " & MinBitIndex & " to " & MaxBitIndex & vbCrLf)
            Return True
        End If

        Return False
    End Function
End Class

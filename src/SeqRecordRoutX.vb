Option Explicit On

Module SeqRecordRoutX

    '=========================================================================================
    ' SeqTextArrayFromSeqRec
    '=========================================================================================
    Function SeqTextArrayFromSeqRec(ByRef SeqRec As SeqRecord,
                                    ByVal OptionMask As Int16) As String()
        '-----------------------------------------------------------------------------------------
        ' OptionMask values
        '   Only bit 0 (value = 1) and bit 2 (value = 4) are passed on
        ' Do not need to test bit 1 (value = 2)
        '
        '-----------------------------------------------------------------------------------------
        '
        Dim SeqText As String, SeqTextArray() As String
        Dim OptionMask2 As Int16

        Try

            If SeqRec.Text Is Nothing Then GoTo GetOut
            ' A nonzero length converts to True. An empty text falls through to the one-element
            ' result below.
            If SeqRec.Text.Length Then
                OptionMask2 = 0
                If OptionMask And 1 Then
                    OptionMask2 = OptionMask2 Or 1  ' bit 0
                End If
                If OptionMask And 4 Then
                    OptionMask2 = OptionMask2 Or 4  ' bit 2
                End If
                SeqText = SeqRecordToSeqText(SeqRec)
                SeqTextArray = ExtractTextLines(SeqText, OptionMask2)  ' bit 1 is not passed
                Return SeqTextArray

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

GetOut:  ' No Text
        ' Null text, empty text and any exception all end here with a single empty element. A loop
        ' from index 1 to Length - 1 then does not run.
        ReDim SeqTextArray(0)
        SeqTextArray(0) = String.Empty
        Return SeqTextArray

    End Function

    '=========================================================================================
    ' InsertText
    '=========================================================================================
    Sub SeqRecordInsertText(ByRef SeqRec As SeqRecord, _
                            ByVal TextToInsert As String)
        '-----------------------------------------------------------------------------------------
        '
        Dim TextOut As String

        Try

            ' The text as read from the csds file should have no trailing blank.  
            '   Eliminate it (just in case.)
            ' The TextOut should end with non blank text.
            TextOut = TextToInsert.TrimEnd
            ' Convert.ToInt16 throws for text longer than 32767 characters, and so does a null
            ' TextToInsert. The exception is caught before Text is assigned, so the record keeps
            ' its old text and length.
            SeqRec.LenText = Convert.ToInt16(TextOut.Length)
            SeqRec.Text = TextOut
            ' Empty text also clears the handle count and home distance. The Handl entries
            ' themselves are left in place.
            If SeqRec.LenText <= 0 Then
                SeqRec.NHandl = 0
                SeqRec.PromHomeDistance = 0
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '=========================================================================================
    ' SeqRecordClear
    '=========================================================================================
    Sub SeqRecordClear(ByRef SeqRec As SeqRecord, _
                       ByRef SeqFirstRec As SeqFirstRecord)
        '-----------------------------------------------------------------------------------------
        '
        Dim Jpc1 As Int32

        Try

            ' Resets the record to an empty sequence dated today. List name and difficulty come
            ' from the header record.
            With SeqRec
                .CreationDay = Convert.ToInt16(Today.Day)
                .CreationMonth = Convert.ToInt16(Today.Month)
                .CreationYear = Convert.ToInt16(Today.Year)

                .LastModifiedDay = Convert.ToInt16(Today.Day)
                .LastModifiedMonth = Convert.ToInt16(Today.Month)
                .LastModifiedYear = Convert.ToInt16(Today.Year)

                .LenText = 0
                .Text = String.Empty

                .ParseFlag = False
                .NHandl = 0
                .FlagMask = 0

                ' Entries 1 to 95 hold handles; element 0 is not touched.
                For Jpc1 = 1 To 95
                    .Handl(Jpc1) = 0
                Next Jpc1

                .NPicture = 0
                .PictIndexArray = String.Empty

                .Rating = 0

                .ProblemTypeMask = 0

                .PromHomeDistance = 0

                .ListName = SeqFirstRec.ListName
                ' Convert.ToByte throws for a difficulty outside 0 to 255. Every field above is
                ' already reset by then.
                .Difficulty = Convert.ToByte(SeqFirstRec.Difficulty)

            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '=========================================================================================
    ' SeqRecordToLevelIndex
    '=========================================================================================
    Function SeqRecordToLevelIndex(ByRef SeqRec As SeqRecord) As Int32
        '-----------------------------------------------------------------------------------------
        ' Get level from text
        ' Returns the INDEX to the level in the levels database.
        '
        Dim TextString As String, SeqText As String, LevelIndex As Int32
        Dim HandlArray(95) As Int16, OptionMask As Int16, NHandl As Int32
        Dim TextArray() As String, TextIndex As Int32
        Dim TextArrayIndex As Int32, IhiTextArray As Int32

        Try

            ' Returns the highest level index among the calls. A damaged record, or one flagged
            ' with bit 6 (value 64), gives 0.
            If SeqRec.NHandl < 0 Or SeqRec.NHandl > 95 Then
                ' If record is damaged
                LevelIndex = 0
                GoTo GetOut
            End If

            If SeqRec.FlagMask And 64 Then
                ' Put no calls at this level
                LevelIndex = 0
                GoTo GetOut
            End If

            SeqText = SeqRecordToSeqText(SeqRec)
            If SeqText.Contains("{") Then
                LevelIndex = 0
                TextArray = SeqTextArrayFromSeqRec(SeqRec, 5)
                For TextArrayIndex = 1 To TextArray.Length - 1
                    TextString = TextArray(TextArrayIndex)
                    ProcessSquiggleBrackets(TextString, IhiTextArray, 2)
                    If IhiTextArray > 0 Then
                        TextIndex = IhiTextArray
                    Else
                        ParseTextString(TextString, String.Empty, NHandl, HandlArray, 0)
                        TextIndex = HandleListToLevelIndex(HandlArray, NHandl)
                    End If
                    If TextIndex > LevelIndex Then LevelIndex = TextIndex
                Next TextArrayIndex
            Else
                NHandl = SeqRec.NHandl
                ' NHandl is at most 95 here because of the range check above, which keeps the copy
                ' inside HandlArray(0 To 95).
                For TextIndex = 1 To NHandl   ' Copy the handle list
                    HandlArray(TextIndex) = SeqRec.Handl(TextIndex)
                Next TextIndex
                LevelIndex = HandleListToLevelIndex(HandlArray, NHandl)
            End If


        Catch ex As Exception
            ' An exception returns the maximum found so far, or 0.
            ExceptionMessage(ex, "")
        End Try

GetOut:
        Return LevelIndex

    End Function

    '=========================================================================================
    ' SeqRecordToSeqText
    '=========================================================================================
    Function SeqRecordToSeqText(ByRef SeqRec As SeqRecord) As String
        '-----------------------------------------------------------------------------------------
        ' This is a function which grabs and returns a sequence from a seqrec.
        '
        Dim TextOut As String

        Try

            ' Returns the first LenText characters, trimmed at both ends. A negative LenText or a
            ' null Text throws inside the Try and yields an empty string.
            If SeqRec.LenText <= SeqRec.Text.Length Then
                ' Normal
                TextOut = SeqRec.Text.Substring(0, SeqRec.LenText).Trim
            Else
                ' When LenText is longer than Text, the whole text is returned untrimmed, with a
                ' notice only for administrators.
                If UserIsAdmin() Then
                    MyMsgBox2NoReturn("LenText = " & SeqRec.LenText,
                                    vbOKOnly, "NORLENIA - SeqRecordToSeqText",
                                    MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                End If
                TextOut = SeqRec.Text   ' Unexpected
            End If


            Return TextOut

        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns a string with unrecognized calls (semicolon separated) for a specific user
    ''' database.
    ''' </summary>
    ''' <returns>returns list of unrecognized calls.  If no unrecognized calls or error:
    ''' returns empty string.</returns>
    Function SeqRecordToOorStr(ByVal PassedSeqDb As String,
                               ByRef SeqRec As SeqRecord) As String
        '--------------------------------------------------------------------------------------
        Dim NHandl As Int32, Jpc1 As Int32, Jpc2 As Int32, Jpc3 As Int32
        Dim NewLev As Int32
        Dim HandlArray(1) As Int16
        Dim ListDbError As SeqIoRoutX.EnumSeqIoError, ListName As String
        Dim SeqFirstRec As SeqFirstRecord
        Dim OutString As String, DbListNameForAdd As String = String.Empty, UserMaxLev As Int32
        Dim AddItem As Boolean
        Dim Sb1 As New System.Text.StringBuilder

        Try

            ' Get the level of the sequence record
            NHandl = SeqRecordToLevelIndex(SeqRec)

            ' Get the maximum level permitted in the database
            SeqFirstRec = SeqDatabaseList.FirstRecGet(PassedSeqDb, ListDbError)
            SeqDbMaxLevelGet(PassedSeqDb, DbListNameForAdd, UserMaxLev, 0)

            ' NHandl holds the sequence's level index here, not a handle count. Only when the
            ' whole sequence is over the limit is each call rated on its own as a one-handle list
            ' in HandlArray(1); element 0 is unused.
            If NHandl > UserMaxLev Then
                ' Find out which call is too high
                For Jpc2 = 1 To SeqRec.NHandl
                    HandlArray(1) = SeqRec.Handl(Jpc2)
                    NewLev = HandleListToLevelIndex(HandlArray, 1)
                    If NewLev > UserMaxLev Then
                        AddItem = True
                        ' Check for already added
                        For Jpc3 = 1 To Jpc2 - 1
                            ' An earlier equal handle has the same level, so it was already
                            ' listed. Each name therefore appears once, in order of first
                            ' appearance, joined by "; ".
                            If SeqRec.Handl(Jpc3) = SeqRec.Handl(Jpc2) Then
                                AddItem = False
                            End If
                        Next Jpc3
                        If AddItem Then
                            If Sb1.Length > 0 Then
                                Sb1.Append("; ")
                            End If
                            Sb1.Append(ListDatabase.HandleToCallName(HandlArray(1)))
                        End If
                    End If
                Next Jpc2
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' An exception still returns the names collected before it.
        Return Sb1.ToString
    End Function

End Module

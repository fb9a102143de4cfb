''' <summary>
''' Re-parses one getin/getout record of the square database: each text line is cleaned of stars,
''' squiggle brackets and parenthesised remarks, then parsed to handles. The joined handles, and the
''' level they imply, are compared with the stored record, which is rewritten only when something
''' differs and bit 1 of OptionMask is clear.
''' </summary>
Module PINDSQDBX

    ''' <summary>
    ''' Parses the text of getin/getout record IRec4 of the open database into its 18 handles and
    ''' its level, writing the record back when they changed (ChangedFlag). OkFlag is False when
    ''' a line was not understood; Message then says which. OptionMask 1 only checks.
    ''' </summary>
    Public Sub ParseIndivSqdb(ByVal IRec4 As Integer, ByRef Message As String, ByRef ChangedFlag As Boolean, ByRef OkFlag As Boolean, ByVal OptionMask As Short)
        Dim Rec As DatabaseCsdsX.SquaredbRecord
        Dim Lines() As String
        Dim LineHandl(80) As Short
        Dim Handl(DatabaseCsdsX.SQUAREDB_MAX_N_HANDL) As Short
        Dim NHandl, N, K, L, Lev As Integer
        Dim S As String
        Dim Unknown As String = ""
        Try
            Message = "" : ChangedFlag = False : OkFlag = True
            Rec = SQDBRT2X.SqdbRecordReadByRecIndex(IRec4)
            Lines = SQDBROUTX.SqdbTextArrayFromSqdbRec(Rec, 0)
            For L = 1 To Lines.Length - 1
                S = If(Lines(L), "")
                MAKESTARX.UndoStar(S)
                PARSCNAMX.ProcessSquiggleBrackets(S, Lev, 2)
                S = RemoveParenX.RemoveParentheses(S, RemoveParenX.ParenType.NORMAL).Trim
                If S.Length = 0 Then Continue For
                PARSROUTX.ParseTextString(S, Unknown, N, LineHandl, 5)
                If N <= 0 OrElse Unknown.Length > 0 Then
                    OkFlag = False
                    Message &= "Line " & CStr(L) & " not understood: " & If(Unknown.Length > 0, Unknown, S) & vbCrLf
                End If
                For K = 1 To N
                    ' Handles past SQUAREDB_MAX_N_HANDL are dropped without clearing OkFlag. For
                    ' example, with a cap of 18 and lines giving 12 and 10 handles, only the first
                    ' 6 of the second line are kept.
                    If NHandl < DatabaseCsdsX.SQUAREDB_MAX_N_HANDL Then NHandl = NHandl + 1 : Handl(NHandl) = LineHandl(K)
                Next K
            Next L
            ' Handl starts all zero, so comparing every slot also catches a shorter list: a stored
            ' handle beyond NHandl differs from the 0 there.
            For K = 1 To DatabaseCsdsX.SQUAREDB_MAX_N_HANDL
                If Rec.Handl(K) <> Handl(K) Then ChangedFlag = True
            Next K
            Lev = PARSROUTX.HandleListToLevelIndex(Handl, NHandl)
            ' A level of 0 counts as no change and leaves LevelStr as stored.
            If Lev > 0 AndAlso LEVROUTX.LevelIndexFromLevelStr(Rec.LevelStr) <> Lev Then ChangedFlag = True
            ' With bit 1 set, ChangedFlag still reports the difference, but nothing is written.
            If ChangedFlag AndAlso (OptionMask And 1) = 0 Then
                For K = 1 To DatabaseCsdsX.SQUAREDB_MAX_N_HANDL
                    Rec.Handl(K) = Handl(K)
                Next K
                If Lev > 0 Then Rec.LevelStr = LEVROUTX.LevelIndToLevelStr(Lev, 0)
                SQDBRT2X.SqdbRecordWriteByRecIndex(IRec4, Rec)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

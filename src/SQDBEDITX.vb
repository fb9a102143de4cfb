Module SQDBEDITX

   Sub SqdbAddRecord(ByVal PassedPerm4 As Integer, ByVal DefaultText As String, ByVal OptionMask As Short, ByRef ModifiedFlag As Boolean)

      'OPTION MASK
      '1        Database is already selected
      '2        Do not display the record after adding

      Try

         If (OptionMask And 1) = 0 Then
            Dim TempRec3 As Integer, TempNRec3 As Integer
            Dim NewDatabaseFlag As Boolean
            Dim AbortFlag As Boolean

            SQDBRT2X.SqdbDatabasePromptForThenOpen(768, 1, NewDatabaseFlag, TempRec3, TempNRec3, AbortFlag)
            ' Aborting returns before ModifiedFlag is assigned, leaving the caller's value
            ' unchanged.
            If AbortFlag Then Exit Sub
         End If

         Dim Perm4 As Integer = PassedPerm4
         SqdbValidatePermNumber(Perm4)
         Dim NewRec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
         NewRec.Perm = Perm4
         NewRec.AText = DefaultText

         Dim F As New frmSqdbEditRec
         F.DatabaseName = SQDBRT2X.SqdbDatabaseName
         F.RecIndex4 = -1
         F.OptionMask = 1
         F.PutSqdbRec(NewRec)
         F.ShowDialog()
         ModifiedFlag = F.ModifiedFlag
         ' Nothing is read back or written when the dialog reports no change.
         If ModifiedFlag Then F.GetSqdbRec(NewRec)
         F.Dispose()
         F = Nothing

         If ModifiedFlag Then
            ' The new record goes one past the current count, e.g. count 50 writes index 51.
            Dim NewRecIndex4 As Integer = SQDBRT2X.SqdbDatabaseNRec4 + 1
            SQDBRT2X.SqdbRecordWriteByRecIndex(NewRecIndex4, NewRec)
            Dim Temp As String = ""
            Dim TempFlag As Boolean, ReturnInValidFlag As Boolean
            PINDSQDBX.ParseIndivSqdb(NewRecIndex4, Temp, TempFlag, ReturnInValidFlag, 0)

            Dim tagStructProofFlags As New ProofSequencesX.StructProofFlags
            tagStructProofFlags.Initialize()
            PRFGOX.ProofreadSingleGetinOutWithErrorMessage(SQDBRT2X.SqdbDatabaseName, NewRecIndex4, tagStructProofFlags, 1)

            If (OptionMask And 2) = 0 Then SqdbDisplayRecordX.SqdbViewRecord2(NewRecIndex4, 0)
         End If

      Catch ex As Exception
         ' Errors are shown, not rethrown, so ModifiedFlag may already be True after a failed
         ' save.
         ExceptionMessage(ex, "")
      End Try

   End Sub

    Sub SqdbEditRec(ByRef RecIndex4 As Integer, ByRef ModifiedFlag As Boolean, ByRef RecordMovedFlag As Boolean)

        RecordMovedFlag = False

        Try

            Dim OldRec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex4)
            ' Edits go to a copy so OldRec still holds the stored Perm for the comparison and
            ' rewrite.
            Dim NewRec As DatabaseCsdsX.SquaredbRecord = DatabaseCsdsX.CopyOfSquaredbRecord(OldRec)

            Dim F As New frmSqdbEditRec
            F.DatabaseName = SQDBRT2X.SqdbDatabaseName
            F.RecIndex4 = RecIndex4
            F.OptionMask = 0
            F.PutSqdbRec(NewRec)
            F.ShowDialog()
            ModifiedFlag = F.ModifiedFlag
            If ModifiedFlag Then F.GetSqdbRec(NewRec)
            F.Dispose()
            F = Nothing

            If ModifiedFlag Then

                'if the perm changed in the sorted part of the db, move the record

                If OldRec.Perm <> NewRec.Perm Then
                    ' Records past SqdbLastRecSorted4 are not in the sorted section, so they are
                    ' rewritten in place even when Perm changes.
                    If RecIndex4 <= SQDBRT2X.SqdbLastRecSorted4 Then
                        RecordMovedFlag = True
                        ' The old copy keeps its slot with flag 1 updated, and the edited copy
                        ' goes after the last record.
                        Misc.FlagUpdate(OldRec.FlagMask, 1, True)
                        SQDBRT2X.SqdbRecordWriteByRecIndex(RecIndex4, OldRec)
                        ' The count grows before RecIndex4 is set, so the caller gets the new
                        ' slot, e.g. count 50 gives index 51.
                        SQDBRT2X.SqdbDatabaseNRec4 += 1 ' add this record to the end
                        RecIndex4 = SQDBRT2X.SqdbDatabaseNRec4
                    End If
                End If

                If Not USERROUTX.UserIsAdmin Then NewRec.MasterUniqueId = 0 'must reset if not admin
                SQDBRT2X.SqdbRecordWriteByRecIndex(RecIndex4, NewRec)
                Dim Temp As String = ""
                Dim TempFlag As Boolean, ReturnInValidFlag As Boolean
                PINDSQDBX.ParseIndivSqdb(RecIndex4, Temp, TempFlag, ReturnInValidFlag, 0)

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Sub SqdbValidatePermNumber(ByRef PermNumber4 As Integer)
        If Not SQDBROUTX.PermNumberIsValid(PermNumber4) Then
            PermNumber4 = 262412
        End If
    End Sub

End Module

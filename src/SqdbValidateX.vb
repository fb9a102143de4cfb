''' <summary>
''' Validates records in a chosen range and normalises stored Perm values.
''' </summary>
Module SqdbValidateX
    ''' <summary>
    ''' Lists records that fail SqdbValidateRec. For the rest, it rewrites Perm when converting it
    ''' to a string and back gives a different number.
    ''' </summary>
    Public Sub SqdbValidate()
        Dim ErrStr As String = String.Empty
        Dim MBoxStr As String
        Try
            Dim PermStr As String
            Dim Perm As Integer
            Dim PermOk As Boolean
            Dim SqdbRecord As DatabaseCsdsX.SquaredbRecord
            Dim WithWriteBarWasOk As Boolean
            Dim UpdateNRecStartRecIndex As Integer
            Dim NumRecordSaved As Integer
            Dim GGauge As clsInProgress
            Dim CurrentRecIndex As Integer
            Dim BadRecordCount As Integer
            Dim TotalRecIndexCount As Integer
            Dim SBuf As System.Text.StringBuilder
            Dim TitleStr As String
            Dim OpenOk As Boolean
            Dim ToRecIndex As Integer
            Dim FromRecIndex As Integer
            Dim SendComplete As Boolean

            Call SQDBRT2X.SqdbDatabasePromptForThenOpen(1792, 1, OpenOk, FromRecIndex, ToRecIndex, SendComplete)
            If SendComplete Then Exit Sub
            TitleStr = "Validate " & SQDBRT2X.SqdbDatabaseName & " Records"
            GGauge = New clsInProgress
            With GGauge
                .SetCallingForm(frmMain)
                .FormCaption = TitleStr
                .IpMessage = "Validating " & SQDBRT2X.SqdbDatabaseName & " " & FromRecIndex & " to " & ToRecIndex
                .CancelButtonVisible = True
                .GaugeVisible = True
                .GaugeMaxValue = ToRecIndex - FromRecIndex + 1
                .MakeModal = True
                .BeginForm()
            End With
            SBuf = New System.Text.StringBuilder
            NumRecordSaved = 0
            BadRecordCount = 0
            TotalRecIndexCount = 0
            ' Starts one below FromRecIndex because the loop increments before reading.
            CurrentRecIndex = FromRecIndex - 1
            Do While CurrentRecIndex < ToRecIndex And Not GGauge.IsCancelled
                GGauge.TryDoEvents()
                CurrentRecIndex += 1
                SqdbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(CurrentRecIndex)
                If Not SQDBRT2X.SqdbRecordIsDeleted(SqdbRecord) Then
                    SqdbValidateRec(SqdbRecord, ErrStr, WithWriteBarWasOk)
                    If WithWriteBarWasOk Then
                        Perm = SqdbRecord.Perm
                        ' A round trip through PermNumberToPermStr and PermStrToPermNumber; a
                        ' differing result marks a non-canonical Perm.
                        PermStr = PermNumberToPermStr(Perm)
                        PermStrToPermNumber(PermStr, Perm, PermOk, 0)
                        If PermOk Then
                            If Perm <> SqdbRecord.Perm Then
                                NumRecordSaved += 1
                                UpdateNRecStartRecIndex = CurrentRecIndex
                                ' Records inside the sorted part (index up to SqdbLastRecSorted4)
                                ' are not rewritten with a new Perm. The old copy gets flag bit 1
                                ' in place, and the corrected copy is appended at the new
                                ' SqdbDatabaseNRec4. ToRecIndex is fixed, so appended copies are
                                ' not revisited in this run.
                                If UpdateNRecStartRecIndex <= SQDBRT2X.SqdbLastRecSorted4 Then
                                    Misc.FlagUpdate(SqdbRecord.FlagMask, 1, True)
                                    SQDBRT2X.SqdbRecordWriteByRecIndex(UpdateNRecStartRecIndex, SqdbRecord)
                                    SQDBRT2X.SqdbDatabaseNRec4 += 1
                                    UpdateNRecStartRecIndex = SQDBRT2X.SqdbDatabaseNRec4
                                    ' Clears bit 1 again so the appended copy does not carry it.
                                    Misc.FlagUpdate(SqdbRecord.FlagMask, 1, False)
                                End If
                                SqdbRecord.Perm = Perm
                                SQDBRT2X.SqdbRecordWriteByRecIndex(UpdateNRecStartRecIndex, SqdbRecord)
                            End If
                        End If
                    Else
                        BadRecordCount += 1
                        GGauge.CounterValue = BadRecordCount
                        SBuf.AppendLine("Record " & CurrentRecIndex & ": ")
                        ' Puts each blank-line-separated message from ErrStr on its own indented
                        ' line.
                        SBuf.AppendLine("   " & ErrStr.Replace(vbCrLf & vbCrLf, vbCrLf & "   "))
                        SBuf.AppendLine()
                    End If
                End If
                ' Deleted records count toward progress too, so the gauge reaches ToRecIndex -
                ' FromRecIndex + 1.
                TotalRecIndexCount += 1
                GGauge.GaugeValue = TotalRecIndexCount
            Loop
            SQDBRT2X.SqdbDatabaseClose()
            If GGauge.IsCancelled Then
                SBuf.AppendLine()
                SBuf.AppendLine("Processing aborted via user request")
                ' CurrentRecIndex is the last record read, which lies short of ToRecIndex after a
                ' cancel.
                SBuf.AppendLine("   (processed records " & FromRecIndex & " thru " & CurrentRecIndex & ".)")
            End If
            GGauge.EndForm()
            GGauge = Nothing

            MBoxStr = "Validate " & SQDBRT2X.SqdbDatabaseName & " Records" & vbCrLf & _
                GetTimeStampStr(CSDS1.DateFormatGrid, 0) & vbCrLf & _
                vbCrLf & _
                "Record range processed: " & FromRecIndex & " to " & CurrentRecIndex & vbCrLf & vbCrLf & _
                Plural(BadRecordCount, "bad record", 512) & "found." & _
                vbCrLf & _
                Plural(NumRecordSaved, "record", 512) & "modified." & _
                vbCrLf & vbCrLf & _
                SBuf.ToString

            MYMSGBOXX.MyTextViewerOwner(frmMain, -1, -1, MyMsgBox2X.MMB2.NONE, TitleStr, "", MBoxStr, "", 12803, 1600, 0)
            SBuf = Nothing
        Catch exErr As Exception
            ExceptionRout.ExceptionMessage(exErr, "")
        End Try
    End Sub

End Module

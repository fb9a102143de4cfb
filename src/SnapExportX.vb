Option Strict Off
Option Explicit On

Module SnapExportX
    ''' <summary>
    ''' Exports the snapshot records that pass the filters in CSDS1.SnapExportRec. In interactive
    ''' mode, the dialog supplies the path and record range. In automatic mode, the given path and
    ''' the full range are used without a dialog or a closing message.
    ''' </summary>
    Public Sub SnapExport(ByVal OwnerForm As System.Windows.Forms.Form, ByVal AutomaticOutputPathname As String, ByVal AutomaticFlag As Boolean)
        Dim Btn As Microsoft.VisualBasic.MsgBoxResult
        Dim ExportPathname As String = String.Empty
        Dim EndRec As Integer
        Dim ExitSub As Boolean
        Dim OutputFileNum As Integer
        Dim NCount As Integer
        Dim SnapRec As DatabaseCsdsX.SnapshotRecord
        Dim Msg As String
        Dim NIn As Integer
        Dim StartRec As Integer
        Dim frm As frmSnapExport
        Dim FormPx As clsInProgress
        Dim ISCANCELLED As Boolean
        Dim Result As Microsoft.VisualBasic.MsgBoxResult

        Try

            If AutomaticFlag = True Then
                SnapSearchRecClear(CSDS1.SnapExportRec)
                ' Automatic mode clears every filter and then keeps only non-private records,
                ' exporting the whole database from record 1.
                CSDS1.SnapExportRec.SearchOnPrivateFlag = True   ' exclude private records
                CSDS1.SnapExportRec.PrivateValueFlag = False
                ExportPathname = AutomaticOutputPathname
                StartRec = 1
                EndRec = SnapDbRout.SnapshotDatabaseNRec4
            Else
                If CSDS1.SnapExportRec.MaxTlm = Date.MinValue Then
                    ' Not yet set this session: the search record starts cleared, dated today.
                    SNAPROUTX.SnapSearchRecClear(CSDS1.SnapExportRec)
                    CSDS1.SnapExportRec.MinTlm = Today
                    CSDS1.SnapExportRec.MaxTlm = Today
                End If
                frm = New frmSnapExport
                frm.ShowDialog()
                Result = frm.ReturnValue
                If Result = MsgBoxResult.Ok Then
                    ExportPathname = frm.ExportPathname
                    StartRec = frm.StartRec4
                    EndRec = frm.EndRec4
                End If
                frm = Nothing
                ' The dialog reference is released before leaving, so both the OK and the cancel
                ' paths drop it.
                If Result <> MsgBoxResult.Ok Then GoTo ExitSnapExport
            End If

            FormPx = New clsInProgress
            With FormPx
                .SetCallingForm(OwnerForm)
                .FormCaption = "Export records from snapshot database"
                .IpMessage = FilenameFromPathname(ExportPathname)
                .CancelButtonVisible = True
                .GaugeVisible = True
                .MakeModal = True
                ' The gauge counts records scanned, not records exported. For example, records 101
                ' to 200 give a maximum of 100, matching the value set at the end of each pass.
                .GaugeMaxValue = EndRec - StartRec + 1
                .BeginForm()
            End With

            With CSDS1.SnapExportRec
                If .SearchOnTlmFlag = True Then
                    ' The filter compares TLM values as strings, so the date bounds are formatted
                    ' as yyyy-MM-dd, where text order matches date order. This has to happen
                    ' before the loop, which reads MinTlmStr and MaxTlmStr for every record.
                    .MinTlmStr = Format(.MinTlm, "yyyy-MM-dd")
                    .MaxTlmStr = Format(.MaxTlm, "yyyy-MM-dd")
                End If
            End With

            OpenFile(ExportPathname, OutputFileNum, 1, 516, ExitSub, 0)
            If ExitSub = True Then
                FormPx.EndForm()
                FormPx = Nothing
                If AutomaticFlag = True Then SnapSearchRecClear(CSDS1.SnapExportRec)
                GoTo ExitSnapExport
            End If
            ' The output file is opened with 516-byte records, and the count starts at the number
            ' of whole records already in it, so new records are appended after them. For example,
            ' an existing 5160-byte file holds 10 records, and the first match is written as
            ' record 11. The count shown and reported afterwards includes those earlier records.
            NCount = System.Convert.ToInt32(LOF(OutputFileNum) \ 516)

            ' The counter starts one below StartRec because it is incremented before the read.
            ' Records StartRec through EndRec are read inclusively, and none are read if EndRec is
            ' less than StartRec.
            NIn = StartRec - 1
            ' Cancellation is checked once per record, so the record in progress is finished
            ' before the loop stops.
            Do While NIn < EndRec And FormPx.IsCancelled = False
                FormPx.TryDoEvents()
                NIn = NIn + 1
                SnapRec = SnapshotRecordRead(SnapDbFile, NIn)
                If SnapUpdateProcessThisRecord(SnapRec, CSDS1.SnapExportRec) = True Then
                    NCount = NCount + 1
                    FormPx.CounterValue = NCount
                    WriteSnapshotRecord(OutputFileNum, SnapRec, NCount)
                End If
                FormPx.GaugeValue = NIn - StartRec + 1
            Loop
            ' The file is closed before a possible delete, because a file that is still open would
            ' block FileDelete.
            FileClose(OutputFileNum)
            ' The cancel state is copied before the progress form is ended and released, because
            ' it is still needed to decide whether to delete the output.
            ISCANCELLED = FormPx.IsCancelled
            FormPx.EndForm()
            FormPx = Nothing
            If ISCANCELLED = True Then
                ' A cancelled export leaves a partial file, so it is deleted. This also removes
                ' any records the file held before.
                FileDelete(ExportPathname, 0)
            Else
                If AutomaticFlag = False Then
                    Msg = "File " & ExportPathname & " created." & vbCrLf & vbCrLf
                    Msg = Msg & Plural(NCount, "record", 513) & "exported." & vbCrLf & vbCrLf
                    Msg = Msg & "Open folder containing this file?"
                    Btn = MyMsgBox2(Msg, MsgBoxStyle.YesNo, "Export Snapshot Records", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                    If Btn = MsgBoxResult.Yes Then
                        ShellOpenFolderWithExplorer(FolderFromPathname(ExportPathname, 0), 0)
                    End If
                End If
            End If

            ' The automatic filters are cleared again so that a later interactive export does not
            ' inherit the private-record exclusion. This also runs after a cancel.
            If AutomaticFlag = True Then SnapSearchRecClear(CSDS1.SnapExportRec)

ExitSnapExport:
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the record passes every enabled filter. Filters are combined with
    ''' AND, and the first failure returns False. An exception is reported and also gives False.
    ''' </summary>
    Public Function SnapUpdateProcessThisRecord(ByRef LocalSnapRec As DatabaseCsdsX.SnapshotRecord, ByRef SearchRec As CSDS1.SnapSearchRecord) As Boolean
        'Returns flag indicating if this record meets search criteria
        Dim NIn As Integer
        Dim Tlm2 As String
        Dim LevelIndex As Integer
        ' The array is declared with an upper bound of 20, giving 21 slots, indexes 0 to 20.
        Dim Handlelist(20) As Short
        Dim NHandlelist As Integer

        Try
            With SearchRec
                If (.SearchOnDeletedFlag) Then
                    If .DeletedValueFlag Then       ' search on one value
                        ' look for deleted records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H4S) = 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-deleted records
                        If (LocalSnapRec.FlagMask And &H4S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnAuthorFlag) Then
                    If .AuthorEqualFlag Then       ' search on one value
                        ' look for given author (include this rec if true)
                        'UPGRADE_WARNING: Couldn't resolve default property of object LocalSnapRec.UserId. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object SearchRec.UserId. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If LocalSnapRec.UserId <> SearchRec.UserId Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else
                        ' exclude given author (include this rec if true)
                        'UPGRADE_WARNING: Couldn't resolve default property of object LocalSnapRec.UserId. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object SearchRec.UserId. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If LocalSnapRec.UserId = SearchRec.UserId Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnPriorityFlag) Then
                    If .PriorityEqualFlag Then       ' search on one value
                        ' look for given priority (include this rec if true)
                        If LocalSnapRec.Priority <> SearchRec.Priority Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else
                        ' exclude given priority (include this rec if true)
                        If LocalSnapRec.Priority = SearchRec.Priority Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnPrivateFlag) Then
                    If .PrivateValueFlag Then       ' search on one value
                        ' look for private records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H8S) = 0 Then       ' private was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-private records
                        If (LocalSnapRec.FlagMask And &H8S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnProtectedFlag) Then
                    If .ProtectedValueFlag Then       ' search on one value
                        ' look for protected records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H800S) = 0 Then       ' protected was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-protected records
                        If (LocalSnapRec.FlagMask And &H800S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnNoFuzzyFlag) Then
                    If .NoFuzzyValueFlag Then       ' search on one value
                        ' look for nofuzzy records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H1000S) = 0 Then       ' nofuzzy was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-nofuzzy records
                        If (LocalSnapRec.FlagMask And &H1000S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnNonStandardFlag) Then
                    If .NonStandardValueFlag Then       ' search on one value
                        ' look for nonstandard records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H2000S) = 0 Then       ' nonstandard was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-nonstandard records
                        If (LocalSnapRec.FlagMask And &H2000S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnBefCircularFlag) Then
                    If .BefCircularValueFlag Then       ' search on one value
                        ' look for circular before marriage, sib, twin or birth records
                        ' (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H4000S) = 0 Then       ' circularbasedonbefore was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-circular records
                        If (LocalSnapRec.FlagMask And &H4000S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnAftCircularFlag) Then
                    If .AftCircularValueFlag Then       ' search on one value
                        ' look for after circular
                        ' (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H200S) = 0 Then       ' circularstate= 2 was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-circular records
                        If (LocalSnapRec.FlagMask And &H200S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnAsymmetricFlag) Then
                    If .AsymmetricValueFlag Then       ' search on one value
                        ' look for asymmetric
                        ' (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H40S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-asymmetric records
                        If (LocalSnapRec.FlagMask And &H40S) = 0 Then       ' relationshipsymmetricflag not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnGetoutGenFlag) Then
                    If .GetoutGenValueFlag Then       ' search on one value
                        ' look for getout general records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H1S) = 0 Then       ' getoutgen was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for no-getout general records
                        If (LocalSnapRec.FlagMask And &H1S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnHexFlag) Then
                    If .HexValueFlag Then       ' search on one value
                        ' look for hexadecimal records (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H400S) = 0 Then       ' hexflag was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-hex records
                        If (LocalSnapRec.FlagMask And &H400S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnMirrorSameFlag) Then
                    If .MirrorSameValueFlag Then       ' search on one value
                        ' look for mirrors (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H80S) = 0 Then       ' mirrorflag was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-mirrors records
                        If (LocalSnapRec.FlagMask And &H80S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnResolveFlag) Then
                    If .ResolveValueFlag Then       ' search on one value
                        ' look for resolved marriages (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H20S) = 0 Then       ' resolveflag was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-resolved marriages
                        If (LocalSnapRec.FlagMask And &H20S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnSexDepFlag) Then
                    If .SexDepValueFlag Then       ' search on one value
                        ' look for sexdep marriages (include this rec if true)
                        If (LocalSnapRec.FlagMask And &H10S) = 0 Then       ' sexdepflag was not true
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for non-sexdep marriages
                        If (LocalSnapRec.FlagMask And &H10S) <> 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If (.SearchOnMasterIdFlag) Then
                    If .MasterIdValueFlag Then       ' search on one value
                        ' look for records with master IDs (include this rec if true)
                        If LocalSnapRec.MasterUniqueId <= 0 Then       ' has no master ID
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Else                             ' look for records with no master ID
                        If LocalSnapRec.MasterUniqueId > 0 Then       ' has a master ID
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    End If
                End If
                If .AllActiveAtEndFlag Then
                    ' look for only direct descendants (and spouses associated with these people)
                    For NIn = 1 To LocalSnapRec.NPosition
                        If LocalSnapRec.AftAct(NIn) <= 0 Then
                            SnapUpdateProcessThisRecord = False
                            Exit Function
                        End If
                    Next NIn
                End If
                If (.SearchOnNDanFlag) Then
                    ' look at searchrec.minndan and .maxndan
                    If LocalSnapRec.NPosition < .MinNDan Then
                        ' record does not match range specified
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    ElseIf LocalSnapRec.NPosition > .MaxNDan Then
                        ' record does not match range specified
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    End If
                End If
                If (.SearchOnNBeatFlag) Then
                    ' looking for values between minbeat and maxbeat
                    If LocalSnapRec.MinNBeat = 0 Then
                        ' record does not match range specified - no beats
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    Else
                        ' has beats; look to see if any match search requirements
                        If LocalSnapRec.MinNBeat < .MinNBeat + 1 Then
                            ' has beat values less than range specified; does it have an
                            ' within-range value?
                            If LocalSnapRec.MaxNBeat < .MinNBeat + 1 Then
                                ' record does not match range specified - no within-range values
                                SnapUpdateProcessThisRecord = False
                                Exit Function
                            End If
                        ElseIf LocalSnapRec.MaxNBeat > .MaxNBeat + 1 Then
                            ' has beat values greater than range specified; does it have an
                            ' within-range value?
                            If LocalSnapRec.MinNBeat > .MaxNBeat + 1 Then
                                ' record does not match range specified - no within-range values
                                SnapUpdateProcessThisRecord = False
                                Exit Function
                            End If
                        End If
                    End If
                End If
                If (.SearchOnTlmFlag) Then
                    ' Nulls and surrounding spaces are removed first, so a TLM made only of
                    ' padding counts as empty and is rejected.
                    Tlm2 = RemoveNulls(LocalSnapRec.TLM).Trim
                    If Tlm2.Length <= 0 Then
                        ' record has no TLM; therefore, it violates parameters specified
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    ElseIf Tlm2 < .MinTlmStr Then
                        ' record violates parameters specified
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    ElseIf Tlm2 > .MaxTlmStr Then
                        ' record violates parameters specified
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    End If
                End If
                If (.SearchOnLevelFlag) Then
                    ' search on levels; confine to subtree defined by root and skip lists
                    Call SnapRecExtractHandleList(LocalSnapRec, NHandlelist, Handlelist)
                    LevelIndex = HandleListToLevelIndex(Handlelist, NHandlelist)
                    ' Both level bounds are inclusive.
                    If LevelIndex < .MinLevelIndex Then
                        ' if this record's level is less than allowed, ignore it
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    End If
                    If LevelIndex > .MaxLevelIndex Then
                        ' if this record's level is greater than allowed, ignore it
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    End If
                End If
                If (.SearchOnTagFlag) Then
                    ' The match is case-insensitive and may occur anywhere in the trimmed tag.
                    If InStr(1, LocalSnapRec.Tag.Trim, .FindTagStr, CompareMethod.Text) <= 0 Then
                        ' record tag does not contain the search text; therefore, it violates parameters specified
                        SnapUpdateProcessThisRecord = False
                        Exit Function
                    End If
                End If
                ' if we reached this point; the snapshot record has met all
                ' search requirements
                SnapUpdateProcessThisRecord = True
            End With
            Exit Function
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' This is reached only after an exception, so a record that fails to evaluate is never
        ' exported.
        SnapUpdateProcessThisRecord = False
    End Function
    ''' <summary>
    ''' Builds an export of all non-private records in a temporary file, uploads it, and then
    ''' deletes the temporary copy.
    ''' </summary>
    Public Sub SnapCreateUpgradeFile(ByVal OwnerForm As System.Windows.Forms.Form)
        'UPGRADE_NOTE: OutputPathname was upgraded to OutputPathname_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim OutputPathname_Renamed As String
        Dim IsTruncated As Boolean
        Dim NDifference As Integer

        Try
            ' Without a connection, nothing is sorted, exported or written.
            If GotInternetConnection("SnapExport.CreateUpgradeFile", True) = False Then Exit Sub
            NDifference = SnapDbRout.SnapshotDatabaseNRec4 - SnapDbRout.SnapLastRecSorted4
            ' A sort is run only when records have been added since the last sort, so the export
            ' reads a fully sorted database.
            If NDifference > 0 Then SnapDatabaseSort(OwnerForm, True)
            ' Master IDs are updated before the export so the uploaded records carry current
            ' values.
            Call SnapUpdateMasterIDs(True)
            OutputPathname_Renamed = FolderAndFilename(CSDS1.TempFolder, "SQPROOF.DB")
            ' SnapExport appends to whatever the file already holds, so the old temporary file is
            ' removed first to make the upload contain only this run's records.
            FileDelete(OutputPathname_Renamed, 0)
            Call SnapExport(OwnerForm, OutputPathname_Renamed, True)
            Call UploadToEllavanDotNetCsds2(OutputPathname_Renamed, IsTruncated, 1)
            ' The temporary file is removed after the upload attempt. An exception skips this
            ' step.
            FileDelete(OutputPathname_Renamed, 0)
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

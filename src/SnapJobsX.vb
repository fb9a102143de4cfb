''' <summary>
''' The snapshot database jobs that work on many records: import (the 516-byte records that
''' SnapExportX.SnapExport writes), validating every handle list, validating record access over a
''' range (frmSnapValidateRecordAccess) and un-deleting every record.
''' </summary>
Module SnapJobsX

    ' The record access options are kept between runs (the dialog's "IN AND OUT" fields).
    Private AccessHandleToLimit As Short = -1
    Private AccessSkipPrivateFlag As Boolean
    Private AccessDeleteDuplicatesFlag As Boolean
    Private AccessDeleteSuperfluousFlag As Boolean
    Private AccessTimeLimitFlag As Boolean
    Private AccessShowWhyNotFlag As Boolean = True
    Private AccessSearchOnAuthorFlag As Boolean
    ''' <summary>
    ''' With AuthorEqualFlag True, an author search keeps only records of AccessAuthorUserId; with
    ''' it False, it keeps only records of other users.
    ''' </summary>
    Private AccessAuthorEqualFlag As Boolean = True
    Private AccessAuthorUserId As Short

    Private Sub MeReport(ByVal OwnerForm As Form, ByVal TitleStr As String, ByVal Body As String)
        ' Each report starts with its title and a time stamp, followed by a blank line and then
        ' the body.
        MYMSGBOXX.MyTextViewerOwner(OwnerForm, -1, -1, MyMsgBox2X.MMB2.NONE, TitleStr, "", TitleStr & vbCrLf & GetTimeStampStr(CSDS1.DateFormatGrid, 0) & vbCrLf & vbCrLf & Body, "", 12803, 1600, 0)
    End Sub

    ''' <summary>
    ''' The records of an exported file added to the end of the snapshot database; deleted
    ''' ones are left out. The database should then be sorted.
    ''' </summary>
    Public Sub SnapImport(ByVal OwnerForm As Form)
        ' Unit -1 means no file is open, so the close after the Try block skips it.
        Dim Unit As Integer = -1
        Try
            Dim InPath As String = CSDS1.SnapshotFolder & "\"
            Dim Selected, ReadOnlyFlag, ErrFlag As Boolean
            GetPathX.GetInputPathname("file of snapshot records to import", InPath, "", 1, Selected, ReadOnlyFlag, 0)
            If Not Selected Then Exit Sub
            ' Paths are compared in full form and without regard to case, so the file being read
            ' can never be the one the records are appended to.
            If String.Compare(System.IO.Path.GetFullPath(InPath), System.IO.Path.GetFullPath(CSDS1.SnapDatabasePathname), True) = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The snapshot database can not be imported into itself.")
                Exit Sub
            End If
            FileRoutX.OpenFile(InPath, Unit, 4, DatabaseCsdsX.LEN_SNAPSHOT_RECORD, ErrFlag, 0)
            ' Resetting Unit to -1 keeps the final FileClose from acting on a file that failed to
            ' open.
            If ErrFlag Then Unit = -1 : Exit Sub
            ' Only whole records are counted, so a file two and a half records long gives NIn = 2
            ' and the trailing part is ignored.
            Dim NIn As Integer = CInt(LOF(Unit) \ DatabaseCsdsX.LEN_SNAPSHOT_RECORD)
            Dim NAdded As Integer
            MousePush(OwnerForm, True)
            For I As Integer = 1 To NIn
                Dim Rec As DatabaseCsdsX.SnapshotRecord = SnapDbRout.SnapshotRecordRead(Unit, I)
                ' Deleted records and records with no handles are not imported.
                If (Rec.FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED) <> 0 OrElse Rec.NHandl <= 0 Then Continue For
                ' Each record is written one past the current count before the count is raised, so
                ' the records are appended in the order of the file.
                SnapDbRout.SnapshotRecordWrite(SnapDbRout.SnapshotDatabaseNRec4 + 1, Rec, 0)
                SnapDbRout.SnapshotDatabaseNRec4 += 1
                NAdded += 1
            Next I
            MousePop(OwnerForm)
            FileClose(Unit)
            Unit = -1
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(NAdded, "record", 1) & " imported from " & FileRoutX.FilenameFromPathname(InPath) & "." & vbCrLf & vbCrLf & "Sort the snapshot database before using them.", MsgBoxStyle.Information, "Import Snapshot Records", MyMsgBox2X.MMB2.DATABASE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' This close only acts when an exception skipped the normal close.
        If Unit > 0 Then FileClose(Unit)
    End Sub

    ''' <summary>
    ''' The handle list of every record not deleted checked (SnapValidateSingleHandleList).
    ''' </summary>
    Public Sub SnapValidateHandleLists(ByVal OwnerForm As Form)
        Try
            Dim Sb As New System.Text.StringBuilder
            ' The handle list is used from index 1 to NHandl.
            Dim Handl(DatabaseCsdsX.SNAP_DB_MAX_N_HANDL) As Short
            Dim NHandl, NBad As Integer
            Dim IsOk As Boolean
            MousePush(OwnerForm, True)
            For I As Integer = 1 To SnapDbRout.SnapshotDatabaseNRec4
                Dim Rec As DatabaseCsdsX.SnapshotRecord = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)
                If (Rec.FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED) <> 0 Then Continue For
                XYZTOXYZX.SnapRecExtractHandleList(Rec, NHandl, Handl)
                SnapValidateAccess.SnapValidateSingleHandleList(Sb, I, Rec.MasterUniqueId, Handl, NHandl, IsOk)
                ' Each bad record's report is followed by a blank line to separate it from the
                ' next.
                If Not IsOk Then NBad += 1 : Sb.AppendLine()
            Next I
            MousePop(OwnerForm)
            MeReport(OwnerForm, "Validate Snapshot Handle Lists", PluralX.Plural(SnapDbRout.SnapshotDatabaseNRec4, "record", 512) & "checked." & vbCrLf & PluralX.Plural(NBad, "bad handle list", 512) & "found." & vbCrLf & vbCrLf & Sb.ToString)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The deleted mark taken off every record.</summary>
    Public Sub SnapUndeleteAllRecords()
        Try
            Dim Msg As String = "Un-delete every deleted record of the snapshot database?"
            ' Cancel is the default button, and any answer other than Ok leaves every record as it
            ' was.
            If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Un-delete All Records", MyMsgBox2X.MMB2.DATABASE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            Dim N As Integer
            For I As Integer = 1 To SnapDbRout.SnapshotDatabaseNRec4
                Dim Rec As DatabaseCsdsX.SnapshotRecord = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)
                If (Rec.FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED) = 0 Then Continue For
                ' Only the deleted bit is cleared; the record's other flags are kept as they were.
                Rec.FlagMask = Rec.FlagMask And Not DatabaseCsdsX.SNAP_BIT_DELETED
                SnapDbRout.SnapshotRecordWrite(I, Rec, 0)
                N += 1
            Next I
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(N, "record", 1) & " un-deleted.", MsgBoxStyle.Information, "Un-delete All Records", MyMsgBox2X.MMB2.DATABASE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The dancers of a formation as text, to compare two formations.</summary>
    Private Function MeStateKey(ByRef Sd As DatabaseCsdsX.StateDataRecord) As String
        ' Two formations give the same key only when every dancer from 1 to NDancer has the same
        ' X, Y, Facing, Couple and Sex in the same order. A formation with no dancers gives an
        ' empty key.
        Dim Sb As New System.Text.StringBuilder
        For I As Integer = 1 To Sd.NDancer
            Sb.Append(Sd.X(I)).Append(","c).Append(Sd.Y(I)).Append(","c).Append(Sd.Facing(I)).Append(","c).Append(Sd.Couple(I)).Append(","c).Append(Sd.Sex(I)).Append(";"c)
        Next I
        Return Sb.ToString
    End Function

    ''' <summary>
    ''' For each record of a range chosen in frmSnapValidateRecordAccess, whether its call,
    ''' executed on its before formation, reaches it (SnapValidateIsolatedSingleRecord). A record
    ''' with the handle list and before formation of an earlier one is a duplicate; one not reached
    ''' while the call still gives its after formation is superfluous. Either may be deleted, as
    ''' the options say.
    ''' </summary>
    Public Sub SnapValidateRecordAccess(ByVal OwnerForm As Form)
        Try
            Using F As New frmSnapValidateRecordAccess
                ' The dialog opens with the options of the last run; they are stored back only
                ' after Ok, so Cancel keeps the earlier options.
                F.HandleToLimit = AccessHandleToLimit
                F.SkipPrivateFlag = AccessSkipPrivateFlag
                F.DeleteDuplicatesFlag = AccessDeleteDuplicatesFlag
                F.DeleteSuperfluousFlag = AccessDeleteSuperfluousFlag
                F.TimeLimitFlag = AccessTimeLimitFlag
                F.ShowWhyNotFlag = AccessShowWhyNotFlag
                F.SearchOnAuthorFlag = AccessSearchOnAuthorFlag
                F.AuthorEqualFlag = AccessAuthorEqualFlag
                F.AuthorUserId = AccessAuthorUserId
                F.ShowDialog(OwnerForm)
                If F.ReturnValue <> MsgBoxResult.Ok Then Exit Sub
                AccessHandleToLimit = F.HandleToLimit
                AccessSkipPrivateFlag = F.SkipPrivateFlag
                AccessDeleteDuplicatesFlag = F.DeleteDuplicatesFlag
                AccessDeleteSuperfluousFlag = F.DeleteSuperfluousFlag
                AccessTimeLimitFlag = F.TimeLimitFlag
                AccessShowWhyNotFlag = F.ShowWhyNotFlag
                AccessSearchOnAuthorFlag = F.SearchOnAuthorFlag
                AccessAuthorEqualFlag = F.AuthorEqualFlag
                AccessAuthorUserId = F.AuthorUserId
                MeValidateAccessRange(OwnerForm, F.StartRec4, F.EndRec4)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeValidateAccessRange(ByVal OwnerForm As Form, ByVal StartRec As Integer, ByVal EndRec As Integer)
        ' Seen maps each handle-list-plus-before-formation key to the first record in the range
        ' that had it.
        Dim Seen As New Dictionary(Of String, Integer)
        Dim Sb As New System.Text.StringBuilder
        Dim Handl(DatabaseCsdsX.SNAP_DB_MAX_N_HANDL) As Short
        Dim NHandl, NChecked, NNotReached, NDuplicate, NSuperfluous, NDeleted, I As Integer
        Dim Msg As String = ""
        Dim Gauge As New clsInProgress
        With Gauge
            .SetCallingForm(OwnerForm)
            .FormCaption = "Validate Snapshot Record Access"
            .IpMessage = "Records " & StartRec & " to " & EndRec
            .CancelButtonVisible = True
            .GaugeVisible = True
            ' The gauge counts records in the range, so records 100 to 149 give a maximum of 50.
            .GaugeMaxValue = EndRec - StartRec + 1
            .MakeModal = True
            .BeginForm()
        End With
        ' Each run stops after a minute when the time limit is chosen.
        Dim StopAt As Date = If(AccessTimeLimitFlag, Now.AddMinutes(1), Date.MaxValue)
        For I = StartRec To EndRec
            If Gauge.IsCancelled OrElse Now > StopAt Then Exit For
            Gauge.TryDoEvents()
            Gauge.GaugeValue = I - StartRec + 1
            Dim Rec As DatabaseCsdsX.SnapshotRecord = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)
            If (Rec.FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED) <> 0 Then Continue For
            If AccessSkipPrivateFlag AndAlso (Rec.FlagMask And DatabaseCsdsX.SNAP_BIT_PRIVATE) <> 0 Then Continue For
            ' For example, with AuthorEqualFlag True and AuthorUserId 7, a record with UserId 7
            ' gives True = True and is kept, while UserId 8 gives False, which differs from True,
            ' so that record is skipped.
            If AccessSearchOnAuthorFlag AndAlso (Rec.UserId = AccessAuthorUserId) <> AccessAuthorEqualFlag Then Continue For
            XYZTOXYZX.SnapRecExtractHandleList(Rec, NHandl, Handl)
            ' Array.IndexOf searches only entries 1 to NHandl, so handles left over from an
            ' earlier, longer record are never matched.
            If AccessHandleToLimit > 0 AndAlso Array.IndexOf(Handl, AccessHandleToLimit, 1, Math.Max(0, NHandl)) < 0 Then Continue For
            NChecked += 1
            Dim Bef As DatabaseCsdsX.StateDataRecord = SNAPROUTX.SnapRecToStateData(Rec, SNAPROUTX.EnumBeforeAfter.BEFORE)
            ' Take(NHandl + 1).Skip(1) keeps entries 1 to NHandl, so handles 12 and 40 give
            ' "12,40|" followed by the formation key.
            Dim Key As String = String.Join(",", Handl.Take(NHandl + 1).Skip(1)) & "|" & MeStateKey(Bef)
            Dim DeleteFlag As Boolean = False
            ' A duplicate is only counted and perhaps deleted; its call is not executed again.
            If Seen.ContainsKey(Key) Then
                NDuplicate += 1
                Sb.AppendLine("Record " & I & " (master " & Rec.MasterUniqueId & "): duplicate of record " & Seen(Key) & If(AccessDeleteDuplicatesFlag, ", deleted.", "."))
                DeleteFlag = AccessDeleteDuplicatesFlag
            Else
                ' The key is stored before validation, so later duplicates point to this record
                ' even when it is deleted as superfluous.
                Seen.Add(Key, I)
                SnapValidateAccess.SnapValidateIsolatedSingleRecord(Rec, I, Handl, NHandl, Msg, 0)
                If Msg.Contains("NOT REACHED") Then
                    NNotReached += 1
                    ' A record is superfluous when its message says NOT REACHED but contains
                    ' neither "not found" nor "differs".
                    Dim Superfluous As Boolean = Not Msg.Contains("not found") AndAlso Not Msg.Contains("differs")
                    If Superfluous Then NSuperfluous += 1
                    DeleteFlag = Superfluous AndAlso AccessDeleteSuperfluousFlag
                    If AccessShowWhyNotFlag Then
                        Sb.AppendLine(Msg & If(DeleteFlag, vbCrLf & "Superfluous, deleted.", "")).AppendLine()
                    Else
                        Sb.AppendLine("Record " & I & " (master " & Rec.MasterUniqueId & ") NOT REACHED" & If(DeleteFlag, ", superfluous, deleted.", "."))
                    End If
                End If
            End If
            ' Deleting only sets the deleted bit and rewrites the record in place, so record
            ' numbers and the record count do not change.
            If DeleteFlag Then
                Rec.FlagMask = Rec.FlagMask Or DatabaseCsdsX.SNAP_BIT_DELETED
                SnapDbRout.SnapshotRecordWrite(I, Rec, 0)
                NDeleted += 1
            End If
        Next I
        Dim Stopped As Boolean = I <= EndRec
        ' The gauge form is closed before the report window opens.
        Gauge.EndForm()
        MeReport(OwnerForm, "Validate Snapshot Record Access", "Record range: " & StartRec & " to " & EndRec & If(Stopped, " (stopped at record " & I & ")", "") & vbCrLf & vbCrLf & _
                 PluralX.Plural(NChecked, "record", 512) & "checked." & vbCrLf & PluralX.Plural(NNotReached, "record", 512) & "not reached (" & NSuperfluous & " superfluous)." & vbCrLf & _
                 PluralX.Plural(NDuplicate, "duplicate", 512) & "found." & vbCrLf & PluralX.Plural(NDeleted, "record", 512) & "deleted." & vbCrLf & vbCrLf & Sb.ToString)
    End Sub

End Module

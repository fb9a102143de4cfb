''' <summary>
''' Whether a snapshot record can be reached: its call is executed on its before formation and
''' the record the engine answers with is compared with it.
''' </summary>
Module SnapValidateAccess

    ''' <summary>
    ''' SnapValidateRtfUpdate searches the report for this exact text to colour it, so the report
    ''' and the colouring must use the same constant.
    ''' </summary>
    Private Const NOT_REACHED As String = "NOT REACHED"

    ''' <summary>
    ''' ShortFlag picks the one-character form ("A" or "-") over the full word, and ActiveFlag alone
    ''' decides which of the pair is returned.
    ''' </summary>
    Public Function GetActiveStr(ByVal ActiveFlag As Boolean, ByVal ShortFlag As Boolean) As String
        If ShortFlag Then Return If(ActiveFlag, "A", "-")
        Return If(ActiveFlag, "Active", "Inactive")
    End Function

    ''' <summary>
    ''' Handl(1..NHandl) gets the record's handle list and Message the report. Style 256 runs the
    ''' engine in debug mode.
    ''' </summary>
    Public Sub SnapValidateIsolatedSingleRecord(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, ByVal IRec4 As Integer, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef Message As String, ByVal Style As Short)
        Dim Bef, Aft, NewSD As DatabaseCsdsX.StateDataRecord
        Dim Found As ExecuteCall1X.FoundInfoRecord
        Dim ECR As ExecuteCall1X.ExecuteCallRecord
        Dim Name As String
        Dim I As Integer
        Try
            ' Handl is used from index 1 to SNAP_DB_MAX_N_HANDL, with index 0 unused. A missing or
            ' too-short array is replaced, and because Handl is ByRef the caller receives the new
            ' array.
            If Handl Is Nothing OrElse Handl.Length < DatabaseCsdsX.SNAP_DB_MAX_N_HANDL + 1 Then ReDim Handl(DatabaseCsdsX.SNAP_DB_MAX_N_HANDL)
            XYZTOXYZX.SnapRecExtractHandleList(SnapRec, NHandl, Handl)
            Name = PARSROUTX.HandleListToCallName(Handl, NHandl)
            ' The call name is built before this test. A record with no handles gets only this
            ' one-line report, and the engine is never run.
            If NHandl <= 0 Then
                Message = "Record " & CStr(IRec4) & " has no handles."
                Exit Sub
            End If
            Bef = SNAPROUTX.SnapRecToStateData(SnapRec, SNAPROUTX.EnumBeforeAfter.BEFORE)
            Aft = SNAPROUTX.SnapRecToStateData(SnapRec, SNAPROUTX.EnumBeforeAfter.AFTER)
            ' NewSD starts initialized, so the comparison further down reads only what the engine
            ' wrote into it.
            NewSD = New DatabaseCsdsX.StateDataRecord
            NewSD.Initialize()
            ECR = ExecuteCall1X.ExecuteCallInit("SnapValidateAccess")
            ' Only bit 256 of Style matters here: Style 257 turns debug mode on, and Style 1
            ' leaves it off.
            ECR.DebugFlag = (Style And 256) <> 0
            ' The record's call runs from its before formation into NewSD. Found then tells
            ' whether any snapshot record answered the call, and which one.
            ExecuteCall1X.ExecuteCall(ECR, Bef, NewSD, Handl, NHandl, Found, ExecuteCall1X.XEQ.NO_PROMPT)
            Message = "Record " & CStr(IRec4) & "  (master " & CStr(SnapRec.MasterUniqueId) & ")" & vbCrLf & Name & vbCrLf & vbCrLf
            If Not Found.FoundFlag Then
                Message &= NOT_REACHED & ": the call is not found (" & Found.FailReason.ToString & ")."
            ElseIf Found.FoundSnapshotRecIndex = IRec4 Then
                Message &= "Reached: the call uses this record."
            Else
                ' A positive index names the other record and its master id; with no index, the
                ' fail reason is shown instead.
                Message &= NOT_REACHED & ": the call is answered by " & If(Found.FoundSnapshotRecIndex > 0, "record " & CStr(Found.FoundSnapshotRecIndex) & " (master " & CStr(Found.FoundSnapshotMasterId) & ")", Found.FailReason.ToString) & "."
                ' This check runs only when another record answered. It compares each dancer's X,
                ' Y and facing with this record's after formation and stops at the first
                ' difference, so the note is added once.
                For I = 1 To Aft.NDancer
                    If NewSD.X(I) <> Aft.X(I) OrElse NewSD.Y(I) <> Aft.Y(I) OrElse NewSD.Facing(I) <> Aft.Facing(I) Then
                        Message &= vbCrLf & "That result differs from this record's after formation."
                        Exit For
                    End If
                Next I
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the report's failures in red.
    ''' </summary>
    Public Sub SnapValidateRtfUpdate(ByVal Rtb As System.Windows.Forms.RichTextBox)
        ' Find returns -1 when the text is absent, so the loop does not run at all.
        Dim P As Integer = Rtb.Find(NOT_REACHED)
        Do While P >= 0
            Rtb.Select(P, NOT_REACHED.Length)
            Rtb.SelectionColor = Color.Red
            ' When a match ends at the last character, the loop stops instead of starting a search
            ' at the end of the text.
            If P + NOT_REACHED.Length >= Rtb.TextLength Then Exit Do
            ' The next search starts just past the current match, so each pass moves forward and
            ' the loop ends.
            P = Rtb.Find(NOT_REACHED, P + NOT_REACHED.Length, RichTextBoxFinds.None)
        Loop
        ' Clears the selection, so the last red match is not left highlighted.
        Rtb.Select(0, 0)
    End Sub

    ''' <summary>
    ''' Checks one record's handle list: 1 to 20 handles, each known to the list database (or a
    ''' special handle from 32000 up), brackets in pairs, and a call in it. Each fault is added to
    ''' FillErrors; IsOk is True when there is none.
    ''' </summary>
    Public Sub SnapValidateSingleHandleList(ByVal FillErrors As System.Text.StringBuilder, ByVal IRec4 As Integer, ByVal MasterId As Integer, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef IsOk As Boolean)
        ' Depth counts the brackets that are open at the current handle.
        Dim I, Depth As Integer
        Dim Head As String = "Record " & CStr(IRec4) & " (master " & CStr(MasterId) & "): "
        ' The builder's length at entry lets this method tell its own faults apart from text that
        ' was already in the shared FillErrors.
        Dim N0 As Integer = FillErrors.Length
        Try
            ' A count outside the allowed range skips all per-handle checks. The formatted handle
            ' list is still appended below.
            If NHandl < 1 OrElse NHandl > DatabaseCsdsX.SNAP_DB_MAX_N_HANDL Then
                FillErrors.AppendLine(Head & CStr(NHandl) & " handles (1 to 20 allowed)")
            Else
                For I = 1 To NHandl
                    Select Case Handl(I)
                        Case 32350 : Depth += 1
                        Case 32351 : Depth -= 1
                    End Select
                    ' After an unmatched ']', Depth goes back to 0, so one stray bracket is
                    ' reported once. For example, "] [ ]" reports a fault at handle 1 and then
                    ' balances.
                    If Depth < 0 Then FillErrors.AppendLine(Head & "']' without '[' at handle " & CStr(I)) : Depth = 0
                    ' Handles from 32000 up are never looked up, so the bracket handles are never
                    ' reported as unknown.
                    If Handl(I) < 32000 AndAlso Not Csds2X.ListDatabase.HandleIsValid(Handl(I)) Then FillErrors.AppendLine(Head & "unknown handle " & CStr(Handl(I)) & " at position " & CStr(I))
                Next I
                ' Tested once after the loop, so a single message is added however many brackets
                ' are left open.
                If Depth > 0 Then FillErrors.AppendLine(Head & "'[' without ']'")
                If Not CHKHLISTX.HandleListContainsACall(Handl, 1, NHandl) Then FillErrors.AppendLine(Head & "no call in the list")
            End If
            ' When any fault was added, the whole handle list follows the messages in formatted
            ' form.
            If FillErrors.Length > N0 Then FillErrors.AppendLine(PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Set after the Try block. If an exception occurs before anything is appended, IsOk still
        ' comes out True.
        IsOk = (FillErrors.Length = N0)
    End Sub

End Module

''' <summary>
''' Entry points for the dance jobs started from menus and buttons: opening the dance view, creating
''' and editing dances, managing templates and showing a dance's properties. The subs share state in
''' CSDS1 and Csds2X: DvDanceName is the dance on screen, DefaultDanceName is the preselected one,
''' and FormDanceView holds the one dance view window. New dances go through
''' DanceFileRoutX.DanceCreate first, and only when it reports success are they opened, in
''' frmDanceEdit or in the view. DanceEditDanceInfo changes only the record it is given, and both
''' properties displays build their text from the same helper.
''' </summary>
Module DanceRoutines
    ''' <summary>
    ''' Which job opened frmDanceEdit.
    ''' </summary>
    Public Enum EnumDanceEditCalledFrom
        ''' <summary>
        ''' Of these, the subs below pass MAIN_MENU (new dance, edit from the menu) and
        ''' DANCE_MOVE_USED_SEQS_TO_DATE; the value reaches the form through DanceEditCalledFrom.
        ''' </summary>
        DANCE_VIEW_EDIT
        DANCE_VIEW_NEW
        DANCE_MOVE_USED_SEQS_TO_DATE
        MAIN_MENU
    End Enum

    ''' <summary>The window that opened frmDanceEdit; it gets the focus back when the edit closes.</summary>
    Public DanceEditCallingForm As Form

    ''' <summary>
    ''' Opens frmDanceEdit on a dance (not modal). Only one dance is edited at a time.
    ''' </summary>
    Public Sub DanceEdit(ByVal DanceName As String, ByVal CalledFrom As EnumDanceEditCalledFrom)
        Try
            ' A null or empty name returns without opening anything or giving a message.
            If String.IsNullOrEmpty(DanceName) Then Exit Sub
            ' The flag is only read here. Every open frmDanceEdit is brought forward so the user
            ' sees the edit that blocks this one before the message appears.
            If Csds2X.DanceEditLoadedFlag Then
                For Each F As Form In Application.OpenForms
                    If TypeOf F Is frmDanceEdit Then
                        F.BringToFront()
                        F.Activate()
                    End If
                Next
                MyMsgBox2X.MyMsgBoxExclamation("A dance is already being edited.")
                Exit Sub
            End If
            ' Form.ActiveForm is Nothing when no form of this application is active, so frmMain is
            ' the fallback and the calling form is never Nothing.
            DanceEditCallingForm = Form.ActiveForm
            If DanceEditCallingForm Is Nothing Then DanceEditCallingForm = My.Forms.frmMain
            Dim FormDanceEdit As New frmDanceEdit
            ' Name and caller are set before Show. Show is not modal, so this sub returns at once
            ' and does not wait for the edit to finish.
            FormDanceEdit.DanceEditDanceName = DanceName
            FormDanceEdit.DanceEditCalledFrom = CalledFrom
            FormDanceEdit.Show()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

    ''' <summary>
    ''' Job "call a dance from the screen": opens the dance view (or brings it forward). OptionMask
    ''' bit 1 takes the default dance without asking when it exists; otherwise the user picks one.
    ''' </summary>
    Public Sub DanceCallFromScreen(ByVal OptionMask As Short)
        Try
            ' The view counts as open only when the flag is set and the stored form still exists
            ' undisposed; otherwise a new view is made below.
            If Csds2X.DanceViewLoadedFlag AndAlso Csds2X.FormDanceView IsNot Nothing AndAlso Not Csds2X.FormDanceView.IsDisposed Then
                With Csds2X.FormDanceView
                    ' a dance picked elsewhere (eg. the recent dances) replaces the one shown
                    If (OptionMask And 1) <> 0 AndAlso DanceSelectX.DanceExists(CSDS1.DefaultDanceName) AndAlso
                       String.Compare(CSDS1.DefaultDanceName, CSDS1.DvDanceName, True) <> 0 Then
                        ' DanceSaveData runs while DvDanceName still names the dance on screen.
                        ' After that the name changes, the history is updated and AfterDanceEdit
                        ' refreshes the view.
                        .DanceSaveData()
                        CSDS1.DvDanceName = CSDS1.DefaultDanceName
                        Csds2X.DanceHistory.AddDanceName(CSDS1.DvDanceName)
                        .AfterDanceEdit()
                    End If
                    ' A minimised window is restored first, otherwise BringToFront and Activate
                    ' would leave it out of sight.
                    If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
                    .BringToFront()
                    .Activate()
                End With
                ' When a view is already open, the job ends here, so a second view is never made.
                Exit Sub
            End If
            Dim DanceName As String = CSDS1.DefaultDanceName
            ' With bit 1 set and an existing default dance, the user is not asked. With bit 0
            ' clear, the picker always opens, preselected on the default. DanceSelect returns an
            ' empty name when nothing is picked.
            If (OptionMask And 1) = 0 OrElse Not DanceSelectX.DanceExists(DanceName) Then
                ' With no dance at all, the user is offered the new dance job instead; that opens
                ' frmDanceEdit, not the view, and this sub ends either way.
                If Not DanceSelectX.DanceAtLeastOneExists(0) Then
                    If MyMsgBox2X.MyMsgBox2("No dance exists yet. Create a new dance?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question,
                        "Call from screen", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "") = MsgBoxResult.Yes Then DanceNew()
                    Exit Sub
                End If
                DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
                If DanceName.Length <= 0 Then Exit Sub
            End If
            MeDanceViewShow(DanceName)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Job "start an empty dance": the empty dance DANCEMPT, made afresh, in the dance view.</summary>
    Public Sub DanceCallFromScreenEmpty()
        Try
            Dim DanceName As String = ""
            Dim OkFlag As Boolean
            If Csds2X.DanceViewLoadedFlag AndAlso Csds2X.FormDanceView IsNot Nothing AndAlso Not Csds2X.FormDanceView.IsDisposed Then
                ' An open view is closed because MeDanceViewShow puts a new frmDanceView into
                ' FormDanceView, which would otherwise leave the old window open without the
                ' stored reference.
                Csds2X.FormDanceView.Close()
            End If
            ' DanceName starts empty and DanceCreate fills it in. The view opens only when OkFlag
            ' comes back true.
            DanceFileRoutX.DanceCreate(DanceName, True, OkFlag, 1)
            If OkFlag Then MeDanceViewShow(DanceName)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The shown dance also becomes the default, so a later call from screen with bit 1 set takes
    ''' it without asking. The names are set before the form is made, so they are in place when it
    ''' starts.
    ''' </summary>
    Private Sub MeDanceViewShow(ByVal DanceName As String)
        CSDS1.DvDanceName = DanceName
        CSDS1.DefaultDanceName = DanceName
        Csds2X.DanceHistory.AddDanceName(DanceName)
        Csds2X.FormDanceView = New frmDanceView
        Csds2X.FormDanceView.Show()
    End Sub

    ''' <summary>Job "create a new dance": frmDanceNew, then the new dance in frmDanceEdit.</summary>
    Public Sub DanceNew()
        Try
            Dim DanceName As String = ""
            Dim OkFlag As Boolean
            ' Same creation as the empty dance job but with option 0; on success the dance opens
            ' for editing rather than in the view.
            DanceFileRoutX.DanceCreate(DanceName, True, OkFlag, 0)
            If OkFlag Then DanceEdit(DanceName, EnumDanceEditCalledFrom.MAIN_MENU)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Job "edit a dance" from the main menu: pick a dance, then frmDanceEdit.</summary>
    Public Sub DanceEditSelect()
        Dim DanceName As String = CSDS1.DefaultDanceName
        ' The picker starts on the default dance and returns an empty name when the user picks
        ' nothing.
        DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        If DanceName.Length > 0 Then DanceEdit(DanceName, EnumDanceEditCalledFrom.MAIN_MENU)
    End Sub

    ''' <summary>
    ''' Job "manage dance templates": pick a template (saved from frmDanceEdit) and delete it, until
    ''' the user stops.
    ''' </summary>
    Public Sub DanceTemplateManager()
        Try
            ' Each round asks for a template again. The loop ends when nothing is selected or the
            ' name maps to no template id (negative); cancelling the confirmation just asks again.
            Do
                Dim TemplateName As String = ""
                Dim SelectedFlag As Boolean
                Csds2X.DanceManager.TemplateSelect("Dance templates - select a template to delete", TemplateName, SelectedFlag)
                If Not SelectedFlag Then Exit Do
                Dim TemplateId As Integer = Csds2X.DanceManager.TemplateNameToTemplateId(TemplateName)
                If TemplateId < 0 Then Exit Do
                ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete the
                ' template.
                If MyMsgBox2X.MyMsgBox2("Delete dance template '" & TemplateName & "'?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2,
                                        "Dance templates", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "") = MsgBoxResult.Ok Then
                    Csds2X.DanceManager.TemplateDeleteByTemplateId(TemplateId)
                End If
            Loop
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The exclusion and problem masks a new dance starts with (DanceInfoRecInit).</summary>
    Public Sub DanceRegistryUpdateNewDanceDefaults(ByVal ExcludeMask As Integer, ByVal ProblemMask As Integer)
        ' The registry values are Int16. CShort throws OverflowException for masks outside -32768
        ' to 32767, and this sub has no handler, so the exception reaches the caller.
        RegistryX.RegistryWriteInt16("NewDanceDefaultFlagMask", CShort(ExcludeMask))
        RegistryX.RegistryWriteInt16("NewDanceDefaultProblemType", CShort(ProblemMask))
    End Sub

    ''' <summary>
    ''' Job "move the used sequences of a dance to a date": the dance opens in frmDanceEdit on its
    ''' used sequences, where they are added to a date.
    ''' </summary>
    Public Sub DanceMoveUsedSeqsToDate()
        Dim DanceName As String = CSDS1.DefaultDanceName
        DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        If DanceName.Length > 0 Then DanceEdit(DanceName, EnumDanceEditCalledFrom.DANCE_MOVE_USED_SEQS_TO_DATE)
    End Sub

    ''' <summary>The dance's description, or "" when it cannot be read.</summary>
    Public Function DanceDescriptionFromDanceName(ByVal DanceName As String) As String
        ' The grid data is searched first, from 1 to NDanceGridData, comparing names without
        ' regard to case; a null description there gives "". The dance's info record is read only
        ' when the grid has no match.
        For I As Integer = 1 To DanceGridDataX.NDanceGridData
            If String.Compare(DanceGridDataX.DanceGridData(I).DanceName, DanceName, True) = 0 Then
                Return If(DanceGridDataX.DanceGridData(I).Description, "")
            End If
        Next
        If Not DanceSelectX.DanceExists(DanceName) Then Return ""
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecRead(DanceName, Rec, Ok)
        Return If(Ok, Rec.DanceDescription.Trim, "")
    End Function

    ''' <summary>Tooltip of the "call from screen" buttons (OptionMask unused).</summary>
    Public Function DanceToolTip(ByVal OptionMask As Short) As String
        ' Names the default dance, which is the one a call with bit 1 set would take when it
        ' exists.
        If CSDS1.DefaultDanceName.Length > 0 Then Return "Call from screen: " & CSDS1.DefaultDanceName
        Return "Call from screen"
    End Function

    ''' <summary>
    ''' Edits the dance's heading (description, date, location, group, level, quick list, timers) in
    ''' frmDanceNew. ModifiedFlag tells whether DanceInfoRec was changed; the caller writes it.
    ''' </summary>
    Public Sub DanceEditDanceInfo(ByVal DanceName As String, ByRef DanceInfoRec As DanceInfoRout.DanceInfoRecord, ByRef ModifiedFlag As Boolean)
        ' ModifiedFlag is cleared first, so a cancel or an exception leaves it False.
        ModifiedFlag = False
        Try
            Dim F As New frmDanceNew
            With F
                .EditInfoFlag = True
                .DanceName = DanceName
                .DescriptionStr = DanceInfoRec.DanceDescription
                .DanceDate = DanceInfoRec.DanceDate
                .LocationStr = DanceInfoRec.Location
                .GroupStr = DanceInfoRec.GroupName
                .DanceLevel = DanceInfoRec.DanceLevel
                .QuickListName = DanceInfoRec.QuickListName
                ' Seconds are split for the form and joined back on OK, for example TipSeconds 135
                ' gives 2 and 15, and 2 * 60 + 15 gives 135 again.
                .TipTimerMinutes = DanceInfoRec.TipSeconds \ 60
                .TipTimerSeconds = DanceInfoRec.TipSeconds Mod 60
                .BreakTimerMinutes = DanceInfoRec.BreakSeconds \ 60
                .BreakTimerSeconds = DanceInfoRec.BreakSeconds Mod 60
                .ShowDialog()
                ' Only OK copies the values back. Every field is overwritten and ModifiedFlag is
                ' set even when the user changed nothing.
                If .ReturnValue = MsgBoxResult.Ok Then
                    DanceInfoRec.DanceDescription = .DescriptionStr
                    DanceInfoRec.DanceDate = .DanceDate
                    DanceInfoRec.Location = .LocationStr
                    DanceInfoRec.GroupName = .GroupStr
                    DanceInfoRec.DanceLevel = .DanceLevel
                    DanceInfoRec.QuickListName = .QuickListName
                    DanceInfoRec.TipSeconds = .TipTimerMinutes * 60 + .TipTimerSeconds
                    DanceInfoRec.BreakSeconds = .BreakTimerMinutes * 60 + .BreakTimerSeconds
                    ModifiedFlag = True
                End If
            End With
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here;
            ' after an exception this line is skipped.
            F.Dispose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

    ''' <summary>
    ''' The text is shared by both properties displays and returned as a StringBuilder so that
    ''' DanceDisplayPropertiesRtf can append to it. Optional lines appear only for a valid date or a
    ''' non-blank field, and timers read m:ss, for example 605 seconds gives "10:05".
    ''' </summary>
    Private Function MeDancePropertiesText(ByVal DanceName As String, ByRef Rec As DanceInfoRout.DanceInfoRecord) As System.Text.StringBuilder
        Dim T As New System.Text.StringBuilder
        T.AppendLine("Dance:  " & DanceName)
        T.AppendLine("Description:  " & Rec.DanceDescription.Trim)
        If DateTimeRoutX.DateIsValid(Rec.DanceDate) Then T.AppendLine("Date:  " & Rec.DanceDate.ToLongDateString)
        If Rec.Location.Trim.Length > 0 Then T.AppendLine("Location:  " & Rec.Location.Trim)
        If Rec.GroupName.Trim.Length > 0 Then T.AppendLine("Group:  " & Rec.GroupName.Trim)
        If Rec.DanceLevel.Trim.Length > 0 Then T.AppendLine("Level:  " & Rec.DanceLevel.Trim)
        If Rec.QuickListName.Trim.Length > 0 Then T.AppendLine("Quick list:  " & Rec.QuickListName.Trim)
        T.AppendLine("Tip timer:  " & Rec.TipSeconds \ 60 & ":" & Format(Rec.TipSeconds Mod 60, "00") &
                     "    Break timer:  " & Rec.BreakSeconds \ 60 & ":" & Format(Rec.BreakSeconds Mod 60, "00"))
        T.AppendLine()
        T.AppendLine("Sequences not used:  " & Rec.UnusedCount)
        T.AppendLine("Sequences used:  " & Rec.UsedCount)
        T.AppendLine("Sequences held:  " & Rec.HeldCount)
        Return T
    End Function

    ''' <summary>Shows the dance's heading and sequence counts.</summary>
    Public Sub DanceDiplayPropertiesRtfShort(ByVal OwnerForm As Form, ByVal DanceName As String)
        Try
            Dim Rec As New DanceInfoRout.DanceInfoRecord
            Dim Ok As Boolean
            DanceInfoRout.DanceInfoRecRead(DanceName, Rec, Ok)
            ' When the record cannot be read, nothing is shown and no message is given here.
            If Not Ok Then Exit Sub
            MYMSGBOXX.MyTextViewerOwner(OwnerForm, -1, -1, MyMsgBox2X.MMB2.NONE, "Dance properties", DanceName,
                                        MeDancePropertiesText(DanceName, Rec).ToString, "", 12803, 64, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

    ''' <summary>
    ''' After frmDanceEdit saved a dance: the properties and what the filters left out. The answer
    ''' comes back in Ians (NO = done, RE_EDIT, CFS = call from screen, NEW_DANCE). DisplayOptionMask
    ''' bit 2: opened from the dance view (no call from screen or new dance is offered).
    ''' </summary>
    Public Sub DanceDisplayPropertiesRtf(ByVal OwnerForm As Form, ByVal DanceName As String,
            ByVal DateFilterFlag As Boolean, ByVal NExcludedByDate As Integer, ByVal ExcludeEmpty As Boolean, ByVal NExcludedEmpty As Integer,
            ByVal ExcludeNotProof As Boolean, ByVal NExcludedNotProof As Integer, ByVal NExcludedRating As Integer,
            ByVal ProblemFilterFlag As Boolean, ByVal NExcludedProblem As Integer, ByVal FrameFilterFlag As Boolean, ByVal NExcludedByFilter As Integer,
            ByVal ExcludeByLevel As Boolean, ByVal NExcludedByLevel As Integer, ByVal NLevelHandle As Integer, ByVal LevelHandle() As Short,
            ByVal LevelHandleCount() As Integer, ByRef Ians As MYMSGBOXX.MyMsgboxResponseEnum, ByVal DisplayOptionMask As Short)
        ' NO is set before anything else, so a failed read, an exception, OK or closing the box
        ' all leave NO.
        Ians = MYMSGBOXX.MyMsgboxResponseEnum.NO
        Try
            Dim Rec As New DanceInfoRout.DanceInfoRecord
            Dim Ok As Boolean
            DanceInfoRout.DanceInfoRecRead(DanceName, Rec, Ok)
            If Not Ok Then Exit Sub
            Dim T As System.Text.StringBuilder = MeDancePropertiesText(DanceName, Rec)
            T.AppendLine()
            T.AppendLine("Sequences left out:")
            If DateFilterFlag Then T.AppendLine("   used on the dates to exclude:  " & NExcludedByDate)
            If ExcludeEmpty Then T.AppendLine("   empty:  " & NExcludedEmpty)
            If ExcludeNotProof Then T.AppendLine("   not proofread:  " & NExcludedNotProof)
            If NExcludedRating > 0 Then T.AppendLine("   by rating:  " & NExcludedRating)
            If ProblemFilterFlag Then T.AppendLine("   with problems:  " & NExcludedProblem)
            If FrameFilterFlag Then T.AppendLine("   by frame filters:  " & NExcludedByFilter)
            If ExcludeByLevel Then
                T.AppendLine("   above the level:  " & NExcludedByLevel)
                ' LevelHandle and LevelHandleCount are read from 1 to NLevelHandle, so element 0
                ' is not used and each array needs at least NLevelHandle + 1 elements.
                For I As Integer = 1 To NLevelHandle
                    T.AppendLine("      " & Csds2X.ListDatabase.HandleToCallName(LevelHandle(I)) & "  (" & LevelHandleCount(I) & ")")
                Next
            End If
            ' The empty first entry makes button numbers match Choice: 1 OK, 2 Edit again, 3 Call
            ' from screen, 4 New dance. Count - 1 passes 4 buttons, or 2 when bit 2 is set, in
            ' which case only 1 or 2 can come back.
            Dim Buttons As New List(Of String)
            Buttons.Add("")
            Buttons.Add("OK")
            Buttons.Add("Edit again")
            If (DisplayOptionMask And 2) = 0 Then
                Buttons.Add("Call from screen")
                Buttons.Add("New dance")
            End If
            Dim Choice As Integer
            ButtonBoxX.ButtonBox(OwnerForm, "Dance saved - " & DanceName, T.ToString, Buttons.Count - 1, Buttons.ToArray, Choice, MyMsgBox2X.MMB2.NONE, 0, 0)
            ' Choice 1 and any value not listed keep the NO set at the start.
            Select Case Choice
                Case 2 : Ians = MYMSGBOXX.MyMsgboxResponseEnum.RE_EDIT
                Case 3 : Ians = MYMSGBOXX.MyMsgboxResponseEnum.CFS
                Case 4 : Ians = MYMSGBOXX.MyMsgboxResponseEnum.NEW_DANCE
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

End Module

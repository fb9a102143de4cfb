Friend Class clsMusicQuick

    Private Const REG_QUICK_LIST_NAME As String = "MusicQuickListName"
    Private Const DEFAULT_LIST_NAME As String = "default"
    Private Const DEFAULT_DESCRIPTION As String = "Default"

    ''' <summary>
    ''' Set once a list has been read. Until then DataWrite writes nothing.
    ''' </summary>
    Private QuickListHasBeenReadFlag As Boolean
    ''' <summary>
    ''' The arrays are 1-based. Slots 1 to NItem hold the list, and MaxNItem is the highest usable
    ''' index.
    ''' </summary>
    Private MaxNItem, NItem As Integer
    Private UniqueIdList() As Integer
    Private MusicQuickListName As String
    Private MeQuickListFirstRec As MusicQuickListRoutX.QuickListFirstRecord
    ''' <summary>
    ''' Appends one id to the end of the list. Invalid ids and ids already present are skipped, and
    ''' AddedFlag stays False for them.
    ''' </summary>
    Public Sub AddItem(ByVal CurForm As Form, ByVal UniqueId As Integer, ByRef AddedFlag As Boolean, _
                       ByVal OptionMask As Short)
        '     OptionMask:  1 = don't update list box yet, 2 = update and confirm add
        Try
            AddedFlag = False
            If MusicDatabase.UniqueIdIsValid(UniqueId) = False Then Exit Sub

            ' Only slots 1 to NItem are searched, so stale values left beyond NItem after removals
            ' do not count as duplicates.
            Dim IRec As Integer = ArraySearchX.IndexOfValueInInt32Array(UniqueId, UniqueIdList, 1, NItem)
            If IRec > 0 Then Exit Sub

            ' Capacity grows in steps of 200, so a run of adds resizes the array only once every
            ' 200 items.
            If NItem >= MaxNItem Then
                MaxNItem = MaxNItem + 200
                ReDim Preserve UniqueIdList(MaxNItem)
            End If

            NItem = NItem + 1
            IRec = NItem
            UniqueIdList(IRec) = UniqueId

            ' Bit 2 takes precedence over bit 1. Bit 1 alone skips the window refresh so a batch
            ' caller can refresh once at the end.
            If (OptionMask And 2) <> 0 Then
                UpdateAfterChanges()
                ConfirmAdded(CurForm, 1)
            ElseIf (OptionMask And 1) = 0 Then
                UpdateAfterChanges()
            End If
            AddedFlag = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the header and ids of MusicQuickListName. Ids no longer valid in the database are
    ''' dropped, so NItem can be smaller than the stored count. A missing list leaves an empty list
    ''' with default header values, and it still counts as read, so the next DataWrite creates it.
    ''' </summary>
    Public Sub DataRead(ByVal OptionMask As Short)
        '    OptionMask:  1=no error messages

        Dim ListExistsFlag As Boolean
        Try
            Dim ErrMsg As String
            If ListExists(MusicQuickListName) = False Then
                If (OptionMask And 1) = 0 Then
                    ErrMsg = "Music quick list not found" & vbCrLf & vbCrLf & MusicQuickListName
                    MyMsgBox2X.MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Information, "Music Quick List Not Found", _
                                                 MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                End If
                ListExistsFlag = False
            Else
                MeQuickListFirstRec = FirstRecRead(MusicQuickListName, ListExistsFlag)
            End If

            If ListExistsFlag = True Then
                ' A negative stored count is treated as zero.
                Dim NItemMax As Integer = Misc.ZeroOrGreaterInt32(MeQuickListFirstRec.NItem)
                Dim UniqueIdArray() As Integer = Csds2X.MusicDatabase.ListDataRead(MusicX.EnumMusicListType.QuickList, _
                                                                                   MusicQuickListName, NItemMax)
                ' Leaves 100 free slots before AddItem has to grow the array.
                MaxNItem = NItemMax + 100
                ReDim Preserve UniqueIdList(MaxNItem)

                NItem = 0
                Dim I As Integer
                For I = 1 To NItemMax
                    Dim TempId As Integer = UniqueIdArray(I)
                    If Csds2X.MusicDatabase.UniqueIdIsValid(TempId) = True Then
                        NItem = NItem + 1
                        UniqueIdList(NItem) = TempId
                    End If
                Next
            End If

            If ListExistsFlag = False Then
                NItem = 0
                MaxNItem = 100
                ReDim Preserve UniqueIdList(MaxNItem)
                MeFirstRecInit(MeQuickListFirstRec)
            End If

            QuickListHasBeenReadFlag = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the header and then the ids under the current name. The header NItem is set from the
    ''' in-memory count so the two agree.
    ''' </summary>
    Public Sub DataWrite()
        '
        '     only write if the list has actually been read
        '
        If QuickListHasBeenReadFlag = False Then Exit Sub

        Try
            ' The array is trimmed to exactly NItem entries after slot 0 before the write. An
            ' empty list keeps a two-slot array (0 and 1) instead of a zero-length one.
            If NItem <= 0 Then
                MaxNItem = 1
                ReDim UniqueIdList(MaxNItem)
            ElseIf NItem < MaxNItem Then
                MaxNItem = NItem
                ReDim Preserve UniqueIdList(MaxNItem)
            End If

            MeQuickListFirstRec.NItem = NItem
            MusicDatabase.ListHeaderWrite(MusicX.EnumMusicListType.QuickList, MusicQuickListName, _
                                          MeQuickListFirstRec.Description, MeQuickListFirstRec.RemoveWhenLoadedFlag, _
                                          MeQuickListFirstRec.CloseWindowWhenLoadedFlag)
            MusicDatabase.ListDataWrite(MusicX.EnumMusicListType.QuickList, MusicQuickListName, NItem, UniqueIdList)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' After the user confirms, the list is emptied and saved at once.
    ''' </summary>
    Public Sub ClearList()
        Dim MsgStr As String = FormattedDescription(4) & vbCrLf & vbCrLf & _
                                "Clear this quick list?"
        Dim Ans As MsgBoxResult = MyMsgBox2(MsgStr, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
                                            "Confirm Clear", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
        If Ans = MsgBoxResult.Ok Then
            NItem = 0
            DataWrite()
            UpdateAfterChanges()
        End If
    End Sub
    Public ReadOnly Property NRec() As Integer
        Get
            NRec = NItem
        End Get
    End Property
    ''' <summary>
    ''' Unlike the flag properties, setting the description saves the whole list at once.
    ''' </summary>
    Public Property Description() As String
        Get
            Return MeQuickListFirstRec.Description.Trim
        End Get

        Set(ByVal value As String)
            MeQuickListFirstRec.Description = value.Trim
            DataWrite()
        End Set
    End Property
    ''' <summary>
    ''' Changes the value in memory only. It is persisted by the next DataWrite.
    ''' </summary>
    Public Property RemoveWhenLoadedFlag() As Boolean
        Get
            Return MeQuickListFirstRec.RemoveWhenLoadedFlag
        End Get

        Set(ByVal value As Boolean)
            MeQuickListFirstRec.RemoveWhenLoadedFlag = value
        End Set
    End Property
    Public Property CloseWindowWhenLoadedFlag() As Boolean
        Get
            Return MeQuickListFirstRec.CloseWindowWhenLoadedFlag
        End Get

        Set(ByVal value As Boolean)
            MeQuickListFirstRec.CloseWindowWhenLoadedFlag = value
        End Set
    End Property
    ''' <summary>
    ''' The default property returns the index (1 to NItem) of the id, or -1 if the id is not in the
    ''' list.
    ''' </summary>
    Default Public ReadOnly Property UniqueIdToIRec(ByVal UniqueId As Integer) As Integer
        Get
            '
            '     return -1 if record not in this list
            '
            Dim I As Integer

            For I = 1 To NItem
                If UniqueIdList(I) = UniqueId Then Return I
            Next

            Return -1
        End Get
    End Property
    ''' <summary>
    ''' Switching to the name already loaded, compared without regard to case, does nothing. Unless
    ''' bit 1 is set, the user must agree to stop an active playlist, and the current list is saved
    ''' before the new one is read.
    ''' </summary>
    Public Sub ChangeList(ByVal PassedListName As String, ByVal OptionMask As Short)
        '     OptionMask:  1=don't confirm or save the current list first
        Try
            If PassedListName.Length = 0 Then Exit Sub
            If StrComp(PassedListName, ListName, CompareMethod.Text) = 0 Then Exit Sub

            If (OptionMask And 1) = 0 Then
                '
                '     if this is music quick list, check if the playlist is active
                '
                If MusicQuickListLoadedFlag AndAlso CSDS1.MusicQuickPlaylistActiveFlag Then
                    Dim MsgStr As String = "Playlist is active for the current quick list." & _
                                            vbCrLf & vbCrLf & "Do you want to stop playlist " & _
                                            "mode and replace the quick list?"
                    Dim Ans As MsgBoxResult = MyMsgBox2X.MyMsgBox2(MsgStr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                                                                   "Replace Quick List?", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                    If Ans <> MsgBoxResult.Yes Then Exit Sub
                End If

                DataWrite()
            End If

            MusicQuickListName = PassedListName
            DataRead(0)
            ' Cleared only after the new list is read, so the playlist never refers to the new
            ' list.
            CSDS1.MusicQuickPlaylistActiveFlag = False

            If MusicQuickListLoadedFlag Then FormMusicQuickList.AfterChangeActiveList()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Creates only the header of a new list, with no items, and does not switch to it. Returns ""
    ''' on cancel or error. The two flags offered on the form default to the user's previous choice,
    ''' stored in the registry.
    ''' </summary>
    Public Function ListCreate() As String

        '
        '     return the quick list name if successful
        '

        Try

            Dim RemoveWhenLoadedFlag, CloseWindowWhenLoadedFlag As Boolean
            Dim NewListName As String = String.Empty
            Dim Description As String = String.Empty
            Dim TempFirstRec As MusicQuickListRoutX.QuickListFirstRecord = Nothing

            Dim NewForm As New frmMusicQuickNew 'create new instance here
            NewForm.NewFlag = True
            NewForm.QuickListName = ""
            NewForm.Description = ""
            NewForm.RemoveWhenLoadedFlag = RegistryX.RegistryReadBoolean("QuicklistNewRemoveWhenLoaded", False)
            NewForm.CloseWindowWhenLoadedFlag = RegistryX.RegistryReadBoolean("QuicklistNewCloseWhenLoaded", False)
            NewForm.ShowDialog()
            Dim ReturnValue As MsgBoxResult = NewForm.ReturnValue
            If ReturnValue = MsgBoxResult.Ok Then
                NewListName = NewForm.QuickListName
                Description = NewForm.Description
                RemoveWhenLoadedFlag = NewForm.RemoveWhenLoadedFlag
                CloseWindowWhenLoadedFlag = NewForm.CloseWindowWhenLoadedFlag
                RegistryX.RegistryWriteBoolean("QuicklistNewRemoveWhenLoaded", RemoveWhenLoadedFlag)
                RegistryX.RegistryWriteBoolean("QuicklistNewCloseWhenLoaded", CloseWindowWhenLoadedFlag)
            End If
            NewForm = Nothing

            If ReturnValue <> MsgBoxResult.Ok Then Return ""

            ' An empty description is stored as "Default".
            If Description.Length <= 0 Then Description = DEFAULT_DESCRIPTION
            MeFirstRecInit(TempFirstRec)
            TempFirstRec.Description = Description
            TempFirstRec.RemoveWhenLoadedFlag = RemoveWhenLoadedFlag
            TempFirstRec.CloseWindowWhenLoadedFlag = CloseWindowWhenLoadedFlag
            FirstRecWrite(NewListName, TempFirstRec)
            Return NewListName

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' NItem and LastModified are not touched. DataWrite sets the count from the list.
    ''' </summary>
    Private Sub MeFirstRecInit(ByRef PassedQuickListFirstRec As MusicQuickListRoutX.QuickListFirstRecord)
        'initialize without a file read

        Try

            PassedQuickListFirstRec.Description = DEFAULT_DESCRIPTION
            PassedQuickListFirstRec.RemoveWhenLoadedFlag = False
            PassedQuickListFirstRec.CloseWindowWhenLoadedFlag = False

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only slots 1 to NItem are shuffled.
    ''' </summary>
    Public Sub Shuffle()
        ShuffleArray.ShuffleArrayInt32(UniqueIdList, 1, NItem, NItem * 2)
    End Sub
    ''' <summary>
    ''' Bits can be combined. With description "Road Trip", list "mix1" and mask 6, the result is
    ''' "Quick List = Road Trip  (MIX1)". Bit 1 adds two line breaks, not one.
    ''' </summary>
    Public Function FormattedDescription(ByVal OptionMask As Short) As String
        '
        'OptionMask:  1=leading vbCrLf, 2=prefix with "Quick List = "
        '             4=suffix with  "  (QUICKLISTNAME)"
        '
        Dim NewStr As String = ""

        Try

            If (OptionMask And 1) <> 0 Then NewStr = NewStr & vbCrLf & vbCrLf
            If (OptionMask And 2) <> 0 Then NewStr = NewStr & "Quick List = "
            NewStr = NewStr & MeQuickListFirstRec.Description.Trim
            If (OptionMask And 4) <> 0 Then NewStr = NewStr & "  (" & MusicQuickListName.ToUpper & ")"

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return NewStr
    End Function
    Public Sub UpdateAfterChanges()
        If MusicQuickListLoadedFlag Then
            FormMusicQuickList.LoadData(-1, 0)
        End If
    End Sub
    ''' <summary>
    ''' Ticking the check box turns these notices off and saves that choice to the registry.
    ''' </summary>
    Private Sub ConfirmAdded(ByVal CurForm As Form, ByVal AddedCount As Integer)
        Try

            If CSDS1.MusicSettings.NotifyAddToQuickListFlag Then
                Dim MsgStr As String = PluralX.Plural(AddedCount, "item", 513) & "added to Music Quick List." & _
                    FormattedDescription(7)
                Dim CheckedFlag As Boolean = False
                Dim Ans As MsgBoxResult = MyMsgBox2X.MyMsgBox2OwnerCheckbox(CurForm, MsgStr, _
                        MsgBoxStyle.OkOnly, "Quick List Updated", "Do not show this message again", _
                        CheckedFlag, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                If CheckedFlag Then
                    CSDS1.MusicSettings.NotifyAddToQuickListFlag = False
                    RegistryX.RegistryWriteBoolean("MusicNotifyAddToQuickListFlag", _
                                                   CSDS1.MusicSettings.NotifyAddToQuickListFlag)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Errors from the window itself are ignored here, so a mode change never shows a message for a
    ''' window that is closing.
    ''' </summary>
    Public Sub UpdateAfterModeChange(ByVal DesiredForeColor As Color, ByVal DesiredBackColor As Color)
        Try

            If MusicQuickListLoadedFlag Then
                Try
                    With FormMusicQuickList
                        .BackColor = DesiredBackColor
                        .ForeColor = DesiredForeColor
                        .Refresh()
                    End With
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public ReadOnly Property ListName() As String
        Get
            Return MusicQuickListName
        End Get
    End Property
    ''' <summary>
    ''' The two check boxes on the window are copied into the header first, because the flag
    ''' properties do not save anything themselves.
    ''' </summary>
    Public Function ListNew() As String
        '
        '     return the quick list name if successful
        '

        Try

            '
            '     first save the current list, in case there are modifications
            '
            If MusicQuickListLoadedFlag Then
                With FormMusicQuickList
                    MeQuickListFirstRec.RemoveWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(.chkRemoveWhenLoaded)
                    MeQuickListFirstRec.CloseWindowWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(.chkCloseWindowWhenLoaded)
                End With
                DataWrite()
            End If

            Dim NewQuickListName As String = ListCreate()
            If NewQuickListName.Length > 0 Then
                ' Option 0, so ChangeList saves and confirms before switching.
                ChangeList(NewQuickListName, 0)
            End If

            Return NewQuickListName

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' The current list name is kept between sessions, and "default" is used the first time.
    ''' </summary>
    Public Sub RegistryRead()
        MusicQuickListName = RegistryX.RegistryReadString(REG_QUICK_LIST_NAME, DEFAULT_LIST_NAME)
    End Sub
    Public Sub RegistryWrite()
        RegistryX.RegistryWriteString(REG_QUICK_LIST_NAME, MusicQuickListName)
    End Sub
    ''' <summary>
    ''' The dialog values go into the header and are saved under the old name before any rename. If
    ''' the new name is already taken, the description and flag changes are still saved and only the
    ''' name stays the same. A rename changes MusicQuickListName only when the database rename
    ''' succeeds.
    ''' </summary>
    Public Sub Edit(ByRef SuccessFlag As Boolean, ByRef OutputMessageFlag As Boolean, ByRef MsgStr As String, _
                    ByRef MsgType As MsgBoxStyle, ByRef MsgTitle As String)
        '     MsgTitle not defined here and is not returned; it is passed on so that
        '     it can be defined in the calling proc to be more specific

        Dim NewQuickListName As String = String.Empty
        Dim OldQuickListName As String = String.Empty

        Try

            SuccessFlag = False
            OutputMessageFlag = False

            OldQuickListName = MusicQuickListName

            Dim NewForm As New frmMusicQuickNew 'create new instance here
            NewForm.NewFlag = False
            NewForm.QuickListName = OldQuickListName

            NewForm.Description = MeQuickListFirstRec.Description
            NewForm.RemoveWhenLoadedFlag = MeQuickListFirstRec.RemoveWhenLoadedFlag
            NewForm.CloseWindowWhenLoadedFlag = MeQuickListFirstRec.CloseWindowWhenLoadedFlag
            NewForm.ShowDialog()
            Dim ReturnValue As MsgBoxResult = NewForm.ReturnValue
            If ReturnValue = MsgBoxResult.Ok Then
                NewQuickListName = NewForm.QuickListName
                MeQuickListFirstRec.Description = NewForm.Description
                MeQuickListFirstRec.RemoveWhenLoadedFlag = NewForm.RemoveWhenLoadedFlag
                MeQuickListFirstRec.CloseWindowWhenLoadedFlag = NewForm.CloseWindowWhenLoadedFlag
            End If
            NewForm = Nothing

            If ReturnValue <> MsgBoxResult.Ok Then Exit Sub
            DataWrite()

            ' A change of case alone is not treated as a rename.
            If StrComp(OldQuickListName, NewQuickListName, CompareMethod.Text) <> 0 Then
                If ListExists(NewQuickListName) = True Then
                    MsgStr = "Quick List " & NewQuickListName & " already exists." & vbCrLf & vbCrLf & _
                                "Quick List " & OldQuickListName & " not renamed."
                    MsgType = MsgBoxStyle.Exclamation
                    OutputMessageFlag = True
                Else
                    MusicDatabase.ListRename(MusicX.EnumMusicListType.QuickList, MusicQuickListName, _
                                             NewQuickListName, SuccessFlag)
                    If SuccessFlag = True Then
                        MusicQuickListName = NewQuickListName
                        OutputMessageFlag = False
                    End If
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Indices are 1-based list positions. Positions out of the array's range are reported through
    ''' the exception handler, and the list is left unchanged.
    ''' </summary>
    Public Sub SwapTwoItems(ByVal I As Integer, ByVal J As Integer)

        Try

            Dim TempId As Integer = UniqueIdList(I)
            UniqueIdList(I) = UniqueIdList(J)
            UniqueIdList(J) = TempId

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' IQuick is a list position from 1 to NItem.
    ''' </summary>
    Friend Function MusicRecFromIndex(ByVal IQuick As Integer) As DatabaseCsdsX.MusicRecord

        Dim SuccessFlag As Boolean
        Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(UniqueIdList(IQuick), SuccessFlag, 0)
        If SuccessFlag = False Then MusicRec.UniqueId = -1
        Return MusicRec 'a UniqueId of -1 indicates a problem

    End Function
    ''' <summary>
    ''' Both arrays use slots 1 to Length-1 and ignore slot 0. Every listed id is first marked -1,
    ''' then the list is closed up in one pass that keeps the order of what remains. For example,
    ''' 5,7,9,11 with 7 and 11 removed becomes 5,-1,9,-1 and then 5,9, with NItem = 2. Ids not in
    ''' the list are ignored. The capacity is not reduced.
    ''' </summary>
    Public Sub RemoveSeveralItems(ByRef ArrayUniqueId() As Integer)

        Try

            Dim NToRemove As Integer = ArrayUniqueId.Length - 1
            If NToRemove <= 0 Then Exit Sub

            '
            '     mark the items being removed, then close up the gaps
            '
            Dim IRec As Integer
            Dim IKill As Integer
            For IKill = 1 To NToRemove
                IRec = UniqueIdToIRec(ArrayUniqueId(IKill)) 'essentially a linear search
                If IRec >= 1 And IRec <= NItem Then UniqueIdList(IRec) = -1
            Next
            Dim IList, JList As Integer
            JList = 0
            ' JList trails IList, so a copy never overwrites an entry that has not been checked
            ' yet.
            For IList = 1 To NItem
                If UniqueIdList(IList) <> -1 Then
                    JList = JList + 1
                    If JList <> IList Then UniqueIdList(JList) = UniqueIdList(IList)
                End If
            Next
            NItem = JList

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The ids are in slots 1 to Length-1. Each add runs with option 1, so the window is reloaded
    ''' only once after the loop, and only if something was added.
    ''' </summary>
    Public Sub AddSeveralItems(ByVal CurForm As Form, ByRef ArrayUniqueId() As Integer)

        Try

            Dim NToAdd As Integer = ArrayUniqueId.Length - 1
            If NToAdd <= 0 Then Exit Sub

            Dim InProg As clsInProgress = New clsInProgress
            With InProg
                .SetCallingForm(CurForm)
                .FormCaption = ""
                .IpMessage = "Adding items to Quick List..."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = NToAdd
                .BeginForm()
            End With
            ' The calling form stays disabled while TryDoEvents runs, so the user cannot act on it
            ' in the middle of the batch. It is re-enabled before the summary message.
            CurForm.Enabled = False

            Dim AddedFlag As Boolean
            Dim AddedCount As Integer = 0
            Dim I As Integer = 0
            ' Cancelling stops further adds, but items already added stay in the list.
            Do While I < NToAdd And InProg.IsCancelled = False
                I = I + 1
                InProg.TryDoEvents()
                AddItem(CurForm, ArrayUniqueId(I), AddedFlag, 1)
                If AddedFlag Then AddedCount = AddedCount + 1
                InProg.GaugeValue = I
            Loop

            CurForm.Enabled = True
            InProg.EndForm()
            InProg = Nothing
            NorleniaMisc.FormSetFocus(CurForm)

            If AddedCount > 0 Then UpdateAfterChanges()

            ' Called even when nothing was added, so the user sees a count of zero.
            ConfirmAdded(CurForm, AddedCount)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns a copy with slots 1 to NItem filled and slot 0 left at zero. An empty list gives a
    ''' one-element array, which the batch add and remove methods treat as nothing to do.
    ''' </summary>
    Public Function GetArrayUniqueId() As Integer()
        Dim ArrayUniqueId(0) As Integer
        Try
            ReDim ArrayUniqueId(NItem)
            Dim IRec As Integer
            For IRec = 1 To NItem
                ArrayUniqueId(IRec) = UniqueIdList(IRec)
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return ArrayUniqueId

    End Function


    '	FILE SECTION
    Public Sub CopyList(ByVal OldQuickListName As String, ByRef NewQuickListName As String, _
                        ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)
        '     OPTIONMASK: 1 = do not display success message
        '
        SuccessFlag = False
        Try
            ' The entered name is returned to the caller through NewQuickListName, even when the
            ' copy fails.
            GetNewNameX.GetNewName(NewQuickListName, -1, "Copy Quick List", _
                                   "Name for copy of quick list " & OldQuickListName, 0)
            If NewQuickListName.Length <= 0 Then Exit Sub

            ' An existing list is never overwritten by a copy or rename.
            If ListExists(NewQuickListName) = True Then
                Dim ErrMsg As String = "Quick List " & NewQuickListName & " already exists." & _
                                        vbCrLf & vbCrLf & "Quick List " & OldQuickListName & " not copied."
                MyMsgBox2X.MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Exclamation, "Fail", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            Csds2X.MusicDatabase.ListCopy(MusicX.EnumMusicListType.QuickList, OldQuickListName, NewQuickListName, _
                                          SuccessFlag)

            If SuccessFlag = True AndAlso (OptionMask And 1) = 0 Then
                Dim ErrMsg As String = "Quick List " & OldQuickListName & " copied to " & NewQuickListName & "."
                MyMsgBox2X.MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Information, "Success", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub RenameList(ByVal OldQuickListName As String, ByRef NewQuickListName As String, _
                          ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)
        '     OPTIONMASK: 1 = do not display success message
        SuccessFlag = False
        Try

            GetNewNameX.GetNewName(NewQuickListName, -1, "Rename Quick List", _
                                    "Enter new name for quick list " & OldQuickListName, 0)
            If NewQuickListName.Length <= 0 Then Exit Sub

            If ListExists(NewQuickListName) = True Then
                Dim ErrMsg As String = "Quick List " & NewQuickListName & " already exists." & _
                                        vbCrLf & vbCrLf & "Quick List " & OldQuickListName & " not renamed."
                MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Exclamation, "Fail", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            Csds2X.MusicDatabase.ListRename(MusicX.EnumMusicListType.QuickList, OldQuickListName, NewQuickListName, _
                                            SuccessFlag)

            If SuccessFlag = True AndAlso (OptionMask And 1) = 0 Then
                Dim ErrMsg As String = "Quick List renamed." & vbCrLf & vbCrLf & "Old  =  " & OldQuickListName & _
                        vbCrLf & "New  -  " & NewQuickListName
                MyMsgBox2X.MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Information, "Success", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the combo with every list whose header can be read, sorted by "description  (name)".
    ''' The item data is the position in sorted order, starting at 1, with 0 for the "-" entry. If
    ''' QuickListName is empty or not found, "-" is selected.
    ''' </summary>
    Public Sub ComboBoxFill(ByRef comboQuickList As ComboBox, ByVal QuickListName As String)
        '
        '     do  sorted by description
        '

        Try
            Dim NItemMax As Integer = 10
            Dim Description() As String
            ReDim Description(NItemMax)
            Dim ListName() As String
            ReDim ListName(NItemMax)
            Dim TheList() As String = GetListNameArray()

            ' This local count shadows the field and counts combo entries only.
            Dim NItem As Integer = 0
            Dim NewListName As String
            Dim ExistsFlag As Boolean
            Dim I As Integer
            For I = 1 To TheList.Length - 1
                NewListName = TheList(I)
                Dim NewFirstRec As MusicQuickListRoutX.QuickListFirstRecord = FirstRecRead(NewListName, ExistsFlag)

                If ExistsFlag = True Then
                    NItem = NItem + 1
                    If NItem > NItemMax Then
                        NItemMax = NItemMax + 10
                        ReDim Preserve Description(NItemMax)
                        ReDim Preserve ListName(NItemMax)
                    End If
                    Description(NItem) = NewFirstRec.Description.Trim & "  (" & NewListName & ")"
                    ListName(NItem) = NewListName
                End If
            Next

            Dim SortNext(NItem), SortIndex(NItem) As Integer
            QSSORTX.QSSort(Description, NItem, SortNext, SortIndex, False)

            ComboBoxRoutX.ComboBoxPopulateBegin(comboQuickList)
            ComboBoxRoutX.ComboBoxAddItem(comboQuickList, "-", 0)
            Dim PassedListNameIndex As Integer = 0
            ' The sorted order is walked as a chain that starts at SortNext(0), with each
            ' SortNext(J) giving the next index.
            Dim J As Integer = SortNext(0)
            For I = 1 To NItem
                ComboBoxRoutX.ComboBoxAddItem(comboQuickList, Description(J), I)
                If StrComp(ListName(J), QuickListName, CompareMethod.Text) = 0 Then _
                    PassedListNameIndex = I
                J = SortNext(J)
            Next
            ComboBoxRoutX.ComboBoxPopulateEnd(comboQuickList)

            ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboQuickList, PassedListNameIndex, 0)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub ComboBoxItemDelete(ByRef comboQuickList As ComboBox)

        Try

            Dim FirstPart As String
            Dim ICh As Integer
            Dim SecondPart, MsgStr As String
            Dim Selection As String = comboQuickList.Text

            ' Splits a combo entry of the form "description  (name)", as built by ComboBoxFill, at
            ' the first "  (". For "Road Trip  (mix1)", ICh is 10, FirstPart is "Road Trip", the
            ' text after ICh+3 is "mix1)", and dropping its last character gives the list name
            ' "mix1".
            ICh = InStr(Selection, "  (")
            ' Entries without the "  (" separator, such as the "-" placeholder, are left alone.
            If ICh <= 0 Then Exit Sub

            FirstPart = Mid(Selection, 1, ICh - 1)
            Selection = Mid(Selection, ICh + 3)
            SecondPart = Mid(Selection, 1, Selection.Length - 1)
            MsgStr = FirstPart & "  (" & SecondPart & ")" & vbCrLf & vbCrLf & "Delete this quick list?"

            If MyMsgBox2X.ConfirmDelete(MsgStr, MyMsgBox2X.MMB2.MUSIC, 4098, "Quick List", 0, "") = False Then Exit Sub

            ListDelete(SecondPart)

            ComboBoxFill(comboQuickList, "")

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Friend Sub FirstRecWrite(ByVal PassedListName As String, _
                             ByRef QuickListFirstRec As MusicQuickListRoutX.QuickListFirstRecord)

        Try
            Csds2X.MusicDatabase.ListHeaderWrite(MusicX.EnumMusicListType.QuickList, PassedListName, _
                                                 QuickListFirstRec.Description, _
                                                 QuickListFirstRec.RemoveWhenLoadedFlag, _
                                                 QuickListFirstRec.CloseWindowWhenLoadedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' A missing list returns an all-default record with SuccessFlag False. Callers must check the
    ''' flag before using the fields.
    ''' </summary>
    Friend Function FirstRecRead(ByVal PassedListName As String, ByRef SuccessFlag As Boolean) As MusicQuickListRoutX.QuickListFirstRecord
        '    SUCCESS_FLAG     TRUE for success, FALSE for failure

        SuccessFlag = False
        Dim R As New MusicQuickListRoutX.QuickListFirstRecord
        R = Nothing

        Try

            '    now see if the list exists
            If ListExists(PassedListName) = True Then

                Csds2X.MusicDatabase.ListHeaderRead(MusicX.EnumMusicListType.QuickList, PassedListName, _
                                                     R.Description, R.NItem, R.RemoveWhenLoadedFlag, _
                                                     R.CloseWindowWhenLoadedFlag, R.LastModified)

                SuccessFlag = True
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return R
    End Function
    Public Function ListExists(ByVal QuickListName As String) As Boolean
        Return Csds2X.MusicDatabase.ListIsInDatabase(MusicX.EnumMusicListType.QuickList, QuickListName)
    End Function

    Public Sub ListDelete(ByVal QuickListName As String)

        Try
            Csds2X.MusicDatabase.ListDelete(MusicX.EnumMusicListType.QuickList, QuickListName)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub ListRename(ByVal OldListName As String, ByVal NewListName As String, _
                          ByRef SuccessFlag As Boolean)

        Try
            Csds2X.MusicDatabase.ListRename(MusicX.EnumMusicListType.QuickList, OldListName, NewListName, _
                                            SuccessFlag)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            SuccessFlag = False
        End Try
    End Sub
    Public Function GetListNameArray() As String()
        Return Csds2X.MusicDatabase.ListGetListing(MusicX.EnumMusicListType.QuickList)

    End Function
    ''' <summary>
    ''' Each line's first argument is read as an id, which matches the "id TAB title" lines written
    ''' by Export. Ids of zero or less, such as blank or text lines, are skipped without being
    ''' counted.
    ''' </summary>
    Public Sub Import(ByVal PassedForm As Form, ByVal RegistrySaveOutputPathname As String)
        Dim AddedFlag As Boolean
        Dim Src As String
        Dim UniqueId As Integer

        Try
            Dim InputPathname As String
            If RegistrySaveOutputPathname.Length > 0 Then
                InputPathname = RegistryX.RegistryReadString(RegistrySaveOutputPathname, "")
            Else
                InputPathname = ""
            End If
            Dim CancelledFlag, SuccessFlag As Boolean
            Dim TemplateIndex As Integer = 1
            GetPathX.GetInputPathname("Input file", InputPathname, "", TemplateIndex, _
                                      CancelledFlag, SuccessFlag, 0)
            If CancelledFlag = False Then Exit Sub

            MousePointerX.MousePushOld()
            PassedForm.Enabled = False

            Dim AddedCount As Integer = 0
            Dim AlreadyInListCount As Integer = 0
            Dim NotFoundIndex As Integer = 0
            Dim NotFoundString As String = ""
            Using InputX = New System.IO.StreamReader(InputPathname)
                Do Until InputX.EndOfStream
                    Src = InputX.ReadLine
                    UniqueId = NetMisc.ValInt32(GetStringArgumentX.GetStringArgument(1, Src))
                    If UniqueId > 0 Then
                        ' An id that appears twice in the file is counted as a duplicate the
                        ' second time, because the first add already put it in the list.
                        If UniqueIdToIRec(UniqueId) > 0 Then
                            AlreadyInListCount += 1
                        ElseIf Csds2X.MusicDatabase.UniqueIdIsValid(UniqueId) Then
                            AddedCount += 1
                            AddItem(PassedForm, UniqueId, AddedFlag, 1)
                        Else
                            '    if not in database, add to list that was not added
                            NotFoundIndex += 1
                            ' The original line is kept, so the message shows the title that
                            ' Export wrote next to the id.
                            NotFoundString = NotFoundString & vbCrLf & Src
                        End If
                    End If
                Loop
                InputX.Close()
            End Using

            ' The adds above use option 1, so the window is reloaded only once here.
            If AddedCount > 0 Then UpdateAfterChanges()

            Dim MsgStr As String = PluralX.Plural(AddedCount, "item", 0) & " added."
            If AlreadyInListCount > 0 Then _
                MsgStr = MsgStr & vbCrLf & vbCrLf & PluralX.Plural(AlreadyInListCount, "duplicate", 0) & " not added."
            If NotFoundIndex > 0 Then _
                MsgStr = MsgStr & vbCrLf & vbCrLf & PluralX.Plural(NotFoundIndex, "item", 0) & _
                            " not found in music database." & vbCrLf & NotFoundString

            MyMsgBox2X.MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Information, "Music Quick List Import", _
                    MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            PassedForm.Enabled = True
            NorleniaMisc.FormSetFocus(PassedForm)
            MousePointerX.MousePopOld()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each record that can be read becomes one line: the id, then a tab and the title with its
    ''' sound label number in parentheses if there is one. Records that cannot be read are skipped,
    ''' and the exported count reflects only the lines written.
    ''' </summary>
    Public Sub Export(ByVal RegistrySaveOutputPathname As String)
        Dim MusicRec As DatabaseCsdsX.MusicRecord
        Dim Src As String, SoundLabelNumber As String
        ' This local NItem counts lines written. Me.NItem is the list size.
        Dim NItem As Integer, IQuick As Integer
        Dim CancelledFlag, SuccessFlag As Boolean

        Try

            Dim OutputPathname As String = _
                FileRoutX.FolderAndFilename(CSDS1.OutputFolder, "Save music quick list.txt")

            GetPathX.GetOutputPathname("Output file", OutputPathname, _
                                    "", 1, CancelledFlag, 0)
            If CancelledFlag = False Then Exit Sub

            Dim OutputX As IO.TextWriter = TextWriterRout.TextWriterOpen(OutputPathname, SuccessFlag, 0)
            If SuccessFlag = True Then Exit Sub

            NItem = 0
            IQuick = 0
            Do While IQuick < Me.NItem
                IQuick = IQuick + 1
                MusicRec = MusicRecFromIndex(IQuick)
                If MusicRec.UniqueId <> -1 Then
                    NItem = NItem + 1
                    Src = MusicRec.UniqueId.ToString
                    If MusicRec.Title.Length > 0 Then
                        Src = Src & vbTab & MusicRec.Title
                        SoundLabelNumber = MusicX.MusicSoundLabelNumberFromMusicRec(MusicRec)
                        If SoundLabelNumber.Length > 0 Then Src = Src & " (" & SoundLabelNumber & ")"
                    End If
                    OutputX.WriteLine(Src)
                End If
            Loop
            TextWriterRout.TextWriterClose(OutputX)

            Src = PluralX.Plural(NItem, "item", 0) & " exported."
            OutputFileCreatedX.OutputFileCreated(Src, "Export of Music Quick List", OutputPathname, 0)
            If RegistrySaveOutputPathname.Length > 0 Then RegistryX.RegistryWriteString(RegistrySaveOutputPathname, OutputPathname)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub ListSelect(ByRef comboQuicklist As ComboBox)
        Dim SelectedListName As String = ""

        Try

            SelectedListName = ComboBoxRoutX.ComboBoxGetSelectedItemText(comboQuicklist)

            Dim SelectForm As frmMusicQuickSelect = New frmMusicQuickSelect
            SelectForm.SelectedListName = SelectedListName
            SelectForm.FormCaption = "Select Music Quick List"
            SelectForm.ShowDialog()
            If SelectForm.ReturnValue = MsgBoxResult.Ok Then
                SelectedListName = SelectForm.SelectedListName
            Else
                SelectedListName = ""
            End If
            SelectForm = Nothing

            If SelectedListName.Length <= 0 Then Exit Sub

            ComboBoxFill(comboQuicklist, SelectedListName)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Checks only slots 1 to NItem.
    ''' </summary>
    Public ReadOnly Property UniqueIdIsInList(ByVal UniqueId As Integer) As Boolean
        Get
            Return (ArraySearchX.IndexOfValueInInt32Array(UniqueId, UniqueIdList, 1, NItem)) > 0
        End Get
    End Property
End Class

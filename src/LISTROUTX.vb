Module LISTROUTX
    Public Enum EnumListEditorType
        General = 1
        Simplified = 2
        ByItem = 3
        SingleButton = 4
    End Enum
    Public Const SIGHT_CALL_LISTNAME_PREFIX As String = "sc_"
    Private Const REG_DEFAULT_LIST_NAME = "DefaultListName"

    '-------------------------------------------------------
    Public Function ListSelect( _
        Optional ByVal OptionMask As Short = 0) As String
        Dim OutForm As frmListManager
        Try
            ' Bit 2 of OptionMask opens the manager even when no list exists.
            If (OptionMask And 2) = 0 Then
                If Not ListDatabase.ListAtLeastOneExists() Then
                    MyMsgBoxExclamation("There are no existing lists.")
                    Return ""
                End If
            End If
            OutForm = New frmListManager
            OutForm.OptionMask = OptionMask
            OutForm.ShowDialog()
            ListSelect = OutForm.SelectedListName
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ListSelect = ""
        End Try
    End Function


    '-------------------------------------------------------
    Public Function ListCreate() As String
        Dim WindowTitle As String
        Dim NewListName As String
        Dim NewListDescription As String
        Dim LdfData As LdfFirstRecord
        Dim CancelFlag As Boolean
        Dim Ret As MsgBoxResult
        Dim MsgString As String

        Try
            '------INITIALIZE------------------
            WindowTitle = "New List"
            NewListName = String.Empty
            NewListDescription = String.Empty

            '------GET NAME AND DESCRIPTION----------
            GetNameWithDescription( _
                NewListName, _
                -1, _
                NewListDescription, _
                WindowTitle, _
                "List", _
                "Description", _
                CancelFlag, _
                12)
            ' The code goes on only when GetNameWithDescription sets CancelFlag to True. Any other
            ' result creates nothing.
            If Not CancelFlag Then
                Return String.Empty
            End If
            If NewListName.Length <= 0 Then
                Return String.Empty
            End If

            '-------CHECK IF ALREADY EXISTS-----------
            If ListDatabase.ListExists(NewListName) Then
                MsgString = "List " & NewListName & " already exists." & vbNewLine & _
                                vbNewLine & "Delete it?"
                Ret = MyMsgBox2(MsgString, _
                                MsgBoxStyle.Question Or _
                                MsgBoxStyle.YesNo Or _
                                MsgBoxStyle.DefaultButton2, _
                                WindowTitle, MMB2.ME, 0, 0, 0, "", "", "")
                If Ret <> MsgBoxResult.Yes Then
                    Return String.Empty
                End If
                ListDatabase.ListDelete(NewListName)
            End If

            '-----------CREATE FIRST RECORD-----------
            LdfData = New LdfFirstRecord
            LdfFirstRecInit(LdfData, NewListName, NewListDescription)
            ListDatabase.LdfFirstRecordWrite(LdfData)

            '-------CREATE USE COUNT ARRAY------------
            Dim MaxUserHandle As Short
            Dim UseCountArray() As Short
            Dim IH As Short
            MaxUserHandle = ListDatabase.LastUserHandle()
            ' Index 0 is unused. Handles run from 1 to LastUserHandle, with -1 for a handle that
            ' has no record and 10000, meaning excluded, for every other call, so a new list
            ' starts with nothing selected.
            ReDim UseCountArray(MaxUserHandle)
            For IH = 1 To MaxUserHandle
                If ListDatabase.HandleToListDbRecIndex(IH) = -1 Then
                    UseCountArray(IH) = -1
                Else
                    UseCountArray(IH) = 10000
                End If
            Next IH
            '-----HANDLE EXCEPTIONS-----
            If (CurrentUserId = -21846 Or CurrentUserId = 79) Then
                If Not (UseCountArray(556) = 10000) Then
                    UseCountArray(556) = 1000
                End If
            End If
            ListDatabase.UseCountArrayPut(NewListName, UseCountArray)

            '--------LIST EDIT-------------
            Dim IsCancel As Boolean
            ListEdit(NewListName, True, IsCancel) 'create new list
            ' The list is kept, and becomes the default, only when ListEdit sets IsCancel to True.
            ' Otherwise the list just written is deleted, so no half-built list remains.
            If IsCancel Then
                ListDefaultNamePut(NewListName)
                Return NewListName
            Else
                ListDatabase.ListDelete(NewListName)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

    Public Sub ListCreateTempHtmlPathname( _
            ByRef DesiredLevel As String, _
            ByRef DesiredTitle As String, _
            ByRef OutputHtmlPathname As String, _
            ByRef CreatedFlag As Boolean)
        Dim ListName As String
        Try
            MousePushOld()
            ListName = String.Empty
            MeCreateLevel("temp_", DesiredLevel, ListName, CreatedFlag)
            If CreatedFlag Then
                CsdsX.InitOutputPathname(OutputHtmlPathname, "list_" & DesiredLevel & ".html")
                ' The temporary list is deleted only when an output path is produced. Otherwise it
                ' stays until MeCreateLevel rebuilds the same name and deletes it first.
                If OutputHtmlPathname.Length > 0 Then
                    FileDelete(OutputHtmlPathname, 0)
                    DesiredTitle = MeGetDesiredTitle(DesiredLevel)
                    ListCreateHtmlDocument(ListName, DesiredTitle, OutputHtmlPathname, 0)
                    ListDatabase.ListDelete(ListName)
                End If
            End If
            MousePopOld()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ListCreateSightCall( _
            ByRef DesiredLevel As String, _
            ByRef DesiredTitle As String, _
            ByRef ListName As String, _
            ByRef CreatedFlag As Boolean)
        MeCreateLevel(SIGHT_CALL_LISTNAME_PREFIX, DesiredLevel, ListName, CreatedFlag)
        If CreatedFlag Then
            DesiredTitle = MeGetDesiredTitle(DesiredLevel)
        End If
    End Sub
    Private Function MeGetDesiredTitle(ByVal DesiredLevel As String) As String
        Dim OutString As String
        OutString = DesiredLevel
        ' Level codes not listed here are used unchanged as the title.
        Select Case DesiredLevel
            Case "MS"
                OutString = "Mainstream"
            Case "PL"
                OutString = "Plus"
            Case "PLBELOW"
                OutString = "Mainstream + Plus"
            Case "ADV"
                OutString = "A1 + A2"
            Case "C3"
                OutString = "C3A + C3B"
            Case "C4"
                OutString = "C4"
        End Select
        MeGetDesiredTitle = OutString
    End Function

    Private Sub MeCreateLevel( _
            ByRef PrefixStr As String, _
            ByRef DesiredLevel As String, _
            ByRef NewListName As String, _
            ByRef CreatedFlag As Boolean)
        Try
            Dim IS_PLBELOW As Boolean
            Dim IS_ADV As Boolean
            Dim IS_C3 As Boolean
            Dim IS_C4 As Boolean

            ' CreatedFlag becomes True only after both arrays are saved. Any exception leaves it
            ' False.
            CreatedFlag = False
            NewListName = PrefixStr & DesiredLevel
            ' The list and its LDF record are deleted by name first, so building the same prefix
            ' and level again replaces the earlier list.
            ListDatabase.ListDelete(NewListName)

            IS_PLBELOW = (DesiredLevel = "PLBELOW")
            IS_ADV = (DesiredLevel = "ADV")
            IS_C3 = (DesiredLevel = "C3")
            IS_C4 = (DesiredLevel = "C4")

            '-----------CREATE FIRST RECORD-----------
            ListDatabase.LdfDelete(NewListName)
            Dim LdfData As LdfFirstRecord = New LdfFirstRecord
            LdfFirstRecInit(LdfData, NewListName, "")
            ' Only sight-call lists get a description. Temporary lists keep an empty one.
            If PrefixStr = SIGHT_CALL_LISTNAME_PREFIX Then
                LdfData.Description = "sight call " & DesiredLevel
            End If
            ListDatabase.LdfFirstRecordWrite(LdfData)

            '---------CREATE A NEW LEVEL-STATUS ARRAY-------
            Dim MaxLevelIndex As Integer
            Dim LevelStatus() As Short
            Dim LevelIndex As Integer
            MaxLevelIndex = LEVROUTX.LevelsMaxLevelIndex()
            ReDim LevelStatus(MaxLevelIndex)
            For LevelIndex = 1 To MaxLevelIndex
                LevelStatus(LevelIndex) = 0
            Next LevelIndex
            ' Grouped levels mark each member level as primary (2). Any other value is treated as
            ' a single level string.
            If IS_PLBELOW Then
                SetLdfLevelStatusByLevelStr(LevelStatus, "PL", 2)
                SetLdfLevelStatusByLevelStr(LevelStatus, "MS", 2)
            ElseIf IS_ADV Then
                SetLdfLevelStatusByLevelStr(LevelStatus, "A1", 2)
                SetLdfLevelStatusByLevelStr(LevelStatus, "A2", 2)
            ElseIf IS_C3 Then
                SetLdfLevelStatusByLevelStr(LevelStatus, "C3A", 2)
                SetLdfLevelStatusByLevelStr(LevelStatus, "C3B", 2)
            ElseIf IS_C4 Then
                SetLdfLevelStatusByLevelStr(LevelStatus, "C4A", 2)
                SetLdfLevelStatusByLevelStr(LevelStatus, "C4B", 2)
                SetLdfLevelStatusByLevelStr(LevelStatus, "C4C", 2)
                SetLdfLevelStatusByLevelStr(LevelStatus, "C4D", 2)
            Else
                SetLdfLevelStatusByLevelStr(LevelStatus, DesiredLevel, 2)
            End If
            ListDatabase.LdfLevelStatusPut(LdfData.LdfId, LevelStatus)

            '-------CREATE A NEW USE COUNT ARRAY-------
            Dim SearchLevelStr As String
            Dim MaxHandle As Short
            Dim UseCount() As Short
            Dim Handle As Short
            Dim Status As Short
            Dim DbIndex As Integer

            ' Pads the level to four characters because the single-level branch below compares it
            ' with the untrimmed LevelStr, so the stored level strings must be four wide. For
            ' example, "MS" becomes "MS  " and "A1" becomes "A1  ".
            SearchLevelStr = (DesiredLevel & "    ").Substring(0, 4)
            MaxHandle = ListDatabase.LastUserHandle()
            ReDim UseCount(MaxHandle)
            ' Use-count encoding: values from 0 to 9999 count uses of an included call, and 10000
            ' to 19998 mark a call the list excludes, counting from 10000. Here every handle
            ' starts excluded at 10000, including handles with no record, and only calls of the
            ' wanted level drop to 0.
            For Handle = 1 To CShort(UseCount.Length() - 1)
                DbIndex = ListDatabase.HandleToListDbRecIndex(Handle)
                Status = 10000
                If DbIndex <> -1 Then
                    With MasterListData(DbIndex)
                        If IS_PLBELOW Then
                            Select Case .LevelStr.Trim
                                ' "PLUS" is accepted along with "PL", so both spellings of the
                                ' level count as Plus.
                                Case "MS", "PL", "PLUS"
                                    Status = 0
                            End Select
                        ElseIf IS_ADV Then
                            Select Case .LevelStr.Trim
                                Case "A1", "A2"
                                    Status = 0
                            End Select
                        ElseIf IS_C3 Then
                            Select Case .LevelStr.Trim
                                Case "C3A", "C3B"
                                    Status = 0
                            End Select
                        ElseIf IS_C4 Then
                            Select Case .LevelStr.Trim
                                Case "C4A", "C4B", "C4C", "C4D"
                                Case Else
                                    ' For C4, any other level jumps past the Status = 0 below, so
                                    ' the call keeps 10000.
                                    GoTo LABEL_SKIP_DB
                            End Select
                            Status = 0
                        Else
                            ' Unlike the grouped levels above, this match is exact and untrimmed
                            ' and uses the padded SearchLevelStr.
                            If (.LevelStr = SearchLevelStr) Then
                                Status = 0
                            End If
                        End If
                    End With
                End If
LABEL_SKIP_DB:
                UseCount(Handle) = Status
            Next Handle
            ListDatabase.UseCountArrayPut(NewListName, UseCount)
            CreatedFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SetLdfLevelStatusByLevelStr( _
        ByRef LdfLevelStatus() As Short, _
        ByVal LevelStr As String, _
        ByVal Status As Short)
        Dim LevelIndex As Integer
        Try
            LevelIndex = LevelIndexFromLevelStr(LevelStr)
            ' A level string without a valid index leaves the array unchanged.
            If LevelIndex > 0 Then
                LdfLevelStatus(LevelIndex) = Status
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '.................................................
    Public Sub ListUseCountsUpdateByArray( _
            ByVal UseCountArray() As Short, _
            ByRef HandleArray() As Short, _
            ByVal NHandl As Integer)

        Dim Handle As Short
        Dim Count As Short
        Dim NUseCount As Integer
        Dim InxHand As Integer

        Try
            NUseCount = (UseCountArray.Length() - 1)
            ' HandleArray is read from index 1 to NHandl. Handles outside 1 to the last use-count
            ' index are skipped without notice.
            For InxHand = 1 To NHandl Step 1
                Handle = HandleArray(InxHand)
                If Handle >= 1 And Handle <= NUseCount Then
                    Count = UseCountArray(Handle)
                    Select Case Count
                        ' This branch also takes negative values, so a -1 entry is raised to 0.
                        ' Included counts stop at 9999 so they never reach the excluded range at
                        ' 10000.
                        Case Is < 10000
                            If Count < 9999 Then
                                UseCountArray(Handle) = Count + 1
                            End If
                        ' Excluded calls keep counting within their own range and stop at 19998.
                        Case 10000 To 19998
                            If Count < 19998 Then
                                UseCountArray(Handle) = Count + 1
                            End If
                    End Select
                End If
            Next InxHand

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

    Public Sub ListCrossReference( _
            ByVal Handle As Short)
        Dim OutForm As frmListCrossRef
        Try
            OutForm = New frmListCrossRef
            OutForm.ListCrossRefHandle = Handle
            OutForm.ShowDialog()
            OutForm = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '.................................................
    Public Sub ListDeleteWithinComboBox( _
            ByVal comboListName As System.Windows.Forms.ComboBox)

        Try
            Dim Index As Integer
            Dim ListName As String
            Dim MsgStr As String

            '---GET COMBOBOX SELECTED INDEX------
            Index = comboListName.SelectedIndex
            ListName = ComboBoxGetItemText(comboListName, Index)

            '---ASK TO CONFIRM THE ACTION--------
            MsgStr = "Delete list " & ListName & "?"
            If Not ConfirmDelete(MsgStr, MMB2.ME, 512, "List", 0, "") Then
                Exit Sub
            End If

            '--------DELETE LIST FROM LIST DATABASE-----
            ListDatabase.ListDelete(ListName)

            '-----DELETE FROM COMBO BOX---------
            With comboListName
                .Items.RemoveAt(Index)
                If .Items.Count > 0 Then
                    If Index >= .Items.Count Then
                        Index = .Items.Count - 1
                    End If
                    ' Selection moves to the item that took the removed one's place, or to the new
                    ' last item. For example, removing index 2 of 3 selects index 1.
                    .SelectedIndex = Index
                End If
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '-------------------------------------------------------
    Public Sub ListUseCountsClear( _
            ByVal ListName As String, _
            ByVal OptionMask As Short)
        Dim NewCount As Short
        Dim UseCountArray() As Short
        Dim Handle As Integer
        Try
            If Not ListDatabase.ListExists(ListName) Then
                Exit Sub
            End If
            UseCountArray = ListDatabase.UseCountArrayGet(ListName)
            For Handle = 1 To UseCountArray.Length - 1 Step 1
                NewCount = UseCountArray(Handle)
                ' Zero and negative values stay as they are, so -1 entries for handles with no
                ' record survive. Included counts reset to 0 and excluded counts reset to 10000,
                ' which keeps each call on its side of the list.
                Select Case NewCount
                    Case Is <= 0
                        'Leave it alone
                    Case Is < 10000
                        UseCountArray(Handle) = 0
                    Case 10000 To 19998
                        UseCountArray(Handle) = 10000
                End Select
            Next Handle
            ' For the two user ids tested here, entry 556 is set to 1000 unless it is excluded at
            ' exactly 10000. ListCreate applies the same rule, so clearing keeps it.
            If CurrentUserId = -21846 Or CurrentUserId = 79 Then
                If Not UseCountArray(556) = 10000 Then
                    UseCountArray(556) = 1000
                End If
            End If
            ListDatabase.UseCountArrayPut(ListName, UseCountArray)

            If (OptionMask And 1) <> 0 Then
                ListUseCountsCLearedNotification(ListName)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ListUseCountsCLearedNotification(ByVal ListName As String)
        Try
            Dim MsgStr As String
            Dim OwnerForm As System.Windows.Forms.Form
            MsgStr = "Use counts cleared." & vbNewLine & vbNewLine & _
                "List = " & ListDatabase.ListNameAndDescription(ListName)
            OwnerForm = Form.ActiveForm
            Notification(OwnerForm, "Success", MsgStr, 10, NotificationTypes.Successful, NotificationLengths.Short)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    '-------------------------------------------------------
    Public Function ListDefaultNameGet() As String
        Return RegistryReadString(REG_DEFAULT_LIST_NAME, "")
    End Function

    '-------------------------------------------------------
    Public Sub ListDefaultNamePut(ByVal NewName As String)

        Try
            ' Only the name of an existing list is stored in the registry. Empty or unknown names
            ' leave the current default in place.
            If String.IsNullOrEmpty(NewName) Then Exit Sub
            If ListDatabase.ListExists(NewName) Then
                RegistryWriteString(REG_DEFAULT_LIST_NAME, NewName)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ListUseCountsUpdateByHandle(
            ByVal ListName As String,
            ByVal Handle As Short,
            ByVal UseCount As Short,
            ByVal OptionMask As Short)

        '-------------------------------------------------------
        Try
            Dim UseCountArray() As Short
            Dim NewCount As Short
            UseCountArray = ListDatabase.UseCountArrayGet(ListName)
            If Handle <= 0 Then
                MsgBox("Bad handle: " & CStr(Handle))
                Exit Sub
            End If
            ' A handle past the end of the array is ignored without a message, unlike a handle of
            ' zero or less.
            If Handle > (UseCountArray.Length - 1) Then
                Exit Sub
            End If
            ' With bit 1 of OptionMask clear, the count is overwritten with the given value. With
            ' it set, the value is added and the result is clamped to 0 to 9999. For example, 9990
            ' + 20 gives 9999 and 3 + (-5) gives 0.
            If (OptionMask And 1) = 0 Then
                UseCountArray(Handle) = UseCount
            Else
                NewCount = UseCountArray(Handle) + UseCount
                If NewCount <= 0 Then NewCount = 0
                If NewCount >= 9999 Then NewCount = 9999
                UseCountArray(Handle) = NewCount
            End If
            ListDatabase.UseCountArrayPut(ListName, UseCountArray)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function ListFlagValToFlagStr(ByVal FlagVal As Short) As String
        '-------------------------------------------------------
        Dim OutStr As String

        ' The result is a fixed 12-column code string, with one column per flag and a blank where
        ' the flag is off. Column 12 is always blank.
        OutStr = Space(12)
        Try
            If (FlagVal And FlagType.Flagged) Then
                Mid(OutStr, 1, 1) = ListFlagBitToFlagChar(FlagType.Flagged)
            End If
            If (FlagVal And FlagType.Favorite) Then
                Mid(OutStr, 2, 1) = ListFlagBitToFlagChar(FlagType.Favorite)
            End If
            If (FlagVal And FlagType.DoubleBlue) Then
                Mid(OutStr, 3, 1) = ListFlagBitToFlagChar(FlagType.DoubleBlue)
            End If
            If (FlagVal And FlagType.HasNew) Then
                Mid(OutStr, 4, 1) = ListFlagBitToFlagChar(FlagType.HasNew)
            End If
            If (FlagVal And FlagType.Learned) Then
                Mid(OutStr, 5, 1) = ListFlagBitToFlagChar(FlagType.Learned)
            End If
            If (FlagVal And FlagType.Mastered) Then
                Mid(OutStr, 6, 1) = ListFlagBitToFlagChar(FlagType.Mastered)
            End If
            If (FlagVal And FlagType.WatchOut) Then
                Mid(OutStr, 7, 1) = ListFlagBitToFlagChar(FlagType.WatchOut)
            End If
            If (FlagVal And FlagType.Retired) Then
                Mid(OutStr, 8, 1) = ListFlagBitToFlagChar(FlagType.Retired)
            End If
            If (FlagVal And FlagType.Red) Then
                Mid(OutStr, 9, 1) = ListFlagBitToFlagChar(FlagType.Red)
            End If
            If (FlagVal And FlagType.Starred) Then
                Mid(OutStr, 10, 1) = ListFlagBitToFlagChar(FlagType.Starred)
            End If
            If (FlagVal And FlagType.Exception1) Then
                Mid(OutStr, 11, 1) = ListFlagBitToFlagChar(FlagType.Exception1)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        '----return value----
        ListFlagValToFlagStr = OutStr
    End Function

    Public Function ListFlagBitToFlagChar(ByVal Bit As Short) As String

        Try
            ' Expects a single flag bit. A combined or unknown value falls through to "?".
            Select Case Bit
                Case FlagType.Flagged : Return "F"
                Case FlagType.Favorite : Return "G"
                Case FlagType.DoubleBlue : Return "A"
                Case FlagType.HasNew : Return "I"
                Case FlagType.Learned : Return "L"
                Case FlagType.Mastered : Return "M"
                Case FlagType.WatchOut : Return "R"
                Case FlagType.Retired : Return "S"
                Case FlagType.Red : Return "Z"
                Case FlagType.Starred : Return "2"
                Case FlagType.Exception1 : Return "K"
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        '-------NOT FOUND, JUST RETURN SOMETHING------
        ListFlagBitToFlagChar = "?"
    End Function

    Public Sub ListGetEditorType( _
            ByRef ListEditorType As EnumListEditorType, _
            ByVal IsNewListFlag As Boolean, _
            ByRef CancelFlag As Boolean)
        CancelFlag = True

        Dim Txt() As String
        Dim Description() As String

        Dim NList As Integer
        Dim Offset As Integer
        Dim WindowTitle As String
        Dim InxChoice As Integer

        Dim Ret As Integer

        Try
            WindowTitle = "Which list editor would" & vbNewLine & _
                "you like to use?"

            '-----CALCULATE OFFSET BASED ON WHETHER ADD NEW BUTTON IS TO BE SHOWN-----
            Offset = 0
            ' When the list is new, the single-button entry takes slot 1 and the other editors
            ' move down by one.
            If IsNewListFlag Then Offset = 1

            '-------set NList----------
            NList = 3 + Offset
            ' The arrays are 1-based. Index 0 is unused.
            ReDim Txt(NList)
            ReDim Description(NList)

            If IsNewListFlag Then
                Txt(1) = "Single Button  (easiest way)"
                Description(1) = "Select calls for list via a single button"
            End If

            Txt(Offset + 1) = "Simplified Editor"
            Description(Offset + 1) = "Select calls to be included in list"

            Txt(Offset + 2) = "Edit by Item"
            Description(Offset + 2) = "Item editor"

            Txt(Offset + 3) = "Generalized Editor"
            Description(Offset + 3) = "Generalized list editor with many options"

            '----------DEFAULT VALUE-------
            InxChoice = 1

            ButtonBox(Form.ActiveForm, "Select List Editor", WindowTitle, _
                                NList, Txt, Description, InxChoice, _
                        MMB2.DOCUMENT, 1809, 0)
            Ret = InxChoice
            ' Case order matters. When Offset is 0, a choice of 1 matches Offset + 1 and gives
            ' Simplified, so Case 1 is reached only when the single-button entry is shown. With a
            ' new list the choices are 1 single button, 2 simplified, 3 by item and 4 general.
            Select Case Ret
                Case Offset + 1
                    ListEditorType = EnumListEditorType.Simplified
                Case Offset + 2
                    ListEditorType = EnumListEditorType.ByItem
                Case Offset + 3
                    ListEditorType = EnumListEditorType.General
                Case 1
                    ListEditorType = EnumListEditorType.SingleButton
                Case Else
                    ' CancelFlag stays True for any unmatched choice and after an exception, so
                    ' callers must check it before using ListEditorType.
                    Exit Sub
            End Select
            CancelFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Exit Sub
    End Sub


    '-----------------------------------------------------------------
    Public Sub ListSelectPrimaryLevels(ByVal ListName As String)
        Dim Ret As MsgBoxResult
        Dim InxLev As Integer
        Dim LevelNameArray() As String
        Dim OkayVal() As Boolean

        Dim MaxLevelIndex As Integer
        Dim WasNewRec As Boolean
        Dim LdfEntry As LdfFirstRecord
        Dim LevelStatus() As Short
        Dim SelectForm As frmMultipleCheckbox

        Try
            '----------------GET LEVELSTATUS FOR LIST-----------------
            LdfEntry = ListDatabase.LdfFirstRecordRead(ListName, WasNewRec)
            ' A list without a saved first record is left untouched.
            If WasNewRec Then
                Exit Sub
            End If
            LevelStatus = ListDatabase.LdfLevelStatusGet(LdfEntry.LdfId)

            '-----------------SET LISTING ARRAYS----------------------
            MaxLevelIndex = LevelsMaxLevelIndex()
            ReDim LevelNameArray(MaxLevelIndex)
            ReDim OkayVal(MaxLevelIndex)
            For InxLev = 1 To MaxLevelIndex
                LevelNameArray(InxLev) = LevelIndToLevelStr(InxLev, 0)
                ' Only primary levels (2) start checked. After OK, every unchecked level is saved
                ' as 1, including levels that were 0.
                OkayVal(InxLev) = (LevelStatus(InxLev) = 2)
            Next InxLev

            '----------------DO LIST CONTROL------------------
            SelectForm = New frmMultipleCheckbox
            SelectForm.InitializeFormIcon(MasterImageList, 109)
            SelectForm.NBox = MaxLevelIndex
            SelectForm.FormCaption = "Select Primary Levels"
            SelectForm.CheckText = LevelNameArray
            SelectForm.CheckValue = OkayVal
            SelectForm.NCol = 4
            SelectForm.ShowDialog()
            Ret = SelectForm.ReturnValue
            ' Level status is saved only when the dialog returns OK.
            If Ret = MsgBoxResult.Ok Then
                For InxLev = 1 To MaxLevelIndex
                    If SelectForm.CheckValue(InxLev) Then
                        LevelStatus(InxLev) = 2
                    Else
                        LevelStatus(InxLev) = 1
                    End If
                Next InxLev
                ListDatabase.LdfLevelStatusPut(LdfEntry.LdfId, LevelStatus)
            End If
            SelectForm = Nothing


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub ListCreateLevel( _
            ByVal ListName As String, _
            ByVal LevelStr As String, _
            ByVal AndBelowFlag As Boolean, _
            ByRef CreatedFlag As Boolean)

        Dim LdfData As LdfFirstRecord
        Dim LdfDataRec As LdfDataRecord
        Dim LevelStatus() As Short
        Dim LevelIndexStartValue As Integer
        Dim LevelIndexEndValue As Integer
        Dim LevelIndexStartMS As Integer
        Dim OptionDisable As Integer
        Dim MaxUse As Short
        Dim WasNewRec As Boolean
        Dim InxLev As Integer
        Dim UseCountArray() As Short
        Dim InxHand As Short
        Dim NewUseCount As Short

        Dim DbInx As Integer 'listdbrec entry
        Dim MinLevelStr As String
        Dim MaxLevelStr As String
        Dim OkayFlag As Boolean

        CreatedFlag = False

        Try
            '------------GET MINLEVELSTR & MAXLEVELSTR-------------
            MinLevelStr = String.Empty
            MaxLevelStr = String.Empty
            LevelStrToMinMaxLevelStr(LevelStr, MinLevelStr, MaxLevelStr, OkayFlag)
            If OkayFlag = False Then Exit Sub

            '---------------GET NEW LDFENTRY-------------------
            OptionDisable = 0
            OptionDisable = OptionDisable Or FlagType.AutoDisable
            MaxUse = 255

            '----------------GET LEVELSTATUS FOR LIST-----------------
            LdfData = ListDatabase.LdfFirstRecordRead(ListName, WasNewRec)
            If WasNewRec Then
                Exit Sub
            End If
            ' LdfFlagMask is replaced with AutoDisable alone rather than combined with the old
            ' flags.
            LdfData.LdfFlagMask = OptionDisable
            LdfData.TypeFlags = MaxUse
            LevelStatus = ListDatabase.LdfLevelStatusGet(LdfData.LdfId)

            '------------MAKE LEVELSTATUS LEVELS IN RANGE FROM LEVELSTR TO LEVELSTR + 99 ON------------
            LevelIndexStartValue = LevelIndexFromLevelStr(MinLevelStr)
            LevelIndexEndValue = LevelIndexFromLevelStr(MaxLevelStr)
            'Start with everything turned off
            For InxLev = 1 To LevelStatus.Length - 1
                LevelStatus(InxLev) = 0
            Next InxLev
            ' AndBelowFlag marks every level from MS up to the end of the range as 1. The loop
            ' below then raises the selected range to 2.
            If AndBelowFlag Then
                'start everything at Mainstream if selected
                LevelIndexStartMS = LevelIndexFromLevelStr("MS")
                For InxLev = LevelIndexStartMS To LevelIndexEndValue
                    LevelStatus(InxLev) = 1
                Next InxLev
            End If
            'Turn on levels selected
            For InxLev = LevelIndexStartValue To LevelIndexEndValue
                If LevelIndexInRange(InxLev) Then
                    LevelStatus(InxLev) = 2
                End If
            Next InxLev

            '------save new ldfentry-----
            With ListDatabase
                .LdfFirstRecordWrite(LdfData)
                .LdfLevelStatusPut(LdfData.LdfId, LevelStatus)
            End With
            LdfDataRec = LDFROUTX.LdfGetDataRecord(ListName)

            '-------UPDATE USE COUNT ARRAY FOR LISTNAME------
            UseCountArray = ListDatabase.UseCountArrayGet(ListName)
            For InxHand = 1 To CShort(UseCountArray.Length - 1)
                DbInx = ListDatabase.HandleToListDbRecIndex(InxHand)
                If DbInx <> -1 Then
                    'set NewUseCount based on LevelDisabled(LevelStatus)
                    NewUseCount = 0
                    ' Every handle that has a record has its count reset: 0 if the entry is
                    ' enabled under the new levels, 10000 if it is disabled. Counts built up
                    ' earlier are discarded, and handles without a record keep their value.
                    If LDFROUTX.LdfEntryIsDisabled(DbInx, LdfData, LdfDataRec, LevelStatus) = True Then
                        NewUseCount = 10000
                    End If
                    UseCountArray(InxHand) = NewUseCount
                End If
            Next InxHand
            ListDatabase.UseCountArrayPut(ListName, UseCountArray)
            CreatedFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub LevelStrToMinMaxLevelStr( _
            ByVal LevelStr As String, _
            ByRef MinLevelStr As String, _
            ByRef MaxLevelStr As String, _
            ByRef OkayFlag As Boolean)
        OkayFlag = True
        Try
            ' Each level maps to an index range, from the level to its "V" variant. Grouped names
            ' span several levels. For example, "ADV" covers A1 through A2V and "C3" covers C3A
            ' through C3BV. C4 sub-levels are single indexes, and "C4" covers C4A through C4D.
            Select Case LevelStr
                Case "MS"
                    MinLevelStr = "MS"
                    MaxLevelStr = "MSV"
                Case "PL"
                    MinLevelStr = "PL"
                    MaxLevelStr = "PLV"
                Case "PLBELOW"
                    MinLevelStr = "MS"
                    MaxLevelStr = "PLV"
                Case "A1"
                    MinLevelStr = "A1"
                    MaxLevelStr = "A1V"
                Case "A2"
                    MinLevelStr = "A2"
                    MaxLevelStr = "A2V"
                Case "ADV"
                    MinLevelStr = "A1"
                    MaxLevelStr = "A2V"
                Case "C1"
                    MinLevelStr = "C1"
                    MaxLevelStr = "C1V"
                Case "C2"
                    MinLevelStr = "C2"
                    MaxLevelStr = "C2V"
                Case "C3A"
                    MinLevelStr = "C3A"
                    MaxLevelStr = "C3AV"
                Case "C3B"
                    MinLevelStr = "C3B"
                    MaxLevelStr = "C3BV"
                Case "C3"
                    MinLevelStr = "C3A"
                    MaxLevelStr = "C3BV"
                Case "C4"
                    MinLevelStr = "C4A"
                    MaxLevelStr = "C4D"
                Case "C4A"
                    MinLevelStr = "C4A"
                    MaxLevelStr = "C4A"
                Case "C4B"
                    MinLevelStr = "C4B"
                    MaxLevelStr = "C4B"
                Case "C4C"
                    MinLevelStr = "C4C"
                    MaxLevelStr = "C4C"
                Case "C4D"
                    MinLevelStr = "C4D"
                    MaxLevelStr = "C4D"
                Case "C4E"
                    MinLevelStr = "C4E"
                    MaxLevelStr = "C4E"
                Case "C4F"
                    MinLevelStr = "C4F"
                    MaxLevelStr = "C4F"
                Case "C4G"
                    MinLevelStr = "C4G"
                    MaxLevelStr = "C4G"
                ' For an unknown level, OkayFlag is False and MinLevelStr and MaxLevelStr are left
                ' as passed in. ListCreateLevel then stops without creating anything.
                Case Else
                    OkayFlag = False
                    MsgBox("DoShortList, LevelStr = " & LevelStr)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ListEditUseRange( _
            ByVal ListName As String, _
            ByRef ModifiedFlag As Boolean)

        Dim WasNewRec As Boolean
        Dim LdfEntry As LdfFirstRecord
        Dim NewMinUse As Integer
        Dim NewMaxUse As Integer

        Try
            ModifiedFlag = False
            ' ModifiedFlag stays False when the list or its first record is missing, or when the
            ' dialog is cancelled. The dialog limits both values to 0 to 1000.
            If Not ListDatabase.ListExists(ListName) Then Exit Sub

            LdfEntry = ListDatabase.LdfFirstRecordRead(ListName, WasNewRec)
            If WasNewRec Then Exit Sub
            NewMinUse = LdfEntry.MinUse
            NewMaxUse = LdfEntry.MaxUse
            AskIntTwoValuesOwner(Form.ActiveForm, "Edit USE COUNT RANGE", _
                              "Minimum use count", 0, 1000, NewMinUse, _
                              "Maximum use count", 0, 1000, NewMaxUse, _
                              ModifiedFlag, 1, AskIntTwoValuesX.AskTwoValuesIconIndex.NONE)
            If Not ModifiedFlag Then Exit Sub

            LdfEntry.MinUse = CShort(NewMinUse)
            LdfEntry.MaxUse = CShort(NewMaxUse)
            ListDatabase.LdfFirstRecordWrite(LdfEntry)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

''' <summary>
''' One stored list of music ids (the music queue or the special events), kept 1-based with slot
''' 0 unused and saved in the ListTable of the music database under its list type after every
''' change. The window of the list (frmMusicQueue, frmMusicSpecialEvents) shows it.
''' </summary>
Friend Class clsMusicList

    Private ReadOnly ListType As MusicX.EnumMusicListType
    Private NItem As Integer
    Private UniqueIdList() As Integer = {0}

    Public Sub New(ByVal PassedListType As MusicX.EnumMusicListType)
        MyBase.New()
        ListType = PassedListType
        MeRead()
    End Sub

    Public Sub MyDispose()
        MeWrite()
    End Sub

    Private Sub MeRead()
        Try
            UniqueIdList = Csds2X.MusicDatabase.ListDataRead(ListType, "", NItem)
            If UniqueIdList Is Nothing OrElse UniqueIdList.Length <= NItem Then ReDim Preserve UniqueIdList(NItem)
            ' Ids no longer in the database are dropped.
            Dim N As Integer = 0
            For I As Integer = 1 To NItem
                If Csds2X.MusicDatabase.UniqueIdIsValid(UniqueIdList(I)) Then
                    N += 1
                    UniqueIdList(N) = UniqueIdList(I)
                End If
            Next
            NItem = N
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeWrite()
        Try
            Csds2X.MusicDatabase.ListDataWrite(ListType, "", NItem, UniqueIdList)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the list and reloads its window, if that is open.
    ''' </summary>
    Private Sub MeAfterChange()
        MeWrite()
        Select Case ListType
            Case MusicX.EnumMusicListType.MusicQueue
                If MusicQueueLoadedFlag Then FormMusicQueue.LoadData(-1)
            Case MusicX.EnumMusicListType.SpecialEvents
                If MusicSpecialEventsLoadedFlag Then FormMusicSpecialEvents.LoadData(-1)
        End Select
    End Sub

    Public ReadOnly Property NRec() As Integer
        Get
            Return NItem
        End Get
    End Property

    ''' <summary>
    ''' The id at list position IRec (1 to NRec), or -1.
    ''' </summary>
    Public ReadOnly Property UniqueIdFromIRec(ByVal IRec As Integer) As Integer
        Get
            If IRec < 1 OrElse IRec > NItem Then Return -1
            Return UniqueIdList(IRec)
        End Get
    End Property

    ''' <summary>
    ''' The list position of UniqueId, or -1 when it is not in the list.
    ''' </summary>
    Public ReadOnly Property IRecFromUniqueId(ByVal UniqueId As Integer) As Integer
        Get
            For I As Integer = 1 To NItem
                If UniqueIdList(I) = UniqueId Then Return I
            Next
            Return -1
        End Get
    End Property

    Private Sub MeAppend(ByVal UniqueId As Integer, ByRef AddedFlag As Boolean)
        AddedFlag = False
        If Csds2X.MusicDatabase.UniqueIdIsValid(UniqueId) = False Then Exit Sub
        If IRecFromUniqueId(UniqueId) > 0 Then Exit Sub
        NItem += 1
        If NItem >= UniqueIdList.Length Then ReDim Preserve UniqueIdList(NItem + 50)
        UniqueIdList(NItem) = UniqueId
        AddedFlag = True
    End Sub

    ''' <summary>
    ''' Appends one id. Ids not in the database or already in the list are skipped and SuccessFlag
    ''' stays False. OptionMask 1: no notice that the item was added.
    ''' </summary>
    Public Sub AddItem(ByVal UniqueId As Integer, ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)
        Try
            MeAppend(UniqueId, SuccessFlag)
            If SuccessFlag = False Then Exit Sub
            MeAfterChange()
            If (OptionMask And 1) = 0 Then MeConfirmAdded(Form.ActiveForm, 1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Appends the ids in slots 1 and up of ArrayUniqueId, saves once and tells how many were
    ''' added.
    ''' </summary>
    Public Sub AddSeveralItems(ByVal CurForm As Form, ByVal ArrayUniqueId() As Integer)
        Try
            If ArrayUniqueId Is Nothing Then Exit Sub
            Dim AddedFlag As Boolean
            Dim NAdded As Integer = 0
            For I As Integer = 1 To ArrayUniqueId.Length - 1
                MeAppend(ArrayUniqueId(I), AddedFlag)
                If AddedFlag Then NAdded += 1
            Next
            If NAdded = 0 Then Exit Sub
            MeAfterChange()
            MeConfirmAdded(CurForm, NAdded)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeConfirmAdded(ByVal CurForm As Form, ByVal AddedCount As Integer)
        If ListType <> MusicX.EnumMusicListType.MusicQueue Then Exit Sub
        If CSDS1.MusicSettings.NotifyAddToMusicQueueFlag = False Then Exit Sub
        Dim CheckedFlag As Boolean = False
        MyMsgBox2X.MyMsgBox2OwnerCheckbox(CurForm, PluralX.Plural(AddedCount, "item", 513) & "added to Music Queue.", _
                MsgBoxStyle.OkOnly, "Music Queue Updated", "Do not show this message again", _
                CheckedFlag, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
        If CheckedFlag Then
            CSDS1.MusicSettings.NotifyAddToMusicQueueFlag = False
            RegistryX.RegistryWriteBoolean("MusicNotifyAddToMusicQueueFlag", False)
        End If
    End Sub

    Public Sub RemoveItem(ByVal UniqueId As Integer)
        Dim IRec As Integer = IRecFromUniqueId(UniqueId)
        If IRec <= 0 Then Exit Sub
        For I As Integer = IRec To NItem - 1
            UniqueIdList(I) = UniqueIdList(I + 1)
        Next
        NItem -= 1
        MeAfterChange()
    End Sub

    ''' <summary>
    ''' Moves the item at IRec by Delta places (-1 up, 1 down), within the list.
    ''' </summary>
    Public Sub MoveItem(ByVal IRec As Integer, ByVal Delta As Integer)
        Dim J As Integer = IRec + Delta
        If IRec < 1 OrElse IRec > NItem OrElse J < 1 OrElse J > NItem Then Exit Sub
        Dim T As Integer = UniqueIdList(IRec)
        UniqueIdList(IRec) = UniqueIdList(J)
        UniqueIdList(J) = T
        MeAfterChange()
    End Sub

    Public Sub Clear()
        NItem = 0
        MeAfterChange()
    End Sub

    ''' <summary>
    ''' Loads the first queued item into the music player and takes it off the list; called when
    ''' the player has stopped after playing. Nothing happens when the list is empty.
    ''' </summary>
    Public Sub AttemptLoad()
        Try
            If NItem <= 0 Then Exit Sub
            Dim UniqueId As Integer = UniqueIdList(1)
            RemoveItem(UniqueId)
            MusicX.MusicLoadFromUniqueId(UniqueId, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the playlist mode in the list's window (colours set by MusicUpdateAfterModeChange).
    ''' </summary>
    Public Sub UpdateAfterModeChange(ByVal DesiredForeColor As Color, ByVal DesiredBackColor As Color)
        Dim F As Form = Nothing
        Select Case ListType
            Case MusicX.EnumMusicListType.MusicQueue
                If MusicQueueLoadedFlag Then F = FormMusicQueue
            Case MusicX.EnumMusicListType.SpecialEvents
                If MusicSpecialEventsLoadedFlag Then F = FormMusicSpecialEvents
        End Select
        If F Is Nothing Then Exit Sub
        Try
            F.BackColor = DesiredBackColor
            F.ForeColor = DesiredForeColor
            F.Refresh()
        Catch ex As Exception
        End Try
    End Sub

End Class

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Keeps the recently played list 1-based, with slot 1 the most recent. Slot 0 is unused.
''' </summary>
Friend Class clsMusicHistory
    ''' <summary>
    ''' Stops a read or write from starting while another is running. A clash shows a message and
    ''' skips the call.
    ''' </summary>
    Private IOActiveFlag As Boolean = False
    Private LocalUpdateIpFlag As Boolean = False
    Private NHistory As Integer
    ''' <summary>
    ''' Capacity of HistoryArray. When the count passes it, it grows to the count plus 25, e.g.
    ''' count 1 over capacity 0 gives 26.
    ''' </summary>
    Private MaxNHistory As Integer
    Private HistoryArray() As Integer
    Public Sub New()
        MyBase.New()
        MeRead()
    End Sub
    Private Sub MeRead()
        Try
            If IOActiveFlag Then
                MsgBox("clsMusicHistory.MeRead, IOActiveFlag=True")
                Exit Sub
            End If
            IOActiveFlag = True
            HistoryArray = Csds2X.MusicDatabase.ListDataRead(EnumMusicListType.MusicHistory, "", NHistory)
            IOActiveFlag = False
        Catch ex As Exception
            IOActiveFlag = False
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeWrite()
        Try
            If IOActiveFlag Then
                MsgBox("clsMusicHistory.MeWrite, IOActiveFlag=True")
                Exit Sub
            End If
            IOActiveFlag = True
            Csds2X.MusicDatabase.ListDataWrite(EnumMusicListType.MusicHistory, "", NHistory, HistoryArray)
            IOActiveFlag = False
        Catch ex As Exception
            IOActiveFlag = False
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub Clear()
        NHistory = 0
        MeWrite()
        MeReload()
    End Sub
    Public Sub AddItem(ByVal UniqueId As Integer, ByVal SaveItFlag As Boolean)
        Try
            If UniqueId <= 0 Then Exit Sub
            If Csds2X.MusicEditDbLoadedFlag Then Exit Sub
            If CSDS1.MusicSettings.HistoryDoNotAddIfPlaylistFlag Then
                If CSDS1.MusicQuickPlaylistActiveFlag Or CSDS1.MusicQueuePlaylistActiveFlag Then
                    Exit Sub
                End If
            End If
            Dim UpdatedSuccessfulFlag As Boolean
            LocalUpdateIpFlag = True
            Csds2X.MusicDatabase.RecordUpdateTimeLastPlayedByUniqueId(UniqueId, UpdatedSuccessfulFlag)
            LocalUpdateIpFlag = False
            ' The list changes only when the database recorded the play.
            If UpdatedSuccessfulFlag = False Then Exit Sub
            ' A track already in the list moves to the front. A new one is appended and then
            ' shifted to the front. With A,B,C, playing C gives C,A,B; playing a new D gives
            ' D,A,B,C.
            Dim IRec As Integer = UniqueIdToIRec(UniqueId)
            If IRec <= 0 Then
                NHistory = NHistory + 1
                If NHistory > MaxNHistory Then
                    MaxNHistory = NHistory + 25
                    ReDim Preserve HistoryArray(MaxNHistory)
                End If
                IRec = NHistory
            End If
            For I As Integer = IRec To 2 Step -1
                HistoryArray(I) = HistoryArray(I - 1)
            Next
            HistoryArray(1) = UniqueId
            ' False lets a caller add many items, then write and refresh once through
            ' AfterAddSeveralItems.
            If SaveItFlag Then
                MeWrite()
                MeReload()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub RemoveSeveralItems(ByRef ArrayUniqueId() As Integer)
        Try
            ' Ids are read from index 1, as GetArrayUniqueId returns them, and ids not in the list
            ' are skipped. This writes the list but does not refresh the history window.
            Dim N As Integer = ArrayUniqueId.Length - 1
            If N <= 0 Then Exit Sub
            For I As Integer = 1 To N
                Dim IRec As Integer = UniqueIdToIRec(ArrayUniqueId(I))
                If IRec > 0 Then
                    NHistory = NHistory - 1
                    For J As Integer = IRec To NHistory
                        HistoryArray(J) = HistoryArray(J + 1)
                    Next
                End If
            Next
            MeWrite()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public ReadOnly Property NRec() As Integer
        Get
            NRec = NHistory
        End Get
    End Property
    Public ReadOnly Property UpdateIpFlag() As Boolean
        Get
            UpdateIpFlag = LocalUpdateIpFlag
        End Get
    End Property
    Default Public ReadOnly Property IRecToUniqueId(ByVal IRec As Integer) As Integer
        Get
            If IRec <= 0 OrElse IRec > NHistory Then
                IRecToUniqueId = -1
            Else
                IRecToUniqueId = HistoryArray(IRec)
            End If
        End Get
    End Property
    Public ReadOnly Property UniqueIdToIRec(ByVal UniqueId As Integer) As Integer
        Get
            For I As Integer = 1 To NHistory
                If HistoryArray(I) = UniqueId Then
                    UniqueIdToIRec = I
                    Exit Property
                End If
            Next
            UniqueIdToIRec = -1
        End Get
    End Property
    Private Sub MeReload()
        If Csds2X.MusicHistoryLoadedFlag Then
            Csds2X.FormMusicHistory.LoadData(-1, 0)
        End If
    End Sub
    Public Sub AfterAddSeveralItems()
        MeWrite()
        MeReload()
    End Sub
    ''' <summary>
    ''' The copy has NHistory+1 slots with slot 0 unused.
    ''' </summary>
    Public Function GetArrayUniqueId() As Integer()
        Dim ArrayUniqueId(0) As Integer
        Try
            ReDim ArrayUniqueId(NHistory)
            For I As Integer = 1 To NHistory
                ArrayUniqueId(I) = HistoryArray(I)
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        GetArrayUniqueId = ArrayUniqueId
    End Function
End Class

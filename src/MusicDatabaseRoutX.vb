#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing.Color
Imports DevExpress.XtraGrid
#End Region

Module MusicDatabaseRoutX
    Public Const MUSIC_FILTER_MAX_BUTTON As Integer = 10
    Public Const MUSIC_FILTER_NUM_EXTRA As Integer = 3

    Public Structure MusicFilterRecordNew
        Dim Caption As String
        Dim FindStr As String
        Dim ColumnFilterStr As String
        Dim SortFieldName As String
        Dim SortOrder As Integer
        Dim ColorBackground As System.Drawing.Color
        Dim ColorForeground As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Returns ids in elements 1 to N, with element 0 unused and left 0. Cancel, an empty selection
    ''' or an error returns a one-element array, so loops from 1 do nothing.
    ''' </summary>
    Public Function MusicDatabaseSelectMultipleItems(ByVal CurForm As Form) As Integer()
        Dim IdArray(0) As Integer
        'Shows Bring In From Music Database list, gets a list of items selected and returns them in an array
        Try
            'now get the list of selected ids and fill the array
            Dim N As Integer
            Dim IdList As String

            Using F As New frmMusicDbSelectItem
            F.OneItemOnlyFlag = False 'allow more than one item to be selected
            F.UniqueIdForFocus = -1 'focus on this recnum on entrance
            F.ShowDialog()
            If (F.ReturnValue = MsgBoxResult.Ok) Then  'getting here means they selected something
                IdList = F.UniqueIdList  'Get the id list returned
                N = F.NUniqueId 'The number of IDs given back
                If N > 0 Then
                    ' ReDim without Preserve gives N+1 zeroed elements, keeping index 0 as the
                    ' placeholder.
                    ReDim IdArray(N) 'change array size to correspond to  N
                    IdListToIdArray(IdList, IdArray)
                End If
            End If
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim IdArray(0)
        End Try
        Return (IdArray)
    End Function
    ''' <summary>
    ''' IdArray must be sized to count+1 beforehand, since its length sets how many entries are
    ''' read. Example: "-1,-2,5" into four elements gives 0, -1, -2, 5.
    ''' </summary>
    Public Sub IdListToIdArray(ByRef IdList As String, ByRef IdArray() As Integer)
        'converts an id list of form "-1,-2,-3,-4"  to an array
        ' array(0)=nothing, array(1)=1,... where nothing is value 0
        'IdList is delimited by a comma
        'negative numbers represent assembly ids, positive recnums
        Try
            Dim IdArraySize, I As Integer
            Dim AS1() As String
            IdArraySize = IdArray.Length - 1
            ' The limit caps the pieces at one per free slot.
            AS1 = Split(IdList, ",", IdArraySize)
            For I = 0 To IdArraySize - 1
                IdArray(I + 1) = ValInt32(AS1(I))
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub MusicDatabaseChangeSeveralRatings(ByRef GridControl As GridControl, ByVal NewRating As Integer)
        'Assigns NewRating to selected items in music database
        Try
            Dim I As Integer
            Dim MusicRecord As MusicRecord
            Dim IdArray() As Integer
            Dim OkFlag As Boolean

            IdArray = XtraGridGetSelectedArrayUniqueId(GridControl, "ID")
            ' Starts at 1 because element 0 is the placeholder. An exception ends the loop, but
            ' ratings already written stay written.
            For I = 1 To IdArray.Length - 1  'for each id
                MusicRecord = MusicDatabase.RecordReadByUniqueId(IdArray(I), OkFlag, 0)
                If OkFlag Then
                    ' Unchanged records are not rewritten, and records not found are passed over.
                    If MusicRecord.Rating <> NewRating Then 'do not process if same
                        MusicRecord.Rating = NewRating
                        MusicDatabase.RecordWriteByUniqueId(MusicRecord, 0)
                    End If
                End If
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

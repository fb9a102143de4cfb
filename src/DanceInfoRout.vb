Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Module DanceInfoRout
    ''' <summary>
    ''' One record per dance database, holding 20 frame headers, the first pointers of the used and
    ''' held lists and the trip and timer settings.
    ''' </summary>
    Public Structure DanceInfoRecord
        Dim DanceDescription As String    'Full description (eg. Summer Dance 2003)
        ''' <summary>
        ''' -1 in either grid index means no grid is shown on that side.
        ''' </summary>
        Dim LeftFrameIndex As Integer                   'LEFT MOST DATA GRID   (-1=NONE)
        Dim RightFrameIndex As Integer                  'RIGHT MOST DATA GRID  (-1=NONE)
        Dim ActiveFrameIndex As Integer                'INDEX TO ACTIVE FRAME (0...)
        Dim UsedFirstPtr As Integer                'First pointer of used sequence list
        Dim HeldFirstPtr As Integer                'First pointer of held sequence list
        Dim ExcludeMask As Int16          'Sequence exclusion flag mask
        Dim DeSeqProblemFilterMask As Int16   'Mask used for filtered display of sequence problems
        Dim DeActiveFrameIndex As Integer
        Dim DvScreenMode As Integer                'View used screen display mode
        Dim DvShowEmptySeqFramesFlag As Boolean        'View empty data grids flag
        Dim Frame() As DanceFrameDataRecord
        'New dance info
        Dim DanceDate As Date                  'Date of the dance
        Dim Location As String                 'Location of the dance
        Dim GroupName As String                                 'Dance group name
        Dim QuickListName As String
        Dim TipSeconds As Integer             'Number of tip timer seconds
        Dim BreakSeconds As Integer
        Dim SightListName As String                             'Sight List name

        'Sequence Selection for printing getouts fields
        Dim GetoutType As Int16
        Dim GetoutMinLevel As String
        Dim GetoutMaxLevel As String
      
        'Remove Seq info - last sequence deleted/removed
        Dim RemovedSeqSeqDbName As String
        Dim RemovedSeqSeqIndex As Integer
        Dim RemovedSeqFrameIndex As Integer

        'Sequence Selection  Sequence Selection
        ' Selected sequences are restricted to a sequence database and 
        ' from one level (inclusively) to another level (inclusively)
        Dim SeqSel2MinLevelIndex As Integer
        Dim SeqSel2MaxLevelIndex As Integer
        Dim SeqSel2SeqDb As String

        'Additional info
        Dim DanceLevel As String            'Used when createing new dance from rotation template
        Dim NewDanceOptionMask As Int16
        Dim NewDanceTemplate As String
        Dim NumberOfSquares As Integer

        Dim Income As Single
        Dim PlaneFare As Single
        Dim LodgingCost As Single
        Dim Mileage As Integer

        Dim OtherExpensesStr As String

        Dim SharedProgramWith As String

        Dim PerDiemDays As Single
        Dim PerDiemLocation As String
        Dim WithSpouseFlag As Boolean

        Dim NotesStr As String

        'Information added later (comes from NewDance window) ... Will be stored in the database
        'Will be read from the database
        Dim UnusedCount As Integer
        Dim UsedCount As Integer
        Dim HeldCount As Integer

        'Initialize structures
        Sub Initialize()
            ' ReDim Frame(19) gives 20 frames, indexes 0 to 19, matching DanceFrameA to
            ' DanceFrameT. Counts of -1 mean they have not been read from the database yet.
            ReDim Frame(19)
            For I As Integer = 0 To 19
                Frame(I).Title = ""
                Frame(I).LastSeqDb = ""
            Next I
            UnusedCount = -1
            UsedCount = -1
            HeldCount = -1
        End Sub
    End Structure

    ''' <summary>
    ''' Header for one frame; FirstPtr is the first record of the frame's list in the
    ''' DanceFrameRecord array, -1 when empty.
    ''' </summary>
    Public Structure DanceFrameDataRecord
        Dim Title As String                'Frame title
        Dim LastSeqDb As String            'Last sequence database (normally same as CurrentDb)
        Dim LastSeqIndex As Integer        'Last sequence index
        Dim FirstPtr As Integer            'First pointer
        Dim SeqFilterMask As Int16  'Grid display filter flag mask (used, held, selected, excluded)
        Dim BackgroundColor As Color
    End Structure


    ''' <summary>
    ''' One node of the linked sequence lists kept in the dance database.
    ''' </summary>
    Public Structure DanceFrameRecord
        Dim SeqDb As String     'Database name
        Dim SeqIndex As Integer 'Sequence index
        Dim FrameIndex As Integer  'Frame index (0...) 
        Dim IsUsedFlag As Boolean       'True if sequence is used
        Dim IsHeldFlag As Boolean
        ''' <summary>
        ''' Bptr and Fptr are indexes into the frame record array returned by DanceFrmRead; -1 ends
        ''' the chain and element 0 is not used as a node.
        ''' </summary>
        Dim Bptr As Integer     'Back pointer
        Dim Fptr As Integer     'Forward pointer
    End Structure

    'Common used procedures
    Public Sub DanceInfoRecRead(ByVal DanceName As String, ByRef DanceInfoRec As DanceInfoRecord, ByRef SuccessFlag As Boolean)
        ' SuccessFlag stays False on an open failure or exception.
        SuccessFlag = False
        Try
            'Set defaults to be sure we have something
            DanceInfoRecInit(DanceInfoRec)

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            ' InfoRead replaces the whole record, including the defaults set above; the three
            ' counts are filled in afterwards because they are read separately from the database.
            Try
                DanceInfoRec = objDanceData.InfoRead()
                DanceInfoRec.UnusedCount = objDanceData.UnusedCount()
                DanceInfoRec.UsedCount = objDanceData.UsedCount()
                DanceInfoRec.HeldCount = objDanceData.HeldCount()
            Finally
                objDanceData.DatabaseClose()
            End Try
            objDanceData = Nothing
            SuccessFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DanceInfoRecWrite(ByVal DanceName As String, ByRef DanceInfoRec As DanceInfoRecord,
        ByRef SuccessFlag As Boolean)

        ' SuccessFlag stays False when the file cannot be created, the database cannot be opened
        ' or an exception occurs.
        SuccessFlag = False
        Try
            'Create database if required (will not change an existing database)
            Dim PathDanceMDB As String = FolderAndFilename(CSDS1.DanceFolder, DanceName + ".DanMdb")
            If ExistFile(PathDanceMDB) = False Then
                Dim ErrorNum As Integer
                DanceRout3.DanMdbCreateDatabase(DanceName, ErrorNum)
                If ErrorNum <> 0 Then
                    MsgBox("DanceInfoRecWrite, Create ErrroCode = " & ErrorNum)
                    Exit Sub
                End If
            End If

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            Dim ErrorCode As Integer
            ' An InfoWrite error code is shown to the user, but SuccessFlag is still set True once
            ' the database opened.
            objDanceData.InfoWrite(DanceInfoRec, ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox("DanceData.InfoWrite, ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
            SuccessFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DanceInfoRecInit(ByRef DanceInfoRec As DanceInfoRecord)
        Try
            With DanceInfoRec
                'Initialize all values
                DanceInfoRec.Initialize()

                'Set defaults
                DanceInfoRec.DanceDescription = "EMPTY Dance"
                With DanceInfoRec
                    .ActiveFrameIndex = 0
                    .LeftFrameIndex = -1                        'Left  most data grid
                    .RightFrameIndex = -1                        'Right most data grid
                    .DeActiveFrameIndex = 0
                End With
                ' Frame must already be allocated by Initialize above, or writing Frame(I) throws.
                For I As Integer = 0 To 19
                    With DanceInfoRec.Frame(I)
                        .Title = "Untitled"
                        .LastSeqDb = ""
                        .LastSeqIndex = -1
                        ' A FirstPtr of -1 means the frame's sequence list is empty.
                        .FirstPtr = -1
                        .SeqFilterMask = CInt(FrameSeqFilt.SEL_NOT_SEL)
                        .BackgroundColor = System.Drawing.Color.White
                    End With
                Next I

                ' -1 means the used and held lists start out empty.
                DanceInfoRec.UsedFirstPtr = -1
                DanceInfoRec.HeldFirstPtr = -1

                'Get new dance defaults from registry
                DanceInfoRec.ExcludeMask = RegistryReadInt16("NewDanceDefaultFlagMask", CInt(DanceProp.DANPROP_SHOW))
                DanceInfoRec.DeSeqProblemFilterMask = RegistryReadInt16("NewDanceDefaultProblemType", CInt(DeSeqProblemType.PROBLEM_NONE))

                DanceInfoRec.DvScreenMode = CInt(DanceScreenMode.SINGLE_LIST)      'Set screen mode for all grids in a frame
                DanceInfoRec.DvShowEmptySeqFramesFlag = False

                DanceInfoRec.NewDanceOptionMask = 0
                DanceInfoRec.NewDanceTemplate = String.Empty
                ' DateTime.MinValue is the default meaning no dance date has been set.
                DanceInfoRec.DanceDate = System.DateTime.MinValue
                DanceInfoRec.Location = ""
                DanceInfoRec.GroupName = ""
                DanceInfoRec.QuickListName = ""             'Quick sequence list name
                DanceInfoRec.SightListName = ""

                'Sequence Selection  GETOUT values (replaces SightList Name)
                DanceInfoRec.GetoutMaxLevel = ""
                DanceInfoRec.GetoutMinLevel = ""
                DanceInfoRec.GetoutType = CShort(GetoutFilterType.GETOUT_MEETS_EITHER_REQ)

                'Remove Seq info - last sequence deleted/removed
                DanceInfoRec.RemovedSeqSeqDbName = ""
                DanceInfoRec.RemovedSeqSeqIndex = -1
                DanceInfoRec.RemovedSeqFrameIndex = CInt(DanceFrameA.DANCE_FRAME_A)

                'Sequence Selection  Sequence Selection
                DanceInfoRec.SeqSel2MinLevelIndex = -1
                DanceInfoRec.SeqSel2MaxLevelIndex = -1
                DanceInfoRec.SeqSel2SeqDb = ""

                DanceInfoRec.DanceLevel = ""           'Added to add dance form

                ' -1 marks a cost or count that has not been set, keeping it apart from a real
                ' zero.
                DanceInfoRec.Income = CSng(-1)
                DanceInfoRec.PlaneFare = CSng(-1)
                DanceInfoRec.LodgingCost = CSng(-1)
                DanceInfoRec.Mileage = -1
                DanceInfoRec.PerDiemDays = CSng(-1)
                DanceInfoRec.PerDiemLocation = String.Empty

                DanceInfoRec.WithSpouseFlag = False
                DanceInfoRec.OtherExpensesStr = String.Empty
                DanceInfoRec.SharedProgramWith = String.Empty

                DanceInfoRec.NotesStr = String.Empty

                'Get Tip Timer defaults from application settings
                DanceInfoRecInsertTimerSettings(DanceInfoRec)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the tip and break times from the tip timer into the record as whole seconds.
    ''' </summary>
    Public Sub DanceInfoRecInsertTimerSettings(ByRef DanceInfoRec As DanceInfoRecord)
        Try
            Dim Tx, Ty As Integer
            Dim Bx, By As Integer

            Csds2X.TipTimer.ExtractTimeValues(Tx, Ty, Bx, By)
            ' Tx and Bx are taken as minutes and Ty and By as seconds, eg. 5 minutes 30 seconds
            ' gives 5 * 60 + 30 = 330. Ty is reused to hold the tip total.
            Ty = Tx * 60 + Ty          'Tip value
            DanceInfoRec.TipSeconds = Ty
            DanceInfoRec.BreakSeconds = Bx * 60 + By

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DanceDocumentsRead(ByVal DanceName As String, ByRef DocPathname() As String, ByRef DocTitle() As String)
        Try
            ' Only entries 1 to 12 are cleared, so both arrays need an upper bound of at least 12;
            ' index 0 is not touched here.
            For I As Integer = 1 To 12
                DocPathname(I) = ""
                DocTitle(I) = ""
            Next

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            Dim ErrorCode As Integer
            ' DocumentsRead takes titles before pathnames, the reverse of this routine's parameter
            ' order.
            objDanceData.DocumentsRead(DocTitle, DocPathname, ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox("DanceDocumentsRead, ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DanceDocumentsWrite(ByVal DanceName As String, ByRef DocTitle() As String, ByRef DocPathname() As String, ByRef SuccessFlag As Boolean)
        Try
            ' SuccessFlag stays False when the open fails or an exception occurs; a DocumentsWrite
            ' error code alone does not clear it.
            SuccessFlag = False

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            Dim ErrorCode As Integer
            objDanceData.DocumentsWrite(DocTitle, DocPathname, ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox(" DanceData.DocumentsWrite ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
            SuccessFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the excluded date ids; the array is never Nothing.
    ''' </summary>
    Public Function DanceExcludedDatesRead(ByVal DanceName As String) As Integer()
        Const MaxExcludedDates As Integer = 50
        Dim LastIndex As Integer = 0
        Dim ErrorCode As Integer

        ' With the constant at 50 Temp has 51 elements (0 to 50), and that zero-filled array is
        ' what comes back when the database cannot be opened.
        Dim Temp(MaxExcludedDates) As Integer

        Try
            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then GoTo LB

            Temp = objDanceData.ExcludedDatesRead(ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox(" DanceData.ExcludedDatesRead ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ' After an exception only element 0 is kept.
            ReDim Preserve Temp(LastIndex)
        End Try

LB:
        Return Temp


    End Function

    Public Sub DanceExcludedDatesWrite(ByVal DanceName As String, ByRef DateIdArray() As Integer, ByVal NDate As Integer,
                                       ByRef SuccessFlag As Boolean)
        Try
            SuccessFlag = False

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            Dim ErrorCode As Integer
            objDanceData.ExcludedDatesWrite(DateIdArray, NDate, ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox(" DanceData.ExcludedDatesWrite ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
            SuccessFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Structure DanceMusicItem
        Dim MusicHistoryId As Integer
        Dim MusicId As Integer
        Dim TimePlayed As Date
    End Structure

    Public Sub DanceMusicHistoryAdd(ByVal DanceName As String, ByVal UniqueId As Integer, ByRef SuccessFlag As Boolean)
        Try
            SuccessFlag = False

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            Dim ErrorCode As Integer
            objDanceData.MusicHistoryAdd(UniqueId, ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox("DanceData.DanceMusicHistoryAdd, ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
            SuccessFlag = True

            'Added 12/20/2010
            If MusicDanceHistoryLoadedFlag Then
                Csds2X.FormMusicDanceHistory.LoadData(-1, 0)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number of music history entries, or -1 on failure.
    ''' </summary>
    Public Function DanceMusicHistoryCount(ByVal DanceName As String) As Integer
        Dim DataCount As Integer

        Try
            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then GoTo LB

            DataCount = objDanceData.MusicHistoryCount()

            objDanceData.DatabaseClose()
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
            GoTo LB
        End Try

        ' Success returns here, so -1 is returned only on an open failure or exception; a count of
        ' 0 means an empty history.
        Return DataCount
LB:
        Return -1
    End Function

    Public Function DanceMusicHistoryRead(ByVal DanceName As String) As DanceMusicItem()
        ' On open failure or exception a single default item is returned, not an empty array.
        Dim TempArray(0) As DanceMusicItem

        Try
            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then GoTo LB

            TempArray = objDanceData.MusicHistoryRead()

            objDanceData.DatabaseClose()
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim TempArray(0)
            GoTo LB
        End Try

LB:
        Return TempArray
    End Function

    Public Sub DanceMusicHistoryClear(ByVal DanceName As String)
        Try
            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            objDanceData.MusicHistoryClear()
            objDanceData.DatabaseClose()
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub

    Public Sub DanceMusicHistoryRemoveByArray(ByVal DanceName As String, ByRef ArrayUniqueId() As Integer)
        Try
            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then Exit Sub

            objDanceData.MusicHistoryRemoveSeveralItems(ArrayUniqueId)

            objDanceData.DatabaseClose()
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub

    Public Function DanceFrmRead(ByVal DanceName As String) As DanceFrameRecord()
        ' On failure a one-element array comes back; since element 0 is never a list node, the
        ' pointer views then show no entries.
        Dim TempArray(0) As DanceFrameRecord

        Try
            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then GoTo LB

            Try
                TempArray = objDanceData.FrmRead()
            Finally
                objDanceData.DatabaseClose()
            End Try
            objDanceData = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim TempArray(0)
            GoTo LB
        End Try

LB:
        Return TempArray
    End Function

    Public Sub DanceFrmWrite(ByVal DanceName As String, ByVal NFrameRec As Integer, ByRef FrameRecArray() As DanceFrameRecord,
                             ByRef SuccessFlag As Boolean)
        Try
            ' SuccessFlag stays False when the open fails or an exception occurs; a FrmWrite error
            ' code alone does not clear it.
            SuccessFlag = False

            Dim objDanceData As New clsDanceData
            Dim ErrorFlag As Boolean
            objDanceData.DatabaseOpen(DanceName, True, ErrorFlag)
            If ErrorFlag Then
                MsgBox(" DanceData.FrmWrite - DanceData.DatabaseOpen error")
                Exit Sub
            End If

            Dim ErrorCode As Integer
            objDanceData.FrmWrite(NFrameRec, FrameRecArray, ErrorCode)
            If ErrorCode <> 0 Then
                MsgBox(" DanceData.FrmWrite ErrorCode = " & ErrorCode)
            End If

            objDanceData.DatabaseClose()
            objDanceData = Nothing
            SuccessFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the sequences of one list by following Fptr from the list's first pointer.
    ''' </summary>
    Public Sub DanceLinkedListView(ByRef CurForm As Form, ByVal DanceName As String, ByVal FrameIndex As Integer)
        Const MaxEntries As Integer = 5000
        Try
            Dim Txt As New System.Text.StringBuilder
            Dim DanceInfoRec As New DanceInfoRecord
            DanceInfoRec.Initialize()           'CRITICAL (otherwise UBound error)
            Dim SuccessFlag As Boolean
            DanceInfoRecRead(DanceName, DanceInfoRec, SuccessFlag)
            If Not SuccessFlag Then Exit Sub

            Txt.AppendLine("Dance = " & DanceName)
            Dim Fptr As Integer
            Select Case FrameIndex
                ' Frames 0 to 19 are shown to the user as 1 to 20; 20 and 21 select the used and
                ' held lists.
                Case DanceFrameA.DANCE_FRAME_A To DanceFrameT.DANCE_FRAME_T         '0 To 19
                    Txt.AppendLine("Frame = " & FrameIndex + 1)
                    Fptr = DanceInfoRec.Frame(FrameIndex).FirstPtr
                Case DanceFrameU.DANCE_FRAME_U                                      '20
                    Txt.AppendLine("Frame = USED SEQS")
                    Fptr = DanceInfoRec.UsedFirstPtr
                Case DanceFrameH.DANCE_FRAME_H                                      '21
                    Txt.AppendLine("Frame = HELD SEQS")
                    Fptr = DanceInfoRec.HeldFirstPtr
                Case Else
                    MsgBox("DanceLinkedListView, FrameIndex = " & FrameIndex)
                    Exit Sub        'Error
            End Select

            Txt.AppendLine("Fptr = " & Fptr)

            'Display list
            Dim DanceFrmAry() As DanceFrameRecord
            DanceFrmAry = DanceFrmRead(DanceName)
            Dim LastIndex As Integer = DanceFrmAry.Length - 1
            Dim Count As Integer = 0
            'Loop through the linked list
            Do While Fptr <> -1
                Count += 1
                ' A pointer chain that loops back on itself would never reach -1; the 5000 cap
                ' ends the walk and reports it.
                If Count > MaxEntries Then
                    Txt.AppendLine("Count exceeds 5000")
                    Exit Do
                End If
                ' Index 0 is never a list node, so valid pointers run from 1 to the last index;
                ' checking before indexing stops a bad pointer from throwing and ends the walk
                ' with a message instead.
                If Fptr < 1 Or Fptr > LastIndex Then
                    Txt.AppendLine("Pointer out of range = " & Fptr)
                    Exit Do
                End If
                With DanceFrmAry(Fptr)
                    Txt.AppendLine(Count & ": " & .SeqDb & "-" & .SeqIndex)
                    Fptr = .Fptr        'Get next pointer
                End With
            Loop
            MyTextViewerOwner(CurForm, -1, -1, MMB2.NONE, "Linked list - Count = " & Count, "", Txt.ToString, "",
                              12803, 64, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows every list head and the Bptr and Fptr of every stored record, whether linked or not.
    ''' </summary>
    Public Sub DancePointersView(ByRef CurForm As Form, ByVal DanceName As String, ByVal FrameIndex As Integer)
        Try
            Dim Txt As New System.Text.StringBuilder
            Dim DanceInfoRec As New DanceInfoRecord
            DanceInfoRec.Initialize()           'CRITICAL (otherwise UBound error)

            Dim SuccessFlag As Boolean
            DanceInfoRecRead(DanceName, DanceInfoRec, SuccessFlag)
            If Not SuccessFlag Then Exit Sub

            Txt.AppendLine("Dance = " & DanceName)
            Txt.AppendLine()
            Dim I As Integer
            For I = 0 To 19
                Txt.AppendLine("Frame " & I + 1 & " Fptr = " & DanceInfoRec.Frame(I).FirstPtr)
            Next I

            Txt.AppendLine("Used Fptr = " & DanceInfoRec.UsedFirstPtr)
            Txt.AppendLine("Held Fptr = " & DanceInfoRec.HeldFirstPtr)

            'Display list
            Dim DanceFrmAry() As DanceFrameRecord
            DanceFrmAry = DanceFrmRead(DanceName)
            Dim LastIndex As Integer = DanceFrmAry.Length - 1
            Txt.AppendLine()
            Txt.AppendLine("INDEX --> BPTR --> FPTR")
            ' Starts at 1 because element 0 is not a list node; every record is listed whether or
            ' not any list reaches it.
            For J As Integer = 1 To LastIndex
                Txt.AppendLine(J.ToString & " --> " & DanceFrmAry(J).Bptr.ToString & " --> " & DanceFrmAry(J).Fptr.ToString)
            Next J

            MyTextViewerOwner(CurForm, -1, -1, MMB2.NONE, "FrameRec pointers", "", Txt.ToString, "",
                              12803, 64, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Exit Sub
        End Try
    End Sub
End Module

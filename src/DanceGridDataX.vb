Public Module DanceGridDataX

    Const DanceGridDataFilename As String = "DanceGridData.xml"

    ''' <summary>
    ''' Element 0 is a header whose UsedCount holds the number of entries. Entries live in 1 to
    ''' NDanceGridData, and slots above that are spare capacity.
    ''' </summary>
    Public DanceGridData() As DanceGridDataStruct

    Public NDanceGridData As Integer

    ''' <summary>
    ''' Upper bound of DanceGridData, not the entry count.
    ''' </summary>
    Private MaxNDanceGridData As Integer = 0

    Public Sub DanceGridDataRead()

        Dim DanceName As String
        Dim DanceInfoRec As DanceInfoRout.DanceInfoRecord
        Dim DanceFileName As String
        Dim DanceTlm As DateTime
        Dim ExcludeList() As Integer
        Dim Ok As Boolean
        Dim Include As Boolean

        Try

            DanceInfoRec = New DanceInfoRout.DanceInfoRecord

            NDanceGridData = 0
            MaxNDanceGridData = 20
            ' Bound 20 gives 21 elements: the header plus 20 entry slots.
            ReDim Preserve DanceGridData(MaxNDanceGridData)

            Dim DanceNameArray() As String
            Dim I As Integer
            Dim J As Integer
            Dim FileName As String

            DanceNameArray = DanceSelectX.GetDanceNameArray

            ' read existing from file (also if invalid name, set to ""
            FileName = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, DanceGridDataFilename)
            If NorleniaMisc.ExistFile(FileName) Then

                Dim SerialReader As System.IO.StreamReader
                Dim MySerializer As System.Xml.Serialization.XmlSerializer

                MySerializer = New System.Xml.Serialization.XmlSerializer(GetType(DanceGridDataStruct()))

                SerialReader = New System.IO.StreamReader(FileName)
                Try
                    ' existing deserialized data array is smaller than new declared array
                    DanceGridData = CType(MySerializer.Deserialize(SerialReader), DanceGridDataStruct())
                    ' The count comes from the header. The whole array, spare slots included, was
                    ' saved, so the bound is taken from the file rather than kept at 20.
                    NDanceGridData = DanceGridData(0).UsedCount
                    MaxNDanceGridData = DanceGridData.Length - 1
                Catch ex As Exception
                    ' No other user sees a message. An unreadable file just leaves the cache
                    ' empty, so every dance is read again below.
                    If USERROUTX.CurrentUserId = -21846 Then
                        ExceptionRout.ExceptionMessage(ex, "")
                    End If
                    NDanceGridData = 0
                End Try
                SerialReader.Close()

            End If

            ' validity check existing data  -- done if name does not exist in list (in this case it has been deleted)
            If NDanceGridData > 0 Then
                ' Runs backwards because a removed entry is replaced by the last one, which has
                ' then already been checked; entry order is not kept. A search result of 0 or less
                ' counts as not found.
                For I = NDanceGridData To 1 Step -1
                    DanceName = DanceGridData(I).DanceName
                    J = ArraySearchX.IndexOfValueInStringArray(DanceName, DanceNameArray, 1, DanceNameArray.Length - 1, 0)
                    If J <= 0 Then
                        DanceGridData(I) = DanceGridData(NDanceGridData)
                        NDanceGridData = NDanceGridData - 1
                    End If
                Next
            End If

            ' update any dances where time or date has changed, or new dances added
            For I = 1 To DanceNameArray.Length - 1
                DanceName = DanceNameArray(I)
                DanceFileName = FileRoutX.FolderAndFilename(CSDS1.DanceFolder, DanceName & ".DanMdb")
                DanceTlm = FileRoutX.FileGetDateTimeLastModified(DanceFileName)

                ' any modified in file dances (Tlm changed)?
                Include = True
                ' A dance found with an unchanged or older time is skipped. A newer one is removed
                ' here and added again below, and a name not found at all is added as new.
                For J = 1 To NDanceGridData
                    If DanceName = DanceGridData(J).DanceName Then
                        Include = (DanceTlm > DanceGridData(J).Tlm)
                        If Not Include Then Exit For
                        DanceGridData(J) = DanceGridData(NDanceGridData)
                        NDanceGridData = NDanceGridData - 1
                        Exit For
                    End If
                Next

                If Include Then
                    DanceInfoRout.DanceInfoRecRead(DanceName, DanceInfoRec, Ok)
                    If Ok Then
                        NDanceGridData = NDanceGridData + 1
                        ' Grows 20 slots at a time, so the 21st entry raises the bound from 20 to
                        ' 40.
                        If NDanceGridData > MaxNDanceGridData Then
                            MaxNDanceGridData = MaxNDanceGridData + 20
                            ReDim Preserve DanceGridData(MaxNDanceGridData)
                        End If
                        With DanceGridData(NDanceGridData)
                            .Tlm = DanceTlm
                            .DanceName = DanceName
                            .Description = DanceInfoRec.DanceDescription.Trim
                            .LevelIndex = LEVROUTX.LevelIndexFromLevelStr(DanceInfoRec.DanceLevel)
                            .LocationStr = DanceInfoRec.Location.Trim
                            .GroupStr = DanceInfoRec.GroupName.Trim
                            ' When the date is not valid, the slot's DanceDate is set to the empty date.
                            If DateTimeRoutX.DateIsValid(DanceInfoRec.DanceDate) Then
                                .DanceDate = DanceInfoRec.DanceDate
                            Else
                                .DanceDate = Nothing
                            End If
                            .QuicklistName = DanceInfoRec.QuickListName.Trim
                            .TipSeconds = DanceInfoRec.TipSeconds
                            .BreakSeconds = DanceInfoRec.BreakSeconds
                            .ScreenMode = DanceInfoRec.DvScreenMode
                            .SightListName = DanceInfoRec.SightListName.Trim

                            .UnusedCount = DanceInfoRec.UnusedCount
                            .UsedCount = DanceInfoRec.UsedCount
                            .HeldCount = DanceInfoRec.HeldCount
                            ExcludeList = DanceInfoRout.DanceExcludedDatesRead(DanceName)
                            ' The list is 1-based, so 4 elements mean 3 excluded dates.
                            .DatesExcludedCount = ExcludeList.Length - 1

                            .MusicHistoryCount = DanceInfoRout.DanceMusicHistoryCount(DanceName)

                        End With
                    End If
                End If

            Next

            'write if changed.
            DanceGridDataWrite()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub DanceGridDataWrite()

        Dim FileName As String
        Dim MySerializer As System.Xml.Serialization.XmlSerializer
        Dim SerialWriter As System.IO.StreamWriter

        Try

            ' write to XML file
            FileName = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, DanceGridDataFilename)
            ' The header is rewritten before each save so the next read gets the count from
            ' UsedCount.
            With DanceGridData(0)
                .UsedCount = NDanceGridData
                .DanceDate = Today
                .DanceName = "Number of items"
                .Description = ""
                .GroupStr = ""
                .LocationStr = ""
                .QuicklistName = ""
                .SightListName = ""
                .Tlm = Now
            End With

            MySerializer = New System.Xml.Serialization.XmlSerializer(GetType(DanceGridDataStruct()))

            ' The file is replaced each time and holds the whole array, spare slots included.
            SerialWriter = New System.IO.StreamWriter(FileName)
            MySerializer.Serialize(SerialWriter, DanceGridData)
            SerialWriter.Close()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    '==============
    ' DanceGridData
    '==============
    ' used for: dancegrid (new)
    Public Structure DanceGridDataStruct

        ''' <summary>
        ''' Compared with the dance file's last-modified time; only a later time causes the dance to
        ''' be read again.
        ''' </summary>
        Dim Tlm As DateTime
        Dim DanceName As String
        Dim Description As String 'was fulllen 
        Dim LevelIndex As Integer
        Dim LocationStr As String
        Dim GroupStr As String
        Dim DanceDate As Date
        Dim QuicklistName As String 'was mdbname
        Dim TipSeconds As Integer ' mdbqlist
        Dim BreakSeconds As Integer 'mdbslist 
        Dim ScreenMode As Integer
        Dim SightListName As String
        Dim UnusedCount As Integer
        Dim UsedCount As Integer
        Dim HeldCount As Integer

        Dim DatesExcludedCount As Integer
        Dim MusicHistoryCount As Integer

    End Structure

End Module

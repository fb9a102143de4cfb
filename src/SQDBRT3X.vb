''' <summary>
''' Choosing a getin/getout database: the databases are the *.DAT files of the getout folder.
''' </summary>
Module SQDBRT3X

    ''' <summary>
    ''' Bytes in one getin/getout record on disk.
    ''' </summary>
    Public Const SQUAREDB_REC_LENGTH As Integer = DatabaseCsdsX.LEN_SQUAREDB_RECORD

    Public GlobSqdbNDatabase As Integer
    ''' <summary>
    ''' Database names (file names without .DAT), sorted, in elements 1..GlobSqdbNDatabase.
    ''' </summary>
    Public GlobSqdbDatabaseName() As String = New String() {""}

    Public Sub SqdbGetDatabaseList()
        Dim Names As New List(Of String)
        Try
            If System.IO.Directory.Exists(CSDS1.GetoutFolder) Then
                For Each F As String In System.IO.Directory.GetFiles(CSDS1.GetoutFolder)
                    If String.Compare(System.IO.Path.GetExtension(F), SQDBRT2X.SQDB_EXTENSION_DAT, True) = 0 Then Names.Add(System.IO.Path.GetFileNameWithoutExtension(F).ToUpper)
                Next
            End If
            Names.Sort()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Names.Insert(0, "")
        GlobSqdbDatabaseName = Names.ToArray
        GlobSqdbNDatabase = Names.Count - 1
    End Sub

    Public Sub SqdbFillComboBoxWithDbNames(ByVal Combo As System.Windows.Forms.ComboBox)
        Dim I As Integer
        SqdbGetDatabaseList()
        Combo.Items.Clear()
        For I = 1 To GlobSqdbNDatabase
            ComboBoxRoutX.ComboBoxAddItem(Combo, GlobSqdbDatabaseName(I), I)
        Next I
    End Sub

    ''' <summary>
    ''' Asks for a database (and per OptionMask a record index or range, see frmSqdbSelectDb);
    ''' the chosen database is left open. "" when cancelled.
    ''' </summary>
    Public Function SqdbDatabaseSelect(ByRef ProcessAllFlag As Boolean, ByRef StartRecIndex4 As Integer, ByRef EndRecIndex4 As Integer, ByVal OptionMask As Short) As String
        Dim F As New frmSqdbSelectDb
        Try
            F.OptionMask = OptionMask
            F.SelectedDbName = If(SQDBRT2X.SqdbDatabaseName, "")
            F.ShowDialog()
            If F.ReturnValue <> MsgBoxResult.Ok Then Return ""
            ProcessAllFlag = F.ProcessAllFlag
            StartRecIndex4 = F.SelectedStartRecIndex4
            EndRecIndex4 = F.SelectedEndRecIndex4
            Return If(F.SelectedDbName, "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return ""
        Finally
            F.Dispose()
        End Try
    End Function

    Public Function SqdbDatabaseSelect(ByVal OptionMask As Short) As String
        Dim ProcessAllFlag As Boolean
        Dim S, E As Integer
        Return SqdbDatabaseSelect(ProcessAllFlag, S, E, OptionMask)
    End Function

    ''' <summary>
    ''' Asks for a database and one record of it; OKFlag False when cancelled.
    ''' </summary>
    Public Sub SqdbGetInitDatabase(ByRef DatabaseName As String, ByRef RecIndex4 As Integer, ByVal OptionMask As Short, ByRef OKFlag As Boolean)
        Dim ProcessAllFlag As Boolean
        Dim S, E As Integer
        Dim Name As String = SqdbDatabaseSelect(ProcessAllFlag, S, E, OptionMask)
        OKFlag = Name.Length > 0 AndAlso S > 0
        If OKFlag Then
            DatabaseName = Name
            RecIndex4 = S
            ' The chooser leaves no database open: the one chosen is opened for the caller.
            Dim OpenErrorFlag As Boolean
            SQDBRT2X.SqdbDatabaseOpen(Name, 1, OpenErrorFlag)
            OKFlag = Not OpenErrorFlag
        End If
    End Sub

    ''' <summary>
    ''' Sorts getin/getout database DatabaseName by perm (records of one perm keep their order)
    ''' and drops deleted records unless KeepDeletedFlag. The database is closed first, and its
    ''' perm index (.PNA) is removed so the next open rebuilds it. ReportFlag shows the result.
    ''' </summary>
    Public Sub SqdbDatabaseSort(ByVal DatabaseName As String, ByVal ReportFlag As Boolean, ByVal KeepDeletedFlag As Boolean)
        Dim Path As String = FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, DatabaseName & SQDBRT2X.SQDB_EXTENSION_DAT)
        Dim Recs As New List(Of Byte())
        Dim Off, NDeleted As Integer
        Dim Rec() As Byte
        Try
            SQDBRT2X.SqdbDatabaseClose()
            If Not System.IO.File.Exists(Path) Then
                MyMsgBox2X.MyMsgBoxExclamation("Getin/Getout database " & DatabaseName & " not found.")
                Exit Sub
            End If
            Dim Db() As Byte = System.IO.File.ReadAllBytes(Path)
            For Off = 0 To Db.Length - SQUAREDB_REC_LENGTH Step SQUAREDB_REC_LENGTH
                Rec = New Byte(SQUAREDB_REC_LENGTH - 1) {}
                Array.Copy(Db, Off, Rec, 0, SQUAREDB_REC_LENGTH)
                ' Perm is at byte 4 and FlagMask at byte 8 (SQDBRT2X's record layout).
                If Not KeepDeletedFlag AndAlso (BitConverter.ToInt32(Rec, 4) = 0 OrElse (BitConverter.ToInt16(Rec, 8) And DatabaseCsdsX.SQDB_DELETED_BIT) <> 0) Then
                    NDeleted += 1
                Else
                    Recs.Add(Rec)
                End If
            Next Off
            Dim Sorted As List(Of Byte()) = Recs.OrderBy(Function(R) BitConverter.ToInt32(R, 4)).ToList
            Using Fs As New System.IO.FileStream(Path, System.IO.FileMode.Create)
                For Each Rec In Sorted
                    Fs.Write(Rec, 0, SQUAREDB_REC_LENGTH)
                Next
            End Using
            FileRoutX.FileDelete(FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, DatabaseName & SQDBRT2X.SQDB_EXTENSION_PNA), 0)
            If ReportFlag Then MyMsgBox2X.MyMsgBox2NoReturn(DatabaseName & " sorted: " & PluralX.Plural(Sorted.Count, "record", 1) & ", " & PluralX.Plural(NDeleted, "deleted record", 1) & " removed.", MsgBoxStyle.Information, "Sort Database", MyMsgBox2X.MMB2.DATABASE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks one getin/getout record: a valid perm, text of 1 to 200 characters, a known level
    ''' (or none) and handles known to the list database. ErrStr gets one message per fault,
    ''' separated by blank lines; OkFlag is True when there is none.
    ''' </summary>
    Public Sub SqdbValidateRec(ByRef Rec As DatabaseCsdsX.SquaredbRecord, ByRef ErrStr As String, ByRef OkFlag As Boolean)
        Dim Errs As New List(Of String)
        Dim I As Integer
        Try
            If Not SQDBROUTX.PermNumberIsValid(Rec.Perm) Then Errs.Add("Invalid perm number " & CStr(Rec.Perm))
            If String.IsNullOrEmpty(Rec.AText) OrElse Rec.AText.Trim.Length = 0 Then
                Errs.Add("No text")
            ElseIf Rec.AText.Length > DatabaseCsdsX.SQUAREDB_SIZE_TEXT Then
                Errs.Add("Text longer than " & CStr(DatabaseCsdsX.SQUAREDB_SIZE_TEXT) & " characters")
            End If
            If Not String.IsNullOrEmpty(Rec.LevelStr) AndAlso Rec.LevelStr.Trim.Length > 0 AndAlso LEVROUTX.LevelIndexFromLevelStr(Rec.LevelStr) <= 0 Then Errs.Add("Unknown level " & Rec.LevelStr.Trim)
            For I = 1 To DatabaseCsdsX.SQUAREDB_MAX_N_HANDL
                If Rec.Handl(I) > 0 AndAlso Rec.Handl(I) < 32000 AndAlso Not Csds2X.ListDatabase.HandleIsValid(Rec.Handl(I)) Then Errs.Add("Unknown handle " & CStr(Rec.Handl(I)) & " at position " & CStr(I))
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Errs.Add(ex.Message)
        End Try
        ErrStr = String.Join(vbCrLf & vbCrLf, Errs)
        OkFlag = (Errs.Count = 0)
    End Sub

End Module

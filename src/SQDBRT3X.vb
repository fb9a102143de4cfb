''' <summary>
''' Choosing a getin/getout database: the databases are the *.DAT files of the getout folder.
''' </summary>
Module SQDBRT3X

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
            Combo.Items.Add(GlobSqdbDatabaseName(I))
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
        End If
    End Sub

End Module

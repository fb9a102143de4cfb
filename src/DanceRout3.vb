Module DanceRout3

    Private Const DANCE_DATABASE_VERSION As Integer = 1

    Public Function DanMdbPathname(ByVal DanceName As String) As String
        Return FileRoutX.FolderAndFilename(CSDS1.DanceFolder, DanceName.Trim & ".DanMdb")
    End Function

    ''' <summary>
    ''' Creates an empty dance database with its tables. ErrorNum 0 = created, 1 = it already
    ''' exists, 2 = it could not be created.
    ''' </summary>
    Public Sub DanMdbCreateDatabase(ByVal DanceName As String, ByRef ErrorNum As Integer)
        Dim ErrorFlag As Boolean
        Dim dbs As dao.Database
        ErrorNum = 2
        Try
            Dim Pathname As String = DanMdbPathname(DanceName)
            If NorleniaMisc.ExistFile(Pathname) Then
                ErrorNum = 1
                Exit Sub
            End If
            FileRoutX.FolderCreate(CSDS1.DanceFolder)
            dbs = DatabaseRout2X.MdbDatabaseCreate(Pathname, ErrorFlag, "Create Dance")
            If ErrorFlag Then Exit Sub      ' already advised
            DatabaseRoutVersionTable.MdbVersionTableCreate(dbs, DANCE_DATABASE_VERSION, "CSDS", "Dance")
            clsDanceData.CreateTables(dbs)
            DatabaseRout2X.MdbDatabaseClose(dbs)
            ErrorNum = 0
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

    ''' <summary>
    ''' The sequences of a frame (0-19, 20 used, 21 held) in list order, as a sequence list text.
    ''' </summary>
    Public Function FrameSeqListFromFrameIndex(ByVal DanceName As String, ByRef DanceInfoRec As DanceInfoRout.DanceInfoRecord,
                                               ByRef FrameRecArray() As DanceInfoRout.DanceFrameRecord, ByVal FrameIndex As Integer) As String
        Dim Dbs As New List(Of String)
        Dim Indexes As New List(Of Integer)
        Try
            Dim Ptr As Integer
            Select Case FrameIndex
                Case 0 To 19 : Ptr = DanceInfoRec.Frame(FrameIndex).FirstPtr
                Case 20 : Ptr = DanceInfoRec.UsedFirstPtr
                Case 21 : Ptr = DanceInfoRec.HeldFirstPtr
                Case Else : Return ""
            End Select
            Dim LastIndex As Integer = FrameRecArray.Length - 1
            ' the count stops a chain that loops back on itself
            Do While Ptr >= 1 AndAlso Ptr <= LastIndex AndAlso Dbs.Count <= LastIndex
                Dbs.Add(If(FrameRecArray(Ptr).SeqDb, "").Trim.ToUpper)
                Indexes.Add(FrameRecArray(Ptr).SeqIndex)
                Ptr = FrameRecArray(Ptr).Fptr
            Loop
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName & ", FrameIndex = " & FrameIndex)
        End Try
        Return SeqListTextFromItems(Dbs, Indexes)
    End Function

    ''' <summary>
    ''' Sequence list text in the given order: for each run of one database a name line, then
    ''' indented comma separated indices and ranges of at most seventy characters (eg. "   1-5,9").
    ''' </summary>
    Public Function SeqListTextFromItems(ByVal Dbs As List(Of String), ByVal Indexes As List(Of Integer)) As String
        Dim Sb As New System.Text.StringBuilder
        Dim I As Integer = 0
        Do While I < Dbs.Count
            Dim Tokens As New List(Of String)
            Dim J As Integer = I
            Do While J < Dbs.Count AndAlso Dbs(J) = Dbs(I)
                Dim K As Integer = J
                Do While K + 1 < Dbs.Count AndAlso Dbs(K + 1) = Dbs(I) AndAlso Indexes(K + 1) = Indexes(K) + 1
                    K += 1
                Loop
                Tokens.Add(If(K = J, CStr(Indexes(J)), Indexes(J) & "-" & Indexes(K)))
                J = K + 1
            Loop
            If Sb.Length > 0 Then Sb.Append(vbCrLf)
            Sb.Append(Dbs(I))
            Dim Line As String = ""
            For Each T As String In Tokens
                If Line.Length > 0 AndAlso Line.Length + T.Length + 1 > 70 Then
                    Sb.Append(vbCrLf & "   " & Line & ",")
                    Line = ""
                End If
                Line &= If(Line.Length > 0, ",", "") & T
            Next
            Sb.Append(vbCrLf & "   " & Line)
            I = J
        Loop
        Return Sb.ToString
    End Function

    ''' <summary>
    ''' The sequences of a sequence list text in order (database names upper case). Items that are
    ''' not understood are skipped; ValidFlag tells whether all were understood.
    ''' </summary>
    Public Sub SeqListItemsFromText(ByVal Text As String, ByRef Dbs As List(Of String), ByRef Indexes As List(Of Integer), ByRef ValidFlag As Boolean)
        Dbs = New List(Of String)
        Indexes = New List(Of Integer)
        ValidFlag = True
        Dim Db As String = ""
        For Each L As String In If(Text, "").Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            If L.Trim.Length = 0 Then Continue For
            If Not Char.IsWhiteSpace(L(0)) Then
                Db = L.Trim.ToUpper
                If Db.Contains("(") Then Db = Db.Substring(0, Db.IndexOf("(")).Trim
                Continue For
            End If
            For Each T As String In L.Split(","c, " "c)
                If T.Length = 0 Then Continue For
                Dim Parts() As String = T.Split("-"c)
                Dim A, B As Integer
                If Db.Length = 0 OrElse Parts.Length > 2 OrElse Not Integer.TryParse(Parts(0), A) OrElse
                   Not Integer.TryParse(Parts(Parts.Length - 1), B) OrElse B < A Then
                    ValidFlag = False
                    Continue For
                End If
                For N As Integer = A To B
                    Dbs.Add(Db)
                    Indexes.Add(N)
                Next
            Next
        Next
    End Sub

End Module

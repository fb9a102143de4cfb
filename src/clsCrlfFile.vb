Imports System.IO
''' <summary>
''' Reads a text file line by line and reports approximate progress.
''' </summary>
Class clsCrlfFile : Implements IDisposable
    Private Reader As System.IO.StreamReader
    '
    Private LocalEofFlag As Boolean = False
    Private FileIsOpenFlag As Boolean = False
    '
    Private BytesInFile As Long = 0
    Private BytesProcessed As Long = 0
    '
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        If Reader IsNot Nothing Then Reader.Dispose()
        GC.SuppressFinalize(Me)
    End Sub
    '
    Sub New()
        LocalEofFlag = True
        ' BytesInFile is 1 before Open, so PercentDone returns 0 instead of dividing by zero.
        BytesInFile = 1
        BytesProcessed = 0
        FileIsOpenFlag = False
    End Sub
    '
    ReadOnly Property EofFlag() As Boolean
        Get
            EofFlag = LocalEofFlag
        End Get
    End Property
    '
    ReadOnly Property PercentDone() As Short
        Get
            If BytesInFile <= 0 Then
                PercentDone = 100
            Else
                ' Integer division: 500 of 2000 gives 25. The result is capped at 100 because the
                ' count is only an estimate.
                PercentDone = CType(BytesProcessed * 100 \ BytesInFile, Short)
                If PercentDone > 100 Then PercentDone = 100
            End If
        End Get
    End Property
    '
    ' no error return. Returns "?error?" on end of file or error
    '
    ReadOnly Property NextLine() As String
        Get
            Try
                NextLine = Reader.ReadLine()
                ' EofFlag is set once the last line has been read, so a loop of the form Do Until
                ' EofFlag still receives the final line.
                If Reader.EndOfStream Then LocalEofFlag = True
                ' This counts characters, not bytes, plus 2 per line. LF-only or multibyte files
                ' therefore give only an approximate percent.
                BytesProcessed = BytesProcessed + NextLine.Length + 2   ' needs to be bytes, so add 2 per line for vbcrlf
            Catch ex As Exception
                NextLine = "?error?"
                ExceptionRout.ExceptionMessage(ex, "")
            End Try
        End Get
    End Property
    '
    ' Open CrlfFile
    '
    Public Sub Open(ByVal FilePathname As String, ByRef OpenErrorFlag As Boolean)
        '
        Try
            OpenErrorFlag = False
            '
            ' if last was not closed, shut it down
            '
            If FileIsOpenFlag Then FileClose()
            '
            ' validate FilePathname parameters
            '
            If Not ExistFile(FilePathname) Then
                OpenErrorFlag = True
                Exit Sub
            End If
            '
            Reader = New System.IO.StreamReader(FilePathname)
            BytesInFile = FileLen(FilePathname)
            FileIsOpenFlag = True
            LocalEofFlag = False
            BytesProcessed = 0
            ' An empty file reports end of file immediately after Open.
            If Reader.EndOfStream Then LocalEofFlag = True
        Catch ex As Exception
            OpenErrorFlag = True
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    ' Close CrlfFile
    '
    Public Sub Close()
        Reader.Close()
        Reader.Dispose()
        LocalEofFlag = True
        FileIsOpenFlag = False
    End Sub
    '
End Class

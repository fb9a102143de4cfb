''' <summary>
''' Adds the proofread records of a work database to its main database: 1 NEWGO and 2 XTRCTGO
''' into GETOUT, 4 NEWGETIN into GETIN. Deleted records are skipped; the destination is left
''' unsorted (the caller sorts it).
''' </summary>
Module SqdbImportX

    Public Sub SqdbImport(ByVal SourceMask As Integer)
        Dim Source, Dest As String
        Dim Off, NAdded As Integer
        Select Case SourceMask
            Case 1 : Source = "NEWGO" : Dest = "GETOUT"
            Case 2 : Source = "XTRCTGO" : Dest = "GETOUT"
            Case 4 : Source = "NEWGETIN" : Dest = "GETIN"
            Case Else : Exit Sub
        End Select
        Try
            SQDBRT2X.SqdbDatabaseClose()
            Dim SrcPath As String = FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, Source & SQDBRT2X.SQDB_EXTENSION_DAT)
            Dim DestPath As String = FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, Dest & SQDBRT2X.SQDB_EXTENSION_DAT)
            If Not System.IO.File.Exists(SrcPath) Then
                MyMsgBox2X.MyMsgBoxExclamation("Getin/Getout database " & Source & " not found.")
                Exit Sub
            End If
            Dim Src() As Byte = System.IO.File.ReadAllBytes(SrcPath)
            Using Fs As New System.IO.FileStream(DestPath, System.IO.FileMode.Append)
                For Off = 0 To Src.Length - SQDBRT3X.SQUAREDB_REC_LENGTH Step SQDBRT3X.SQUAREDB_REC_LENGTH
                    ' Perm at byte 4 and FlagMask at byte 8, as SQDBRT2X lays the record out.
                    Dim Flags As Short = BitConverter.ToInt16(Src, Off + 8)
                    If BitConverter.ToInt32(Src, Off + 4) <> 0 AndAlso (Flags And DatabaseCsdsX.SQDB_DELETED_BIT) = 0 AndAlso (Flags And DatabaseCsdsX.SQDB_PROOFREAD_BIT) <> 0 Then
                        Fs.Write(Src, Off, SQDBRT3X.SQUAREDB_REC_LENGTH)
                        NAdded += 1
                    End If
                Next Off
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

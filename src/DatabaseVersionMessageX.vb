Module DatabaseVersionMessageX

    ' Tells the user that a database was upgraded from one version to another. DatabaseName is
    ' the short name, e.g. "Help".
    Public Sub DatabaseUpdatedMsgBox(ByVal DatabaseName As String, ByVal OldVersion As Integer, ByVal NewVersion As Integer)
        Try
            MyMsgBox2X.MyMsgBox2NoReturn(DatabaseName & " database updated from version " & OldVersion & " to version " & NewVersion & ".", _
                                         MsgBoxStyle.Information, DatabaseName & " Database", MyMsgBox2X.MMB2.DATABASE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Warns that a database file has a version this program was not written for, which no
    ' upgrade step could bring to the required one. OptionMask: no options in use.
    Public Sub DatabaseIncorrectVersionMessage(ByVal DatabasePathname As String, ByVal DatabaseName As String, _
                                               ByVal FoundVersion As Integer, ByVal RequiredVersion As Integer, ByVal OptionMask As Short)
        Try
            MyMsgBox2X.MyMsgBox2NoReturn(DatabaseName & " version is " & FoundVersion & "." & vbCrLf & vbCrLf & _
                                         "This program requires version " & RequiredVersion & "." & vbCrLf & vbCrLf & _
                                         "File = " & DatabasePathname, _
                                         MsgBoxStyle.Exclamation, DatabaseName, MyMsgBox2X.MMB2.DATABASE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

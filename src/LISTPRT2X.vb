''' <summary>
''' Printouts of lists and of the list database: an HTML page of a call list, and the glossary of
''' all calls of the list database.
''' </summary>
Module LISTPRT2X

    ''' <summary>
    ''' Writes the calls included in ListName (use count 0..9999) to OutputPathname as an HTML page,
    ''' grouped by level, each group in call name order. Title (or the list name and description)
    ''' heads the page.
    ''' </summary>
    Public Sub ListCreateHtmlDocument(ByVal ListName As String, ByVal Title As String, ByVal OutputPathname As String, ByVal OptionMask As Short)
        Try
            If Not ListDatabase.ListExists(ListName) Then
                MyMsgBoxExclamation("List " & ListName & " does not exist.")
                Exit Sub
            End If
            If String.IsNullOrEmpty(Title) Then Title = ListDatabase.ListNameAndDescription(ListName)
            Dim UseCount() As Short = ListDatabase.UseCountArrayGet(ListName)
            Dim Sb As New System.Text.StringBuilder
            Sb.AppendLine("<html><head><meta charset=""utf-8""><title>" & Net.WebUtility.HtmlEncode(Title) & "</title></head><body>")
            Sb.AppendLine("<h2>" & Net.WebUtility.HtmlEncode(Title) & "</h2>")
            For LevelIndex As Integer = 0 To LEVROUTX.LevelsMaxLevelIndex()
                Dim Started As Boolean = False
                For I As Integer = 1 To ListDatabase.NRec
                    With MasterListData(I)
                        If .Handle < UseCount.Length AndAlso UseCount(.Handle) >= 0 AndAlso UseCount(.Handle) < USE_COUNT_THRESHOLD _
                                AndAlso LEVROUTX.LevelIndexFromLevelStr(.LevelStr) = LevelIndex Then
                            If Not Started Then
                                Sb.AppendLine("<h3>" & Net.WebUtility.HtmlEncode(LEVROUTX.LevelIndToLevelStr(LevelIndex, 1)) & "</h3><ul>")
                                Started = True
                            End If
                            Sb.AppendLine("<li>" & Net.WebUtility.HtmlEncode(.Text) & "</li>")
                        End If
                    End With
                Next I
                If Started Then Sb.AppendLine("</ul>")
            Next LevelIndex
            Sb.AppendLine("</body></html>")
            IO.File.WriteAllText(OutputPathname, Sb.ToString)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>All calls of the list database: name, level, type, parts, dancers and handle.</summary>
    Public Function ListDatabaseGlossaryText() As String
        Dim Sb As New System.Text.StringBuilder
        For I As Integer = 1 To ListDatabase.NRec
            With MasterListData(I)
                Sb.AppendLine(.Text.PadRight(40) & " " & .LevelStr & " " & .CallType & " " & CStr(.NPart) & " " & CStr(.NDancer) & " " & CStr(.Handle).PadLeft(5))
            End With
        Next I
        Return Sb.ToString
    End Function

    Public Sub ListDatabaseShowGlossary(ByVal OwnerForm As Form)
        Try
            MyTextViewerOwner(OwnerForm, 0, 0, MyMsgBox2X.MMB2.ME, "List database", "Glossary  (" & CStr(ListDatabase.NRec) & " calls)", ListDatabaseGlossaryText(), "", 512, 8, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

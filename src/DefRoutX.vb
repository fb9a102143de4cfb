''' <summary>
''' Definitions of calls: the chest definitions (EllavanChestDefX) by handle, and the HTML page of a
''' Def2 entry.
''' </summary>
Module DefRoutX

    ''' <summary>True when the chest definitions hold a definition for the handle.</summary>
    Public Function DefGotDefinition(ByVal Handle As Integer) As Boolean
        If Handle <= 0 OrElse Handle > Short.MaxValue Then Return False
        Return EllavanChestDefX.EllavanChestDefExistsForHandle(CShort(Handle))
    End Function

    ''' <summary>
    ''' Opens the chest definition of the handle. OptionMask &amp;H1: say so, and open nothing, when
    ''' there is no definition.
    ''' </summary>
    Public Sub DefShowDefinition(ByVal Handle As Integer, ByVal OptionMask As Short)
        Try
            EllavanChestDefX.EllavanChestDefNewWindow(CShort(Handle), OptionMask)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the page of Def2 entry RecordId (call name, English sub-definition and English items
    ''' in order) to Pathname. ErrorFlag is True when there is no such entry or the file can't be
    ''' written.
    ''' </summary>
    Public Sub Def2GetHtml(ByVal RecordId As Integer, ByVal Pathname As String, ByRef ErrorFlag As Boolean)
        ErrorFlag = True
        Dim Db As New clsEllavanChestDatabase
        Try
            Dim Sb As New System.Text.StringBuilder
            Dim Found As Boolean = False
            Dim rs As DAO.Recordset = Db.Def2GetAllRecords()
            Do Until rs.EOF
                Dim R As EllavanChestDefX.Def2Record = Db.Def2RecFromRecordset(rs)
                If R.Def2Id = RecordId Then
                    Found = True
                    Sb.AppendLine("<html><head><meta charset=""utf-8""><title>" & Net.WebUtility.HtmlEncode(Def2Rout.Def2CleanCallName(R.CallName)) & "</title></head><body>")
                    Sb.AppendLine("<h2>" & R.CallName & "</h2>")
                    If R.EnglishSubDefText.Length > 0 Then Sb.AppendLine("<p>" & R.EnglishSubDefText & "</p>")
                    Exit Do
                End If
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
            If Not Found Then Exit Try
            rs = Db.Def2ItemGetAllRecords()
            Do Until rs.EOF
                If RsGet_Int32OrZero(rs, "Def2Id") = RecordId AndAlso RsGet_Int32OrZero(rs, "LangId") = EllavanChestDefX.CC_LANGUAGE_ENGLISH Then
                    Sb.AppendLine("<p>" & RsGet_TextOrEmpty(rs, "Text") & "</p>")
                End If
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
            Sb.AppendLine("</body></html>")
            IO.File.WriteAllText(Pathname, Sb.ToString)
            ErrorFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Db.MyDispose()
    End Sub

End Module

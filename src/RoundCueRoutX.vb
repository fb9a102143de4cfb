''' <summary>
''' The round dance cue sheet database (RoundCue.mdb in the database folder): table RoundsTable,
''' one row per round (RoundsId, Title, Type, Full (-1: full cue sheet), Phase (a number), Choreo,
''' CueSheet (the cue sheet text, a field added here), LenCueSheet).
''' </summary>
Module RoundCueRoutX

  Public Const TABLE_ROUNDS As String = "RoundsTable"

  Function RoundCueDatabasePathname() As String
    Return FolderAndFilename(CSDS1.MdbFolder, MUSIC_ROUND_CUE_DATABASE_FILENAME)
  End Function

  Function RoundCueDatabaseFound() As Boolean
    Return ExistFile(RoundCueDatabasePathname())
  End Function

  'SUB:         RoundCueDatabaseShow
  'PURPOSE:     Show the round dance cue sheet database window (one instance)
  Sub RoundCueDatabaseShow()
    Try
      If Not MusicFoldersSpecified(1024 Or 2) Then Exit Sub
      RoundCueDatabaseVerify()
      If Not RoundCueDatabaseLoadedFlag OrElse FormRoundCueDatabase Is Nothing OrElse FormRoundCueDatabase.IsDisposed Then
        FormRoundCueDatabase = New frmRoundCueSheetDatabase
      End If
      FormEnsureVisible(RoundCueDatabaseLoadedFlag, FormRoundCueDatabase)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Opens RoundCue.mdb (made empty from its schema on a first start) and gives RoundsTable the
  ''' CueSheet text field the cue sheets are kept in, when it lacks it.
  ''' </summary>
  Sub RoundCueDatabaseVerify()
    Dim FailedFlag As Boolean
    Dim Dbs As DAO.Database
    Try
      Dbs = MdbDatabaseOpen(RoundCueDatabasePathname(), FailedFlag)
      If FailedFlag Then Exit Sub
      If TableExists(Dbs, TABLE_ROUNDS) Then
        Dim TableCreator As New clsTableCreator
        TableCreator.TableOpen(Dbs, TABLE_ROUNDS, False)
        TableCreator.AddField("CueSheet", TcDataType.Memo, 1, -1)
        TableCreator.TableClose()
      End If
      MdbDatabaseClose(Dbs)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>Opens RoundsTable rows with this RoundsId (Nothing when the database won't open).</summary>
  Function RoundCueOpenById(ByRef Dbs As DAO.Database, ByVal RoundsId As Integer) As DAO.Recordset
    Dim FailedFlag As Boolean
    Dbs = MdbDatabaseOpen(RoundCueDatabasePathname(), FailedFlag)
    If FailedFlag Then Return Nothing
    Dim Qd As DAO.QueryDef = Dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_ROUNDS & " WHERE RoundsId = [pId]")
    Qd.Parameters("pId").Value = RoundsId
    Return Qd.OpenRecordset()
  End Function

  'SUB:         RoundCueTitleFromUniqueId
  'PURPOSE:     Title of a round; "" when it is not on file
  Sub RoundCueTitleFromUniqueId(ByVal RoundsId As Integer, ByRef Title As String)
    Dim Dbs As DAO.Database = Nothing
    Dim Rs As DAO.Recordset
    Title = ""
    Try
      If Not RoundCueDatabaseFound() Then Exit Sub
      Rs = RoundCueOpenById(Dbs, RoundsId)
      If Rs IsNot Nothing Then
        If Rs.RecordCount > 0 Then
          Rs.MoveFirst()
          Title = RsGet_TextOrEmpty(Rs, "Title").Trim
        End If
        RecordsetClose(Rs)
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    Finally
      MdbDatabaseClose(Dbs)
    End Try
  End Sub

  ''' <summary>
  ''' Writes the cue sheet of one round to "_temp_Title.txt" (".html" for an HTML cue sheet) in
  ''' the cue sheet folder. OkFlag is False, after a message, when the round has no cue sheet.
  ''' CsText, CsFolder and CsPathname return the text, folder and file.
  ''' </summary>
  Sub RoundCueGenerateCueSheetStandalone(ByVal RoundsId As Integer, ByRef OkFlag As Boolean, ByRef CsText As String, ByRef CsFolder As String, ByRef CsPathname As String, ByVal Title As String)
    Dim Dbs As DAO.Database = Nothing
    Dim Rs As DAO.Recordset
    Dim ErrorFlag As Boolean
    OkFlag = False
    CsText = ""
    Try
      RoundCueDatabaseVerify()
      Rs = RoundCueOpenById(Dbs, RoundsId)
      If Rs IsNot Nothing Then
        If Rs.RecordCount > 0 Then
          Rs.MoveFirst()
          CsText = RsGet_TextOrEmpty(Rs, "CueSheet")
        End If
        RecordsetClose(Rs)
      End If
      MdbDatabaseClose(Dbs)
      If CsText.Trim.Length = 0 Then
        MyMsgBox2X.MyMsgBoxExclamation("Round dance cue sheet " & RoundsId & " (" & Title & ") has no cue sheet.")
        Exit Sub
      End If
      CsFolder = CueSheetFolder
      Dim Filename As String = "_temp_" & RemoveIllegalFilenameCharacters(If(Title, "").Replace(" ", "").Replace("-", ""))
      If Filename = "_temp_" Then Filename &= "Round" & RoundsId
      CsPathname = FolderAndFilename(CsFolder, Filename & If(CsText.TrimStart.StartsWith("<"), ".html", ".txt"))
      FileContentsWriteString(CsPathname, CsText, ErrorFlag)
      OkFlag = Not ErrorFlag
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

''' <summary>
''' Formation pictures of a sequence, kept in the PictRec table of its SeqMdb file: one row per
''' picture with the sequence index and the dancers' state, numbered by PictIndex. A sequence lists
''' its pictures in PictIndexArray ("12,13").
''' </summary>
Module SeqPictRout

  Private PlainXs, UnsetXs As Xml.Serialization.XmlSerializer

  Private Function MeStateDataToText(ByRef StateData As StateDataRecord) As String
    ' SixteenInd is 0, no member of its enum, until it is assigned; XmlSerializer rejects that,
    ' so it is left out then (and reads back as 0).
    If PlainXs Is Nothing Then
      PlainXs = New Xml.Serialization.XmlSerializer(GetType(StateDataRecord))
      Dim Ov As New Xml.Serialization.XmlAttributeOverrides
      Ov.Add(GetType(StateDataRecord), "SixteenInd", New Xml.Serialization.XmlAttributes With {.XmlIgnore = True})
      UnsetXs = New Xml.Serialization.XmlSerializer(GetType(StateDataRecord), Ov)
    End If
    Dim Xs As Xml.Serialization.XmlSerializer = If([Enum].IsDefined(GetType(EnumSixteenIndicator), StateData.SixteenInd), PlainXs, UnsetXs)
    Using Sw As New IO.StringWriter
      Xs.Serialize(Sw, StateData)
      Return Sw.ToString
    End Using
  End Function

  ''' <summary>
  ''' Adds a picture of StateData for sequence SeqIndex to the open PictRec recordset and returns
  ''' its PictIndex.
  ''' </summary>
  Public Function SeqPictItemAdd(ByVal Dbs As DAO.Database, ByVal Rs As DAO.Recordset, ByVal SeqIndex As Integer, ByRef StateData As StateDataRecord) As Integer
    Try
      Rs.AddNew()
      Rs.Fields(SeqMdbRout.SEQ_REC_SEQ_INDEX).Value = SeqIndex
      Rs.Fields("StateData").Value = MeStateDataToText(StateData)
      Rs.Update()
      Return DbLastAutoIncrementValue(Dbs, SeqMdbRout.TABLE_PICT_REC, "PictIndex")
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Return -1
  End Function

  ''' <summary>
  ''' After SeqRec moved from OldDb-OldIndex to NewDb-NewIndex, its pictures move too: they are
  ''' copied to NewDb with new numbers, the moved sequence's PictIndexArray is updated, and the
  ''' old rows are deleted.
  ''' </summary>
  Public Sub SeqPictUpdateAfterSeqMoveBetween(ByRef SeqRec As SeqRecord, ByVal OldDb As String, ByVal OldIndex As Integer, _
      ByVal NewDb As String, ByVal NewIndex As Integer)
    Dim Src As DAO.Database = Nothing, Dst As DAO.Database = Nothing
    Try
      If String.IsNullOrEmpty(SeqRec.PictIndexArray) Then Exit Sub
      Dim ErrFlag As Boolean
      Src = MdbDatabaseOpen(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(OldDb), ErrFlag)
      If ErrFlag Then Exit Try
      Dst = MdbDatabaseOpen(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(NewDb), ErrFlag)
      If ErrFlag Then Exit Try
      Dim RsDst As DAO.Recordset = RecordsetOpenTable(Dst, SeqMdbRout.TABLE_PICT_REC, ErrFlag, 0)
      If ErrFlag Then Exit Try
      Dim NewList As New List(Of String)
      For Each P As String In SeqRec.PictIndexArray.Split(","c)
        Dim PictIndex As Integer
        If Not Integer.TryParse(P.Trim, PictIndex) Then Continue For
        Dim Qd As DAO.QueryDef = Src.CreateQueryDef("", "PARAMETERS [pPict] Long; SELECT * FROM " & SeqMdbRout.TABLE_PICT_REC & " WHERE PictIndex = [pPict]")
        Qd.Parameters("pPict").Value = PictIndex
        Dim RsSrc As DAO.Recordset = Qd.OpenRecordset()
        Qd.Close()
        If RsSrc.RecordCount > 0 Then
          RsSrc.MoveFirst()
          RsDst.AddNew()
          RsDst.Fields(SeqMdbRout.SEQ_REC_SEQ_INDEX).Value = NewIndex
          RsDst.Fields("StateData").Value = RsGet_TextOrEmpty(RsSrc, "StateData")
          RsDst.Update()
          NewList.Add(DbLastAutoIncrementValue(Dst, SeqMdbRout.TABLE_PICT_REC, "PictIndex").ToString)
          RsSrc.Delete()
        End If
        RecordsetClose(RsSrc)
      Next
      RecordsetClose(RsDst)
      MdbDatabaseClose(Dst) : Dst = Nothing
      SeqRec.PictIndexArray = String.Join(",", NewList.ToArray)
      SeqRec.NPicture = NewList.Count
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(NewDb, NewIndex, 1, Ier)
      If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
        R.PictIndexArray = SeqRec.PictIndexArray
        R.NPicture = SeqRec.NPicture
        SeqIoRoutX.SeqDbDataRecPut(NewDb, NewIndex, R)
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    If Src IsNot Nothing Then MdbDatabaseClose(Src)
    If Dst IsNot Nothing Then MdbDatabaseClose(Dst)
  End Sub

End Module

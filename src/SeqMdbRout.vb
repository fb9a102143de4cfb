''' <summary>
''' The SeqMdb file of a sequence database: its tables, creating it, and moving the first record and
''' sequence records between recordsets and their structures.
''' </summary>
Module SeqMdbRout
  ''' <summary>
  ''' These table names are used when a SeqMdb file is created and again whenever its tables are
  ''' opened, so existing files work only while these strings match the tables stored in them.
  ''' </summary>
  Public Const TABLE_SEQ_FIRST_REC As String = "SeqFirstRec"
  Public Const TABLE_SEQ_REC As String = "SeqRec"
  Public Const TABLE_PICT_REC As String = "PictRec"
  ''' <summary>
  ''' SeqIndex is a field of both SeqRec and PictRec. In PictRec it ties each picture row to its
  ''' sequence, which is how SeqPictItemAdd and SeqPictUpdateAfterSeqMoveBetween fill it.
  ''' </summary>
  Public Const SEQ_REC_SEQ_INDEX As String = "SeqIndex"

  ''' <summary>
  ''' Creates SeqFolder\NAME.SeqMdb with its tables and an empty first record.
  ''' </summary>
  Public Sub SeqMdbCreateDatabase(ByVal SeqDbName As String, ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError)
    ' The code starts as GENERIC_ERROR and becomes SUCCESS only once the first record has been
    ' written. An existing file, a failed creation, a failed table open or an exception therefore
    ' all report failure.
    SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR
    Dim dbs As dao.Database = Nothing
    Try
      Dim Pathname As String = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SeqDbName)
      ' An existing database is never overwritten or extended; the call returns with GENERIC_ERROR
      ' still set.
      If NorleniaMisc.ExistFile(Pathname) Then Exit Sub
      Dim ErrFlag As Boolean
      dbs = MdbDatabaseCreate(Pathname, ErrFlag, "Sequence Database - Create")
      If ErrFlag OrElse dbs Is Nothing Then Exit Sub
      Dim AddedNew As Boolean
      Dim Tc As New clsTableCreator
      Tc.Open(dbs, TABLE_SEQ_FIRST_REC)
      Tc.AddPrimaryKey("SeqFirstRecId", AddedNew, 0)
      ' These 25 SeqFirstRec fields are exactly the ones SeqFirstRecToRecordset writes by name. A
      ' field added to or removed from one list must change in the other too, or the write fails
      ' on a missing field.
      For Each F As String In New String() {"Version", "ModuleFrom", "ModuleTo", "UserId", "SeqType", "Difficulty", "NDancer"}
        Tc.AddField(F, TcDataType.Integer, 0, -1)
      Next
      For Each F As String In New String() {"StartSeqIndex", "EndSeqIndex", "PrevSeqIndex", "CfsBackgroundColor"}
        ' CfsBackgroundColor holds the 32-bit Color.ToArgb value, which is negative for opaque
        ' colours, so it needs a Long field.
        Tc.AddField(F, TcDataType.Long, 0, -1)
      Next
      For Each F As String In New String() {"HexFlag", "IgnoreThisDbFlag", "SixDancer123Flag", "AsymFlag", "IntroFlag", "WorkshopFlag"}
        Tc.AddField(F, TcDataType.Boolean, 0, -1)
      Next
      For Each F As String In New String() {"ListName", "BigHeader", "LittleHeader", "ShowMeMinLevel", "ShowMeMaxLevel", "Description", "MaxLevel"}
        Tc.AddField(F, TcDataType.Text, 1, -1)
      Next
      Tc.AddField("Comments", TcDataType.Memo, 1, -1)
      Tc.Close()

      Tc = New clsTableCreator
      Tc.Open(dbs, TABLE_SEQ_REC)
      ' SeqRecToRecordset writes every field of this table except SeqIndex, so whoever adds a row
      ' must set SeqIndex itself.
      Tc.AddPrimaryKey("SeqRecId", AddedNew, 0)
      Tc.AddField(SEQ_REC_SEQ_INDEX, TcDataType.Long, 0, -1)
      For Each F As String In New String() {"LastModifiedDay", "LastModifiedMonth", "LastModifiedYear", "CreationDay", "CreationMonth", _
          "CreationYear", "LenText", "NHandl", "FlagMask", "ProblemTypeMask", "Rating", "Difficulty", "PromHomeDistance"}
        Tc.AddField(F, TcDataType.Integer, 0, -1)
      Next
      Tc.AddField("NPicture", TcDataType.Long, 0, -1)
      Tc.AddField("ParseFlag", TcDataType.Boolean, 0, -1)
      Tc.AddField("ListName", TcDataType.Text, 1, -1)
      ' Handl holds up to SEQ_MAX_N_HANDL numbers as one comma list, and PictIndexArray holds a
      ' comma list of PictIndex values. Both are Memo so they can outgrow a Text field.
      Tc.AddField("Handl", TcDataType.Memo, 1, -1)
      Tc.AddField("PictIndexArray", TcDataType.Memo, 1, -1)
      Tc.AddField("SeqText", TcDataType.Memo, 1, -1)
      Tc.Close()

      Tc = New clsTableCreator
      Tc.Open(dbs, TABLE_PICT_REC)
      ' PictIndex is the key that SeqPictItemAdd reads back after adding a row; the numbers in a
      ' sequence's PictIndexArray refer to it.
      Tc.AddPrimaryKey("PictIndex", AddedNew, 0)
      Tc.AddField(SEQ_REC_SEQ_INDEX, TcDataType.Long, 0, -1)
      Tc.AddField("StateData", TcDataType.Memo, 1, -1)
      Tc.Close()

      ' The first record is added last, after all three tables exist, and is filled from
      ' SeqFirstRecNew. SeqDbGetNRec later reads its index range.
      Dim Rs As dao.Recordset = RecordsetOpenTable(dbs, TABLE_SEQ_FIRST_REC, ErrFlag, 0)
      If ErrFlag Then Exit Try
      Rs.AddNew()
      SeqFirstRecToRecordset(SeqIoRoutX.SeqFirstRecNew(), Rs)
      Rs.Update()
      RecordsetClose(Rs)
      SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    ' The close comes after End Try, so the created database is closed after success, after the
    ' Exit Try and after an exception alike.
    If dbs IsNot Nothing Then MdbDatabaseClose(dbs)
  End Sub

  ''' <summary>
  ''' Number of stored sequences in the database at Pathname; -1 when it cannot be read.
  ''' </summary>
  Public Function SeqDbGetNRec(ByVal Pathname As String) As Integer
    Dim Db As New clsSeqDatabase
    Dim Ier As SeqIoRoutX.EnumSeqIoError
    Db.DatabaseOpen(Pathname, 128, Ier)
    If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Return -1
    Dim F As SeqFirstRecord = Db.FirstRecGet(4, Ier)
    ' The database is closed before the read result is checked, so a failed FirstRecGet still
    ' releases it.
    Db.DatabaseClose()
    If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Return -1
    ' The count is the inclusive index range: StartSeqIndex 1 and EndSeqIndex 20 give 20. An empty
    ' database whose end is below its start, e.g. 1 and 0, gives 0 rather than a negative count.
    Return Math.Max(0, F.EndSeqIndex - F.StartSeqIndex + 1)
  End Function

  ''' <summary>
  ''' Fills R field by field from the row Rs is positioned on. PrevSeqIndex is read with the
  ''' OrNegOne reader; the other numbers use the OrZero readers.
  ''' </summary>
  Public Sub SeqFirstRecFromRecordset(ByVal Rs As dao.Recordset, ByRef R As SeqFirstRecord)
    With R
      .Version = RsGet_Int16OrZero(Rs, "Version")
      .ListName = RsGet_TextOrEmpty(Rs, "ListName")
      .BigHeader = RsGet_TextOrEmpty(Rs, "BigHeader")
      .LittleHeader = RsGet_TextOrEmpty(Rs, "LittleHeader")
      .StartSeqIndex = RsGet_Int32OrZero(Rs, "StartSeqIndex")
      .EndSeqIndex = RsGet_Int32OrZero(Rs, "EndSeqIndex")
      .PrevSeqIndex = RsGet_Int32OrNegOne(Rs, "PrevSeqIndex")
      .HexFlag = RsGet_BooleanOrFalse(Rs, "HexFlag")
      .IgnoreThisDbFlag = RsGet_BooleanOrFalse(Rs, "IgnoreThisDbFlag")
      .SixDancer123Flag = RsGet_BooleanOrFalse(Rs, "SixDancer123Flag")
      ' The stored ARGB integer becomes a Color again, round-tripping with ToArgb in
      ' SeqFirstRecToRecordset. A stored 0 gives transparent black.
      .CfsBackgroundColor = Color.FromArgb(RsGet_Int32OrZero(Rs, "CfsBackgroundColor"))
      .ShowMeMinLevel = RsGet_TextOrEmpty(Rs, "ShowMeMinLevel")
      .ShowMeMaxLevel = RsGet_TextOrEmpty(Rs, "ShowMeMaxLevel")
      .Comments = RsGet_TextOrEmpty(Rs, "Comments")
      .Description = RsGet_TextOrEmpty(Rs, "Description")
      .ModuleFrom = RsGet_Int16OrZero(Rs, "ModuleFrom")
      .ModuleTo = RsGet_Int16OrZero(Rs, "ModuleTo")
      .MaxLevel = RsGet_TextOrEmpty(Rs, "MaxLevel")
      .UserId = RsGet_Int16OrZero(Rs, "UserId")
      .AsymFlag = RsGet_BooleanOrFalse(Rs, "AsymFlag")
      .IntroFlag = RsGet_BooleanOrFalse(Rs, "IntroFlag")
      .WorkshopFlag = RsGet_BooleanOrFalse(Rs, "WorkshopFlag")
      .SeqType = RsGet_Int16OrZero(Rs, "SeqType")
      .Difficulty = RsGet_Int16OrZero(Rs, "Difficulty")
      .NDancer = RsGet_Int16OrZero(Rs, "NDancer")
    End With
  End Sub

  ''' <summary>
  ''' Only assigns values: the caller must call AddNew or Edit first and Update afterwards, as
  ''' SeqMdbCreateDatabase does. Nothing strings are written as empty text.
  ''' </summary>
  Public Sub SeqFirstRecToRecordset(ByVal R As SeqFirstRecord, ByVal Rs As dao.Recordset)
    With Rs
      .Fields("Version").Value = R.Version
      .Fields("ListName").Value = If(R.ListName, "")
      .Fields("BigHeader").Value = If(R.BigHeader, "")
      .Fields("LittleHeader").Value = If(R.LittleHeader, "")
      .Fields("StartSeqIndex").Value = R.StartSeqIndex
      .Fields("EndSeqIndex").Value = R.EndSeqIndex
      .Fields("PrevSeqIndex").Value = R.PrevSeqIndex
      .Fields("HexFlag").Value = R.HexFlag
      .Fields("IgnoreThisDbFlag").Value = R.IgnoreThisDbFlag
      .Fields("SixDancer123Flag").Value = R.SixDancer123Flag
      ' ToArgb puts alpha in the top byte, so opaque white is stored as -1.
      .Fields("CfsBackgroundColor").Value = R.CfsBackgroundColor.ToArgb
      .Fields("ShowMeMinLevel").Value = If(R.ShowMeMinLevel, "")
      .Fields("ShowMeMaxLevel").Value = If(R.ShowMeMaxLevel, "")
      .Fields("Comments").Value = If(R.Comments, "")
      .Fields("Description").Value = If(R.Description, "")
      .Fields("ModuleFrom").Value = R.ModuleFrom
      .Fields("ModuleTo").Value = R.ModuleTo
      .Fields("MaxLevel").Value = If(R.MaxLevel, "")
      .Fields("UserId").Value = R.UserId
      .Fields("AsymFlag").Value = R.AsymFlag
      .Fields("IntroFlag").Value = R.IntroFlag
      .Fields("WorkshopFlag").Value = R.WorkshopFlag
      .Fields("SeqType").Value = R.SeqType
      .Fields("Difficulty").Value = R.Difficulty
      .Fields("NDancer").Value = R.NDancer
    End With
  End Sub

  Public Sub SeqRecFromRecordset(ByVal Rs As dao.Recordset, ByRef R As SeqRecord)
    With R
      .LastModifiedDay = RsGet_Int16OrZero(Rs, "LastModifiedDay")
      .LastModifiedMonth = RsGet_Int16OrZero(Rs, "LastModifiedMonth")
      .LastModifiedYear = RsGet_Int16OrZero(Rs, "LastModifiedYear")
      .CreationDay = RsGet_Int16OrZero(Rs, "CreationDay")
      .CreationMonth = RsGet_Int16OrZero(Rs, "CreationMonth")
      .CreationYear = RsGet_Int16OrZero(Rs, "CreationYear")
      .Text = RsGet_TextOrEmpty(Rs, "SeqText")
      .LenText = RsGet_Int16OrZero(Rs, "LenText")
      .ParseFlag = RsGet_BooleanOrFalse(Rs, "ParseFlag")
      .NHandl = RsGet_Int16OrZero(Rs, "NHandl")
      .ListName = RsGet_TextOrEmpty(Rs, "ListName")
      .FlagMask = RsGet_Int16OrZero(Rs, "FlagMask")
      .NPicture = RsGet_Int32OrZero(Rs, "NPicture")
      .PictIndexArray = RsGet_TextOrEmpty(Rs, "PictIndexArray")
      .ProblemTypeMask = RsGet_Int16OrZero(Rs, "ProblemTypeMask")
      .Rating = RsGet_Int16OrZero(Rs, "Rating")
      ' The Integer field is cut to its low 8 bits so CByte cannot overflow: 300 becomes 44 and -1
      ' becomes 255.
      .Difficulty = CByte(RsGet_Int16OrZero(Rs, "Difficulty") And 255)
      .PromHomeDistance = CByte(RsGet_Int16OrZero(Rs, "PromHomeDistance") And 255)
      ' Handles are kept as a comma list, handle 1 first.
      Dim H() As String = RsGet_TextOrEmpty(Rs, "Handl").Split(","c)
      ' Parts go to Handl(1) onward, so R.Handl must already be allocated. Parts past
      ' SEQ_MAX_N_HANDL are ignored and empty parts are skipped, so an empty field leaves Handl
      ' untouched. A non-numeric part makes CShort throw to the caller.
      For i As Integer = 1 To Math.Min(H.Length, SEQ_MAX_N_HANDL)
        If H(i - 1).Length > 0 Then .Handl(i) = CShort(H(i - 1))
      Next
    End With
  End Sub

  Public Sub SeqRecToRecordset(ByVal R As SeqRecord, ByVal Rs As dao.Recordset)
    Dim Sb As New System.Text.StringBuilder
    If R.Handl IsNot Nothing Then
      ' At most NHandl handles are joined, and never past the array's last index. NHandl 3 with
      ' Handl(1..3) = 5, 7, 9 gives "5,7,9"; NHandl 0 or a Nothing array gives an empty field.
      For i As Integer = 1 To Math.Min(R.NHandl, R.Handl.Length - 1)
        If i > 1 Then Sb.Append(",")
        Sb.Append(R.Handl(i))
      Next
    End If
    With Rs
      .Fields("LastModifiedDay").Value = R.LastModifiedDay
      .Fields("LastModifiedMonth").Value = R.LastModifiedMonth
      .Fields("LastModifiedYear").Value = R.LastModifiedYear
      .Fields("CreationDay").Value = R.CreationDay
      .Fields("CreationMonth").Value = R.CreationMonth
      .Fields("CreationYear").Value = R.CreationYear
      .Fields("SeqText").Value = If(R.Text, "")
      .Fields("LenText").Value = R.LenText
      .Fields("ParseFlag").Value = R.ParseFlag
      .Fields("NHandl").Value = R.NHandl
      .Fields("ListName").Value = If(R.ListName, "")
      .Fields("FlagMask").Value = R.FlagMask
      .Fields("NPicture").Value = R.NPicture
      .Fields("PictIndexArray").Value = If(R.PictIndexArray, "")
      .Fields("ProblemTypeMask").Value = R.ProblemTypeMask
      .Fields("Rating").Value = R.Rating
      ' The bytes are widened to Short to match the Integer fields created for them.
      .Fields("Difficulty").Value = CShort(R.Difficulty)
      .Fields("PromHomeDistance").Value = CShort(R.PromHomeDistance)
      .Fields("Handl").Value = Sb.ToString
    End With
  End Sub
End Module

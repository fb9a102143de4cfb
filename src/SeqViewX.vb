Imports DevExpress.XtraGrid

''' <summary>
''' Opens stored sequences for viewing and fills the date, parse and print-list fields on the
''' sequence forms.
''' </summary>
Module SeqViewX
  Private Const REG_SEQ_VIEW_SEQ_DB As String = "SeqViewDatabaseName"
  Private Const REG_SEQ_VIEW_SEQ_INDEX As String = "SeqViewSeqIndex"

  '=========================================================================================
  ' proc : SeqViewPromptForThenViewSequence
  ' what : from main menu
  '=========================================================================================
  Public Sub SeqViewPromptForThenViewSequence()
    Try
      Dim SeqDbName As String
      Dim SeqIndex As Integer
      SeqDbName = RegistryReadString(REG_SEQ_VIEW_SEQ_DB, "")
      ' The default index of -1 makes the lookup below fail, so the user is prompted for both the
      ' database and the index.
      SeqIndex = RegistryReadInt32(REG_SEQ_VIEW_SEQ_INDEX, -1)    'by default, cannot find seq -1 --> prompt for db AND seq
      Dim SeqRec As SeqRecord
      Dim Reason As SeqIoRoutX.EnumSeqIoError
      SeqRec = SeqDbDataRecGet(SeqDbName, SeqIndex, SeqIoRoutX.EnumSeqRoutSearch1.RSDR_GET_SEQ_INDEX, Reason)
      If (Reason <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
        Dim FormCancelledFlagBoolean As Boolean   'false if user clicks Cancel
        SeqPromptForDbNameAndIndex("View", SeqDbName, SeqIndex, FormCancelledFlagBoolean)
        ' Despite its name, the flag is False when the user cancelled.
        If (FormCancelledFlagBoolean = False) Then
          'user clicked Cancel
          Exit Sub
        Else
          'user clicked OK
        End If
      End If
      'user clicked OK - display the sequence in Db,Index
      SeqViewSequence(SeqDbName, SeqIndex)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub
  
  '=========================================================================================
  ' proc : SeqViewSequence
  ' what : display a read-only version of a sequence (suitable for replacement into Choreo)
  '=========================================================================================
  Public Sub SeqViewSequence(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    Try
      ' A new form is created only when SeqViewLoadedFlag is False. Otherwise the existing
      ' instance is given the new Db and index.
      If (SeqViewLoadedFlag = False) Then
        FormSeqView = New frmSeqView()
      End If
      With FormSeqView
        .SeqViewDatabaseName = SeqDbName   'save Db name
        .SeqViewSeqIndex = SeqIndex       'save Index
        Dim FormIsMainFormBoolean As Boolean = True
        ' With no active form, FormIsMainFormBoolean stays True and the viewer opens modal.
        If Form.ActiveForm IsNot Nothing Then
          Select Case Form.ActiveForm.Name
            Case "frmDanceEdit", "frmMain"
              FormIsMainFormBoolean = True
            Case Else
              'not main form
              FormIsMainFormBoolean = False
          End Select
        End If
        ' Modal from frmDanceEdit, frmMain or with no active form, and modeless from any other
        ' form.
        If (FormIsMainFormBoolean = True) Then
          .ShowDialog()
        Else
          .Show() 'non-modal open
        End If
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  '=========================================================================================
  ' proc : SeqUpdateFieldsOnForm
  ' what : update date field, parse field, sd format field
  '=========================================================================================
  Public Sub SeqUpdateFieldsOnForm(ByVal CurForm As Form, ByVal lblDateStr As Label, ByVal lblParse As Label,
                                     ByVal lblSdFormat As Label, ByVal chkPrintList As CheckBox,
                                     ByRef SeqRec As SeqRecord, ByVal CurSeqDb As String, ByVal CurSeqIndex As Integer, ByVal DoDatesFlag As Boolean,
                                     ByRef DatesUpdatedFlag As Boolean, ByRef DateGridDataTable As DataTable)
    ' Refreshes the date label, parse label, lblSdFormat and print-list checkbox. The date grid is
    ' refreshed only when DoDatesFlag is True.
    Try
      lblDateStr.Text = SeqDateStr(SeqRec)

      Dim SeqLevel As Integer = SeqRecordToLevelIndex(SeqRec)   'convert level-code to level index
      With lblParse
        ' Highlighted when the level index or NHandl is zero or negative. Otherwise it uses the
        ' normal colours.
        If (SeqLevel <= 0 Or SeqRec.NHandl <= 0) Then
          '01-23-15 changed
          .BackColor = SystemColors.ActiveCaption
          .ForeColor = SystemColors.ActiveCaptionText
        Else
          .BackColor = Color.Transparent
          .ForeColor = SystemColors.WindowText
        End If

        .Text = SeqRecordToParseStatus(SeqRec)
      End With

      ' Bit 64 of FlagMask alone decides whether lblSdFormat is shown.
      lblSdFormat.Visible = ((SeqRec.FlagMask And 64) <> 0)

      CheckBoxSetValue(chkPrintList, SeqPrintList.ItemIsInList(CurSeqDb, CurSeqIndex))

      If (DoDatesFlag = True) Then
        'get/set the gridview dates
        Dim cmdDateOpen As Button = Nothing
        Dim cmdDateClose As Button = Nothing
        Dim GridControlDate As DevExpress.XtraGrid.GridControl = Nothing
        Dim X As Integer
        Dim Y As Integer
        X = 0 : Y = 0
        ' Only these three form types supply date controls. The bottom-right corner of
        ' RichTextBox1 is passed as X,Y; for example, Left 10 and Width 300 give X = 310.
        If (TypeOf CurForm Is frmSeqSelectDb = True) Then
          'called from frmSeqSelectDb
          With CType(CurForm, frmSeqSelectDb)
            With .RichTextBox1
              X = .Left + .Width
              Y = .Top + .Height
            End With
            cmdDateOpen = .cmdDateOpen
            cmdDateClose = .cmdDateClose
            GridControlDate = .GridControlDate
          End With
        ElseIf (TypeOf CurForm Is frmSeqView = True) Then
          'called from frmSeqView
          With CType(CurForm, frmSeqView)
            With .RichTextBox1
              X = .Left + .Width
              Y = .Top + .Height
            End With
            cmdDateOpen = .cmdDateOpen
            cmdDateClose = .cmdDateClose
            GridControlDate = .GridControlDate
          End With
        ElseIf (TypeOf CurForm Is frmSeqSel2 = True) Then
          'called from frmSeqSel2
          With CType(CurForm, frmSeqSel2)
            With .RichTextBox1
              X = .Left + .Width
              Y = .Top + .Height
            End With
            cmdDateOpen = .cmdDateOpen
            cmdDateClose = .cmdDateClose
            GridControlDate = .GridControlDate
          End With
        Else
          ' DoDatesFlag is ByVal, so clearing it only skips DateGridPopulate below.
          DoDatesFlag = False
          MsgBox("SeqUpdateFieldsOnForm, CurForm.Name=" & CurForm.Name)
        End If
        If (DoDatesFlag = True) Then
          DateGridPopulate(GridControlDate, CurSeqDb, CurSeqIndex,
            cmdDateOpen, cmdDateClose, X, Y, DateGridDataTable)
        End If
        ' Set True whenever dates were requested, even for an unrecognised form whose grid was not
        ' filled.
        DatesUpdatedFlag = True
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  '=========================================================================================
  ' proc : SeqDateStr
  ' what : get sequence date string
  '=========================================================================================
  Public Function SeqDateStr(ByRef SeqRec As SeqRecord, Optional ByVal OptionMask As Short = 0) As String
    ' Empty when LenText <= 0. One date when created equals modified. OptionMask bit 2 shows only
    ' the modified date. Bit 1 splits "Created …" and "Updated …" onto two lines instead of
    ' separating them with three spaces.
    Dim DateStr As String = ""

    Try
      If (SeqRec.LenText <= 0) Then
        DateStr = ""
        Return DateStr
      End If
      Dim CreatedDate, ModifiedDate As Date
      CreatedDate = YmdToDate(SeqRec.CreationYear, SeqRec.CreationMonth, SeqRec.CreationDay)
      ModifiedDate = YmdToDate(SeqRec.LastModifiedYear, SeqRec.LastModifiedMonth, SeqRec.LastModifiedDay)

      ' When both dates are invalid, both come back as year 1. They compare equal, so a single
      ' "*** bad date ***" is shown.
      If (CreatedDate = ModifiedDate) Then
        'modified date == created date --> single date only
        DateStr = MeDateFormat(CreatedDate)
      Else
        'modified date <> created date --> two dates
        If ((OptionMask And 2) <> 0) Then   '05-17-11
          'show only MODIFIED date
          DateStr = MeDateFormat(ModifiedDate)
        Else
          DateStr = "Created " & MeDateFormat(CreatedDate)
          If ((OptionMask And 1) <> 0) Then
            DateStr = DateStr + vbCrLf
          Else
            DateStr = DateStr + "   "
          End If
          DateStr = DateStr + "Updated " & MeDateFormat(ModifiedDate)
        End If
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Return DateStr
  End Function

  '==============================================================================
  ' FUNCTION : YmdToDate
  ' what     : convert yr, mo, da to date (catch bogus dates)
  '==============================================================================
  Private Function YmdToDate(ByVal TheYear As Integer, ByVal TheMonth As Integer, ByVal TheDay As Integer) As Date
    Try
      ' Invalid parts, such as month 13, throw here. The exception is swallowed and the function
      ' returns the default Date, year 1.
      Dim TheDate As Date = New Date(TheYear, TheMonth, TheDay)

      Return TheDate
    Catch ex As Exception
    End Try
  End Function

  '=========================================================================================
  ' proc : MeDateFormat
  ' what : format date string (both created & modified)
  '=========================================================================================
  Private Function MeDateFormat(ByRef TheDate As Date) As String
    ' This also catches the year-1 default returned by YmdToDate for invalid date parts.
    If (TheDate.Year <= 1800) Then   '12-14-10 for a few odd-ball seq, date stamp may be bogus - ignore those
      Return "*** bad date ***"
    End If
    Return Format(TheDate, DateFormatGrid)
  End Function

  '=========================================================================================
  ' proc : SeqViewRegistryWrite
  ' what : write last selected seqdb & index
  '=========================================================================================
  Public Sub SeqViewRegistryWrite(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    ' Same keys that SeqViewPromptForThenViewSequence reads to skip the prompt.
    RegistryWriteString(REG_SEQ_VIEW_SEQ_DB, SeqDbName)
    RegistryWriteInt32(REG_SEQ_VIEW_SEQ_INDEX, SeqIndex)
  End Sub
End Module

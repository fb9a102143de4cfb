Imports DevExpress.XtraEditors

''' <summary>
''' Dialog settings. The caller sets SeqIdStr, LevelInd and DifficultyInd before showing it. After
''' it closes, the caller reads OkayFlag, LevelInd, DifficultyInd and AnonymousFlag.
''' </summary>
Public Class frmSeqUploadData
  Public OkayFlag As Boolean = False   'user hit OK or Cancel (returned Create=TRUE or FALSE)
  Public SeqIdStr As String  'input OUT - dance ID string to show
  Public SeqTextStr As String  'input OUT - text string to upload (create a new dance to web DB)
  Public SeqTypeInd As Integer  'input OUT - dance SeqType  1...
  Public DifficultyInd As Short   'input IN,OUT - difficulty  0...
  Public LevelInd As Integer  'input IN,OUT - level  1...
  Public AnonymousFlag As Boolean   'input IN,OUT - can upload as anonymous
  Private Const REG_ANONYMOUS As String = "WebChoreoUploadAnonymous"

  '=========================================================================================
  ' proc : Me_Load
  ' what : form on load
  '=========================================================================================
  Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      ' Escape, Cancel and the title-bar close all leave this False, so only cmdOK reports
      ' acceptance.
      OkayFlag = False  'initialize for cancel

      lblSeqId.Text = SeqIdStr

      BlueOrBlackInitAll(Me, 1)  'for each button on the form, set IMAGE if greyed out
      ButtonSetPicture(cmdOK, 253, 0)
      ButtonSetPicture(cmdCancel, 127, 0)

      WebLevelsFillComboBox(ComboLevel)   'fill level combo
      Dim Temp As Boolean
      ' Temp is overwritten by the difficulty lookup below before it is read, so a level that
      ' matches no item goes unnoticed.
      ComboBoxSetListIndexByItemData(ComboLevel, LevelInd, Temp, 2)

      WebFillComboDifficulty(ComboDifficulty)
      ComboBoxSetListIndexByItemData(ComboDifficulty, DifficultyInd, Temp, 1)
      If (Temp = False) Then
        ' If DifficultyInd matches no item, the difficulty item with data 20 is selected instead.
        ComboBoxSetListIndexByItemData(ComboDifficulty, 20, 0)   'default difficulty
      End If

      optUserName.Text = USERROUTX.CurrentUserName
      ' The stored registry choice, default False, replaces any AnonymousFlag the caller set.
      AnonymousFlag = RegistryX.RegistryReadBoolean(REG_ANONYMOUS, False)
      RadioButtonSetValue(optAnonymous, AnonymousFlag)
      RadioButtonSetValue(optUserName, Not AnonymousFlag)
      CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
      Exit Sub
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  '=========================================================================================
  ' proc : cmdOK_Click
  ' what : form OK - save level, difficulty and upload-as choice
  '=========================================================================================
  Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
    Try
      LevelInd = ComboBoxGetSelectedItemId(ComboLevel)
      ' Convert.ToInt16 throws if the id is outside the Short range. The catch then leaves
      ' OkayFlag False and the form open.
      DifficultyInd = Convert.ToInt16(ComboBoxGetSelectedItemId(ComboDifficulty))
      AnonymousFlag = RadioButtonIsChecked(optAnonymous)
      RegistryX.RegistryWriteBoolean(REG_ANONYMOUS, AnonymousFlag)

      OkayFlag = True  'user said OK
      Me.Close()  'close the form
      Exit Sub
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  '=========================================================================================
  ' proc : cmdCancel_Click
  ' what : form cancel
  '=========================================================================================
  Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.Close()  'close the form
  End Sub
End Class

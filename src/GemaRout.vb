Imports System.Text

Module GemaRout

  Private Const REG_SORT_BY_TITLE As String = "GemaSortByTitle"
  Private Const REG_INCLUDE_ID As String = "GemaIncludeId"
  Private Const REG_SELECTED_ONLY As String = "GemaSelectedOnly"

  ''' <summary>
  ''' WasSpecifiedFlag is True only after the user pressed OK and the choices were saved, so callers
  ''' should check it before acting on the other flags.
  ''' </summary>
  Structure GemaOptionsStrut
    Dim WasSpecifiedFlag As Boolean
    Dim SortByTitleFlag As Boolean
    Dim IncludeIdFlag As Boolean
    Dim SelectedItemsOnlyFlag As Boolean
  End Structure

  ''' <summary>
  ''' Loads the last saved choices from the registry, shows them in a checkbox dialog and saves them
  ''' back only on OK. The defaults are sort by title on, music ID off and selected only off.
  ''' </summary>
  Function GemaGetOptions() As GemaOptionsStrut

    Dim GemaOptions As GemaOptionsStrut
    Dim ReturnValue As MsgBoxResult
    Dim NOption As Integer
    Dim CaptionArr() As String
    Dim ValueArr() As Boolean

    GemaOptions = Nothing
    GemaOptions.WasSpecifiedFlag = False

    Try

      GemaOptions.SortByTitleFlag = RegistryReadBoolean(REG_SORT_BY_TITLE, True)
      GemaOptions.IncludeIdFlag = RegistryReadBoolean(REG_INCLUDE_ID, False)
      GemaOptions.SelectedItemsOnlyFlag = RegistryReadBoolean(REG_SELECTED_ONLY, False)

      NOption = 3
      ' Both arrays are used from index 1, so slots 1 to 3 line up with CheckValue(1) to
      ' CheckValue(3) read back below, and index 0 stays unused.
      ReDim CaptionArr(NOption)
      ReDim ValueArr(NOption)
      ValueArr(1) = GemaOptions.SortByTitleFlag
      ValueArr(2) = GemaOptions.IncludeIdFlag
      ValueArr(3) = GemaOptions.SelectedItemsOnlyFlag
      CaptionArr(1) = "&Sort by Title"
      CaptionArr(2) = "&Include Music ID"
      CaptionArr(3) = "Selected Items Only"

      Using frm As New frmMultipleCheckbox
      frm.InitializeFormIcon(MasterImageList, 109)
      frm.NBox = NOption
      frm.FormCaption = "GEMA Report"
      frm.CheckText = CaptionArr
      frm.CheckValue = ValueArr
      frm.ShowDialog()
      ReturnValue = frm.ReturnValue
      If ReturnValue = MsgBoxResult.Ok Then
        GemaOptions.SortByTitleFlag = frm.CheckValue(1)
        GemaOptions.IncludeIdFlag = frm.CheckValue(2)
        GemaOptions.SelectedItemsOnlyFlag = frm.CheckValue(3)
      End If
      End Using

      ' On Cancel the registry is left untouched and WasSpecifiedFlag stays False, but the
      ' returned flags still hold the values read from the registry.
      If ReturnValue <> MsgBoxResult.Ok Then GoTo EarlyExit

      RegistryWriteBoolean(REG_SORT_BY_TITLE, GemaOptions.SortByTitleFlag)
      RegistryWriteBoolean(REG_INCLUDE_ID, GemaOptions.IncludeIdFlag)
      RegistryWriteBoolean(REG_SELECTED_ONLY, GemaOptions.SelectedItemsOnlyFlag)
      GemaOptions.WasSpecifiedFlag = True

    Catch ex As Exception
      ExceptionMessage(ex, "")

    End Try

EarlyExit:
    Return GemaOptions

  End Function

  ''' <summary>
  ''' All arrays are used from index 1 to NCount. When sorting by title they are reordered in place
  ''' through ByRef, so the caller sees the sorted order afterwards.
  ''' </summary>
  Public Sub GemaOutputData( _
    ByRef GemaOptions As GemaOptionsStrut, _
    ByVal NCount As Integer, _
    ByRef UniqueIdArray() As Integer, _
    ByRef TitleArray() As String, _
    ByRef LabelArray() As String)

    Dim OutMsg As String
    Dim IsPrevUnique As Integer
    Dim Work As StringBuilder
    Dim ii As Integer
    Dim IdLen As Integer
    Dim IdLenMax As Integer
    Dim ColArr1Nbr() As Integer
    Dim ColArr2Nbr() As Integer

    Try

      ' Sort
      If GemaOptions.SortByTitleFlag = True Then
        ReDim ColArr1Nbr(NCount)
        ReDim ColArr2Nbr(NCount)
        ' All four sort calls share ColArr1Nbr and ColArr2Nbr. Keep them together so that titles,
        ' IDs and labels stay paired by index.
        QSSort(TitleArray, NCount, ColArr1Nbr, ColArr2Nbr, False)
        QSSort2(TitleArray, NCount, ColArr1Nbr, ColArr2Nbr)
        QI4Sort2(UniqueIdArray, NCount, ColArr1Nbr, ColArr2Nbr)
        QSSort2(LabelArray, NCount, ColArr1Nbr, ColArr2Nbr)
      End If

      ' Compute maximum length
      IdLenMax = 1
      ' Width of the widest ID, so IDs line up on the right: with IDs 7 and 1234 it is 4, and 7
      ' prints as "   7".
      If GemaOptions.IncludeIdFlag = True Then
        For ii = 1 To NCount
          IdLen = UniqueIdArray(ii).ToString.Length
          If IdLen > IdLenMax Then IdLenMax = IdLen
        Next
      End If

      ' Process it
      Work = New StringBuilder
      ' Starting at -1 makes the first row always print. After that, a row whose ID equals the
      ' previous row's is skipped, so only adjacent duplicates collapse.
      IsPrevUnique = -1
      For ii = 1 To NCount

        If UniqueIdArray(ii) <> IsPrevUnique Then
          IsPrevUnique = UniqueIdArray(ii)
          If GemaOptions.IncludeIdFlag = True Then
            Work.Append(UniqueIdArray(ii).ToString.PadLeft(IdLenMax))
            Work.Append("  ")
          End If
          Work.Append(TitleArray(ii))
          If LabelArray(ii).Length > 0 Then Work.Append(" (" & LabelArray(ii) & ")")
          Work.AppendLine()
        End If

      Next

      ' The count is NCount, including any duplicate rows that were not printed.
      OutMsg = Plural(NCount, "item", 1)
      MyTextViewer(-1, -1, _
    MMB2.REPORT, _
    "GEMA Report", _
    OutMsg, _
    Work.ToString, _
    "", _
    12291, _
    512, _
    8192)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

End Module

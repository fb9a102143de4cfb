Imports DevExpress.XtraGrid.Views.Grid

Module LEVROUTX

    Public Const MAXLEN_LEVEL As Short = 4
    ''' <summary>
    ''' Sentinel index for the "TBD " code. Zero means blank and -1 means a lookup error, so real
    ''' levels are 1..NLevelsArray.
    ''' </summary>
    Public Const LEVEL_INDEX_TBD As Integer = -2
    Public MaxNLevelsArray As Integer
    Public NLevelsArray As Integer
    ''' <summary>
    ''' Read only at indices 1..NLevelsArray. Entries are compared as four-character blank-padded
    ''' codes.
    ''' </summary>
    Public LevelsArray() As String

    'ENTRY: Top level view of level
    ' Program flow (see LevelView and LevelViewWithLoop)
    '  1. User selects level;
    '  2. Program displays list of all items under level
    Public Sub LevelViewWithLoop(ByVal ParentForm As Form)
        Try
            Dim bLoop As Boolean
            Dim thisLevelPadded As String

            thisLevelPadded = String.Empty
            bLoop = True 'Assume loop until a level selected
            While bLoop
                LevelPromptUser(thisLevelPadded, "Select Level to view", 64)
                ' An empty result (cancel or no levels) ends the loop. Otherwise the level is
                ' shown and the prompt repeats.
                If thisLevelPadded.Length <= 0 Then
                    'Loop until no level entry
                    '  or "back" button on LevelDetailsEdit form (which sets .Visible = False)
                    bLoop = False
                Else
                    'User has picked a level
                    LevelView(ParentForm, thisLevelPadded)
                End If
            End While
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub LevelView(ByVal ParentForm As Form, ByVal PaddedLevel As String)
        Try
            Dim sb As New System.Text.StringBuilder
            Dim recNum As Integer
            Dim ErrorStr As String
            Dim wrkStr As String
            For recNum = 1 To Csds2X.ListDatabase.NRec
                With DatabaseCsdsX.MasterListData(recNum)
                    ' This is an exact, case-sensitive comparison, so PaddedLevel must be in the
                    ' stored four-character padded form.
                    If .LevelStr = PaddedLevel Then
                        sb.AppendLine(.Text)
                    End If
                End With
            Next recNum
            If sb.Length > 0 Then
                wrkStr = PaddedLevel.Trim & " level"
                MYMSGBOXX.MyTextViewerWithRegistryOwner(ParentForm, 0, 0, MyMsgBox2X.MMB2.ME, PaddedLevel.Trim & " -- View level", wrkStr, sb.ToString, "", "LevelView", 512, 8, 0)
            Else
                ErrorStr = "No list database entries for level " & PaddedLevel.Trim & "."
                MyMsgBox2X.MyMsgBox2NoReturn(ErrorStr, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "View Level", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub LevelPromptUser(ByRef LevelStr As String, ByVal PromptStr As String, ByVal OptionMask As Short)
        'OptionMask constants commented in LevelSelect form.
        '
        'Calls LevelSelect form to prompt user for a level.
        'LevelStr returned from LevelSelectLevelStr property of form.
        '
        'ENTRY: LevelStr = default level to display

        If NLevelsArray <= 0 Then
            ' With no levels loaded, the form is not shown and "" is returned, which ends
            ' LevelViewWithLoop at once.
            LevelStr = ""
            Exit Sub
        End If

        Try
            Dim LevelSelectForm As frmLevelSelect
            LevelSelectForm = New frmLevelSelect
            ' Bit 64 ignores the incoming LevelStr and starts from CSDS1.DefaultLevelStr, so
            ' LevelViewWithLoop's empty start value has no effect.
            If (OptionMask And 64) <> 0 Then
                LevelSelectForm.LevelSelectLevelStr = CSDS1.DefaultLevelStr.TrimEnd.ToUpper
            Else
                LevelSelectForm.LevelSelectLevelStr = LevelStr.TrimEnd.ToUpper
            End If
            LevelSelectForm.OptionMask = OptionMask
            LevelSelectForm.PromptStr = PromptStr
            LevelSelectForm.ShowDialog(Form.ActiveForm)
            If LevelSelectForm.ReturnValue = MsgBoxResult.Ok Then
                LevelStr = LevelSelectForm.LevelSelectLevelStr
                ' Without bit 2, the padded form returned by the form is kept, which LevelView
                ' needs for its exact match.
                If (OptionMask And 2) <> 0 Then LevelStr = LevelStr.Trim
            Else
                ' Cancel yields "", which callers read as no selection.
                LevelStr = ""
            End If

            LevelSelectForm.Dispose()
            LevelSelectForm = Nothing
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub LevelsFillComboBox(ByRef Combo1 As ComboBox, ByVal DefaultLevelIndex As Integer, ByVal OptionMask As Short)
        'OptionMask bit assignments defined in LevelSelectX (LevelSelect form)
        Try
            Dim done As Boolean
            Dim dispLen As Boolean
            Dim omitMulti As Boolean
            Dim LevelIndex As Integer
            Dim LoadThis As Boolean

            dispLen = (OptionMask And 4) <> 0
            omitMulti = (OptionMask And 32) <> 0

            ComboBoxRoutX.ComboBoxPopulateBegin(Combo1)
            If (OptionMask And 16) <> 0 Then
                ' Bit 16 puts a "-" entry with value -1 first.
                ComboBoxRoutX.ComboBoxAddItem(Combo1, "-", -1)
            End If
            For LevelIndex = 1 To NLevelsArray
                LoadThis = True '20 Sep 2022 
                If omitMulti Then
                    ' Bit 32 omits "MISC" and any code ending in "V" after trimming.
                    If LevelsArray(LevelIndex) = "MISC" Then
                        LoadThis = False
                    ElseIf LevelsArray(LevelIndex).Trim.EndsWith("V") Then
                        LoadThis = False
                    End If
                End If
                If LoadThis Then
                    If dispLen Then
                        ' Bit 4 shows trimmed text. The item value stays the level index either
                        ' way.
                        ComboBoxRoutX.ComboBoxAddItem(Combo1, LevelsArray(LevelIndex).Trim, LevelIndex)
                    Else
                        ComboBoxRoutX.ComboBoxAddItem(Combo1, LevelsArray(LevelIndex), LevelIndex)
                    End If
                End If
            Next LevelIndex
            ComboBoxRoutX.ComboBoxPopulateEnd(Combo1)

            done = (OptionMask And 8) <> 0 '20 Apr 2024
            With Combo1
                If done Then
                    ' DefaultLevelIndex is 1-based and SelectedIndex is 0-based, so an index of 3
                    ' selects position 2. An out-of-range result falls through to the bit 1 or bit
                    ' 2 choice below.
                    LevelIndex = DefaultLevelIndex - 1 'ListIndex starts at 1, but combobox starts at 0.
                    done = (LevelIndex >= 0 And LevelIndex < Combo1.Items.Count)
                    If done Then
                        .SelectedIndex = LevelIndex
                    End If
                End If
                If Not done Then
                    ' When both bits are set, bit 1 (select first item) takes precedence over bit
                    ' 2 (select last item).
                    If (OptionMask And 1) <> 0 Then
                        .SelectedIndex = 0
                    ElseIf (OptionMask And 2) <> 0 Then
                        .SelectedIndex = (.Items.Count - 1)
                    End If
                End If
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    'ENTRY: LevelIndex = (Integer) LEVELn or TBD OptionMask = LevelSelectX options
    'RETURNS: Requested level string
    Public Function LevelIndToLevelStr(ByVal LevelIndex As Integer, ByVal OptionMask As Short) As String
        Try

            ' Index 0 gives "not parsed" only with bit 2. Otherwise it falls through to four
            ' blanks.
            If LevelIndex = 0 AndAlso (OptionMask And 2) <> 0 Then
                Return "not parsed"
            ElseIf LevelIndexInRange(LevelIndex) Then
                LevelIndToLevelStr = LevelsArray(LevelIndex)
                ' Bit 1 strips the trailing padding.
                Return If((OptionMask And 1) <> 0, LevelIndToLevelStr.TrimEnd, LevelIndToLevelStr)
            ElseIf LevelIndex = LEVEL_INDEX_TBD Then
                Return "tbd "
            Else
                ' Unknown indices give a blank of the same width as a stored code.
                Return Space(MAXLEN_LEVEL)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            LevelIndToLevelStr = "Error"
        End Try
    End Function

    'ENTRY: LevelStr = (String) LEVELn or TBD
    'RETURNS: Requested level index
    '         Or -1 on error
    '  NOTE: Works whether LevelStr includes blanks in TBD and blank level-- only needs first four chars!
    Public Function LevelIndexFromLevelStr(ByVal LevelStr As String) As Integer
        Try
            Dim wrkStr As String
            Dim LevelIndex As Integer

            If String.IsNullOrEmpty(LevelStr) Then
                wrkStr = ""
            Else
                wrkStr = LevelStr.ToUpper
            End If
            ' Short input is upper-cased and padded to four characters to match the stored codes.
            ' For example, "tbd" becomes "TBD ".
            If wrkStr.Length < MAXLEN_LEVEL Then wrkStr = wrkStr.PadRight(MAXLEN_LEVEL)
            For LevelIndex = 1 To NLevelsArray
                If wrkStr = LevelsArray(LevelIndex) Then
                    Return LevelIndex
                End If
            Next LevelIndex
            ' This is checked after the table, so a listed level spelled "TBD " returns its own
            ' index rather than LEVEL_INDEX_TBD.
            If wrkStr = "TBD " Then Return LEVEL_INDEX_TBD
            ' Zero covers a blank, null or unlisted code.
            Return 0 '=" "
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' This is reached only after an exception.
        Return -1 'Error indicator
    End Function

    'ENTRY: LevelIndex = (Integer) Specific level index, or special "not parsed" indices <1.
    'RETURNS: True/False depending on if LevelIndex specifies one of the active LEVELn strings.
    Public Function LevelIndexInRange(ByVal LevelIndex As Integer) As Boolean
        Return (LevelIndex >= 1 And LevelIndex <= NLevelsArray)
    End Function

    'Returns level string as fixed-length (JRO JET 4.0 DBF blank pads)
    Public Function LevelLeftJustify(ByVal LevelStr As String) As String
        ' The code is trimmed first, then padded back to four characters.
        Return JustifyRoutX.LeftJustify(LevelStr.Trim, MAXLEN_LEVEL)
    End Function

    'RETURNS: Maximum level index.
    Public Function LevelsMaxLevelIndex() As Integer
        Return NLevelsArray
    End Function

    'ACTION: Populates a list box with the levels
    Public Sub LevelsPopulateListBox(ByRef List1 As ListBox, Optional ByVal OptionMask As Short = Nothing)
        Try
            Dim bAdd As Boolean
            Dim LevelIndex As Integer
            Dim omitMulti As Boolean

            ComboBoxRoutX.ListBoxClear(List1)

            omitMulti = (OptionMask And 32) <> 0
            For LevelIndex = 1 To NLevelsArray
                bAdd = True 'Assume add
                If omitMulti Then 'True then ignore it and go to next.
                    If LevelsArray(LevelIndex) = "MISC" Then
                        bAdd = False
                    ElseIf LevelsArray(LevelIndex).Trim.EndsWith("V") Then
                        bAdd = False
                    End If
                End If
                If bAdd Then
                    ComboBoxRoutX.ListBoxAddItem(List1, LevelsArray(LevelIndex), LevelIndex, False)
                End If
            Next LevelIndex
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    'ACTION: Converts Level from index string (from the database, converted with ValInt16)
    '         to full string.  (Grids hold index strings.)
    Public Sub LevelsXtraGridShowFilterPopupListBox(ByVal LevelFieldName As String, ByVal sender As Object, ByVal e As FilterPopupListBoxEventArgs)
        ' Filter popups for other columns are left unchanged.
        If e.Column.FieldName <> LevelFieldName Then Exit Sub
        Dim wrkStr As String
        For Each X1 As Object In e.ComboBox.Items
            If TypeOf X1 Is FilterItem Then
                Dim FI As FilterItem = CType(X1, FilterItem)
                wrkStr = FI.Text
                ' Entries starting with "(" are the grid's own special items. Other entries hold a
                ' numeric level index and are replaced by the trimmed code.
                If wrkStr.Length > 0 AndAlso Mid(wrkStr, 1, 1) <> "(" Then 'If not a special string, then convert index.
                    wrkStr = LevelIndToLevelStr(NetMisc.ValInt16(wrkStr), 1)
                    FI.Text = wrkStr
                End If
            End If
        Next
    End Sub

End Module

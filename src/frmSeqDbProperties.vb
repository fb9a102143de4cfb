''' <summary>
''' Shows and edits the first record of a sequence database (description, level, type, flags).
''' PropertiesEditedFlag is True when OK saved the properties.
''' </summary>
Friend Class frmSeqDbProperties
    ''' <summary>
    ''' Must be set by the caller before the form loads: Me_Load reads the first record of this
    ''' database, and cmdOK_Click writes it back under the same name.
    ''' </summary>
    Public SeqDatabaseName As String = String.Empty
    ''' <summary>
    ''' Reset to False on every load and set True only after SeqDbFirstRecPut returns without
    ''' throwing, so the caller can read it after the form closes.
    ''' </summary>
    Public PropertiesEditedFlag As Boolean
    ''' <summary>
    ''' Read in Me_Load and written back whole in cmdOK_Click, so fields the form does not show,
    ''' such as the start and end sequence indexes and the list name, go back unchanged.
    ''' </summary>
    Private SeqFirstRec As SeqFirstRecord

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            PropertiesEditedFlag = False
            Me.Text = "Sequence Database Properties"
            lblName.Text = SeqDatabaseName
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            SeqFirstRec = SeqIoRoutX.SeqDbFirstRecGet(SeqDatabaseName, 0, Ier)
            ' When the first record cannot be read, OK is disabled so nothing is written over the
            ' database; Cancel still closes with PropertiesEditedFlag False.
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqIoErrorText(Ier) & vbCrLf & vbCrLf & SeqDatabaseName)
                cmdOK.Enabled = False
                Exit Sub
            End If
            With SeqFirstRec
                ' A Nothing field becomes an empty string before null characters are removed and
                ' the text is trimmed.
                txtDescription.Text = RemoveNulls(If(.Description, "")).Trim
                txtComments.Text = RemoveNulls(If(.Comments, "")).Trim
                ComboBoxPopulateBegin(comboMaxLevel)
                ' The "(any)" entry carries id 0, which cmdOK_Click turns back into an empty
                ' MaxLevel.
                ComboBoxAddItem(comboMaxLevel, "(any)", 0)
                For i As Integer = 1 To LEVROUTX.LevelsMaxLevelIndex()
                    ComboBoxAddItem(comboMaxLevel, LEVROUTX.LevelIndToLevelStr(i, 0).Trim, i)
                Next
                ComboBoxPopulateEnd(comboMaxLevel)
                ' Math.Max raises any negative index from LevelIndexFromLevelStr to 0, so "(any)"
                ' is selected; for example, an index of -1 becomes 0.
                ComboBoxSetListIndexByItemData(comboMaxLevel, Math.Max(0, LEVROUTX.LevelIndexFromLevelStr(If(.MaxLevel, ""))))
                ComboBoxPopulateBegin(comboSeqType)
                ' Each item's id is the type constant itself, so the selected id can be stored
                ' straight back into SeqType.
                For t As Integer = SEQ_TYPE_NORMAL To SEQ_TYPE_EXPLODING
                    ComboBoxAddItem(comboSeqType, SeqRout3X.SeqTypeToStr(t), t)
                Next
                ComboBoxPopulateEnd(comboSeqType)
                ComboBoxSetListIndexByItemData(comboSeqType, .SeqType)
                For Each C As ComboBox In New ComboBox() {comboModuleFrom, comboModuleTo}
                    ComboBoxPopulateBegin(C)
                    For m As Integer = MT_UNDEFINED To MT_HEADS_FAN_THE_TOP
                        ComboBoxAddItem(C, SeqRout3X.SeqModuleTypeToStr(m, 0), m)
                    Next
                    ComboBoxPopulateEnd(C)
                Next
                ComboBoxSetListIndexByItemData(comboModuleFrom, .ModuleFrom)
                ComboBoxSetListIndexByItemData(comboModuleTo, .ModuleTo)
                SeqRout2X.SeqFillComboDifficulty(comboDifficulty, .Difficulty)
                ' The stored dancer count is forced into 2..16 before it reaches the up-down
                ' control: 0 shows as 2 and 20 as 16, and OK then saves the value shown.
                UpDownNDancer.Value = Math.Min(Math.Max(CInt(.NDancer), 2), 16)
                chkIgnore.Checked = .IgnoreThisDbFlag
                chkAsym.Checked = .AsymFlag
                chkIntro.Checked = .IntroFlag
                chkWorkshop.Checked = .WorkshopFlag
                chkHex.Checked = .HexFlag
                ' The index range is appended only when EndSeqIndex is not below StartSeqIndex;
                ' with start 1 and end 12, the text ends in "  (1 to 12)", and otherwise only the
                ' count shows.
                lblInfo.Text = PluralX.Plural(SeqRout3X.SeqFirstRecGetNSeq(SeqFirstRec), "sequence", 0) & _
                    If(.EndSeqIndex >= .StartSeqIndex, "  (" & .StartSeqIndex & " to " & .EndSeqIndex & ")", "")
            End With
            ' Sets the module combos' enabled state for the type just selected;
            ' SelectedIndexChanged keeps it in step after that.
            MeModuleEnable()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The from and to module choices can be edited only for SEQ_TYPE_MODULE; while they are
    ''' disabled, OK still saves their values.
    ''' </summary>
    Private Sub MeModuleEnable()
        Dim IsModule As Boolean = (ComboBoxGetSelectedItemId(comboSeqType) = SEQ_TYPE_MODULE)
        comboModuleFrom.Enabled = IsModule
        comboModuleTo.Enabled = IsModule
    End Sub

    Private Sub comboSeqType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboSeqType.SelectedIndexChanged
        MeModuleEnable()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Try
            With SeqFirstRec
                .Description = txtDescription.Text.Trim
                .Comments = txtComments.Text.Trim
                Dim LevelIndex As Integer = ComboBoxGetSelectedItemId(comboMaxLevel)
                ' Reverses the load mapping: id 0 ("(any)") stores an empty level, and any other
                ' id stores the level string for that index.
                .MaxLevel = If(LevelIndex > 0, LEVROUTX.LevelIndToLevelStr(LevelIndex, 0), String.Empty)
                ' Math.Max(0, ...) stores any negative id, such as one from a combo with no
                ' selection, as 0; the module and difficulty combos below get the same treatment.
                .SeqType = CShort(Math.Max(0, ComboBoxGetSelectedItemId(comboSeqType)))
                .ModuleFrom = CShort(Math.Max(0, ComboBoxGetSelectedItemId(comboModuleFrom)))
                .ModuleTo = CShort(Math.Max(0, ComboBoxGetSelectedItemId(comboModuleTo)))
                .Difficulty = CShort(Math.Max(0, ComboBoxGetSelectedItemId(comboDifficulty)))
                .NDancer = CShort(UpDownNDancer.Value)
                .IgnoreThisDbFlag = chkIgnore.Checked
                .AsymFlag = chkAsym.Checked
                .IntroFlag = chkIntro.Checked
                .WorkshopFlag = chkWorkshop.Checked
                .HexFlag = chkHex.Checked
            End With
            ' PropertiesEditedFlag is set and the form closed only if the write does not throw; an
            ' exception shows a message and leaves the form open with the flag False.
            SeqIoRoutX.SeqDbFirstRecPut(SeqDatabaseName, SeqFirstRec)
            PropertiesEditedFlag = True
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class

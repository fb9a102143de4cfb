''' <summary>
''' Heading of a new dance (name, description, date, location, group, level, quick list, timers).
''' With EditInfoFlag the heading of an existing dance is edited and its name is fixed.
''' </summary>
Partial Friend Class frmDanceNew

    Public DanceName As String = ""
    Public DescriptionStr As String = ""
    Public DanceDate As Date
    Public LocationStr As String = ""
    Public GroupStr As String = ""
    Public DanceLevel As String = ""
    Public QuickListName As String = ""
    Public TipTimerMinutes As Integer
    Public TipTimerSeconds As Integer
    Public BreakTimerMinutes As Integer
    Public BreakTimerSeconds As Integer
    ''' <summary>
    ''' The copy button shows only when this flag is set, the heading is not being edited, and
    ''' DanceAtLeastOneExists(0) is true.
    ''' </summary>
    Public ShowCopyHeaderFlag As Boolean
    Public EditInfoFlag As Boolean
    ''' <summary>
    ''' Holds the source dance after a heading copy. Otherwise it stays as the caller set it.
    ''' </summary>
    Public DanceFromWhichHeaderWasCopied As String = ""
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SetPictureRout.FormSetIcon(Me, 46)
            If EditInfoFlag Then Me.Text = "Dance properties - " & DanceName
            ' In edit mode the name is fixed, and cmdOK skips the name checks and keeps DanceName
            ' unchanged.
            txtDanceName.Enabled = Not EditInfoFlag
            cmdCopyHeader.Visible = ShowCopyHeaderFlag AndAlso Not EditInfoFlag AndAlso DanceSelectX.DanceAtLeastOneExists(0)
            MeFillCombo(comboLocation, Csds2X.DatesDatabase.GetLocationArray())
            MeFillCombo(comboGroup, Csds2X.DatesDatabase.GetGroupArray())
            MeFillCombo(comboQuickList, Csds2X.MusicQuick.GetListNameArray())
            LEVROUTX.LevelsFillComboBox(comboLevel, -1, 53)
            MeShowValues()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the combo's items. A Nothing array leaves the combo empty.
    ''' </summary>
    Private Sub MeFillCombo(ByVal Combo As ComboBox, ByVal Items() As String)
        Combo.Items.Clear()
        If Items Is Nothing Then Exit Sub
        ' Starts at 1, so element 0 of the array is never shown. Nothing or empty entries are also
        ' skipped.
        For I As Integer = 1 To Items.Length - 1
            If Not String.IsNullOrEmpty(Items(I)) Then Combo.Items.Add(Items(I))
        Next
    End Sub

    Private Sub MeShowValues()
        txtDanceName.Text = DanceName
        txtDescription.Text = DescriptionStr
        ' The picker is enabled only for a valid date. Otherwise it shows today, and that date is
        ' saved only if the user checks the box.
        chkDate.Checked = DateTimeRoutX.DateIsValid(DanceDate)
        DateTimePicker1.Value = If(chkDate.Checked, DanceDate, Today)
        DateTimePicker1.Enabled = chkDate.Checked
        comboLocation.Text = LocationStr
        comboGroup.Text = GroupStr
        comboQuickList.Text = QuickListName
        comboLevel.SelectedIndex = -1
        ' The level is matched case-insensitively with both sides trimmed. If several items match,
        ' the last one wins.
        For I As Integer = 0 To comboLevel.Items.Count - 1
            If String.Compare(comboLevel.Items(I).ToString.Trim, DanceLevel.Trim, True) = 0 Then comboLevel.SelectedIndex = I
        Next
        ' When no item matches, the first level is selected.
        If comboLevel.SelectedIndex < 0 AndAlso comboLevel.Items.Count > 0 Then comboLevel.SelectedIndex = 0
        ' Values are clamped to the spinner ranges 0-99 and 0-59, so 75 seconds shows as 59.
        UpDownTipMinutes.Value = Math.Max(0, Math.Min(99, TipTimerMinutes))
        UpDownTipSeconds.Value = Math.Max(0, Math.Min(59, TipTimerSeconds))
        UpDownBreakMinutes.Value = Math.Max(0, Math.Min(99, BreakTimerMinutes))
        UpDownBreakSeconds.Value = Math.Max(0, Math.Min(59, BreakTimerSeconds))
    End Sub

    Private Sub chkDate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDate.CheckedChanged
        DateTimePicker1.Enabled = chkDate.Checked
    End Sub

    ''' <summary>Copies the heading of another dance (not its name).</summary>
    Private Sub cmdCopyHeader_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopyHeader.Click
        Dim FromName As String = ""
        DanceSelectX.DanceSelect(FromName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        If FromName.Length <= 0 Then Exit Sub
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecRead(FromName, Rec, Ok)
        If Not Ok Then Exit Sub
        ' Keeps the name typed so far, because MeShowValues rewrites the text box from DanceName.
        DanceName = txtDanceName.Text.Trim
        DescriptionStr = Rec.DanceDescription.Trim
        DanceDate = Rec.DanceDate
        LocationStr = Rec.Location.Trim
        GroupStr = Rec.GroupName.Trim
        DanceLevel = Rec.DanceLevel.Trim
        QuickListName = Rec.QuickListName.Trim
        ' Splits the stored total into minutes and seconds. For example, 150 seconds gives 2
        ' minutes and 30 seconds.
        TipTimerMinutes = Rec.TipSeconds \ 60 : TipTimerSeconds = Rec.TipSeconds Mod 60
        BreakTimerMinutes = Rec.BreakSeconds \ 60 : BreakTimerSeconds = Rec.BreakSeconds Mod 60
        DanceFromWhichHeaderWasCopied = FromName
        MeShowValues()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim NewName As String = txtDanceName.Text.Trim
        If Not EditInfoFlag Then
            If NewName.Length = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("Please enter a name for the dance.")
                Exit Sub
            End If
            ' The name must come through RemoveIllegalFilenameCharacters unchanged and must
            ' contain no dot, since it is used as a file name.
            If RemoveCharX.RemoveIllegalFilenameCharacters(NewName) <> NewName OrElse NewName.Contains(".") Then
                MyMsgBox2X.MyMsgBoxExclamation("The dance name '" & NewName & "' can not be used as a file name.")
                Exit Sub
            End If
            If DanceSelectX.DanceExists(NewName) Then
                MyMsgBox2X.MyMsgBoxExclamation("Dance '" & NewName & "' already exists.")
                Exit Sub
            End If
            DanceName = NewName
        End If
        DescriptionStr = txtDescription.Text.Trim
        ' An unchecked box stores Date.MinValue. A checked box keeps only the date part of the
        ' picker's value.
        DanceDate = If(chkDate.Checked, DateTimePicker1.Value.Date, Date.MinValue)
        LocationStr = comboLocation.Text.Trim
        GroupStr = comboGroup.Text.Trim
        ' Only a selected item counts. Text typed into the combo without a selection gives an
        ' empty level.
        DanceLevel = If(comboLevel.SelectedIndex >= 0, comboLevel.Text.Trim, "")
        ' An item starting with "-" is stored as no level.
        If DanceLevel.StartsWith("-") Then DanceLevel = ""
        QuickListName = comboQuickList.Text.Trim
        TipTimerMinutes = CInt(UpDownTipMinutes.Value) : TipTimerSeconds = CInt(UpDownTipSeconds.Value)
        BreakTimerMinutes = CInt(UpDownBreakMinutes.Value) : BreakTimerSeconds = CInt(UpDownBreakSeconds.Value)
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub

End Class

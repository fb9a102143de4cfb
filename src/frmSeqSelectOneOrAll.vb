''' <summary>
''' Chooses the sequences to work on (one database range, or all databases from one on) and, when
''' called for a search, what to find: each ticked item sets its bit in OneOrAll.ProcessMask4.
''' </summary>
Friend Class frmSeqSelectOneOrAll
    ''' <summary>
    ''' Carries the caller's starting choices in and the result out. Its fields are overwritten only
    ''' in cmdOK_Click, and only once the checks there pass.
    ''' </summary>
    Public OneOrAll As SeqRout2X.SeqOneOrAllRecord
    Public CalledFrom As SeqRout2X.EnumOneOrAllFrom
    ''' <summary>
    ''' Stays Cancel unless cmdOK_Click gets through all its checks; the Cancel button and the
    ''' window's close box both leave it unchanged.
    ''' </summary>
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
    ''' <summary>
    ''' True while Me_Load fills comboDatabase, so the combo's change event does not run
    ''' MeDatabaseChanged early. Load then calls it once itself at the end.
    ''' </summary>
    Private LoadIpFlag As Boolean
    ''' <summary>
    ''' Keyed by find bit. It stays empty when the form is not a general find, and cmdOK_Click uses
    ''' that to skip reading the find controls.
    ''' </summary>
    Private Checks As New Dictionary(Of Integer, CheckBox)
    ''' <summary>
    ''' These extra controls exist only after MeBuildFindItems has run, so in select mode they stay
    ''' Nothing.
    ''' </summary>
    Private UpDownShorter, UpDownLonger, UpDownHandle As NumericUpDown
    Private chkSkipShort, chkSkipAsym As CheckBox
    Private comboDifficulty, comboRating As ComboBox
    Private txtSearch As TextBox
    Private dtMin, dtMax As DateTimePicker

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            LoadIpFlag = True
            ' Only the general find shows the find panel and the And/Or choice; every other caller
            ' gets the shorter select form.
            Dim FindFlag As Boolean = (CalledFrom = SeqRout2X.EnumOneOrAllFrom.SeqFindGeneral)
            Me.Text = If(FindFlag, "Find Sequences", "Select Sequences")
            Csds2X.SeqDatabaseList.FillComboBox(comboDatabase, 1)
            Dim Db As String = If(OneOrAll.DatabaseName, "")
            ' An empty name falls back to the database chosen last time, which cmdOK_Click saves
            ' as DefaultSeqDatabaseName.
            If Db.Length = 0 Then Db = CSDS1.DefaultSeqDatabaseName
            Dim i As Integer = Csds2X.SeqDatabaseList.IndexFromDatabaseName(Db)
            ' An index of 0 or less leaves the combo unselected; the next line then falls back to
            ' the first item if the list has any.
            If i > 0 Then ComboBoxSetListIndexByItemData(comboDatabase, i)
            If comboDatabase.SelectedIndex < 0 AndAlso comboDatabase.Items.Count > 0 Then comboDatabase.SelectedIndex = 0
            chkAllDatabases.Checked = OneOrAll.AllDbFlag
            optOr.Checked = OneOrAll.OrFlag
            If FindFlag Then MeBuildFindItems() Else MeHideFind()
            LoadIpFlag = False
            ' Runs after LoadIpFlag is cleared, so the start and end ranges are set once for
            ' whichever database ended up selected.
            MeDatabaseChanged()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeHideFind()
        panelFind.Visible = False
        optAnd.Visible = False
        optOr.Visible = False
        ' The buttons move up to where the hidden panel began, and the form shrinks to end 12
        ' pixels below them.
        cmdOK.Top = panelFind.Top
        cmdCancel.Top = panelFind.Top
        Me.ClientSize = New Size(Me.ClientSize.Width, cmdOK.Bottom + 12)
    End Sub

    Private Sub MeBuildFindItems()
        Dim Y As Integer = 4
        ' Each row is {bit, caption}, and row order is screen order, not bit order. Rows start at
        ' Y = 4 and step 24 pixels, so the 20th row sits at 4 + 19 × 24 = 460.
        Dim Items As Object(,) = { _
            {1, "Not proofread"}, {2048, "Not parsed"}, {2, "Problem"}, {4, "Above maximum level"}, {32, "Below maximum level"}, _
            {8, "Never called"}, {16, "Empty"}, {524288, "Skip empty sequences"}, {64, "Difficulty not medium"}, _
            {128, "Asymmetric"}, {256, "Shorter than (lines)"}, {512, "Longer than (lines)"}, {1024, "Bad indentation for first line"}, _
            {4096, "Difficulty"}, {8192, "Rating"}, {16384, "Star"}, {32768, "Ends at home"}, {65536, "Text"}, _
            {131072, "Last modified from"}, {262144, "Handle"}}
        For i As Integer = 0 To Items.GetLength(0) - 1
            Dim Bit As Integer = CInt(Items(i, 0))
            Dim Chk As New CheckBox
            Chk.Text = CStr(Items(i, 1))
            Chk.SetBounds(6, Y, 200, 20)
            ' A box starts ticked when its bit is set in ProcessMask4. For example, a mask of 6
            ' ticks "Problem" (2) and "Above maximum level" (4).
            Chk.Checked = (OneOrAll.ProcessMask4 And Bit) <> 0
            panelFind.Controls.Add(Chk)
            ' Each bit appears once in Items, so no dictionary entry is overwritten.
            Checks(Bit) = Chk
            ' A few rows get a second control on the same line at X = 210, to the right of the
            ' 200-wide checkbox.
            Select Case Bit
                Case 128
                    chkSkipAsym = MeAddCheck("skip asymmetric databases", (OneOrAll.SkipMask And 2) <> 0, Y)
                Case 256
                    ' A stored value of 0 or less shows the default of 10 lines; the "Longer than"
                    ' row below uses 30.
                    UpDownShorter = MeAddUpDown(If(OneOrAll.ShorterValue > 0, OneOrAll.ShorterValue, 10), Y)
                    ' X = 300 puts this box to the right of the 80-wide up-down that spans 210 to
                    ' 290.
                    chkSkipShort = MeAddCheck("skip short and singer databases", (OneOrAll.SkipMask And 1) <> 0, Y, 300)
                Case 512
                    UpDownLonger = MeAddUpDown(If(OneOrAll.LongerValue > 0, OneOrAll.LongerValue, 30), Y)
                Case 4096
                    comboDifficulty = MeAddCombo(Y)
                    SeqRout2X.SeqFillComboDifficulty(comboDifficulty, OneOrAll.DifficultyValue)
                Case 8192
                    comboRating = MeAddCombo(Y)
                    SeqRout2X.SeqFillComboRating(comboRating, OneOrAll.RatingValue)
                Case 65536
                    txtSearch = New TextBox
                    txtSearch.SetBounds(210, Y, 320, 20)
                    txtSearch.Text = If(OneOrAll.SearchStr, "")
                    panelFind.Controls.Add(txtSearch)
                Case 131072
                    ' Date.MinValue means no date was stored. The range then defaults to one year
                    ' back through today.
                    dtMin = MeAddDate(If(OneOrAll.MinTlm = Date.MinValue, Today.AddYears(-1), OneOrAll.MinTlm), 210, Y)
                    dtMax = MeAddDate(If(OneOrAll.MaxTlm = Date.MinValue, Today, OneOrAll.MaxTlm), 370, Y)
                Case 262144
                    UpDownHandle = MeAddUpDown(OneOrAll.HandleValue, Y)
                    UpDownHandle.Maximum = 32767
            End Select
            Y += 24
        Next
    End Sub

    Private Function MeAddCheck(ByVal Text As String, ByVal Value As Boolean, ByVal Y As Integer, Optional ByVal X As Integer = 210) As CheckBox
        Dim C As New CheckBox
        C.Text = Text
        C.Checked = Value
        C.SetBounds(X, Y, 240, 20)
        panelFind.Controls.Add(C)
        Return C
    End Function

    Private Function MeAddUpDown(ByVal Value As Integer, ByVal Y As Integer) As NumericUpDown
        Dim U As New NumericUpDown
        U.SetBounds(210, Y, 80, 20)
        U.Maximum = 999
        ' Clamped into 0..999 so that assigning Value cannot throw: −5 shows 0 and 1200 shows 999.
        U.Value = Math.Max(0, Math.Min(Value, 999))
        panelFind.Controls.Add(U)
        Return U
    End Function

    Private Function MeAddCombo(ByVal Y As Integer) As ComboBox
        Dim C As New ComboBox
        ' DropDownList lets the user pick only the listed items, never type free text.
        C.DropDownStyle = ComboBoxStyle.DropDownList
        C.SetBounds(210, Y, 160, 21)
        panelFind.Controls.Add(C)
        Return C
    End Function

    Private Function MeAddDate(ByVal Value As Date, ByVal X As Integer, ByVal Y As Integer) As DateTimePicker
        Dim D As New DateTimePicker
        D.Format = DateTimePickerFormat.Short
        D.SetBounds(X, Y, 150, 20)
        D.Value = Value
        panelFind.Controls.Add(D)
        Return D
    End Function

    Private Function MeDbName() As String
        ' The combo's item data is a database list index, which is turned back into a name here.
        Return Csds2X.SeqDatabaseList.DatabaseNameFromIndex(ComboBoxGetSelectedItemId(comboDatabase))
    End Function

    Private Sub MeDatabaseChanged()
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(MeDbName, Ier)
        ' If the first record cannot be read, the up-downs keep whatever range they had.
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
        ' The range saved in OneOrAll is restored only when it belongs to the database now
        ' selected; names are compared ignoring case.
        Dim SameDb As Boolean = String.Compare(MeDbName, OneOrAll.DatabaseName, True) = 0
        ' Minimum is set first, and Maximum is never below it. A record with start 5 and end 3
        ' gives a range of 5..5.
        UpDownStart.Minimum = F.StartSeqIndex : UpDownStart.Maximum = Math.Max(F.EndSeqIndex, F.StartSeqIndex)
        UpDownEnd.Minimum = UpDownStart.Minimum : UpDownEnd.Maximum = UpDownStart.Maximum
        ' A saved start outside the range falls back to the first index. A saved end (next line)
        ' falls back to the last index, so the default covers the whole database.
        UpDownStart.Value = If(SameDb AndAlso OneOrAll.StartRecIndex4 >= F.StartSeqIndex AndAlso OneOrAll.StartRecIndex4 <= UpDownStart.Maximum, OneOrAll.StartRecIndex4, F.StartSeqIndex)
        UpDownEnd.Value = If(SameDb AndAlso OneOrAll.EndRecIndex4 >= F.StartSeqIndex AndAlso OneOrAll.EndRecIndex4 <= UpDownEnd.Maximum, OneOrAll.EndRecIndex4, UpDownEnd.Maximum)
        ' With all databases chosen, only the start index is taken, so the end box is greyed.
        UpDownEnd.Enabled = Not chkAllDatabases.Checked
    End Sub

    Private Sub comboDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboDatabase.SelectedIndexChanged
        ' Ignored during Me_Load, which calls MeDatabaseChanged itself once the controls are set.
        If Not LoadIpFlag Then MeDatabaseChanged()
    End Sub

    Private Sub chkAllDatabases_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAllDatabases.CheckedChanged
        UpDownEnd.Enabled = Not chkAllDatabases.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Try
            If comboDatabase.SelectedIndex < 0 Then Exit Sub
            ' The order check is skipped when all databases are chosen, because the end box is
            ' disabled then.
            If Not chkAllDatabases.Checked AndAlso UpDownEnd.Value < UpDownStart.Value Then
                MyMsgBox2X.MyMsgBoxExclamation("The end index must not be less than the start index.")
                Exit Sub
            End If
            With OneOrAll
                .DatabaseName = MeDbName()
                .AllDbFlag = chkAllDatabases.Checked
                .StartRecIndex4 = CInt(UpDownStart.Value)
                .EndRecIndex4 = CInt(UpDownEnd.Value)
                .OrFlag = optOr.Checked
                ' The mask, count and skip mask are rebuilt from zero, so boxes the user unticked
                ' drop out of the result.
                .ProcessMask4 = 0
                .CheckedCount = 0
                .SkipMask = 0
                For Each Kv As KeyValuePair(Of Integer, CheckBox) In Checks
                    If Kv.Value.Checked Then
                        .ProcessMask4 = .ProcessMask4 Or Kv.Key
                        ' Bit 524288 ("Skip empty sequences") goes into the mask but is not
                        ' counted, so CheckedCount counts only the other ticked items.
                        If Kv.Key <> 524288 Then .CheckedCount += 1
                    End If
                Next
                ' Checks has entries only in find mode. In select mode the find controls are
                ' Nothing, and these fields of OneOrAll keep their earlier values.
                If Checks.Count > 0 Then
                    If chkSkipShort.Checked Then .SkipMask = .SkipMask Or 1
                    If chkSkipAsym.Checked Then .SkipMask = .SkipMask Or 2
                    .ShorterValue = CInt(UpDownShorter.Value)
                    .LongerValue = CInt(UpDownLonger.Value)
                    .HandleValue = CInt(UpDownHandle.Value)
                    .DifficultyValue = Math.Max(0, ComboBoxGetSelectedItemId(comboDifficulty))
                    .RatingValue = Math.Max(0, ComboBoxGetSelectedItemId(comboRating))
                    .SearchStr = txtSearch.Text.Trim
                    .MinTlm = dtMin.Value.Date
                    ' The upper bound is the last second of the chosen day (23:59:59), so a
                    ' sequence modified any time that day falls inside the range.
                    .MaxTlm = dtMax.Value.Date.AddDays(1).AddSeconds(-1)
                    ' A text search with no text is refused and the form stays open, although
                    ' OneOrAll already holds the new values by this point.
                    If (.ProcessMask4 And 65536) <> 0 AndAlso .SearchStr.Length = 0 Then
                        MyMsgBox2X.MyMsgBoxExclamation("Enter the text to find.")
                        Exit Sub
                    End If
                End If
            End With
            ' Saved so that the next opening with no database name starts on this one.
            CSDS1.DefaultSeqDatabaseName = OneOrAll.DatabaseName
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Closes with ReturnValue still Cancel.
        Me.Close()
    End Sub
End Class

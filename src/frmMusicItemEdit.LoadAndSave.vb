''' <summary>
''' Editing one music item: the caller sets UniqueId (and ViaEditDbFlag when the record is in
''' the music database editor's copy), shows the window, and reads ModifiedFlag. Load fills the
''' fields from the record; OK writes them back.
''' </summary>
Partial Friend Class frmMusicItemEdit

    Private Function MeDatabase() As clsMusicDatabase
        ' Me_Load, MeSave and Me_FormClosed all read and write through this choice, so
        ' ViaEditDbFlag must be set before the window loads.
        Return If(ViaEditDbFlag, EditMusicDatabase, MusicDatabase)
    End Function

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set for the whole load, so the change handlers do not mark the item modified while
        ' fields are filled.
        FormLoadIpFlag = True
        Try
            ModifiedFlag = False
            Dim Found As Boolean
            MusicRecToEdit = MeDatabase().RecordReadByUniqueId(UniqueId, Found, 0)
            ' A missing record closes the window with ModifiedFlag still False, and the rest of
            ' the load is skipped.
            If Not Found Then
                Me.Close()
                Exit Sub
            End If
            ' The combos are filled before any value is selected by item data, since selection
            ' needs the items to be there.
            ToolbarInitialize()
            MeFillCombos()
            With MusicRecToEdit
                ' Kept so that cmdRename_Click can tell when the item's own file is renamed.
                OrigMusicPathname = .MusicPathname
                txtTitle.Text = .Title
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboLabel, .LabelId)
                txtLabelNumber.Text = .LabelNumber
                txtArtist.Text = .Artist
                txtAlbum.Text = .Album
                ' A track of 0 shows as a blank box, and MeSave reads a blank box back as 0
                ' through Val.
                txtTrack.Text = If(.Track > 0, .Track.ToString, "")
                txtOriginalPerformer.Text = .OriginalPerformer
                txtChoreographer.Text = .Choreographer
                txtComments.Text = .Comments
                txtPreviewText.Text = .PreviewText
                txtFile.Text = .MusicPathname
                txtCueSheet.Text = .CueSheetPathname
                txtLyrics.Text = .LyricsPathname
                txtBpm.Text = MusicX.BpmToStr(.Bpm)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRating, .Rating)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRhythm, .Rhythm)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPhase, .Phase)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboKeyOf, .KeyOf)
                ' comboPercentTempo holds only 50 to 150 percent, so a stored value outside that
                ' range, such as 0, selects 100.
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPercentTempo, If(.DeltaTempo < 50 OrElse .DeltaTempo > 150, 100, .DeltaTempo))
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPitch, .Pitch)
                mskLoopStartTime.Text = MeLoopToMask(.LoopStartTimeSec)
                mskLoopEndTime.Text = MeLoopToMask(.LoopEndTimeSec)
                CheckBoxRoutX.CheckBoxSetValue(chkUseVolumePreset, .UseVolumePreset)
                ' Clamped to the control's range, because setting Value outside Minimum and
                ' Maximum throws.
                NumericUpDownVolumePreset.Value = Math.Max(NumericUpDownVolumePreset.Minimum, Math.Min(NumericUpDownVolumePreset.Maximum, .VolumePreset))
                CheckBoxRoutX.CheckBoxSetValue(chkUseBalancePreset, .UseBalancePreset)
                NumericUpDownBalancePreset.Value = Math.Max(NumericUpDownBalancePreset.Minimum, Math.Min(NumericUpDownBalancePreset.Maximum, .BalancePreset))
                DateAdded = .DateAdded
                ReleaseDate = .ReleaseDate
                LastPlayed = .TimeLastPlayed
                txtLastPlayed.Text = If(LastPlayed.Year < 1900, "", " " & Format(LastPlayed, CSDS1.DateFormatGrid))
                lblUniqueId.Text = "ID " & .UniqueId
                lblFlags.Text = MusicFlags.BitValueToStr(MusicRecToEdit, 1)
            End With
            ' The saved tab is read within 0 to TabCount-1, with 0 as the default; Me_FormClosed
            ' writes it back.
            PanelXXX.SelectedIndex = RegistryX.RegistryReadInt32WithRange(REG_TAB, 0, PanelXXX.TabCount - 1, 0)
            UpdateDateAdded()
            UpdateReleaseDate()
            PictureLabelUpdate()
            ' comboPercentTempo_SelectedIndexChanged skips this during load, so it runs once here.
            UpdateEffectiveBpm()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Runs after an exception too, so the form is left editable with the changes flag cleared
        ' and the caption up to date.
        FormLoadIpFlag = False
        UpdateLocalModifiedFlag(False)
        UpdateFormCaption()
    End Sub

    Private Sub MeFillCombos()
        MusicLabels.ComboPopulate(comboLabel, 0)
        Dim R As Integer
        ComboBoxRoutX.ComboBoxPopulateBegin(comboRating)
        ' Rating, rhythm, phase and key each start with "(not set)" as id 0, which MeSave stores
        ' as 0.
        ComboBoxRoutX.ComboBoxAddItem(comboRating, "(not set)", 0)
        For R = 1 To PhaseRatingRhythmX.RatingArrayGetCount()
            ComboBoxRoutX.ComboBoxAddItem(comboRating, PhaseRatingRhythmX.RatingToStr(R), R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(comboRating)
        ComboBoxRoutX.ComboBoxPopulateBegin(comboRhythm)
        ComboBoxRoutX.ComboBoxAddItem(comboRhythm, "(not set)", 0)
        For R = 1 To PhaseRatingRhythmX.RhythmArrayGetCount()
            ComboBoxRoutX.ComboBoxAddItem(comboRhythm, PhaseRatingRhythmX.RhythmToStr(R), R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(comboRhythm)
        ComboBoxRoutX.ComboBoxPopulateBegin(comboPhase)
        ComboBoxRoutX.ComboBoxAddItem(comboPhase, "(not set)", 0)
        For R = 1 To PhaseRatingRhythmX.PhaseArrayGetCount()
            ComboBoxRoutX.ComboBoxAddItem(comboPhase, PhaseRatingRhythmX.PhaseToFancyStr(R, 0), R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(comboPhase)
        ComboBoxRoutX.ComboBoxPopulateBegin(comboKeyOf)
        ComboBoxRoutX.ComboBoxAddItem(comboKeyOf, "(not set)", 0)
        For R = 1 To 71
            ' Keys whose text is "?" are left out of the list.
            If PhaseRatingRhythmX.KeyOfToStr(R) <> "?" Then ComboBoxRoutX.ComboBoxAddItem(comboKeyOf, PhaseRatingRhythmX.KeyOfToStr(R), R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(comboKeyOf)
        ComboBoxRoutX.ComboBoxPopulateBegin(comboPercentTempo)
        ' 101 items whose id is the percent itself, with 100 as the default.
        For R = 50 To 150
            ComboBoxRoutX.ComboBoxAddItem(comboPercentTempo, MusicX.DeltaTempoToStr(CShort(R)) & " %", R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(comboPercentTempo)
        ComboBoxRoutX.ComboBoxPopulateBegin(comboPitch)
        ' 49 items from -120 to 120 in steps of 5, with 0 as the default.
        For R = -120 To 120 Step 5
            ComboBoxRoutX.ComboBoxAddItem(comboPitch, MusicX.PitchToStr(R) & " steps", R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(comboPitch)
    End Sub

    ''' <summary>
    ''' Seconds as the loop boxes show them ("mm:ss:fff").
    ''' </summary>
    Private Shared Function MeLoopToMask(ByVal Sec As Single) As String
        ' Negative seconds count as 0; for example 75.5 s gives 75500 ms.
        Dim Ms As Integer = CInt(Math.Max(0, Sec) * 1000)
        ' 75500 ms gives 1 minute, 15 seconds and 500 ms, shown as "01:15:500"; minutes above 99
        ' simply take more digits.
        Return (Ms \ 60000).ToString("00") & ":" & ((Ms Mod 60000) \ 1000).ToString("00") & ":" & (Ms Mod 1000).ToString("000")
    End Function

    Private Shared Function MeMaskToLoop(ByVal S As String) As Single
        ' Blank places in the mask count as zeros, so "01:15:500" splits into three parts.
        Dim P() As String = S.Replace(" ", "0").Split(":"c)
        If P.Length <> 3 Then Return 0
        ' "01:15:500" gives 60 + 15 + 0.5 = 75.5 s, the reverse of MeLoopToMask; text without
        ' exactly three parts gives 0.
        Return CSng(Val(P(0)) * 60 + Val(P(1)) + Val(P(2)) / 1000)
    End Function

    ''' <summary>
    ''' The caption shows the title, and a star while there are changes not saved.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Me.Text = "Music Item - " & txtTitle.Text.Trim & If(LocalModifiedFlag, " *", "")
    End Sub

    ''' <summary>
    ''' The BPM at the item's tempo.
    ''' </summary>
    Private Sub UpdateEffectiveBpm()
        Dim Bpm As Double = Val(txtBpm.Text)
        Dim Tempo As Integer = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboPercentTempo)
        ' With no number in the BPM box or no positive tempo id, both labels are blank.
        If Bpm <= 0 OrElse Tempo <= 0 Then
            lblBpmValue2.Text = ""
            lblBpmUnits2.Text = ""
        Else
            ' Multiplies by the factor for the selected tempo and shows one decimal place.
            lblBpmValue2.Text = (Bpm * MusicX.PercentTempoFromDeltaTempo(CShort(Tempo))).ToString("##0.0")
            lblBpmUnits2.Text = "BPM"
        End If
    End Sub

    Private Sub comboPercentTempo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboPercentTempo.SelectedIndexChanged
        If FormLoadIpFlag Then Exit Sub
        ' Tempo changes also refresh the BPM shown at that tempo.
        UpdateLocalModifiedFlag(True)
        UpdateEffectiveBpm()
    End Sub

    Private Sub comboAny_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboRating.SelectedIndexChanged, _
            comboRhythm.SelectedIndexChanged, comboPhase.SelectedIndexChanged, comboKeyOf.SelectedIndexChanged, comboPitch.SelectedIndexChanged
        If Not FormLoadIpFlag Then UpdateLocalModifiedFlag(True)
    End Sub

    Private Sub comboLabel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboLabel.SelectedIndexChanged
        If FormLoadIpFlag Then Exit Sub
        UpdateLocalModifiedFlag(True)
        PictureLabelUpdate()
    End Sub

    Private Sub cmdTempoDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTempoDefault.Click
        ' Selecting a new item here fires comboPercentTempo_SelectedIndexChanged, which marks the
        ' change and refreshes the BPM.
        ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPercentTempo, 100)
    End Sub

    Private Sub cmdPitchDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPitchDefault.Click
        ' As with tempo, the change handler marks the item modified.
        ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPitch, 0)
    End Sub

    Private Sub cmdBalancePreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBalancePresetLeft.Click, cmdBalancePresetMid.Click, cmdBalancePresetRight.Click
        ' Left and right take the control's limits, and the middle button sets 50; the
        ' ValueChanged handler marks the change.
        NumericUpDownBalancePreset.Value = If(sender Is cmdBalancePresetLeft, NumericUpDownBalancePreset.Minimum, _
                                              If(sender Is cmdBalancePresetRight, NumericUpDownBalancePreset.Maximum, 50))
    End Sub

    Private Sub cmdVolumePreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVolumePresetMin.Click, cmdVolumePresetMax.Click
        NumericUpDownVolumePreset.Value = If(sender Is cmdVolumePresetMin, NumericUpDownVolumePreset.Minimum, NumericUpDownVolumePreset.Maximum)
    End Sub

    Private Sub NumericUpDownPreset_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownVolumePreset.ValueChanged, NumericUpDownBalancePreset.ValueChanged
        If Not FormLoadIpFlag Then UpdateLocalModifiedFlag(True)
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim Pathname As String = txtFile.Text
        Dim Filter As String = "", FilterIndex As Integer, Selected, RO As Boolean
        ' Builds the file filter and start path from the current file box before the dialog opens.
        MusicX.MusicInitGetInputPathname(Pathname, Pathname, Filter, FilterIndex)
        GetPathX.GetInputPathname("Music File", Pathname, Filter, FilterIndex, Selected, RO, 0)
        If Selected Then
            txtFile.Text = Pathname
            ' Only a file actually picked replaces the path and marks the item modified.
            UpdateLocalModifiedFlag(True)
        End If
    End Sub

    Private Sub cmdFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFlags.Click
        Dim F As New frmMusicItemFlags
        F.ItemTitle = MusicX.MusicGetIdStr(MusicRecToEdit)
        ' Only indices 1 to BIT_MASK_LAST_ARRAY_INDEX are copied into the dialog and back.
        For I As Integer = 1 To clsMusicFlags.BIT_MASK_LAST_ARRAY_INDEX
            F.FlagMask(I) = MusicRecToEdit.FlagMask(I)
        Next
        F.ShowDialog()
        If F.ReturnValue <> MsgBoxResult.Ok Then Exit Sub
        For I As Integer = 1 To clsMusicFlags.BIT_MASK_LAST_ARRAY_INDEX
            ' The masks go straight into MusicRecToEdit, and MeSave writes them to the database
            ' only when the item is marked modified, which is why the next lines mark it.
            MusicRecToEdit.FlagMask(I) = F.FlagMask(I)
        Next
        lblFlags.Text = MusicFlags.BitValueToStr(MusicRecToEdit, 1)
        UpdateLocalModifiedFlag(True)
    End Sub

    Private Sub cmdListen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListen.Click
        MusicX.MusicTestPlay(Me.Text, UniqueId)
    End Sub

    ''' <summary>
    ''' Writes the fields back into the record; a title is required. False when not written.
    ''' </summary>
    Private Function MeSave() As Boolean
        ' The title is checked on every save, even when nothing changed, so OK with a blank title
        ' keeps the window open.
        If txtTitle.Text.Trim.Length = 0 Then
            MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, "The title is required.", MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            Return False
        End If
        ' With nothing changed, no write happens and the caller's ModifiedFlag stays as it was.
        If LocalModifiedFlag Then
            With MusicRecToEdit
                .Title = txtTitle.Text.Trim
                ' Math.Max(0, ...) stores an empty selection as 0.
                .LabelId = CShort(Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboLabel)))
                .LabelNumber = txtLabelNumber.Text.Trim
                .Artist = txtArtist.Text.Trim
                .Album = txtAlbum.Text.Trim
                .Track = CShort(Val(txtTrack.Text))
                .OriginalPerformer = txtOriginalPerformer.Text.Trim
                .Choreographer = txtChoreographer.Text.Trim
                .Comments = txtComments.Text.Trim
                ' Unlike the other text fields, the preview text is stored without trimming.
                .PreviewText = txtPreviewText.Text
                .MusicPathname = txtFile.Text.Trim
                .CueSheetPathname = txtCueSheet.Text.Trim
                .LyricsPathname = txtLyrics.Text.Trim
                ' BPM is stored in tenths, so "120.5" becomes 1205; a value above 3276.7 does not
                ' fit a Short, so the conversion throws and cmdOK_Click shows the message.
                .Bpm = CShort(Math.Round(Val(txtBpm.Text) * 10))
                .Rating = CShort(Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating)))
                .Rhythm = CShort(Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRhythm)))
                .Phase = CShort(Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboPhase)))
                .KeyOf = CShort(Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboKeyOf)))
                ' With no item selected, tempo falls back to 100 and pitch to 0, the same defaults
                ' as Me_Load.
                .DeltaTempo = CShort(If(comboPercentTempo.SelectedIndex < 0, 100, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboPercentTempo)))
                .Pitch = CShort(If(comboPitch.SelectedIndex < 0, 0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboPitch)))
                .LoopStartTimeSec = MeMaskToLoop(mskLoopStartTime.Text)
                .LoopEndTimeSec = MeMaskToLoop(mskLoopEndTime.Text)
                .UseVolumePreset = CheckBoxRoutX.CheckBoxIsChecked(chkUseVolumePreset)
                .VolumePreset = CShort(NumericUpDownVolumePreset.Value)
                .UseBalancePreset = CheckBoxRoutX.CheckBoxIsChecked(chkUseBalancePreset)
                .BalancePreset = CShort(NumericUpDownBalancePreset.Value)
                .DateAdded = DateAdded
                .ReleaseDate = ReleaseDate
                .TimeLastPlayed = LastPlayed
            End With
            ' Writes to the same database that Me_Load read from.
            MeDatabase().RecordWriteByUniqueId(MusicRecToEdit, 0)
            ' ModifiedFlag tells the caller that the record was written; clearing the local flag
            ' stops Me_FormClosing from asking again.
            ModifiedFlag = True
            UpdateLocalModifiedFlag(False)
        End If
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' If the save throws, the window stays open after the message is shown.
            If MeSave() Then Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Cancel leaves the changes unsaved without asking.
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' With the local flag cleared, Me_FormClosing returns at once and asks nothing.
        UpdateLocalModifiedFlag(False)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closed by the user another way (the title bar's close box) with changes not saved: asks to save them.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' cmdOK_Click and cmdCancel_Click both leave LocalModifiedFlag False before closing, so
        ' only a close with changes not yet saved reaches the question.
        If Not LocalModifiedFlag OrElse e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        Try
            Select Case MyMsgBox2X.MyMsgBox2("Save the changes to this music item?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, Me.Text, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                ' Yes saves the changes; a refused save (no title) keeps the window open. No
                ' closes without saving.
                Case MsgBoxResult.Yes : e.Cancel = Not MeSave()
                Case MsgBoxResult.Cancel : e.Cancel = True
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the tab shown for the next edit. A music file renamed here keeps its new name, so an
    ''' item not saved still takes the new pathname.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            RegistryX.RegistryWriteInt32(REG_TAB, PanelXXX.SelectedIndex)
            ' If MeSave wrote the record, the file box path has already been saved; otherwise only
            ' the pathname is written into a fresh copy of the record. For example, after "a.mp3"
            ' is renamed to "b.mp3" and the edit is cancelled, the record still points at "b.mp3".
            If RenamedFlag AndAlso Not ModifiedFlag Then
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MeDatabase().RecordReadByUniqueId(UniqueId, Found, 0)
                If Found Then
                    Rec.MusicPathname = OrigMusicPathname
                    MeDatabase().RecordWriteByUniqueId(Rec, 0)
                    ' Tells the caller that the record changed, even though the edit itself was
                    ' not saved.
                    ModifiedFlag = True
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class

Public Class frmSeqResolveDuplicate
    Const REG_SEQDB_NAME As String = "SeqResolveDuplicateSeqDbName"
    Dim SeqDbName As String = String.Empty

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The name is saved without the part from the left parenthesis onward, and it is saved
        ' even when empty.
        SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
        RegistryX.RegistryWriteString(REG_SEQDB_NAME, SeqDbName)

    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DefaultDbName As String
        Dim ComboAllowDuplicates As Boolean
        Try
            SetPictureRout.ButtonSetPicture(Me.cmdClose, 117, 0)
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)


            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboDatabase)
            Csds2X.SeqDatabaseList.FillComboBox(comboDatabase, 1)

            'read registry
            SeqDbName = RegistryX.RegistryReadString(REG_SEQDB_NAME, String.Empty)

            ' The saved name takes priority, then the program default, and then a fixed fallback
            ' name.
            If SeqDbName <> "" Then
                DefaultDbName = SeqDbName
            ElseIf CSDS1.DefaultSeqDatabaseName.Length > 0 Then
                DefaultDbName = CSDS1.DefaultSeqDatabaseName
            Else
                DefaultDbName = "\\"
            End If

            ComboBoxRoutX.ComboBoxSetListIndexByItem(comboDatabase, DefaultDbName, ComboAllowDuplicates, 8)

            SelectAllOnEnterRout.SelectAllOnEnterNumericUpDown(NumericUpDown1)
            SelectAllOnEnterRout.SelectAllOnEnterNumericUpDown(NumericUpDown2)

            ' This is called directly so the ranges are set even if no matching item was selected
            ' and no change event fired.
            UpdateAfterComboChange()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub comboDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabase.SelectedIndexChanged
        UpdateAfterComboChange()
    End Sub


    Private Sub UpdateAfterComboChange()
        Dim i As Integer
        Dim DbName As String
        Dim StartSeqIndex As Integer
        Dim EndSeqIndex As Integer
        Dim DbValid As Boolean
        Dim f As DatabaseCsdsX.SeqFirstRecord
        Dim ErrorCode As SeqIoRoutX.EnumSeqIoError

        Try
            'after resume database list has changed
            DbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
            DbValid = DbName.Length > 0

            ' With an empty database name the spinners and range label are hidden, and their old
            ' limits are left as they were.
            If DbValid Then
                f = Csds2X.SeqDatabaseList.FirstRecGet(DbName, ErrorCode)
                StartSeqIndex = f.StartSeqIndex
                EndSeqIndex = f.EndSeqIndex

                ' Index 1 falls back to the first valid index and Index 2 to the last, so by
                ' default they differ unless the range holds a single entry.
                With NumericUpDown1
                    .Minimum = StartSeqIndex
                    .Maximum = EndSeqIndex
                End With

                i = CInt(NumericUpDown1.Value)
                If i < StartSeqIndex Or i > EndSeqIndex Then
                    NumericUpDown1.Value = StartSeqIndex
                End If

                i = CInt(NumericUpDown2.Value)
                With NumericUpDown2
                    .Minimum = StartSeqIndex
                    .Maximum = EndSeqIndex
                End With
                If i < StartSeqIndex Or i > EndSeqIndex Then
                    NumericUpDown2.Value = EndSeqIndex
                End If

                lblRange.Text = StartSeqIndex & "  to  " & EndSeqIndex
            End If

            NumericUpDown1.Visible = DbValid
            NumericUpDown2.Visible = DbValid
            lblRange.Visible = DbValid


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdResolveDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResolveDuplicate.Click
        Dim n As Integer
        Dim NumSeqIndex As Integer
        Dim n1 As Integer
        Dim n2 As Integer
        Dim SeqDb1 As DatabaseCsdsX.SeqRecord
        Dim SeqDb2 As DatabaseCsdsX.SeqRecord
        Dim DoesMatch As Boolean
        Dim ErrorCode As SeqIoRoutX.EnumSeqIoError
        Dim Msg As String


        Try
            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
            n1 = CInt(NumericUpDown1.Value)
            n2 = CInt(NumericUpDown2.Value)
            ' Using the same index twice would move dates onto the entry itself and then clear it,
            ' so this is rejected.
            If n1 = n2 Then
                MsgBox("Seq indices must be different")
                Exit Sub
            End If

            SeqDb1 = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, n1, 0, ErrorCode) 'no handle index depenedent info returned
            ' A failed read leaves the dialog without any message and without changing either
            ' entry.
            If ErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

            SeqDb2 = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, n2, 0, ErrorCode) 'no handle index depenedent info returned, no handles needed
            If ErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub


            'determine if handle lists agree in length and content
            DoesMatch = True
            ' Entries match only if their handle counts are equal and every handle agrees position
            ' by position, from 1 to NHandl. Two entries with no handles count as a match.
            If SeqDb1.NHandl <> SeqDb2.NHandl Then
                DoesMatch = False
            Else
                For n = 1 To SeqDb1.NHandl
                    If SeqDb1.Handl(n) <> SeqDb2.Handl(n) Then DoesMatch = False
                Next
            End If

            If Not DoesMatch Then
                MsgBox("Handle lists do not match")
                Exit Sub
            End If

            'move dates from index 2 to index 1
            Csds2X.DatesDatabase.AfterSeqMove(SeqDbName, n2, SeqDbName, n1, NumSeqIndex)

            ' Entry 2 is cleared only after its dates have moved, so the dates are never left
            ' pointing at a cleared entry.
            SeqIoRoutX.SeqTextClear(SeqDbName, n2)

            ' NumSeqIndex is filled by AfterSeqMove and is the number of dates reported as moved.
            Msg = Plural(NumSeqIndex, "date", 513) & "moved from  " & SeqDbName & "-" & n2 & "  to  " & SeqDbName & "-" & n1 & vbCrLf & vbCrLf & "Sequence " & SeqDbName & "-" & n2 & " cleared."

            MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly, Me.Text, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class

Imports VB = Microsoft.VisualBasic
Public Class frmContraCallsEdit
 
    ''' <summary>
    ''' The caller sets ContraCallsId and ContraPermStr before showing the form, and reads
    ''' ModifiedFlag after it closes. An ID of zero or less means a new entry.
    ''' </summary>
    Public ContraCallsId As Integer
    Public ContraPermStr As String
    Public ModifiedFlag As Boolean

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ModifiedFlag = False

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            SetPictureRout.FormSetIcon(Me, 8)

            txtAbbreviation.CharacterCasing = CharacterCasing.Upper
            txtNumberOfBeats.MaxLength = 5

            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtAbbreviation)
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtDisplayText)
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtExecutionText)
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtNumberOfBeats)
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtNotes)

            Dim S As String
            If (ContraCallsId <= 0) Then
                S = "Contra Calls Database " & _
                    "- New Item"
            Else
                S = "Contra Calls Database " & _
                    "- Item Edit" & _
                    " - ID: " & CStr(ContraCallsId)
            End If

            ' Falls back to the raw ContraPermStr in the title when no start formation is returned
            ' for it.
            Dim NewPosition As String = ContraCallsDatabase.PermStrToStartFormation(ContraPermStr)
            If (NewPosition.Length > 0) Then
                S = S & " - " & NewPosition
            Else
                S = S & " - " & ContraPermStr
            End If

            Text = S

            ' Runs after the title is built, so the title shows the caller's ContraPermStr even
            ' when MeReset then replaces it.
            MeReset()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        MeReset()
    End Sub

    Private Sub MeReset()
        Try
            If (ContraCallsId <= 0) Then
                txtAbbreviation.Text = String.Empty
                txtDisplayText.Text = String.Empty
                txtExecutionText.Text = String.Empty
                ' A new entry starts at 8 beats.
                txtNumberOfBeats.Text = "8"
                txtNotes.Text = String.Empty

                Exit Sub
            End If

            Dim CurContraRecord As clsContraCallsDatabase.ContraCallsRecord
            Dim I As Integer = ContraCallsDatabase.ContraCallsIdToIndex(ContraCallsId)
            CurContraRecord = ContraCallsDatabase.IndexToData(I)
            txtAbbreviation.Text = CurContraRecord.Abbreviation
            txtDisplayText.Text = CurContraRecord.DisplayText
            txtExecutionText.Text = CurContraRecord.ExecutionText
            txtNumberOfBeats.Text = CurContraRecord.NumberOfBeats.ToString
            txtNotes.Text = CurContraRecord.Notes

            ' For an existing entry, the stored record's ContraPermStr replaces the one the caller
            ' passed, and that stored value is the one saved on OK.
            ContraPermStr = CurContraRecord.ContraPermStr
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub MeOk()
        Try
            ' Upper-cased again here so the saved abbreviation is upper case whatever the text box
            ' holds.
            Dim ContraAbbreviation As String = txtAbbreviation.Text.Trim.ToUpper
            Dim ContraDisplayText As String = txtDisplayText.Text.Trim
            Dim ContraExecutionText As String = txtExecutionText.Text.Trim
            Dim ContraNumberOfBeats As Integer = ValInt32(txtNumberOfBeats.Text)
            Dim ContraNotes As String = txtNotes.Text.Trim

            ' Checks run in field order and stop at the first blank one, leaving the dialog open.
            ' Notes may be blank.
            If (ContraAbbreviation.Length <= 0) Then
                MsgBox("Abbreviation not specified.")
                Exit Sub
            End If
            If (ContraDisplayText.Length <= 0) Then
                MsgBox("Display Text not specified.")
                Exit Sub
            End If
            If (ContraExecutionText.Length <= 0) Then
                MsgBox("Execution Text not specified.")
                Exit Sub
            End If
            If (ContraNumberOfBeats <= 0) Then
                MsgBox("Number of Beats not specified.")
                Exit Sub
            End If
            ' Only Display Text and Execution Text are converted; the abbreviation and notes keep
            ' any semicolons.
            If (InStr(ContraDisplayText, ";") > 0) Then
                ContraDisplayText = ContraDisplayText.Replace(";", ",")
                MsgBox("Display Text - semi-colons (;) converted to commas (,)")
            End If
            If (InStr(ContraExecutionText, ";") > 0) Then
                ContraExecutionText = ContraExecutionText.Replace(";", ",")
                MsgBox("Execution Text - semi-colons (;) converted to commas (,)")
            End If

            ContraCallsDatabase.UpdateByContraCallsId(ContraCallsId, _
               ContraPermStr, ContraAbbreviation, ContraDisplayText, _
               ContraExecutionText, ContraNumberOfBeats, ContraNotes)

            ' Set only after the update returns. Cancel, a failed check or an exception leaves it
            ' False.
            ModifiedFlag = True
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub txtNumberOfBeats_KeyPress(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtNumberOfBeats.KeyPress

        KeyPressForceNumericValue(e)
    End Sub

End Class

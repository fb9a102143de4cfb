Option Strict Off
Option Explicit On
Module LabelRoutX
    Public Function PicturePathnameFromLabelId(ByVal LabelId As Integer) As String
        Dim sLabelId As String
        If LabelId < 1000 Then
            ' An id below 1000 is padded to three digits and a larger one to five. For example, 7
            ' gives 007.gif and 1234 gives 01234.gif.
            sLabelId = Format(LabelId, "000")
        Else
            sLabelId = Format(LabelId, "00000")
        End If
        PicturePathnameFromLabelId = FolderAndFilename(LabelsFolder, sLabelId & ".gif")
    End Function

    Public Sub LabelAddPictureToRtfBox(ByRef RichTextBox1 As System.Windows.Forms.RichTextBox, ByVal LabelId As Integer, ByVal OptionMask As Short)
        Try
            ' If the id is not positive or the picture file is missing, nothing is inserted and no
            ' message is shown.
            If LabelId <= 0 Then
                Exit Sub
            End If

            Dim Pathname As String
            Pathname = PicturePathnameFromLabelId(LabelId)
            If Not ExistFile(Pathname) Then
                Exit Sub
            End If

            Dim PictureBox1 As New System.Windows.Forms.PictureBox
            With PictureBox1
                .SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
                .Image = System.Drawing.Image.FromFile(Pathname)
            End With

            ' When bit 1 of OptionMask is set, the two line breaks before the picture are not
            ' added.
            If (OptionMask And 1) = 0 Then
                RichTextBox1.SelectedText = vbCrLf & vbCrLf
            End If
            RtfCopyPictureToRichTextBox(PictureBox1, RichTextBox1, RtfInsertUseClipboardFlag)
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
            PictureBox1.Dispose()
            PictureBox1 = Nothing
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub
End Module

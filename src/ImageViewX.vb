''' <summary>
''' Shows an image in a window of its own (modal).
''' </summary>
Module ImageViewX

    ''' <summary>
    ''' Shows Image with Title as caption. With a FileName, a Save button offers to save the image
    ''' under that name. OptionMask bit 1 fits the window to the image.
    ''' </summary>
    Public Sub ImageView(ByVal OwnerForm As Form, ByVal Image As System.Drawing.Image, ByVal Title As String, ByVal FileName As String, ByVal OptionMask As Short)
        Try
            If Image Is Nothing Then Exit Sub
            Using Frm As New Form
                Frm.Text = Title
                Frm.StartPosition = FormStartPosition.CenterParent
                Frm.ShowInTaskbar = False
                Dim Pic As New PictureBox With {.Dock = DockStyle.Fill, .Image = Image, .SizeMode = PictureBoxSizeMode.Zoom}
                Frm.Controls.Add(Pic)
                If (OptionMask And 1) <> 0 Then
                    Frm.ClientSize = New Size(Math.Max(Image.Width, 200), Math.Max(Image.Height, 100))
                Else
                    Frm.ClientSize = New Size(640, 480)
                End If
                If Not String.IsNullOrEmpty(FileName) Then
                    Dim cmdSave As New Button With {.Text = "&Save...", .Dock = DockStyle.Bottom}
                    AddHandler cmdSave.Click, Sub()
                                                  Dim Dlg As New SaveFileDialog With {.FileName = FileName}
                                                  If Dlg.ShowDialog(Frm) = DialogResult.OK Then Image.Save(Dlg.FileName)
                                              End Sub
                    Frm.Controls.Add(cmdSave)
                End If
                Frm.KeyPreview = True
                AddHandler Frm.KeyDown, Sub(s2, e2) If e2.KeyCode = Keys.Escape Then Frm.Close()
                Frm.ShowDialog(OwnerForm)
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

Module SetPictureRout
    ' Indexes into the master image list (MainX.MasterImageList) of pictures named in code.
    Public Enum PICTUREX
        BOOK16 = 7
        BOOK32 = 6
        DOORWAY_DOT = 127
        ERASER = 32
        ERASER_CROSS = 56
        Icon_Cross4 = 127
        Icon_Great_Check_Mark = 126
    End Enum

    ' Image IconIndex of the list, or Nothing when the list or the index is not there.
    Private Function MeImage(ByVal List As ImageList, ByVal IconIndex As Integer) As Image
        If List Is Nothing OrElse IconIndex < 0 OrElse IconIndex >= List.Images.Count Then Return Nothing
        Return List.Images(IconIndex)
    End Function

    ' Puts a picture of the master image list on a button. OptionMask: 0 picture left of the
    ' text; &H1 picture alone, centred (the text is hidden); &H2 picture right of the text.
    Public Sub ButtonSetPicture(ByVal Btn As ButtonBase, ByVal IconIndex As Integer, ByVal OptionMask As Short)
        ButtonSetPictureFromImageList(Btn, MainX.MasterImageList, IconIndex, OptionMask, 0S)
    End Sub

    ' As ButtonSetPicture, with a picture of the given list (OptionMaskTwo: no options in use).
    Public Sub ButtonSetPictureFromImageList(ByVal Btn As ButtonBase, ByVal List As ImageList, ByVal IconIndex As Integer, ByVal OptionMask As Short, ByVal OptionMaskTwo As Short)
        Try
            Btn.Image = MeImage(List, IconIndex)
            If (OptionMask And 1S) <> 0 Then
                Btn.ImageAlign = ContentAlignment.MiddleCenter
                Btn.TextImageRelation = TextImageRelation.Overlay
                If Btn.Image IsNot Nothing Then Btn.Text = ""
            ElseIf (OptionMask And 2S) <> 0 Then
                Btn.TextImageRelation = TextImageRelation.TextBeforeImage
            Else
                Btn.TextImageRelation = TextImageRelation.ImageBeforeText
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MenuSetIcon(ByVal Mnu As ToolStripItem, ByVal IconIndex As Integer)
        MenuSetIconFromImageList(Mnu, MainX.MasterImageList, IconIndex, 0S)
    End Sub

    Public Sub MenuSetIconFromImageList(ByVal Mnu As ToolStripItem, ByVal List As ImageList, ByVal IconIndex As Integer, ByVal OptionMask As Short)
        Try
            Mnu.Image = MeImage(List, IconIndex)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PictureBoxSetPictureFromImageList(ByVal Pict As PictureBox, ByVal List As ImageList, ByVal IconIndex As Integer, ByVal OptionMask As Short)
        Try
            Pict.Image = MeImage(List, IconIndex)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub FormSetIcon(ByVal PassedForm As Form, ByVal IconIndex As Integer)
        FormSetIconFromImageList(PassedForm, MainX.MasterImageList, IconIndex, 0S)
    End Sub

    ' Makes the picture the form's caption icon. OptionMask &H1: the form shows its icon in the
    ' caption (ShowIcon) even where it was hidden.
    Public Sub FormSetIconFromImageList(ByVal PassedForm As Form, ByVal List As ImageList, ByVal IconIndex As Integer, ByVal OptionMask As Short)
        Try
            Dim Img As Image = MeImage(List, IconIndex)
            If Img Is Nothing Then Exit Sub
            Using Bmp As New Bitmap(Img)
                PassedForm.Icon = Icon.FromHandle(Bmp.GetHicon())
            End Using
            If (OptionMask And 1S) <> 0 Then PassedForm.ShowIcon = True
        Catch ex As Exception
            ' A picture that cannot become an icon leaves the form's icon as it was.
        End Try
    End Sub
End Module

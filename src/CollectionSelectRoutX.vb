Module CollectionSelectRoutX

    ''' <summary>
    ''' Shows the items of PassedCollection in frmCollectionSelectItem for the user to pick.
    ''' SelectedItem goes in as the preselection (OptionMask 256 puts it in the find panel) and
    ''' comes back as the choice; SelectedFlag is True only when the user chose with OK.
    ''' OptionMask and OptionMask2 are the form's options; OkCaption relabels OK when not empty.
    ''' </summary>
    Public Sub CollectionSelectItem(ByVal FormCaption As String, ByVal PassedCollection As Collection, ByVal ColumnTitle As String, ByRef SelectedItem As String, ByRef SelectedFlag As Boolean, ByVal CaptionIconId As MyMsgBox2X.MMB2, ByVal OptionMask As Integer, ByVal OptionMask2 As Integer, ByVal OkCaption As String)
        SelectedFlag = False
        Try
            Using Frm As New frmCollectionSelectItem
                With Frm
                    .FormCaption = FormCaption
                    .ColumnTitle = ColumnTitle
                    .SelectedItem = If(SelectedItem, String.Empty)
                    .CaptionIconId = CaptionIconId
                    .OptionMask = CShort(OptionMask)
                    .OptionMask2 = CShort(OptionMask2)
                    .OkCaption = If(OkCaption, String.Empty)
                    .Init(PassedCollection)
                    .ShowDialog()
                    SelectedFlag = .SelectedFlag
                    If SelectedFlag Then SelectedItem = .SelectedItem
                End With
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' As CollectionSelectItem, for the elements Lo to Hi of StrArray.
    ''' </summary>
    Public Sub CollectionSelectItemFromStringArray(ByVal FormCaption As String, ByVal StrArray() As String, ByVal Lo As Integer, ByVal Hi As Integer, ByVal ColumnTitle As String, ByRef SelectedItem As String, ByRef SelectedFlag As Boolean, ByVal CaptionIconId As MyMsgBox2X.MMB2, ByVal OptionMask As Integer, ByVal OptionMask2 As Integer, ByVal OkCaption As String)
        Dim C As New Collection
        If StrArray IsNot Nothing Then
            For I As Integer = Math.Max(Lo, 0) To Math.Min(Hi, StrArray.Length - 1)
                C.Add(If(StrArray(I), String.Empty))
            Next I
        End If
        CollectionSelectItem(FormCaption, C, ColumnTitle, SelectedItem, SelectedFlag, CaptionIconId, OptionMask, OptionMask2, OkCaption)
    End Sub

End Module

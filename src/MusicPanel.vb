''' <summary>
''' The "current item" panel of the music list windows (load, quick list, history, composite
''' history, database editor): panelCurrentItem with lblCurrentItem, lblCurrentLabelAndRec,
''' lblArtist and lblCurrentComments, found on the window by name.
''' </summary>
Module MusicPanel

    Private Function MeFind(ByVal CurForm As Form, ByVal Name As String) As Control
        Dim Found() As Control = CurForm.Controls.Find(Name, True)
        If Found.Length = 0 Then Return Nothing
        Return Found(0)
    End Function

    ''' <summary>
    ''' Puts the panel at Top across Width, with the title over the whole width and label,
    ''' artist and comments below it.
    ''' </summary>
    Public Sub MusicPanelResize(ByVal CurForm As Form, ByVal Top As Integer, ByVal Width As Integer)
        Try
            Dim Panel As Control = MeFind(CurForm, "panelCurrentItem")
            If Panel Is Nothing Then Exit Sub
            Panel.SetBounds(0, Top, Width, Panel.Height)
            Dim X As Integer = 8
            For Each Name As String In New String() {"lblCurrentItem", "lblCurrentLabelAndRec", "lblArtist", "lblCurrentComments"}
                Dim L As Control = MeFind(CurForm, Name)
                If L Is Nothing Then Continue For
                L.Left = X
                L.Width = Math.Max(20, Width - X - 8)
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows MusicRec (the focused item) in the panel; with several items selected the title
    ''' line tells how many. A record with no id clears the panel.
    ''' </summary>
    Public Sub MusicPanelCurrentItemUpdate(ByVal CurForm As Form, ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                           ByVal MusicRec As DatabaseCsdsX.MusicRecord)
        Try
            Dim HasRec As Boolean = MusicRec.UniqueId > 0
            Dim NSel As Integer = XtraGridSelectedCount(GridControl)
            Dim Title As String = If(HasRec, MusicRec.Title, "")
            If NSel > 1 Then Title = PluralX.Plural(NSel, "item", 0) & " selected" & If(HasRec, ":  " & Title, "")
            MeSetText(CurForm, "lblCurrentItem", Title)
            MeSetText(CurForm, "lblCurrentLabelAndRec", If(HasRec, MusicX.MusicSoundLabelNumberFromMusicRec(MusicRec), ""))
            MeSetText(CurForm, "lblArtist", If(HasRec, If(MusicRec.Artist, ""), ""))
            MeSetText(CurForm, "lblCurrentComments", If(HasRec, If(MusicRec.Comments, ""), ""))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSetText(ByVal CurForm As Form, ByVal Name As String, ByVal Text As String)
        Dim L As Control = MeFind(CurForm, Name)
        If L IsNot Nothing Then L.Text = Text
    End Sub

End Module

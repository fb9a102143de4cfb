Module History2X

    ''' <summary>
    ''' Fills MenuItems(1..UBound) with hidden menu items, put into ParentMenu just after
    ''' PlaceHolder in that order, each calling ClickHandler. The item's Tag holds its index, which
    ''' HistoryMenuIndex gives back; the history's UpdateMenu shows and labels them.
    ''' </summary>
    Public Sub HistoryMenuCreate(ByVal ParentMenu As ToolStripMenuItem, ByVal PlaceHolder As ToolStripItem, ByRef MenuItems() As ToolStripMenuItem, ByVal ClickHandler As EventHandler)
        Try
            If ParentMenu Is Nothing OrElse MenuItems Is Nothing Then Exit Sub
            Dim Pos As Integer = ParentMenu.DropDownItems.IndexOf(PlaceHolder)
            If Pos < 0 Then Pos = ParentMenu.DropDownItems.Count - 1
            For I As Integer = 1 To MenuItems.Length - 1
                If MenuItems(I) Is Nothing Then
                    MenuItems(I) = New ToolStripMenuItem With {.Name = "mnuHistory" & I, .Tag = I, .Visible = False}
                    If ClickHandler IsNot Nothing Then AddHandler MenuItems(I).Click, ClickHandler
                End If
                ParentMenu.DropDownItems.Insert(Pos + I, MenuItems(I))
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The history index of a menu item made by HistoryMenuCreate, or 0 for any other sender.
    ''' </summary>
    Public Function HistoryMenuIndex(ByVal Sender As Object) As Integer
        Dim Item As ToolStripItem = TryCast(Sender, ToolStripItem)
        If Item Is Nothing OrElse Not TypeOf Item.Tag Is Integer Then Return 0
        Return CInt(Item.Tag)
    End Function

    ''' <summary>
    ''' Relabels the history menu items from History and shows the separator before them when
    ''' there is an entry.
    ''' </summary>
    Public Sub HistoryMenuUpdate(ByVal History As clsHistory, ByRef MenuItems() As ToolStripMenuItem, ByVal MenuDash As ToolStripSeparator)
        If History Is Nothing OrElse MenuItems Is Nothing Then Exit Sub
        History.UpdateMenu(MenuItems, MenuDash)
    End Sub

End Module

Imports System
Imports System.Windows.Forms
Imports System.Drawing

Module MenuRout

    ' Add a menu or SubMenu item
    Public Sub MenuAddItem(ByVal MainMenu1 As MenuStrip, ByVal ParentMenuName As String, _
                           ByVal InsertBeforeIndex As Integer, _
                           ByVal Text As String, ByVal Name As String, ByRef ClickHandler As EventHandler)

        Dim mnuNew As ToolStripMenuItem

        Try
            mnuNew = New ToolStripMenuItem

            With mnuNew
                .Text = Text                            ' Set the text
                .Name = Name                            ' Set the name
                ' ClickHandler is only read, never reassigned. With Nothing the item is added
                ' without a click handler.
                If ClickHandler IsNot Nothing Then AddHandler .Click, ClickHandler       ' Set the click value
            End With

            ' An index past the end becomes -1, meaning append. An index equal to Count is still a
            ' valid Insert position at the end.
            If InsertBeforeIndex > MainMenu1.Items.Count Then InsertBeforeIndex = -1

            ' Add a Top-level Menu
            If ParentMenuName.Length <= 0 Then
                If (InsertBeforeIndex < 0) Then
                    MainMenu1.Items.Add(mnuNew)     ' Add at the end
                Else
                    MainMenu1.Items.Insert(InsertBeforeIndex, mnuNew)       ' Insert into the list
                End If

            Else            ' Add a SubMenu item
                MsgBox("MenuAddItem - not yet implemented")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Add a SubMenuItem in the correct place based on the BeforeIndex
    Public Sub MenuAddSubItem(ByVal ParentMenu As ToolStripMenuItem, ByVal BeforeIndex As Integer, _
                              ByVal Text As String, ByVal Name As String, ByRef ClickHandler As EventHandler)
        Dim ToolStripSeparator1 As ToolStripSeparator
        Dim mnuNew As ToolStripMenuItem

        Try
            ' Same index rule as MenuAddItem: beyond Count or negative appends at the end.
            If BeforeIndex > ParentMenu.DropDownItems.Count Then BeforeIndex = -1

            Select Case Text
                ' Text "-" makes a separator instead of a menu item. It keeps the Name so it can
                ' be found by name later, but gets no click handler.
                Case "-"                                                      ' Insert a line separator

                    ToolStripSeparator1 = New ToolStripSeparator
                    ToolStripSeparator1.Name = Name

                    If (BeforeIndex < 0) Then
                        ParentMenu.DropDownItems.Add(ToolStripSeparator1)     ' Add at the end
                    Else
                        ParentMenu.DropDownItems.Insert(BeforeIndex, ToolStripSeparator1)     ' Insert into the list
                    End If

                Case Else
                    mnuNew = New ToolStripMenuItem

                    With mnuNew
                        .Text = Text                            ' Set the text
                        .Name = Name                            ' Set the name
                        If ClickHandler IsNot Nothing Then AddHandler .Click, ClickHandler       ' Set the click value
                    End With

                    If (BeforeIndex < 0) Then
                        ParentMenu.DropDownItems.Add(mnuNew)        ' Add at the end
                    Else
                        ParentMenu.DropDownItems.Insert(BeforeIndex, mnuNew)        ' Insert into the list
                    End If
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ' Add a SubMenuItem in the correct place based on the BeforeIndex
    Public Sub MenuAddSubItem(ByVal ParentMenu As ContextMenuStrip, ByVal BeforeIndex As Integer, _
                              ByVal Text As String, ByVal Name As String, ByRef ClickHandler As EventHandler)
        Dim ToolStripSeparator1 As ToolStripSeparator
        Dim mnuNew As ToolStripMenuItem

        Try
            ' Same index rule as MenuAddItem: beyond Count or negative appends at the end.
            If BeforeIndex > ParentMenu.Items.Count Then BeforeIndex = -1

            Select Case Text
                Case "-"                                                      ' Insert a line separator

                    ToolStripSeparator1 = New ToolStripSeparator
                    ToolStripSeparator1.Name = Name

                    If (BeforeIndex < 0) Then
                        ParentMenu.Items.Add(ToolStripSeparator1)     ' Add at the end
                    Else
                        ParentMenu.Items.Insert(BeforeIndex, ToolStripSeparator1)     ' Insert into the list
                    End If

                Case Else
                    mnuNew = New ToolStripMenuItem

                    With mnuNew
                        .Text = Text                            ' Set the text
                        .Name = Name                            ' Set the name
                        If ClickHandler IsNot Nothing Then AddHandler .Click, ClickHandler       ' Set the click value
                    End With

                    If (BeforeIndex < 0) Then
                        ParentMenu.Items.Add(mnuNew)        ' Add at the end
                    Else
                        ParentMenu.Items.Insert(BeforeIndex, mnuNew)        ' Insert into the list
                    End If
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Get the position of the item named ChildMenuName in the ParentMenu
    Private Function MenuGetPosition(ByVal ParentMenu As ToolStripMenuItem, ByVal ChildMenuName As String) As Integer

        Dim i As Integer

        Try
            With ParentMenu
                For i = 0 To .DropDownItems.Count - 1
                    ' Names are compared with String.Equals, so the match is case-sensitive and
                    ' the first match wins. -1 means not found or an error, and callers pass it on
                    ' as an append index.
                    If .DropDownItems(i).Name.Equals(ChildMenuName) Then Return i
                Next i
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return -1

    End Function

    ' Remove the menu item from the menu
    Public Sub MenuItemDeleteByName(ByVal MainMenu1 As MenuStrip, ByVal MenuName As String)

        Dim Found As Boolean, i As Integer

        Try
            Found = False

            With MainMenu1
                For i = 0 To .Items.Count - 1
                    ' The search is depth-first: each top-level item is checked, then its whole
                    ' submenu, before moving on. Only the first item with the name is removed.
                    If .Items(i).Name.Equals(MenuName) Then
                        ' Returning right after RemoveAt means the shifted indices are never used.
                        .Items.RemoveAt(i)      ' Delete it
                        Found = True
                        Return
                    End If

                    ' Every top-level item is cast to ToolStripMenuItem; an item of another type
                    ' ends the search through the exception handler.
                    Dim mnu As ToolStripMenuItem = DirectCast(.Items(i), ToolStripMenuItem)
                    MeDeleteDrilldown(mnu, MenuName, Found)         ' search for it in the submenu items
                    If Found Then Return
                Next i
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Drill down to delete the menu item we are looking for
    Private Sub MeDeleteDrilldown(ByRef MenuItem As ToolStripMenuItem, ByVal MenuItemName As String, ByRef SuccessFlag As Boolean)

        Dim i As Integer
        ' SuccessFlag is cleared on entry and passed ByRef through the recursion, so a find at any
        ' depth is seen by every caller.
        SuccessFlag = False

        Try
            With MenuItem
                For i = 0 To .DropDownItems.Count - 1
                    If .DropDownItems(i).Name.Equals(MenuItemName) Then
                        .DropDownItems.RemoveAt(i)        ' Delete it
                        SuccessFlag = True
                        Return
                    Else
                        ' Only items with text are searched into; separators normally have no text
                        ' and are passed over.
                        If .DropDownItems(i).Text.Length > 0 Then
                            Dim mnu As ToolStripMenuItem = DirectCast(.DropDownItems(i), ToolStripMenuItem)
                            MeDeleteDrilldown(mnu, MenuItemName, SuccessFlag)
                            If SuccessFlag Then Return
                        End If
                    End If
                Next i
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Create an array which incorperates the menu item on the original form 
    Public Sub MenuArrayCreate(ByVal ParentMenu As ToolStripMenuItem, ByVal mnuPlaceHolder As ToolStripMenuItem, _
                               ByVal PrefixStr As String, ByRef MenuArray() As ToolStripMenuItem, ByRef ClickHandler As EventHandler, ByVal OptionMask As Short)

        Dim s As String
        Dim StartVal As Integer
        Dim FoundIndex As Integer, MenuIndex As Integer

        Try
            ' Bit 1 of OptionMask includes element 0. Otherwise creation starts at 1 and
            ' MenuArray(0) is left unchanged.
            If OptionMask And 1 Then StartVal = 0 Else StartVal = 1

            ' Find the index of the current MenuSubMenu
            FoundIndex = MenuGetPosition(ParentMenu, mnuPlaceHolder.Name)
            ' The placeholder is hidden rather than removed, so it stays in the list and the new
            ' items sit just above it.
            mnuPlaceHolder.Visible = False          ' Hide the placeholder menu item

            ' Items are created from the highest index down and each is inserted at the same
            ' position, pushing the previous one down, so they end up in ascending order. Example:
            ' length 4, prefix "mnuW", bit 1 clear: mnuW3, mnuW2 and mnuW1 are inserted and the
            ' menu reads mnuW1, mnuW2, mnuW3, placeholder. If the placeholder was not found,
            ' FoundIndex is -1 and the items are appended, reading mnuW3, mnuW2, mnuW1.
            For MenuIndex = MenuArray.Length - 1 To StartVal Step -1
                s = PrefixStr & MenuIndex
                ' Text and Name are both the prefix plus the index, which MenuArrayIndex relies on
                ' to recover the index.
                MenuAddSubItem(ParentMenu, FoundIndex, s, s, ClickHandler)
                ' Lookup by key returns the first item with that name, so these names must be
                ' unique within this menu.
                MenuArray(MenuIndex) = DirectCast(ParentMenu.DropDownItems(s), ToolStripMenuItem)              ' Set the menu array element value
            Next MenuIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ' Create an array which incorperates the menu item on the original form 
    Public Sub MenuArrayCreate(ByVal ParentMenu As ContextMenuStrip, ByVal mnuPlaceHolder As ToolStripMenuItem, _
                               ByVal PrefixStr As String, ByRef MenuArray() As ToolStripMenuItem, ByRef ClickHandler As EventHandler, ByVal OptionMask As Short)

        Dim s As String
        Dim StartVal As Integer
        Dim FoundIndex As Integer
        Dim MenuIndex As Integer

        Try
            If OptionMask And 1 Then StartVal = 0 Else StartVal = 1

            With ParentMenu
                ' Unlike the ToolStripMenuItem overload, the last matching item wins. With no
                ' match FoundIndex stays 0, so the new items go at the top.
                For i As Integer = 0 To .Items.Count - 1
                    If .Items(i).Name.Equals(mnuPlaceHolder.Name) Then
                        FoundIndex = i
                    End If
                Next i
            End With

            mnuPlaceHolder.Visible = False          ' Hide the placeholder menu item

            For MenuIndex = MenuArray.Length - 1 To StartVal Step -1
                s = PrefixStr & MenuIndex
                MenuAddSubItem(ParentMenu, FoundIndex, s, s, ClickHandler)
                MenuArray(MenuIndex) = DirectCast(ParentMenu.Items(s), ToolStripMenuItem)              ' Set the menu array element value
            Next MenuIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' return the menu array index from a passed eventsender
    Public Function MenuArrayIndex(ByVal eventSender As Object, ByVal PrefixStr As String) As Integer

        Dim s As String

        Try
            ' The index is whatever follows the prefix in the sender's Name. Example: prefix
            ' "mnuW" and name "mnuW12" give "12". A sender that is not a ToolStripMenuItem, or a
            ' name shorter than the prefix, throws and gives -1.
            s = DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Name.Substring(PrefixStr.Length)

            Return NetMisc.ValInt32(s)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return -1
        End Try
    End Function

    ' Highlight a menu item based on the HighlightFlag setting
    Public Sub MenuHighlight(ByRef MenuItem As ToolStripMenuItem, ByVal HighlightFlag As Boolean)

        With MenuItem
            ' System colours are used, so the item follows the Windows colour scheme. Turning
            ' highlighting off sets the Control colours, not any colours the item had before.
            If HighlightFlag = True Then            ' Turn highlighing on
                .ForeColor = SystemColors.HighlightText
                .BackColor = SystemColors.Highlight
            Else                                    ' Turn highlighing off
                .ForeColor = SystemColors.ControlText
                .BackColor = SystemColors.Control
            End If
        End With
    End Sub

    ' Set a menu item to a radio state and mark as checked if required
    Public Sub MenuRadio(ByRef MenuItem As ToolStripMenuItem, ByVal CheckedFlag As Boolean)

        Try
            ' The image list is initialised before it is indexed; indices 38 and 39 must exist in
            ' it.
            MyMsgBox2X.ImageListForMsgBoxInitialize()

            With MenuItem
                If CheckedFlag Then
                    .Image = MyMsgBox2X.ImageListForMsgBox.Images(38)     ' Show a radio enabled picture
                    .Checked = True                     ' Show it as checked
                Else
                    .Image = MyMsgBox2X.ImageListForMsgBox.Images(39)     ' Show a radio disabled picture
                    .Checked = False                     ' Show it as not checked
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Set a menu item to a CheckItem (set CheckFlag to uncheck it as disabled)
    Public Sub MenuCheckItem(ByRef MenuItem As ToolStripMenuItem, ByVal CheckedFlag As Boolean)

        With MenuItem
            .Checked = CheckedFlag
            ' A checked item is also shown with a darker background; unchecking restores the
            ' Control colour.
            If CheckedFlag Then
                .BackColor = SystemColors.ControlDark
            Else
                .BackColor = SystemColors.Control
            End If
        End With
    End Sub

    ' Enable or disable the menu item by name
    Public Sub MenuItemEnableByName(ByVal MainMenu1 As MenuStrip, ByVal MenuItemName As String, ByVal EnabledFlag As Boolean)

        Dim Found As Boolean = False
        Dim i As Integer

        Try
            With MainMenu1
                For i = 0 To .Items.Count - 1
                    ' Same depth-first search as MenuItemDeleteByName; only the first item with
                    ' the name is enabled or disabled.
                    If .Items(i).Name.Equals(MenuItemName) Then
                        .Items(i).Enabled = EnabledFlag
                        Found = True
                        Return
                    End If

                    Dim mnu As ToolStripMenuItem = DirectCast(.Items(i), ToolStripMenuItem)
                    MeEnableDrilldown(mnu, MenuItemName, EnabledFlag, Found)         ' search for it in the submenu items
                    If Found Then Return
                Next i
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Drill down to enable the menu item we are looking for
    Private Sub MeEnableDrilldown(ByRef MenuItem As ToolStripMenuItem, ByVal MenuItemName As String, ByVal EnabledFlag As Boolean, ByRef SuccessFlag As Boolean)

        Dim i As Integer
        SuccessFlag = False

        Try
            With MenuItem
                For i = 0 To .DropDownItems.Count - 1
                    If .DropDownItems(i).Name.Equals(MenuItemName) Then
                        .DropDownItems(i).Enabled = EnabledFlag               ' Enable/Disable the menu
                        SuccessFlag = True
                        Return
                    Else
                        ' Same recursion rule as MeDeleteDrilldown: only items with text are
                        ' searched into.
                        If .DropDownItems(i).Text.Length > 0 Then
                            Dim mnu As ToolStripMenuItem = DirectCast(.DropDownItems(i), ToolStripMenuItem)
                            MeEnableDrilldown(mnu, MenuItemName, EnabledFlag, SuccessFlag)
                            If SuccessFlag Then Return
                        End If
                    End If
                Next i
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

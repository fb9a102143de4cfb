Imports System.Runtime.InteropServices

''' <summary>
''' Every routine here addresses a toolbar item by its position in Items, which is the index the add
''' routines return through ButtonIndex. Out-of-range indexes are ignored. Exceptions are reported
''' through ExceptionMessage and are not passed back to the caller.
''' </summary>
Module ToolbarRoutX

#Region "ToolStrip"
    ''' <summary>
    ''' TbInit also uses this as the image scaling size, so toolbar images are drawn at 16 by 16
    ''' pixels.
    ''' </summary>
    Private Const SEPARATOR_WIDTH As Integer = 16 'default toolstripseparator width is 6
    Private Const SEPARATOR_HEIGHT_SMALL As Integer = 24 'default toolstripseparator height is 22
    Private Const PREFIX_BUTTON As String = "But"
    Private Const PREFIX_SEPARATOR As String = "Sep"
    Private Const PREFIX_SPACER As String = "Lab"
    Public ReadOnly DEFAULT_COLOR_TOOLBAR_BACKGROUND As System.Drawing.Color = SystemColors.ControlLightLight
    Public ReadOnly DEFAULT_COLOR_TOOLBAR_FOREGROUND As System.Drawing.Color = SystemColors.ControlText
    ''' <summary>
    ''' These colours are read only in TbInit, so changing them later affects a toolbar only when it
    ''' is initialised again.
    ''' </summary>
    Public ColorToolbarBackground As System.Drawing.Color = DEFAULT_COLOR_TOOLBAR_BACKGROUND
    Public ColorToolbarForeground As System.Drawing.Color = DEFAULT_COLOR_TOOLBAR_FOREGROUND
    ''' <summary>
    ''' Clearing Items makes every index handed out earlier for this toolbar meaningless, which is
    ''' why TbArray is reset in the same call. A TbArray of Nothing makes the loop throw after the
    ''' toolbar has already been set up.
    ''' </summary>
    Public Sub TbInit(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal PassedImageList As System.Windows.Forms.ImageList, ByRef TbArray() As Integer)
        Try
            Dim I As Integer

            'NOTE: the ToolStrip's Visible property is typically set unintentionally sometimes and the 
            'programmer is sometimes mystified.

            With ToolStrip1
                .Items.Clear()
                .ImageList = PassedImageList
                .CanOverflow = False
                .GripStyle = ToolStripGripStyle.Hidden
                .RenderMode = ToolStripRenderMode.Professional
                .BackColor = ToolbarRoutX.ColorToolbarBackground
                .ForeColor = ToolbarRoutX.ColorToolbarForeground
                I = SEPARATOR_WIDTH
                .ImageScalingSize = New System.Drawing.Size(I, I)

                ' A zero size means no maximum, so the toolbar can grow to fit its items.
                .MaximumSize = New System.Drawing.Size(0, 0)
            End With 'ToolStrip1

            'used to save ToolStrip item indexes becuase the items may be shifted
            'when elements are made non-visible.
            For I = 0 To TbArray.Length - 1
                ' -1 marks a slot with no item assigned yet, since real indexes start at 0.
                TbArray(I) = -1
            Next

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbButtonEnable(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer, ByVal IsEnabledFlag As Boolean)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            With ToolStrip1.Items(ButtonIndex)
                If .Enabled <> IsEnabledFlag Then .Enabled = IsEnabledFlag
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' OptionMask bit 1 also colours the button, Highlight when checked and Control when not. Only
    ''' ToolStripButton items can be checked. A separator or spacer index fails the cast and is
    ''' reported.
    ''' </summary>
    Public Sub TbButtonChecked(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer, ByVal IsCheckedFlag As Boolean, _
                                                                                            Optional ByVal OptionMask As Short = 0)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            CType(ToolStrip1.Items(ButtonIndex), System.Windows.Forms.ToolStripButton).Checked = IsCheckedFlag

            'NOTE: using checkimage is a bit confusing.  Using the checked property only
            'does not refresh, use backcolor instead
            If (OptionMask And 1) <> 0 Then
                If IsCheckedFlag Then
                    TbButtonBackColor(ToolStrip1, ButtonIndex, SystemColors.Highlight)
                Else
                    TbButtonBackColor(ToolStrip1, ButtonIndex, SystemColors.Control)
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' ButtonIndex receives the new item's position, which is also stored in Tag and used in Name.
    ''' Names stay unique only while items are appended after TbInit has cleared the toolbar.
    ''' </summary>
    Public Sub TbAdd(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer, _
                                                    ByVal ImageIndex As Integer, ByVal TooltipText As String)
        Try
            Dim WMenuItem As ToolStripButton
            WMenuItem = New ToolStripButton()
            ToolStrip1.Items.AddRange(New ToolStripItem() {WMenuItem})

            ButtonIndex = ToolStrip1.Items.Count - 1
            ' An invalid image index shows a message and leaves the button without an image, but
            ' the button is still added.
            With WMenuItem
                'make sure that the image index is valid
                If MeImageIsValid(ToolStrip1, ImageIndex) Then .Image = ToolStrip1.ImageList.Images.Item(ImageIndex)

                'NOTE: Name needs to be unique, just use index
                .Name = PREFIX_BUTTON & CStr(ButtonIndex)

                .ToolTipText = TooltipText
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Size = New System.Drawing.Size(23, 22)

                'save the index in the tag field
                .Text = String.Empty
                .Tag = ButtonIndex
            End With 'WMenuItem
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The menu item gets the same image, checked here without any message. If the index is
    ''' invalid, TbAdd has already shown one and the menu item keeps its current image.
    ''' </summary>
    Public Sub TbAddWithMenu(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer, _
                                            ByVal ImageIndex As Integer, ByVal TooltipText As String, ByVal CurMenuItem As System.Windows.Forms.ToolStripMenuItem)
        Try
            TbAdd(ToolStrip1, ButtonIndex, ImageIndex, TooltipText)
            If ToolStrip1.ImageList Is Nothing Then Exit Sub

            If ImageIndex >= 0 AndAlso ImageIndex <= ToolStrip1.ImageList.Images.Count - 1 Then
                CurMenuItem.Image = ToolStrip1.ImageList.Images.Item(ImageIndex)
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike TbSepWithIndex, this also fixes the height at 24 and does not return the index. Its
    ''' Name is built from its position, so it cannot clash with a button name.
    ''' </summary>
    Public Sub TbSep(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip)
        Try
            Dim ButtonIndex As Integer
            Dim WMenuItem As ToolStripSeparator
            WMenuItem = New ToolStripSeparator()

            ToolStrip1.Items.AddRange(New ToolStripItem() {WMenuItem})

            ButtonIndex = ToolStrip1.Items.Count - 1
            With WMenuItem
                'NOTE WARNING: if name is duplicated, the toolstrip will automatically combine items
                'with the same name.
                .Name = PREFIX_SEPARATOR & CStr(ButtonIndex)

                'have to explicitely set width for separator
                .AutoSize = False
                .Size = New System.Drawing.Size(SEPARATOR_WIDTH, SEPARATOR_HEIGHT_SMALL)
            End With 'WMenuItem

            'save the index in the tag field
            ToolStrip1.Items(ButtonIndex).Tag = ButtonIndex
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The width is 2 plus the widths of the counted items. Example: items of 23, 16 and 23 pixels
    ''' give 64. With IgnoreNonVisibleElementsFlag, hidden items are skipped, but only while the
    ''' toolbar itself is visible. A hidden toolbar reports its items as not visible, so all of them
    ''' are counted then.
    ''' </summary>
    Public Sub TbMinimizeWidth(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, Optional ByVal IgnoreNonVisibleElementsFlag As Boolean = False)
        'NOTE: this is important to call after setting the visible property of toolstrip elements.
        'since the control automatertically adjusts, the size of the control cannot be shrunk.
        'this function forces the toolstrip to settle at the minimum desired width.
        Try
            Dim I As Integer, J As Integer, K As Integer, L As Integer, M As Integer
            Dim ToolStripGap As Integer = 0
            Dim DesiredWidth As Integer
            Dim FlagOk As Boolean, ToolStripNotVisibleFlag As Boolean

            Dim WDebugFlag As Boolean = False
            If WDebugFlag Then
                MsgBox("TbMinimizeWidth -- " & ToolStrip1.Parent.Name & "." & ToolStrip1.Name)
            End If

            'assume default separator width of 2
            DesiredWidth = 2

            With ToolStrip1
                '------------------------------------------------
                'change separator height so everything is centered
                J = .Height
                With .Items
                    For I = 0 To .Count - 1
                        If TypeOf .Item(I) Is ToolStripSeparator Then
                            ' One pixel less than the toolbar height, measured before AutoSize is
                            ' turned on.
                            .Item(I).Height = J - 1  'looks nicer
                        End If
                    Next I
                End With 'Count

                ToolStripNotVisibleFlag = Not .Visible

                Try
                    ' AutoSize is turned on so the toolbar lays out its items before their widths
                    ' are read. Position and height are saved next because SetBounds needs them
                    ' below.
                    .AutoSize = True
                Catch
                End Try
                K = .Left
                L = .Top
                J = .Height
                M = .Width
                .GripStyle = ToolStripGripStyle.Hidden

                'NOTE: Always use AutoSize True for toolbars so they can be widened 
                'on large resolution monitors.

                'IMPORTANT:
                'Sometimes when a Panel1 is reduced in size (via Autosize=True), then
                'the ToolStrip1 will avalanche to minimum size as well which is
                'way too small (OPTION 1). 
                'Also sometimes a partial Panel1 will remain OPTIONS 2 so therefore force
                'the width to the original desired width now that 
                'everything has been accounted for.

                With .Items

                    If WDebugFlag Then
                        MsgBox("Count = " & CStr(.Count))
                    End If
                    For I = .Count - 1 To 0 Step -1
                        With .Item(I)
                            FlagOk = True
                            If IgnoreNonVisibleElementsFlag Then
                                FlagOk = ToolStripNotVisibleFlag OrElse .Visible
                            End If
                            If FlagOk Then
                                DesiredWidth = DesiredWidth + .Width + ToolStripGap
                                If WDebugFlag Then
                                    MsgBox("I=" & CStr(I) & vbCrLf & _
                                           "Name=" & .Name & vbCrLf & _
                                           "Text=" & .Text & vbCrLf & _
                                           "TooltipText = " & .ToolTipText & vbCrLf & _
                                           "Visible = " & CStr(.Visible) & vbCrLf & _
                                           "Width = " & CStr(.Width))
                                End If
                            Else
                                If WDebugFlag Then
                                    MsgBox("I=" & CStr(I) & vbCrLf & _
                                           "FAIL!!!" & vbCrLf & vbCrLf & _
                                           "ToolStripNotVisibleFlag = " & CStr(ToolStripNotVisibleFlag) & vbCrLf & _
                                           ".Visible = " & CStr(.Visible))
                                End If
                            End If
                        End With 'Item(I)
                    Next I
                End With 'Items

                Try
                    ' AutoSize must be off for SetBounds to apply the summed width.
                    .AutoSize = False
                Catch
                End Try
                If WDebugFlag Then
                    MsgBox("old width = " & CStr(.Width) & vbCrLf & _
                      "new width = " & CStr(DesiredWidth))
                End If
                .SetBounds(K, L, DesiredWidth, J)
                ' If SetBounds left the toolbar narrower than the summed width, the width is
                ' assigned once more.
                If .Width < DesiredWidth Then
                    If WDebugFlag Then
                        MsgBox("BEFORE Width = " & CStr(M) & vbCrLf & _
                                "Desired Width = " & CStr(DesiredWidth) & vbCrLf & _
                                "AFTER Width = " & CStr(.Width))
                    End If
                    .Width = DesiredWidth
                End If
                ' Turned back on, so the toolbar keeps resizing itself when items change later.
                .AutoSize = True
                .Refresh()
            End With 'ToolStrip1
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbButtonSetVisible(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, _
                                        ByVal ButtonIndex As Integer, ByVal VisibleFlag As Boolean)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            With ToolStrip1.Items(ButtonIndex)
                If .Visible <> VisibleFlag Then .Visible = VisibleFlag
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbSepWithIndex(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer)
        Try
            Dim WMenuItem As ToolStripSeparator
            WMenuItem = New ToolStripSeparator()

            ToolStrip1.Items.AddRange(New ToolStripItem() {WMenuItem})

            ButtonIndex = ToolStrip1.Items.Count - 1
            With WMenuItem
                'NOTE WARNING: if name is duplicated, the toolstrip will automatically combine items
                'with the same name.
                .Name = PREFIX_SEPARATOR & CStr(ButtonIndex)

                'have to explicitely set width for separator
                .AutoSize = False
                .Width = SEPARATOR_WIDTH
            End With 'WMenuItem

            'save the index in the tag field
            ToolStrip1.Items(ButtonIndex).Tag = ButtonIndex
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbButtonSetCaption(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer, ByVal ButtonCaption As String)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            With ToolStrip1.Items(ButtonIndex)
                .Text = ButtonCaption
                ' Setting a caption always switches the item to image and text, with the text
                ' below the image.
                .TextImageRelation = TextImageRelation.ImageAboveText
                .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False both for a disabled item and for an index with no item.
    ''' </summary>
    Public Function TbButtonIsEnabled(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer) As Boolean
        Try
            If ButtonIndex >= 0 And ButtonIndex <= ToolStrip1.Items.Count - 1 Then
                Return ToolStrip1.Items(ButtonIndex).Enabled
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Non-button items fail the cast. That is reported and False is returned.
    ''' </summary>
    Public Function TbButtonIsChecked(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer) As Boolean
        Try
            If Not (ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1) Then
                Return CType(ToolStrip1.Items(ButtonIndex), System.Windows.Forms.ToolStripButton).Checked
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' There is no handler here because both calls catch their own exceptions. If TbAdd fails,
    ''' ButtonIndex keeps its value from entry and the caption goes to the item at that index, if
    ''' any.
    ''' </summary>
    Public Sub TbAddWithCaption(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer, ByVal ImageIndex As Integer, ByVal TooltipText As String, ByVal ButtonCaption As String)
        TbAdd(ToolStrip1, ButtonIndex, ImageIndex, TooltipText)
        TbButtonSetCaption(ToolStrip1, ButtonIndex, ButtonCaption)
    End Sub
    Public Sub TbAddWithCaptionAndMenu(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer, ByVal ImageIndex As Integer,
                                                    ByVal TooltipText As String, ByVal ButtonCaption As String, ByVal CurMenuItem As System.Windows.Forms.ToolStripMenuItem)
        Try
            TbAdd(ToolStrip1, ButtonIndex, ImageIndex, TooltipText)
            TbButtonSetCaption(ToolStrip1, ButtonIndex, ButtonCaption)

            If ToolStrip1.ImageList Is Nothing Then Exit Sub

            If ImageIndex >= 0 And ImageIndex <= ToolStrip1.ImageList.Images.Count - 1 Then
                CurMenuItem.Image = ToolStrip1.ImageList.Images.Item(ImageIndex)
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbButtonSetTooltip(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer, ByVal TooltipText As String)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            ToolStrip1.Items(ButtonIndex).ToolTipText = TooltipText
        Catch ex As Exception
            Dim WMessage As String = "ButtonIndex = " & CStr(ButtonIndex) & _
                    vbCrLf & "TooltipText = " & TooltipText
            ExceptionMessage(ex, WMessage)
        End Try
    End Sub
    Public Sub TbButtonSetIcon(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByRef ButtonIndex As Integer, ByVal ImageIndex As Integer)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            'make sure that the image index is valid
            If MeImageIsValid(ToolStrip1, ImageIndex) Then
                ToolStrip1.Items(ButtonIndex).Image = ToolStrip1.ImageList.Images.Item(ImageIndex)
            End If
        Catch ex As Exception
            Dim WMessage As String = "ButtonIndex = " & CStr(ButtonIndex)

            ExceptionMessage(ex, WMessage)
        End Try
    End Sub
    ''' <summary>
    ''' NChar sets the label width in blank characters. A negative NChar makes Space throw after the
    ''' label has been added, which leaves an empty label in the toolbar.
    ''' </summary>
    Public Sub TbAddSpacer(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal NChar As Integer)
        'NOTE: a spacer is a label with a given number of blank spaces
        Try
            Dim ButtonIndex As Integer
            Dim WMenuItem As ToolStripLabel
            WMenuItem = New ToolStripLabel()

            ToolStrip1.Items.AddRange(New ToolStripItem() {WMenuItem})

            ButtonIndex = ToolStrip1.Items.Count - 1
            With WMenuItem
                'NOTE: Name needs to be unique, just use index
                .Name = PREFIX_SPACER & CStr(ButtonIndex)

                .ToolTipText = String.Empty
                .Text = Space(NChar)

                'save the index in the tag field
                .Tag = ButtonIndex
            End With 'WMenuItem

            'save the index in the tag field
            ToolStrip1.Items(ButtonIndex).Tag = ButtonIndex
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' OptionMask bits: 1 shows image and text, 64 sets bold and 128 sets regular, both in 8.25
    ''' point Microsoft Sans Serif. When 64 and 128 are both set, regular wins because it is applied
    ''' last. The caption is set whatever the mask.
    ''' </summary>
    Public Sub TbButtonStyle(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer, ByVal ButtonCaption As String, _
                             ByVal OptionMask As Short)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            With ToolStrip1.Items(ButtonIndex)
                If (OptionMask And 1) <> 0 Then
                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                End If
                If (OptionMask And 64) <> 0 Then    'bold
                    .Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
                End If

                If (OptionMask And 128) <> 0 Then    'regular
                    .Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular)
                End If

                .Text = ButtonCaption
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbButtonColorAndFont(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer, ByVal ForeColor As System.Drawing.Color,
                                                                               ByVal BackColor As System.Drawing.Color, ByVal DesiredFont As Font)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub
            With ToolStrip1.Items(ButtonIndex)
                .ForeColor = ForeColor
                .BackColor = BackColor
                .Font = DesiredFont
            End With 'ToolStrip1....Item(ButtonIndex)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False with no message when the toolbar has no ImageList. It shows a message box when
    ''' the list is empty or the index is out of range.
    ''' </summary>
    Private Function MeImageIsValid(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ImageIndex As Integer) As Boolean
        Try
            If ToolStrip1.ImageList Is Nothing Then Exit Function

            Dim LastImageIndex As Integer
            With ToolStrip1.ImageList.Images
                ' This holds the count, not the last index: with 5 images the valid indexes are 0
                ' to 4.
                LastImageIndex = .Count
                If LastImageIndex <= 0 Then
                    MsgBox("Tb, ImageList is empty = " & CStr(LastImageIndex))
                    Exit Function
                End If
                If ImageIndex < 0 Or ImageIndex > LastImageIndex - 1 Then
                    MsgBox("Tb, LastImageIndex = " & CStr(LastImageIndex - 1) & " but ImageIndex = " & CStr(ImageIndex))
                    Exit Function
                End If

                Return True
            End With 'ToolStrip1.ImageList
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' The parent shrinks by one pixel and grows back, so it ends at its old size. The toolbar ends
    ''' one pixel taller after each call.
    ''' </summary>
    Public Sub TbImageSizeSet(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ImageSize As Integer)
        Try
            With ToolStrip1
                'http://social.msdn.microsoft.com/Forums/en-US/winforms/thread/b6d9b6f7-2187-468e-ba43-1e353eaa06af/

                'make sure to change the toolstrip first before changing the image (recursive)
                'sometimes the size does not stick. Resize it but in the parent container
                'to force a refresh.
                .ImageScalingSize = New Size(ImageSize, ImageSize)
                .Height = .Height + 1
                Try
                    ' A toolbar without a parent makes this throw. The exception is ignored, so
                    ' the new image size still stands.
                    With .Parent
                        .Size = New Size(.Width, .Height - 1)
                        .Size = New Size(.Width, .Height + 1)
                    End With 'Parent...
                Catch e As Exception
                End Try
            End With 'ToolStrip1
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TbButtonBackColor(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal ButtonIndex As Integer, ByVal BackColor As System.Drawing.Color)
        Try
            If ButtonIndex < 0 Or ButtonIndex > ToolStrip1.Items.Count - 1 Then Exit Sub

            ToolStrip1.Items(ButtonIndex).BackColor = BackColor
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Every item must be a ToolStripButton. The first item that is not stops the loop, leaving
    ''' earlier buttons wired and later ones not. Calling this again adds the handler again, so it
    ''' runs once for each call made.
    ''' </summary>
    Public Sub TbUseAsCheckedList(ByVal ToolStrip1 As System.Windows.Forms.ToolStrip, ByVal PassedDelegate As System.EventHandler)
        Try
            Dim I As Integer
            With ToolStrip1.Items
                For I = 0 To .Count - 1
                    With CType(.Item(I), System.Windows.Forms.ToolStripButton)
                        .CheckOnClick = True
                        AddHandler .CheckedChanged, PassedDelegate
                    End With 'ToolStrip1....Item(I)
                Next I
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
#End Region

End Module

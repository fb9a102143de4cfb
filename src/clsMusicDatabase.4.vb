Partial Friend Class clsMusicDatabase
    ''' <summary>
    ''' One slot a music UniqueId: the label id and number of that record (leading zeros dropped) and
    ''' whether its title says it is a vocal.
    ''' </summary>
    Private Structure ArrayUniqueIdToLabelRecord
        Dim Id As Integer
        Dim Number As String
        Dim VocalFlag As Boolean
    End Structure

    ''' <summary>
    ''' The filter buttons of the music windows: 1 to 3 clear the filter, open the filter editor
    ''' and show help; 4 to 13 are the user's filter buttons F1 to F10 (FilterButtonNthItemGet).
    ''' </summary>
    Private Const N_FIXED_FILTER_BUTTON As Integer = 3
    Private Const N_USER_FILTER_BUTTON As Integer = 10

    ''' <summary>
    ''' Makes the buttons "cmdFilterButton1" to "cmdFilterButton13" on Panel; MouseUp of each goes
    ''' to Handler (the window tells them apart by name).
    ''' </summary>
    Public Sub FilterButtonArrayInit(ByVal CurForm As Form, ByRef cmdFilterButton() As Button, ByVal Panel As Panel, _
                                     ByVal ToolTip1 As ToolTip, ByVal Handler As MouseEventHandler)
        Try
            ReDim cmdFilterButton(N_FIXED_FILTER_BUTTON + N_USER_FILTER_BUTTON)
            For I As Integer = 1 To cmdFilterButton.Length - 1
                cmdFilterButton(I) = New Button With {.Name = "cmdFilterButton" & I, .Height = 24, .UseVisualStyleBackColor = False}
                AddHandler cmdFilterButton(I).MouseUp, Handler
                Panel.Controls.Add(cmdFilterButton(I))
            Next
            cmdFilterButton(1).Text = "Clear"
            cmdFilterButton(2).Text = "Filter..."
            cmdFilterButton(3).Text = "Help"
            ToolTip1.SetToolTip(cmdFilterButton(1), "Clear the filter")
            ToolTip1.SetToolTip(cmdFilterButton(2), "Edit the filter")
            ToolTip1.SetToolTip(cmdFilterButton(3), "Help on filter buttons")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the user's filter buttons with their captions and colours (an unset one as "F1"
    ''' and so on) and lays all of them out in rows across Width; the panel takes their height.
    ''' </summary>
    Public Sub FilterButtonArrayUpdate(ByVal cmdFilterButton() As Button, ByVal Width As Integer, ByVal Panel As Panel, ByVal ToolTip1 As ToolTip)
        Try
            If cmdFilterButton Is Nothing Then Exit Sub
            Dim X As Integer = 4, Y As Integer = 2
            For I As Integer = 1 To cmdFilterButton.Length - 1
                Dim B As Button = cmdFilterButton(I)
                If I > N_FIXED_FILTER_BUTTON Then
                    Dim Rec As MusicDatabaseRoutX.MusicFilterRecordNew = FilterButtonNthItemGet(I - N_FIXED_FILTER_BUTTON)
                    Dim Caption As String = If(Rec.Caption, "")
                    B.Text = "F" & (I - N_FIXED_FILTER_BUTTON) & If(Caption.Length > 0, " " & Caption, "")
                    B.BackColor = If(Caption.Length > 0, Rec.ColorBackground, SystemColors.Control)
                    B.ForeColor = If(Caption.Length > 0, Rec.ColorForeground, SystemColors.GrayText)
                    ToolTip1.SetToolTip(B, If(Caption.Length > 0, Caption & "  " & If(Rec.ColumnFilterStr, ""), "Right-click to set this button to the current filter"))
                End If
                B.Width = TextRenderer.MeasureText(B.Text, B.Font).Width + 16
                If X > 4 AndAlso X + B.Width > Width - 4 Then
                    X = 4
                    Y += B.Height + 2
                End If
                B.Location = New Point(X, Y)
                X += B.Width + 2
            Next
            Panel.Height = Y + cmdFilterButton(1).Height + 2
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub FilterHelp()
        MyMsgBox2X.MyMsgBox2NoReturn("Clear clears the filter of the list." & vbCrLf & _
            "Filter... opens the filter editor." & vbCrLf & vbCrLf & _
            "F1 to F10 are your filter buttons: a click applies the filter kept in the button." & vbCrLf & _
            "Right-click a button to set it to the current filter, edit its caption or colours, clear it or swap it with another.", _
            MsgBoxStyle.Information, "Filter Buttons", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
    End Sub

End Class

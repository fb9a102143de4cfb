Option Strict Off
Option Explicit On
''' <summary>
''' Dialog for the fonts and text colours of four lyric parts. Index 0 is Title, 1 Lyrics, 2
''' Comments and 3 Lyrics ID, as set in Me_Load, and every Select Case maps the same index to
''' lblFont0 to lblFont3. The lblFont labels hold the pending choices until OK stores them.
''' </summary>
Friend Class frmLyricsCssEdit
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True once the previews differ from the saved values; it drives cmdReset.Enabled.
    ''' </summary>
    Private ChangedFlag As Boolean

    ''' <summary>
    ''' Activated fires each time the form regains focus, so this limits its setup to the first
    ''' activation.
    ''' </summary>
    Private ThisFormFtt As Boolean = True ' "first time through" flag

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Nothing is written, so the preview choices are simply dropped.
        Close()
    End Sub
    Private Sub cmdDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefault.Click
        Dim Index As Integer
        Try
            With Me.lblFont0
                Index = 0
                ' The default size is halved for the preview; a default of 24 shows as 12 points.
                .Font = FontRout.FontNameSizeBoldItalic(LyricsFontX.LyricsDefaultFontName(Index), LyricsFontX.LyricsDefaultFontSize(Index) * 0.5, LyricsFontX.LyricsDefaultFontBold(Index), LyricsFontX.LyricsDefaultFontItalic(Index))
                .ForeColor = LyricsFontX.LyricsDefaultColor(Index)
            End With
            With Me.lblFont1
                Index = 1
                .Font = FontRout.FontNameSizeBoldItalic(LyricsFontX.LyricsDefaultFontName(Index), LyricsFontX.LyricsDefaultFontSize(Index) * 0.5, LyricsFontX.LyricsDefaultFontBold(Index), LyricsFontX.LyricsDefaultFontItalic(Index))
                .ForeColor = LyricsFontX.LyricsDefaultColor(Index)
            End With
            With Me.lblFont2
                Index = 2
                .Font = FontRout.FontNameSizeBoldItalic(LyricsFontX.LyricsDefaultFontName(Index), LyricsFontX.LyricsDefaultFontSize(Index) * 0.5, LyricsFontX.LyricsDefaultFontBold(Index), LyricsFontX.LyricsDefaultFontItalic(Index))
                .ForeColor = LyricsFontX.LyricsDefaultColor(Index)
            End With
            With Me.lblFont3
                Index = 3
                .Font = FontRout.FontNameSizeBoldItalic(LyricsFontX.LyricsDefaultFontName(Index), LyricsFontX.LyricsDefaultFontSize(Index) * 0.5, LyricsFontX.LyricsDefaultFontBold(Index), LyricsFontX.LyricsDefaultFontItalic(Index))
                .ForeColor = LyricsFontX.LyricsDefaultColor(Index)
            End With
            ' Marks the previews as changed even if they already matched the saved values.
            Call UpdateChanged(True)
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdFont0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont0.Click
        Call MeFontClick(0)
    End Sub
    Private Sub cmdFont1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont1.Click
        Call MeFontClick(1)
    End Sub
    Private Sub cmdFont2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont2.Click
        Call MeFontClick(2)
    End Sub
    Private Sub cmdFont3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont3.Click
        Call MeFontClick(3)
    End Sub
    ''' <summary>
    ''' Opens the font dialog seeded from one preview label. Indexes outside 0 to 3 do nothing.
    ''' </summary>
    Private Sub MeFontClick(ByVal Index As Integer)
        Dim LF As System.Drawing.Font
        Dim FontName As String
        Dim FontSize As Single
        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontChangedFlag As Boolean
        Try
            Select Case Index
                Case 0
                    LF = Me.lblFont0.Font
                Case 1
                    LF = Me.lblFont1.Font
                Case 2
                    LF = Me.lblFont2.Font
                Case 3
                    LF = Me.lblFont3.Font
                Case Else
                    Exit Sub
            End Select ' Index
            With LF
                FontName = .Name
                ' SizeInPoints gives points whatever unit the font was built with, matching what
                ' the dialog and cmdOK_Click use.
                FontSize = .SizeInPoints
                FontBold = .Bold
                FontItalic = .Italic
            End With ' LF
            Call FontDialogX.FontDialogWithBoldAndItalic(FontName, FontSize, FontBold, FontItalic, FontChangedFlag, 0)
            ' Only a change reported by the dialog replaces the font and marks the form changed.
            If FontChangedFlag Then
                LF = FontRout.FontNameSizeBoldItalic(FontName, FontSize, FontBold, FontItalic)
                Select Case Index
                    Case 0
                        Me.lblFont0.Font = LF
                    Case 1
                        Me.lblFont1.Font = LF
                    Case 2
                        Me.lblFont2.Font = LF
                    Case 3
                        Me.lblFont3.Font = LF
                End Select ' Index
                Call UpdateChanged(True)
            End If
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim LF As System.Drawing.Font ' Font
        Dim FC As System.Drawing.Color ' ForeColor
        Dim Index As Integer
        Try
            ' Default, OK and Cancel are hidden during the save so they can't be clicked again
            ' mid-save; Reset stays visible.
            Me.cmdDefault.Visible = False
            Me.cmdOK.Visible = False
            Me.cmdCancel.Visible = False
            ' All four parts must be put before LyricsRtfUpdateAll so the refresh sees the
            ' complete new set. The registry write follows the refresh.
            For Index = 0 To 3
                Select Case Index
                    Case 0
                        LF = Me.lblFont0.Font
                        FC = Me.lblFont0.ForeColor
                    Case 1
                        LF = Me.lblFont1.Font
                        FC = Me.lblFont1.ForeColor
                    Case 2
                        LF = Me.lblFont2.Font
                        FC = Me.lblFont2.ForeColor
                    Case 3
                        LF = Me.lblFont3.Font
                        FC = Me.lblFont3.ForeColor
                    Case Else
                        Exit Sub
                End Select ' Index
                With LF
                    Call LyricsFontX.LyricsRtfFontPut(Index, .Name, .SizeInPoints, .Bold, .Italic, FC)
                End With ' LF
            Next
            Call LyricsX.LyricsRtfUpdateAll()
            Call LyricsFontX.LyricsRtfFontRegistryWrite()
            ' Close is reached only when every step succeeds. An exception shows a message and
            ' leaves the dialog open.
            Me.Close()
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        CALL MeResetData

    End Sub
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            ' UpdateChanged only touches the button when the flag flips. The reset in Me_Load
            ' leaves the flag False, so without this line the button would keep its designer
            ' state.
            Me.cmdReset.Enabled = Me.ChangedFlag
            Call Misc.SetFocusTo(Me.cmdCancel)
        End If ' ThisFormFTT
    End Sub
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Escape
                ' KeyPreview is set on the form, so Escape arrives here before the focused control
                ' and acts like Cancel.
                e.Handled = True
                Me.Close()
        End Select
    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Me.ThisFormFtt = True
            Call SetPictureRout.FormSetIcon(Me, 39)
            Call SetPictureRout.ButtonSetPicture(Me.cmdReset, 34, 0)
            Me.lblHeader0.Text = "Title"
            Me.lblHeader1.Text = "Lyrics"
            Me.lblHeader2.Text = "Comments"
            Me.lblHeader3.Text = "Lyrics ID"
            ' Each preview shows its own part name in the chosen font and colour.
            Me.lblFont0.Text = " " & Me.lblHeader0.Text
            Me.lblFont1.Text = " " & Me.lblHeader1.Text
            Me.lblFont2.Text = " " & Me.lblHeader2.Text
            Me.lblFont3.Text = " " & Me.lblHeader3.Text
            Call SetPictureRout.ButtonSetPicture(Me.cmdFont0, 33, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdFont1, 33, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdFont2, 33, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdFont3, 33, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdForeColor0, 63, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdForeColor1, 63, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdForeColor2, 63, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdForeColor3, 63, 0)
            ' Loads the saved values into the previews, leaving the changed flag False.
            Call MeResetData()
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' ForeColorFlag picks the label's ForeColor, otherwise its BackColor, as the colour passed to
    ''' the dialog and then written back.
    ''' </summary>
    Private Sub ChangeColor(ByVal Index As Short, ByVal ForeColorFlag As Boolean)
        Dim c As Color
        Try
            ' Black is the starting colour if Index is outside 0 to 3; no label is then changed.
            c = Color.Black
            If ForeColorFlag Then
                Select Case Index
                    Case 0
                        c = Me.lblFont0.ForeColor
                    Case 1
                        c = Me.lblFont1.ForeColor
                    Case 2
                        c = Me.lblFont2.ForeColor
                    Case 3
                        c = Me.lblFont3.ForeColor
                End Select ' Index
            Else
                Select Case Index
                    Case 0
                        c = Me.lblFont0.BackColor
                    Case 1
                        c = Me.lblFont1.BackColor
                    Case 2
                        c = Me.lblFont2.BackColor
                    Case 3
                        c = Me.lblFont3.BackColor
                End Select
            End If ' foreColorflag
            Call ColorDialogX.ColorDialog(c, True)
            If ForeColorFlag Then
                Select Case Index
                    Case 0
                        Me.lblFont0.ForeColor = c
                    Case 1
                        Me.lblFont1.ForeColor = c
                    Case 2
                        Me.lblFont2.ForeColor = c
                    Case 3
                        Me.lblFont3.ForeColor = c
                End Select ' Index
            Else
                Select Case Index
                    Case 0
                        Me.lblFont0.BackColor = c
                    Case 1
                        Me.lblFont1.BackColor = c
                    Case 2
                        Me.lblFont2.BackColor = c
                    Case 3
                        Me.lblFont3.BackColor = c
                End Select ' Index
            End If ' foreColorflag
            ' Marks the form changed whatever the dialog returned.
            Call UpdateChanged(True)
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads all four previews from the values held in LyricsFontX, undoing unsaved edits, then
    ''' clears the changed flag.
    ''' </summary>
    Private Sub MeResetData()
        Dim BoldFlag As Boolean
        Dim ItalicFlag As Boolean
        Dim FontName As String = ""
        Dim Color As System.Drawing.Color
        Dim FontSize As Single
        Dim Index As Integer
        Try
            For Index = 0 To 3
                Call LyricsFontX.LyricsRtfFontGet(Index, FontName, FontSize, BoldFlag, ItalicFlag, Color)
                Select Case Index
                    Case 0
                        Me.lblFont0.Font = FontRout.FontNameSizeBoldItalic(FontName, FontSize, BoldFlag, ItalicFlag)
                        Me.lblFont0.ForeColor = Color
                    Case 1
                        Me.lblFont1.Font = FontRout.FontNameSizeBoldItalic(FontName, FontSize, BoldFlag, ItalicFlag)
                        Me.lblFont1.ForeColor = Color
                    Case 2
                        Me.lblFont2.Font = FontRout.FontNameSizeBoldItalic(FontName, FontSize, BoldFlag, ItalicFlag)
                        Me.lblFont2.ForeColor = Color
                    Case 3
                        Me.lblFont3.Font = FontRout.FontNameSizeBoldItalic(FontName, FontSize, BoldFlag, ItalicFlag)
                        Me.lblFont3.ForeColor = Color
                End Select ' Index
            Next Index
            Call Me.UpdateChanged(False)
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Writes cmdReset.Enabled only when the flag actually changes value.
    ''' </summary>
    Private Sub UpdateChanged(ByVal BoolVal As Boolean)
        If BoolVal <> Me.ChangedFlag Then
            Me.ChangedFlag = BoolVal
            Me.cmdReset.Enabled = Me.ChangedFlag
        End If
    End Sub
    Private Sub cmdForeColor0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForeColor0.Click
        Call Me.ChangeColor(0, True)
    End Sub
    Private Sub cmdForeColor1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForeColor1.Click
        Call Me.ChangeColor(1, True)
    End Sub
    Private Sub cmdForeColor2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForeColor2.Click
        Call Me.ChangeColor(2, True)
    End Sub
    Private Sub cmdForeColor3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForeColor3.Click
        Call Me.ChangeColor(3, True)
    End Sub
End Class

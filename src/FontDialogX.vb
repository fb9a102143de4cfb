Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Wrappers around the Windows Forms FontDialog. Each one sets ModifiedFlag to False first, and the
''' ByRef arguments are written only after OK. A Cancel or a caught error therefore reports no
''' change.
''' </summary>
Module FontDialogX
    '----------------------------------------------------------------------------
    ' FontDialogWithBoldAndItalic
    '       Works on the Regular and FIXED PITCH FONTS, 
    '       Set the ModifiedFlag = False, does Not change the font and Size from
    '       the Passed variables if Cancel is clicked
    '       Forces a Default font if an error occurs
    '       handles Bold and Italic Attributes
    ' INPUT: FontName,  FontSize, BoldFlag, ItalicFlag, OptionMask
    ' OUTPUT: ModifiedFlag, FontName, FontSize, BoldFlag, ItalicFlag
    '----------------------------------------------------------------------------
    Public Sub FontDialogWithBoldAndItalic(ByRef FontName As String, _
         ByRef FontSize As Single, ByRef BoldFlag As Boolean, ByRef ItalicFlag As Boolean, _
         ByRef ModifiedFlag As Boolean, ByVal OptionMask As Short)
        '        OptionMask = (FixedPitchOnly*4)
        '            ( 64 for Report Title and Header Size Range)
        '            ( 128 for Report Detail Size Range)
        '
        ModifiedFlag = False

        Try
            Dim FontNewStyle As System.Drawing.FontStyle
            FontNewStyle = System.Drawing.FontStyle.Regular
            If BoldFlag Then FontNewStyle = FontNewStyle Or System.Drawing.FontStyle.Bold
            If ItalicFlag Then FontNewStyle = FontNewStyle Or System.Drawing.FontStyle.Italic

            With New FontDialog
                Try
                    ' The style built from the flags is applied here. If this throws, the catch
                    ' retries with the same name and size in Italic only, and if that throws too
                    ' it falls back to the default font, Arial 9.
                    .Font = New System.Drawing.Font(FontName, FontSize, FontNewStyle)
                Catch ex As Exception
                    Try
                        .Font = New System.Drawing.Font(FontName, FontSize, System.Drawing.FontStyle.Italic)
                    Catch ex2 As Exception
                        .Font = New System.Drawing.Font("Arial", 9)
                    End Try
                End Try
                '        OptionMask = (FixedPitchOnly*4)
                '            ( 64 for Report Title and Header Size Range)
                '            ( 128 for Report Detail Size Range)
                If (OptionMask And 64) Then
                    .MinSize = 8
                    .MaxSize = 24
                End If
                ' If both 64 and 128 are set, this block runs second, so the 6 to 20 range wins
                ' over 8 to 24.
                If (OptionMask And 128) Then
                    .MinSize = 6
                    .MaxSize = 20
                End If
                ' Bit 4 of OptionMask turns on FixedPitchOnly. For example, OptionMask 68 (64 + 4)
                ' gives fixed pitch fonts limited to sizes 8 to 24.
                .FixedPitchOnly = If((OptionMask And &H4) = 0, False, True)
                .AllowScriptChange = False
                ' With effects hidden, only name, size, bold and italic can be picked, which
                ' matches the four values returned below.
                .ShowEffects = False ' show does not have the effects
                ' Only OK copies the choice back. Cancel leaves FontName, FontSize, BoldFlag and
                ' ItalicFlag as passed.
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ModifiedFlag = True
                    FontName = .Font.Name
                    FontSize = .Font.Size
                    BoldFlag = .Font.Bold
                    ItalicFlag = .Font.Italic
                End If
            End With
            'if Cancel is clicked then Return the original Font
        Catch ex As Exception
            ' The error is shown and not rethrown, so the caller sees only ModifiedFlag and its
            ' own values.
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The dialog starts from FontToModify as given, style included. On OK the caller's reference
    ''' is replaced by the dialog's Font object.
    ''' </summary>
    Public Sub FontDialogWithBoldAndItalic2(ByRef FontToModify As System.Drawing.Font, _
            ByRef ModifiedFlag As Boolean, ByVal OptionMask As Short)
        'uses the bold and italic from the font
        ModifiedFlag = False

        Try
            Dim FontDlg As New FontDialog

            '        OptionMask = (FixedPitchOnly*4)
            '            ( 64 for Report Title and Header Size Range)
            '            ( 128 for Report Detail Size Range)
            With FontDlg
                .Font = FontToModify

                If (OptionMask And 64) Then
                    .MinSize = 8 : .MaxSize = 24
                End If
                If (OptionMask And 128) Then
                    .MinSize = 6 : .MaxSize = 20
                End If
                .FixedPitchOnly = If((OptionMask And &H4) = 0, False, True)
                .AllowScriptChange = False
                .ShowEffects = False ' show does not have the effects 
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ModifiedFlag = True
                    ' ModifiedFlag is True on any OK, even if the same font is picked again.
                    FontToModify = .Font
                    'If cancel is clicked then return the original font
                End If
            End With
            FontDlg = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The font always enters as Regular and no style is returned. ModifiedFlag is True only when
    ''' OK is clicked and the name or size actually differs.
    ''' </summary>
    Public Sub FontDialogBasic(ByRef FontName As String, _
                                ByRef FontSize As Single, ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short)
        'This will create a Dialog Box into Which you can pass the Font and Size and Will
        'Return the font after the user has Changed it
        ModifiedFlag = False
        Try
            With New FontDialog

                Try
                    .Font = New System.Drawing.Font(FontName, FontSize, System.Drawing.FontStyle.Regular)
                Catch ex As Exception
                    ' This runs when the name and size cannot make a font, for example a size of 0
                    ' or less. An OK then usually reports a change, because Arial 9 differs from
                    ' what was passed.
                    .Font = New System.Drawing.Font("Arial", 9)
                End Try

                '        OptionMask = (FixedPitchOnly*4)          'CheckPicture* will return a Value of 4
                '            ( 64 for Report Title and Header Size Range)
                '            ( 128 for Report Detail Size Range)
                If (OptionMask And 64) Then
                    .MinSize = 8 : .MaxSize = 24
                End If
                If (OptionMask And 128) Then
                    .MinSize = 6 : .MaxSize = 20
                End If

                .FixedPitchOnly = If((OptionMask And &H4) = 0, False, True)
                .AllowScriptChange = False
                .ShowEffects = False ' show does Not have the Effects
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Dim NewName As String
                    Dim NewSize As Single
                    NewName = .Font.Name
                    NewSize = .Font.Size
                    'While the Dialog has NOT Been Canceled
                    If NewName <> FontName Then ModifiedFlag = True
                    If NewSize <> FontSize Then ModifiedFlag = True
                    FontName = NewName
                    FontSize = NewSize
                    'NOW Return the new Values and GO AWAY
                End If
                'If NOT Canceled and changed a ModifiedFlag Is passed True 
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The caller supplies the size range here, so mask bits 64 and 128 are ignored; only bit 4 is
    ''' used.
    ''' </summary>
    Public Sub FontDialogWithLimitSize(ByRef FontName As String, _
             ByRef FontSize As Single, ByVal MinFontSize As Single, _
                ByVal MaxFontSize As Single, ByRef ModifiedFlag As Boolean, _
                 ByVal OptionMask As Short)
        ModifiedFlag = False
        Try
            With New FontDialog
                Try
                    .Font = New System.Drawing.Font(FontName, FontSize, System.Drawing.FontStyle.Regular)
                Catch ex As Exception
                    .Font = New System.Drawing.Font("Arial", 9)
                End Try
                ' Convert.ToInt32 rounds to the nearest value with ties to even, so 8.5 gives 8,
                ' 9.5 gives 10, and 10.4 gives 10.
                .MinSize = Convert.ToInt32(MinFontSize)
                .MaxSize = Convert.ToInt32(MaxFontSize)
                .FixedPitchOnly = If((OptionMask And &H4) = 0, False, True)
                .AllowScriptChange = False
                .ShowEffects = False 'Show does not have the Effects
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    'While the Dialog has NOT Been Canceled
                    Dim NewName As String
                    Dim NewSize As Single
                    NewName = .Font.Name
                    NewSize = .Font.Size
                    If NewName <> FontName Then ModifiedFlag = True
                    If NewSize <> FontSize Then ModifiedFlag = True
                    FontName = NewName
                    FontSize = NewSize
                    'NOW Return the new Values and GO AWAY
                    'If NOT Canceled and changed a ModifiedFlag Is passed True 
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Mask bits 64 and 128 are ignored here. On OK, PassedFont becomes the dialog's Font and
    ''' ModifiedFlag is True even if nothing changed.
    ''' </summary>
    Public Sub FontDialogNewWithLimitSize(ByRef PassedFont As Font, _
          ByVal MinFontSize As Single, ByVal MaxFontSize As Single, _
                 ByRef ModifiedFlag As Boolean, _
                 ByVal OptionMask As Short)
        ModifiedFlag = False
        Try
            With New FontDialog
                Try
                    .Font = PassedFont
                Catch ex As Exception
                    .Font = New System.Drawing.Font("Arial", 9)
                End Try
                .MinSize = Convert.ToInt32(MinFontSize)
                .MaxSize = Convert.ToInt32(MaxFontSize)
                .FixedPitchOnly = If((OptionMask And &H4) = 0, False, True)
                .AllowScriptChange = False
                .ShowEffects = False 'Show does not have the Effects
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    'While the Dialog has NOT Been Canceled
                    PassedFont = .Font
                    'NOW Return the new Values and GO AWAY
                    ModifiedFlag = True
                    'If NOT Canceled a ModifiedFlag Is passed True 
                End If
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

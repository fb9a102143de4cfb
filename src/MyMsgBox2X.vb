Imports system.math
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic

Module MyMsgBox2X

    ''' <summary>
    ''' This image list is shared by every message box. It is filled once, by
    ''' ImageListForMsgBoxInitialize.
    ''' </summary>
    Public ImageListForMsgBox As ImageList
    Dim ImageListInitializedFlag As Boolean = False

    ''' <summary>
    ''' Counted members run from 0 upward in sequence. NONE and CUSTOM are negative, so they can
    ''' never equal a counted member.
    ''' </summary>
    Friend Enum MMB2

        [ME] = 0

        MICROPHONE
        MUSIC

        CALENDAR
        DOCUMENT
        PRINTER
        FIND
        HELP

        SQUARE_SHEET
        LYRICS
        DEFINITIONS
        PROPERTIES
        MSIE

        REPORT
        ROUND_SHEET

        SPECTACLES
        LAYERS

        MACHETTE
        DATABASE
        ARTICLES
        DELETE_ROW
        DEBUG
        GEM
        STATISTICS
        FIND_RECORD

        DOWNLOAD_FROM_WEB
        DELETE_RED_X

        CLEAR
        VIEW_HTML
        HELP_RED
        CLEAR_ALL

        FOLDER

        CLOSE
        [NEW]
        REPLACE
        COPY
        UPLOAD


        PLAY_GREEN
        RADIO_ON
        RADIO_OFF
        SAVE

        REMOVE

        DEBUG_WHITE_BACKGROUND

        GREEN_CHECK
        RED_X2

        EDIT_NAME

        NONE = -1
        'Items must be in sequence
        CUSTOM = -2
    End Enum


    Sub MyMsgBoxOk(ByRef MsgStr As String)
        MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.OkOnly, ProgramVersion(80), MMB2.[ME])
    End Sub

    Sub MyMsgBoxInfo(ByRef MsgStr As String)
        MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Information, ProgramVersion(80), MMB2.[ME])
    End Sub

    Sub MyMsgBoxExclamation(ByRef MsgStr As String)
        MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Exclamation, ProgramVersion(80), MMB2.[ME])
    End Sub

    ''' <summary>
    ''' The flag is set only after the assignment succeeds. If it throws, the flag stays False and
    ''' the next call tries again.
    ''' </summary>
    Sub ImageListForMsgBoxInitialize()

        If ImageListInitializedFlag Then Exit Sub
        Try

            ImageListForMsgBox = frmImageListForMsgBox.CaptionImageList
            ImageListInitializedFlag = True

            Exit Sub

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites slot 0 of the shared list, the same number as MMB2.[ME]. If initialization
    ''' failed, the error lands in the Catch.
    ''' </summary>
    Sub InitializeMmb2Me(ByVal Image1 As Image)
        Try

            ImageListForMsgBoxInitialize()
            ImageListForMsgBox.Images(0) = Image1

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Same as MyMsgBox2, but the result is discarded.
    ''' </summary>
    Sub MyMsgBox2NoReturn(ByVal MsgStr As String, Optional ByVal Flags As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal FormCaption As String = "", Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "")
        Dim Ians As MsgBoxResult

        Ians = MyMsgBox2(MsgStr, Flags, FormCaption, CaptionIconId, OptionMaskOne, OptionMaskTwo, OptionMaskThree, YesStr, NoStr, OkStr)

    End Sub

    Sub MyMsgBox2OwnerNoReturn(ByVal OwnerForm As Form, ByVal MsgStr As String, Optional ByVal Flags As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal FormCaption As String = "", Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "")
        Dim Ians As MsgBoxResult

        Ians = MyMsgBox2Owner(OwnerForm, MsgStr, Flags, FormCaption, CaptionIconId, OptionMaskOne, OptionMaskTwo, OptionMaskThree, YesStr, NoStr, OkStr)

    End Sub

    Function MyMsgBox2(ByVal MsgStr As String, Optional ByVal Flags As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal FormCaption As String = "", Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "") As MsgBoxResult
        Dim MyMsgBoxForm As frmMyMsgBox2
        Dim TempForm As Form
        ' Starts as Cancel. If an exception occurs before the form is read, Cancel is returned.
        Dim Ians As MsgBoxResult = MsgBoxResult.Cancel

        Try

            SplashScreenClose(1)

            MyMsgBoxForm = New frmMyMsgBox2

            With MyMsgBoxForm

                .CaptionIconId = CaptionIconId
                .MsgStr = MsgStr
                .FormCaption = FormCaption
                .Flags = Flags
                .OptionMaskOne = OptionMaskOne
                .OptionMaskTwo = OptionMaskTwo
                .OptionMaskThree = OptionMaskThree
                .YesStr = YesStr
                .NoStr = NoStr
                .OkStr = OkStr


                ' OptionMaskTwo bit 512 selects a modeless Show. Show returns at once, so the
                ' .Ians read below is taken before the user answers.
                If OptionMaskTwo And 512 Then
                    .Show()
                Else
                    ' ActiveForm is Nothing when no form of this application is active. In that
                    ' case the box is shown with no owner.
                    TempForm = Form.ActiveForm

                    If Not TempForm Is Nothing Then
                        Try
                            .ShowDialog(TempForm)
                        Catch ex As Exception
                            ' Error 91 is a null object reference; in that case the box is not
                            ' shown again. Any other failure retries without an owner.
                            If Err.Number = 91 Then
                            Else
                                .ShowDialog()
                            End If
                        End Try
                    Else
                        If Not .IsDisposed Then
                            .ShowDialog()
                        End If
                    End If
                End If

                Ians = .Ians
                If (OptionMaskTwo And 512) = 0 Then .Dispose()

            End With 'MyMsgBoxForm
            MyMsgBoxForm = Nothing

            ' Lets pending window messages run after the box closes and before control returns to
            ' the caller.
            DoEvents()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        MyMsgBox2 = Ians

    End Function

    ''' <summary>
    ''' CheckBoxValueFlag is in/out: it sets the box's initial state and receives the final one. The
    ''' box is always modal with no owner, and bit 512 is ignored. If an exception occurs, Cancel is
    ''' returned.
    ''' </summary>
    Function MyMsgBox2Checkbox(ByVal MsgStr As String, ByVal Flags As MsgBoxStyle, ByVal FormCaption As String, ByVal CheckBoxCaption As String, ByRef CheckBoxValueFlag As Boolean, Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "") As MsgBoxResult
        Dim Ians As MsgBoxResult

        Try

            SplashScreenClose(1)

            Dim MyMsgBoxForm As frmMyMsgBox2 = New frmMyMsgBox2

            With MyMsgBoxForm

                .CaptionIconId = CaptionIconId
                .MsgStr = MsgStr
                .FormCaption = FormCaption
                .Flags = Flags
                .CheckBoxCaption = CheckBoxCaption
                .CheckBoxValueFlag = CheckBoxValueFlag
                .OptionMaskOne = OptionMaskOne
                .OptionMaskTwo = OptionMaskTwo
                .OptionMaskThree = OptionMaskThree
                .YesStr = YesStr
                .NoStr = NoStr
                .OkStr = OkStr

                .ShowDialog()

                CheckBoxValueFlag = .CheckBoxValueFlag
                Ians = .Ians
                .Dispose()

            End With 'MyMsgBoxForm
            MyMsgBoxForm = Nothing

            DoEvents()
            MyMsgBox2Checkbox = Ians

        Catch ex As Exception
            ExceptionMessage(ex, "")
            MyMsgBox2Checkbox = MsgBoxResult.Cancel
        End Try
    End Function

    Function MyMsgBox2Owner(ByVal OwnerForm As Form, ByVal MsgStr As String, Optional ByVal Flags As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal FormCaption As String = "", Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "") As MsgBoxResult
        Dim Ians As MsgBoxResult

        Try

            SplashScreenClose(1)

            Dim MyMsgBoxForm As frmMyMsgBox2 = New frmMyMsgBox2

            With MyMsgBoxForm

                .CaptionIconId = CaptionIconId
                .MsgStr = MsgStr
                .FormCaption = FormCaption
                .Flags = Flags
                .OptionMaskOne = OptionMaskOne
                .OptionMaskTwo = OptionMaskTwo
                .OptionMaskThree = OptionMaskThree
                .YesStr = YesStr
                .NoStr = NoStr
                .OkStr = OkStr

                ' With bit 512 set, the box is modeless, attached to OwnerForm when one is given.
                ' It falls back to no owner if attaching throws.
                If OptionMaskTwo And 512 Then
                    If OwnerForm IsNot Nothing Then
                        Try
                            .Show(OwnerForm)
                        Catch
                            .Show()
                        End Try
                    Else
                        .Show()
                    End If
                Else
                    If OwnerForm IsNot Nothing Then
                        Try
                            .ShowDialog(OwnerForm)
                        Catch
                            .ShowDialog()
                        End Try
                    Else
                        .ShowDialog()
                    End If
                End If

                Ians = .Ians
                If (OptionMaskTwo And 512) = 0 Then .Dispose()

            End With 'MyMsgBoxForm
            MyMsgBoxForm = Nothing

            ' The owner is raised only after a modal box has closed. A modeless box is still open
            ' at this point, so the owner is left where it is.
            If (OptionMaskTwo And 512) = 0 Then OwnerFormBringToFront(OwnerForm)
            MyMsgBox2Owner = Ians

        Catch ex As Exception
            ExceptionMessage(ex, "")
            MyMsgBox2Owner = MsgBoxResult.Cancel
        End Try

    End Function

    ''' <summary>
    ''' Always modal with OwnerForm, without the no-owner retry of MyMsgBox2Owner. Any exception
    ''' returns Cancel.
    ''' </summary>
    Function MyMsgBox2OwnerCheckbox(ByVal OwnerForm As Form, ByVal MsgStr As String, ByVal Flags As MsgBoxStyle, ByVal FormCaption As String, ByVal CheckBoxCaption As String, ByRef CheckBoxValueFlag As Boolean, Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "") As MsgBoxResult

        Dim Ians As MsgBoxResult

        Try

            SplashScreenClose(1)

            Dim MyMsgBoxForm As frmMyMsgBox2 = New frmMyMsgBox2

            With MyMsgBoxForm

                .CaptionIconId = CaptionIconId
                .MsgStr = MsgStr
                .FormCaption = FormCaption
                .Flags = Flags
                .CheckBoxCaption = CheckBoxCaption
                .CheckBoxValueFlag = CheckBoxValueFlag
                .OptionMaskOne = OptionMaskOne
                .OptionMaskTwo = OptionMaskTwo
                .OptionMaskThree = OptionMaskThree
                .YesStr = YesStr
                .NoStr = NoStr
                .OkStr = OkStr

                .ShowDialog(OwnerForm)

                CheckBoxValueFlag = .CheckBoxValueFlag
                Ians = .Ians
                .Dispose()

            End With 'MyMsgBoxForm
            MyMsgBoxForm = Nothing

            If (OptionMaskTwo And 512) = 0 Then OwnerFormBringToFront(OwnerForm)
            MyMsgBox2OwnerCheckbox = Ians

        Catch ex As Exception
            ExceptionMessage(ex, "")
            MyMsgBox2OwnerCheckbox = MsgBoxResult.Cancel
        End Try

    End Function

    Function MyMsgBox2WithCustomIcon(ByVal MsgStr As String, ByVal Flags As MsgBoxStyle, ByVal FormCaption As String, ByVal CustomImageList As ImageList, ByVal CustomIconId As Integer, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "") As MsgBoxResult
        Dim Ians As MsgBoxResult

        Try

            SplashScreenClose(1)

            Dim MyMsgBoxForm As frmMyMsgBox2 = New frmMyMsgBox2

            With MyMsgBoxForm

                ' CUSTOM is set together with CustomImageList and CustomIconId; no MMB2 icon
                ' number is passed.
                .CaptionIconId = MMB2.CUSTOM
                .CustomImageList = CustomImageList
                .CustomIconId = CustomIconId
                .MsgStr = MsgStr
                .FormCaption = FormCaption
                .Flags = Flags
                .OptionMaskOne = OptionMaskOne
                .OptionMaskTwo = OptionMaskTwo
                .OptionMaskThree = OptionMaskThree
                .YesStr = YesStr
                .NoStr = NoStr
                .OkStr = OkStr


                If OptionMaskTwo And 512 Then
                    .Show()
                Else
                    .ShowDialog()
                End If

                Ians = .Ians
                If (OptionMaskTwo And 512) = 0 Then .Dispose()

            End With 'MyMsgBoxForm
            MyMsgBoxForm = Nothing

            DoEvents()
            MyMsgBox2WithCustomIcon = Ians

        Catch ex As Exception
            ExceptionMessage(ex, "")
            MyMsgBox2WithCustomIcon = MsgBoxResult.Cancel
        End Try

    End Function

    Function MyMsgBox2WithCustomIconOwner(ByVal OwnerForm As Form, ByVal MsgStr As String, ByVal Flags As MsgBoxStyle, ByVal FormCaption As String, ByVal CustomImageList As ImageList, ByVal CustomIconId As Integer, Optional ByVal OptionMaskOne As Short = 0, Optional ByVal OptionMaskTwo As Short = 0, Optional ByVal OptionMaskThree As Short = 0, Optional ByVal YesStr As String = "", Optional ByVal NoStr As String = "", Optional ByVal OkStr As String = "") As MsgBoxResult
        Dim Ians As MsgBoxResult

        Try

            SplashScreenClose(1)

            Dim MyMsgBoxForm As frmMyMsgBox2 = New frmMyMsgBox2

            With MyMsgBoxForm

                .CaptionIconId = MMB2.CUSTOM
                .CustomImageList = CustomImageList
                .CustomIconId = CustomIconId
                .MsgStr = MsgStr
                .FormCaption = FormCaption
                .Flags = Flags
                .OptionMaskOne = OptionMaskOne
                .OptionMaskTwo = OptionMaskTwo
                .OptionMaskThree = OptionMaskThree
                .YesStr = YesStr
                .NoStr = NoStr
                .OkStr = OkStr

                ' Unlike MyMsgBox2Owner, there is no retry without an owner. A throw here ends in
                ' the Catch and returns Cancel.
                If OptionMaskTwo And 512 Then
                    .Show(OwnerForm)
                Else
                    .ShowDialog(OwnerForm)
                End If

                Ians = .Ians
                If (OptionMaskTwo And 512) = 0 Then .Dispose()

            End With 'MyMsgBoxForm
            MyMsgBoxForm = Nothing

            If (OptionMaskTwo And 512) = 0 Then OwnerFormBringToFront(OwnerForm)
            MyMsgBox2WithCustomIconOwner = Ians

        Catch ex As Exception
            ExceptionMessage(ex, "")
            MyMsgBox2WithCustomIconOwner = MsgBoxResult.Cancel
        End Try

    End Function

    ''' <summary>
    ''' Returns True only on Yes. Every error returns False. The default 512 is passed as
    ''' OptionMaskOne, not OptionMaskTwo, so this box is always modal.
    ''' </summary>
    Function ConfirmDelete(ByVal MsgStr As String, Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal MsgBoxOptionMask As Short = 512, Optional ByVal WhatStr As String = "", Optional ByVal OptionMask As Short = 0, Optional ByVal YesCaption As String = "") As Boolean
        Dim CaptionStr As String
        Dim YesButtonStr As String
        Dim Ians As MsgBoxResult

        Try

            CaptionStr = "Confirm Delete"
            YesButtonStr = "Delete File"


            ' OptionMask bit 1 switches the wording to recycling. Bit 64 shortens the button to
            ' "Delete".
            If OptionMask And 1 Then
                CaptionStr = "Confirm Send to Recycle Bin"
                YesButtonStr = "Recycle File"
            End If

            If OptionMask And 64 Then
                YesButtonStr = "Delete"
            End If

            ' Example: with OptionMask 0 and WhatStr "Row", the caption is "Confirm Delete Row"
            ' and the button is "Delete Row". With bit 1 set, the button stays "Recycle File".
            If WhatStr.Length > 0 Then
                CaptionStr = CaptionStr & " " & WhatStr

                If ((OptionMask And 1) = 0) Then
                    YesButtonStr = "Delete " & WhatStr
                End If
            End If

            ' A non-empty YesCaption is applied last, so it overrides every button text chosen
            ' above.
            If YesCaption.Length > 0 Then YesButtonStr = YesCaption

            ' ActiveForm may be Nothing, in which case MyMsgBox2Owner shows the box without an
            ' owner. DefaultButton2 makes the second button, Cancel, the default.
            Ians = MyMsgBox2Owner(Form.ActiveForm, MsgStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, CaptionStr, CaptionIconId, MsgBoxOptionMask, 0, 0, YesButtonStr, "Cancel", "")

            ConfirmDelete = (Ians = MsgBoxResult.Yes)

            Exit Function

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ConfirmDelete = False
    End Function

    Function ConfirmDeleteOwner(ByVal OwnerForm As Form, ByVal MsgStr As String, Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 512, Optional ByVal WhatStr As String = "", Optional ByVal OptionMask As Short = 0, Optional ByVal YesCaption As String = "") As Boolean
        Dim TitleStr As String
        Dim YesButtonStr As String
        Dim Ians As MsgBoxResult
        Dim Flags As MsgBoxStyle

        Try

            TitleStr = "Confirm Delete"
            YesButtonStr = "Delete File"

            If OptionMask And 1 Then
                TitleStr = "Confirm Send to Recycle Bin"
                YesButtonStr = "Recycle File"
            End If

            If OptionMask And 64 Then YesButtonStr = "Delete"
            If YesCaption.Length > 0 Then YesButtonStr = YesCaption

            If WhatStr.Length > 0 Then
                TitleStr = TitleStr & " " & WhatStr
                If ((OptionMask And 1) = 0) Then YesButtonStr = "Delete " & WhatStr
            End If

            Flags = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
            ' MsgBoxStyle.OkOnly is 0, so bit 2 adds nothing and leaves the first button as the
            ' default. Without bit 2, Cancel is the default.
            If OptionMask And 2 Then
                Flags = Flags Or MsgBoxStyle.OkOnly
            Else
                Flags = Flags Or MsgBoxStyle.DefaultButton2
            End If

            ' OptionMaskTwo is 32, which has bit 512 clear, so the box is modal and OwnerForm is
            ' brought to front afterwards.
            Ians = MyMsgBox2Owner(OwnerForm, MsgStr, Flags, TitleStr, CaptionIconId, OptionMaskOne, 32, 0, YesButtonStr, "Cancel", "")

            ConfirmDeleteOwner = (Ians = MsgBoxResult.Yes)

            Exit Function

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ConfirmDeleteOwner = False

    End Function

    Function ConfirmCloseOwner(ByVal OwnerForm As Form, ByVal MsgStr As String, Optional ByVal CaptionIconId As MMB2 = MMB2.NONE, Optional ByVal OptionMaskOne As Short = 512, Optional ByVal WhatStr As String = "") As Boolean
        Dim TitleStr As String
        Dim Ians As MsgBoxResult

        Try

            ' Trim drops the trailing space when WhatStr is empty. That gives "Confirm Close" and
            ' a "Close" button.
            TitleStr = ("Confirm Close " & WhatStr).Trim
            ' OptionMaskTwo 8192 leaves bit 512 clear, so the box is modal. Only Yes confirms the
            ' close.
            Ians = MyMsgBox2Owner(OwnerForm, MsgStr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, TitleStr, CaptionIconId, OptionMaskOne, 8192, 0, ("Close " & WhatStr).Trim, "Cancel", "")

            ConfirmCloseOwner = (Ians = MsgBoxResult.Yes)

            Exit Function

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ConfirmCloseOwner = False

    End Function

End Module

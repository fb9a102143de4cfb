Option Explicit On
Option Strict On
Imports csds2
Partial Module BigEditX
    ''' <summary>
    ''' Lengths above this or at or below 0 get no "chars max" caption suffix. RichTextBox.MaxLength
    ''' defaults to Int32.MaxValue (2147483647), which is above it, so a rich box shows no limit
    ''' unless the caller lowered it.
    ''' </summary>
    Private Const RTF_MAX_POSSIBLE_LENGTH As Integer = 2140000000
#Region "BigEditX Types - Delegates"
    '----------------------------------------------------------------
    ' BigEditX Delegate
    '----------------------------------------------------------------
    Friend Delegate Sub BigEditDelegateCallBack(ByVal StringToModify As String)

#End Region

#Region "BigEditX Functions - Main functions to call BigEdit"

    '----------------------------------------------------------------
    ' BigEditFile
    '----------------------------------------------------------------
    Public Sub BigEditFile(ByVal FormCaption As String, _
                            ByRef FilePathname As String, _
                            ByVal ModalFlag As Boolean, _
                            ByRef ModifiedFlag As Boolean, _
                            ByVal OptionMask As Short, _
                            Optional ByVal PromptStr As String = "")

        ' Reset first so that a missing file, a failed read or an exception all report no change
        ' to the caller.
        ModifiedFlag = False
        Try

            Dim BadFlag As Boolean
            Dim FileContents As String
            Dim ValidMask As Short

            ' File must exist
            If FileNotFound("", FilePathname, "File", 0) Then
                ' The window is never opened for a missing file; FilePathname is left as passed.
                Exit Sub
            End If

            ' Read file contents
            FileContents = FileContentsReadString(FilePathname, BadFlag)
            ' A read failure also returns before the form exists, with ModifiedFlag still False.
            If BadFlag Then
                Exit Sub
            End If

            ' Valid mask: Enable save flag, Readonly depends on ModalFlag
            ValidMask = CShort(OptionMask And Not 2)

            Dim FormX As New frmBigEdit
            ' Only this routine marks the text as coming from a file; the others pass an empty
            ' FilePathname.
            FormX.InitiallyReadFromFileFlag = True
            ' ValidMask is OptionMask with the value-2 bit cleared, whatever the caller set.
            FormX.OptionMask = ValidMask
            FormX.IconIndex = EnumBigEditIconIndex.PENCIL
            FormX.FormCaption = FormCaption
            ' 0 is the value the other routines treat as no limit when building the caption.
            FormX.MaxLenTextToEdit = 0
            FormX.TextToEdit = FileContents
            FormX.FilePathname = FilePathname
            FormX.PromptStr = PromptStr

            ' Show returns at once, so ModifiedFlag stays False and FilePathname is unchanged even
            ' if the user later saves.
            If ModalFlag = False Then
                FormX.Show()
            Else
                ValidMask = CShort(ValidMask Or 8)
                FormX.OptionMask = ValidMask
                ' ShowDialog blocks until the form is hidden, so ReturnValue is read only after
                ' the user has finished.
                FormX.ShowDialog()

                ' Bug fix 6/23/10
                ' Testing result necessitates this statement. If this causes problem may consider
                ' sterategy like RtfBoxToModify in Sub BigEditRtfBox below
                If FormX.ReturnValue = MsgBoxResult.Ok Then
                    ModifiedFlag = True
                    ' Copied back through ByRef, so the caller sees whatever path the form ends
                    ' with.
                    FilePathname = FormX.FilePathname
                End If

                ' Needed
                FormX.Close()

            End If
            ' This only drops the local reference; a form opened with Show stays open on its own.
            FormX = Nothing

        Catch ex As Exception
            ' Exceptions are shown here, not rethrown; the caller only learns the outcome from
            ' ModifiedFlag.
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '-------------------------------------------------------------------
    ' BigEditString
    '-------------------------------------------------------------------
    Public Sub BigEditString(ByVal FormCaption As String, _
                                ByRef StringToModify As String, _
                                ByVal MaxLength As Integer, _
                                ByVal IconIndex As EnumBigEditIconIndex, _
                                ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short, _
                                Optional ByVal PromptStr As String = "")

        ' Set before Try so Cancel and errors both leave it False.
        ModifiedFlag = False

        Try
            Dim FormX As New frmBigEdit
            FormX.OptionMask = OptionMask

            FormX.IconIndex = IconIndex
            ' The suffix appears only for 1 through 2140000000. For example, MaxLength 500 and
            ' caption "Notes" give "Notes  --  (500 chars max)".
            If MaxLength <= 0 Or _
                MaxLength > RTF_MAX_POSSIBLE_LENGTH Then
                FormX.FormCaption = FormCaption
            Else
                FormX.FormCaption = FormCaption & "  --  " & _
                                    "(" & MaxLength & " chars max)"
            End If
            ' 06/01/11 removed control over MaxLength by DelegateFlag
            ' Stopped "long" rows input by user in GetFromSlide_Slides2
            FormX.MaxLenTextToEdit = MaxLength
            ' The ByRef string is overwritten only on Ok; on Cancel the caller keeps its value.
            FormX.TextToEdit = StringToModify
            FormX.FilePathname = String.Empty
            FormX.PromptStr = PromptStr

            ' With no owner, WinForms uses the currently active window as the owner.
            FormX.ShowDialog()

            ' The outcome comes from the form's ReturnValue, not from the DialogResult that
            ' ShowDialog returns.
            If FormX.ReturnValue = MsgBoxResult.Ok Then
                ' True means the user confirmed, even if the text is unchanged.
                ModifiedFlag = True
                StringToModify = FormX.TextToEdit
            End If

            FormX.Dispose()
            FormX = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '-------------------------------------------------------------------
    ' BigEditTextBox
    '-------------------------------------------------------------------
    Public Sub BigEditTextBox(ByVal FormCaption As String, _
                                ByVal TextBoxToModify As System.Windows.Forms.TextBox, _
                                ByVal IconIndex As EnumBigEditIconIndex, _
                                ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short, _
                                Optional ByVal PromptStr As String = "")

        ModifiedFlag = False

        Try
            Dim FormX As New frmBigEdit
            FormX.OptionMask = OptionMask

            FormX.IconIndex = IconIndex
            ' A TextBox defaults to MaxLength 32767, so an untouched box gets "(32767 chars max)"
            ' in the caption.
            If TextBoxToModify.MaxLength <= 0 Or _
                TextBoxToModify.MaxLength > RTF_MAX_POSSIBLE_LENGTH Then
                FormX.FormCaption = FormCaption
            Else
                FormX.FormCaption = FormCaption & "  --  " & _
                                    "(" & TextBoxToModify.MaxLength & " chars max)"
            End If
            ' 06/01/11 removed control over MaxLength by DelegateFlag
            ' Stopped "long" rows input by user in GetFromSlide_Slides2
            FormX.MaxLenTextToEdit = TextBoxToModify.MaxLength
            FormX.TextToEdit = TextBoxToModify.Text
            FormX.FilePathname = String.Empty
            FormX.PromptStr = PromptStr

            FormX.ShowDialog()

            If FormX.ReturnValue = MsgBoxResult.Ok Then
                ModifiedFlag = True
                ' Writing Text raises the box's TextChanged when the value differs; this happens
                ' only after Ok.
                TextBoxToModify.Text = FormX.TextToEdit
            End If

            FormX.Dispose()
            FormX = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    '-------------------------------------------------------------------
    ' BigEditTextBoxWithOwner
    '-------------------------------------------------------------------
    Public Sub BigEditTextBoxWithOwner(ByVal OwnerForm As System.Windows.Forms.Form, _
                                ByVal FormCaption As String, _
                                ByVal TextBoxToModify As System.Windows.Forms.TextBox, _
                                ByVal IconIndex As EnumBigEditIconIndex, _
                                ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short, _
                                Optional ByVal PromptStr As String = "")

        ModifiedFlag = False

        Try
            Dim FormX As New frmBigEdit
            FormX.OptionMask = OptionMask

            FormX.IconIndex = IconIndex
            If TextBoxToModify.MaxLength <= 0 Or _
                TextBoxToModify.MaxLength > RTF_MAX_POSSIBLE_LENGTH Then
                FormX.FormCaption = FormCaption
            Else
                FormX.FormCaption = FormCaption & "  --  " & _
                                    "(" & TextBoxToModify.MaxLength & " chars max)"
            End If
            ' 06/01/11 removed control over MaxLength by DelegateFlag
            ' Stopped "long" rows input by user in GetFromSlide_Slides2
            FormX.MaxLenTextToEdit = TextBoxToModify.MaxLength
            FormX.TextToEdit = TextBoxToModify.Text
            FormX.FilePathname = String.Empty
            FormX.PromptStr = PromptStr

            ' With an owner, the dialog stays above OwnerForm rather than whichever window is
            ' active.
            FormX.ShowDialog(OwnerForm)

            If FormX.ReturnValue = MsgBoxResult.Ok Then
                ModifiedFlag = True
                TextBoxToModify.Text = FormX.TextToEdit
            End If

            FormX.Dispose()
            FormX = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    '-------------------------------------------------------------------
    ' BigEditTextBoxWithOwnerAndPrivateIcon
    '-------------------------------------------------------------------
    Public Sub BigEditTextBoxWithOwnerAndPrivateIcon(ByVal OwnerForm As System.Windows.Forms.Form, _
                                ByVal FormCaption As String, _
                                ByVal TextBoxToModify As System.Windows.Forms.TextBox, _
                                ByVal PassedImageList As System.Windows.Forms.ImageList, _
                                ByVal IndexIntoImageList As Integer, _
                                ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short, _
                                Optional ByVal PromptStr As String = "")

        ModifiedFlag = False

        Try
            Dim FormX As New frmBigEdit
            FormX.OptionMask = OptionMask

            ' NONE leaves the built-in icons unused; the image comes from CustomImageList at
            ' CustomIconId.
            FormX.IconIndex = EnumBigEditIconIndex.NONE
            If TextBoxToModify.MaxLength <= 0 Or _
                TextBoxToModify.MaxLength > RTF_MAX_POSSIBLE_LENGTH Then
                FormX.FormCaption = FormCaption
            Else
                FormX.FormCaption = FormCaption & "  --  " & _
                                    "(" & TextBoxToModify.MaxLength & " chars max)"
            End If
            ' 06/01/11 removed control over MaxLength by DelegateFlag
            ' Stopped "long" rows input by user in GetFromSlide_Slides2
            FormX.MaxLenTextToEdit = TextBoxToModify.MaxLength
            FormX.TextToEdit = TextBoxToModify.Text
            FormX.FilePathname = String.Empty

            FormX.CustomImageList = PassedImageList
            FormX.CustomIconId = IndexIntoImageList

            FormX.PromptStr = PromptStr

            FormX.ShowDialog(OwnerForm)

            If FormX.ReturnValue = MsgBoxResult.Ok Then
                ModifiedFlag = True
                TextBoxToModify.Text = FormX.TextToEdit
            End If

            FormX.Dispose()
            FormX = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    '-------------------------------------------------------------------
    ' BigEditRtfBox
    '-------------------------------------------------------------------
    Public Sub BigEditRtfBox(ByVal FormCaption As String, _
                                ByRef RtfBoxToModify As System.Windows.Forms.RichTextBox, _
                                ByVal IconIndex As EnumBigEditIconIndex, _
                                ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short, _
                                Optional ByVal PromptStr As String = "")

        ModifiedFlag = False

        Try
            Dim FormX As New frmBigEdit
            FormX.OptionMask = OptionMask

            FormX.IconIndex = IconIndex
            ' Same caption rule as for a TextBox, but the RichTextBox default of 2147483647 falls
            ' above the constant.
            If RtfBoxToModify.MaxLength <= 0 Or _
                RtfBoxToModify.MaxLength > RTF_MAX_POSSIBLE_LENGTH Then
                FormX.FormCaption = FormCaption
            Else
                FormX.FormCaption = FormCaption & "  --  " & _
                                    "(" & RtfBoxToModify.MaxLength & " chars max)"
            End If
            ' 06/01/11 removed control over MaxLength by DelegateFlag
            ' Stopped "long" rows input by user in GetFromSlide_Slides2
            FormX.MaxLenTextToEdit = RtfBoxToModify.MaxLength
            ' Only plain Text is handed to the editor; the box's formatting is not passed.
            FormX.TextToEdit = RtfBoxToModify.Text
            FormX.FilePathname = String.Empty
            FormX.PromptStr = PromptStr

            FormX.ShowDialog()

            If FormX.ReturnValue = MsgBoxResult.Ok Then
                ModifiedFlag = True
                ' Setting Text replaces the box content with plain text in the current formatting,
                ' so earlier mixed formatting is not kept.
                RtfBoxToModify.Text = FormX.TextToEdit
                ' 6/23/10
                ' The problem was not in the use of Friend WithEvents handlers ... it
                ' was in our property sheet editor ... passing a control as a ByRef argument.
                '
                ' When passing a control you shouldn't pass as ByRef. Pass normally.
            End If

            FormX.Dispose()
            FormX = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    '-------------------------------------------------------------------
    ' BigEditRtfBoxWithOwner   (private owner added 11/7/07)
    '-------------------------------------------------------------------
    Public Sub BigEditRtfBoxWithOwner(ByVal OwnerForm As System.Windows.Forms.Form, _
                                ByVal FormCaption As String, _
                                ByRef RtfBoxToModify As System.Windows.Forms.RichTextBox, _
                                ByVal IconIndex As EnumBigEditIconIndex, _
                                ByRef ModifiedFlag As Boolean, _
                                ByVal OptionMask As Short, _
                                Optional ByVal PromptStr As String = "")

        ModifiedFlag = False

        Try
            Dim FormX As New frmBigEdit
            FormX.OptionMask = OptionMask

            FormX.IconIndex = IconIndex
            ' Same caption rule as BigEditRtfBox; only the owner differs.
            If RtfBoxToModify.MaxLength <= 0 Or _
                RtfBoxToModify.MaxLength > RTF_MAX_POSSIBLE_LENGTH Then
                FormX.FormCaption = FormCaption
            Else
                FormX.FormCaption = FormCaption & "  --  " & _
                                    "(" & RtfBoxToModify.MaxLength & " chars max)"
            End If
            ' 06/01/11 removed control over MaxLength by DelegateFlag
            ' Stopped "long" rows input by user in GetFromSlide_Slides2
            FormX.MaxLenTextToEdit = RtfBoxToModify.MaxLength
            FormX.TextToEdit = RtfBoxToModify.Text
            FormX.FilePathname = String.Empty
            FormX.PromptStr = PromptStr

            ' Showed dialog with owner to remain on top
            FormX.ShowDialog(OwnerForm)

            If FormX.ReturnValue = MsgBoxResult.Ok Then
                ModifiedFlag = True
                RtfBoxToModify.Text = FormX.TextToEdit
                ' 6/23/10
                ' The problem was not in the use of Friend WithEvents handlers ... it
                ' was in our property sheet editor ... passing a control as a ByRef argument.
                '
                ' When passing a control you shouldn't pass as ByRef. Pass normally.
            End If

            FormX.Dispose()
            FormX = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

#End Region

End Module

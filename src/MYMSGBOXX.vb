''' <summary>
''' Entry points to frmMyMsgBox, the program's large message box and text viewer: a caption,
''' header, scrolling message text (plain text or RTF), a prompt and the buttons chosen by the
''' option masks (see frmMyMsgBox). XCen, YCen place the box's centre (-1, -1: default place).
''' </summary>
Module MYMSGBOXX
    ' The button that closed the box. Closing the window without a button gives NO.
    Public Enum MyMsgboxResponseEnum
        NO = 0
        YES
        ABORT
        RE_EDIT
        CFS
        EDIT_ANOTHER
        NEW_DANCE
        FORCESAVE
    End Enum

    ' Button and style bits of OptionMaskOne. Styles the box does not offer are 0.
    Public Enum MB_STYLE
        OK = &H40
        YESNO = &H180
        INFORMATION = 0
        DEFBUTTON2 = 0
        NOFORWARDBACK = 0
    End Enum

    ' Bits of OptionMaskTwo (none set for the default button).
    Public Enum MB_HELP
        DEFBUTTON1 = 0
    End Enum

    ' Bits of OptionMaskThree (none set for a box that is not topmost).
    Public Enum MB_APL
        NOTTOPMOST = 0
    End Enum

    ' Option values some callers give as the box's masks; the box has no such options, so they
    ' add no bits (its buttons are the OptionMaskOne bits of MB_STYLE).
    Public Enum MsgBoxButtonEnum
        OK = 0
        YesNoCancel = 0
    End Enum

    Public Enum MyMsgboxFormButtonEnum
        OK = MB_STYLE.OK
    End Enum

    Public Enum MyMsgboxFormIconEnum
        Information = 0
    End Enum

    Public Const YourTopOrLeftEnum_UNCHANGED As Integer = 0

    ' Captions (and widths, if > 0) that replace the designed ones of the box's buttons 1..8;
    ' an empty caption keeps the designed button.
    Public MyMsgBoxButtonText(8) As String
    Public MyMsgBoxButtonWidth(8) As Integer

    ' The low 16 bits of a mask as the box's Short mask.
    Private Function MeShort(ByVal Mask As Integer) As Short
        Dim V As Integer = Mask And &HFFFF
        If V > Short.MaxValue Then V -= &H10000
        Return CShort(V)
    End Function

    Private Function MeShow(ByVal OwnerForm As Form, ByVal XCen As Integer, ByVal YCen As Integer, _
                            ByVal CaptionIconId As MyMsgBox2X.MMB2, ByVal FormCaption As String, ByVal HeaderStr As String, _
                            ByVal MessageStr As String, ByVal PromptStr As String, ByVal RegistryHeader As String, _
                            ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer) As MyMsgboxResponseEnum
        Dim Response As MyMsgboxResponseEnum = MyMsgboxResponseEnum.NO
        Try
            NetMisc.SplashScreenClose(1)
            Using F As New frmMyMsgBox
                With F
                    .OwnerXCen = XCen
                    .OwnerYCen = YCen
                    .CaptionIconId = CaptionIconId
                    .FormCaption = If(FormCaption, "")
                    .HeaderStr = If(HeaderStr, "")
                    .MessageStr = If(MessageStr, "")
                    .PromptStr = If(PromptStr, "")
                    .RegistryHeader = If(RegistryHeader, "")
                    ' A message in RTF (the status report) is shown as RTF: frmMyMsgBox's bit &H4000.
                    If .MessageStr.StartsWith("{\rtf") Then OptionMaskOne = OptionMaskOne Or &H4000
                    .OptionMaskOne = MeShort(OptionMaskOne)
                    .OptionMaskTwo = MeShort(OptionMaskTwo)
                    .OptionMaskThree = MeShort(OptionMaskThree)
                    If OwnerForm Is Nothing OrElse OwnerForm.IsDisposed Then
                        .ShowDialog()
                    Else
                        .ShowDialog(OwnerForm)
                    End If
                    Response = .MyMsgBoxReturnVal
                End With
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return Response
    End Function

    Public Sub MyMsgBox(ByVal XCen As Integer, ByVal YCen As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, _
                        ByVal FormCaption As String, ByVal HeaderStr As String, ByVal MessageStr As String, ByVal PromptStr As String, _
                        ByRef Response As MyMsgboxResponseEnum, _
                        ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer)
        Response = MeShow(Form.ActiveForm, XCen, YCen, CaptionIconId, FormCaption, HeaderStr, MessageStr, PromptStr, "", OptionMaskOne, OptionMaskTwo, OptionMaskThree)
    End Sub

    Public Sub MyMsgBoxOwner(ByVal OwnerForm As Form, ByVal XCen As Integer, ByVal YCen As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, _
                        ByVal FormCaption As String, ByVal HeaderStr As String, ByVal MessageStr As String, ByVal PromptStr As String, _
                        ByRef Response As MyMsgboxResponseEnum, _
                        ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer)
        Response = MeShow(OwnerForm, XCen, YCen, CaptionIconId, FormCaption, HeaderStr, MessageStr, PromptStr, "", OptionMaskOne, OptionMaskTwo, OptionMaskThree)
    End Sub

    Public Sub MyTextViewer(ByVal XCen As Integer, ByVal YCen As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, _
                        ByVal FormCaption As String, ByVal HeaderStr As String, ByVal MessageStr As String, ByVal PromptStr As String, _
                        ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer)
        MeShow(Form.ActiveForm, XCen, YCen, CaptionIconId, FormCaption, HeaderStr, MessageStr, PromptStr, "", OptionMaskOne, OptionMaskTwo, OptionMaskThree)
    End Sub

    Public Sub MyTextViewerOwner(ByVal OwnerForm As Form, ByVal XCen As Integer, ByVal YCen As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, _
                        ByVal FormCaption As String, ByVal HeaderStr As String, ByVal MessageStr As String, ByVal PromptStr As String, _
                        ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer)
        MeShow(OwnerForm, XCen, YCen, CaptionIconId, FormCaption, HeaderStr, MessageStr, PromptStr, "", OptionMaskOne, OptionMaskTwo, OptionMaskThree)
    End Sub

    ' The box's size, state, font and toolbar are kept in the registry under RegistryHeader.
    Public Sub MyMsgBoxWithRegistryOwner(ByVal OwnerForm As Form, ByVal XCen As Integer, ByVal YCen As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, _
                        ByVal FormCaption As String, ByVal HeaderStr As String, ByVal MessageStr As String, ByVal PromptStr As String, _
                        ByRef Response As MyMsgboxResponseEnum, ByVal RegistryHeader As String, _
                        ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer)
        Response = MeShow(OwnerForm, XCen, YCen, CaptionIconId, FormCaption, HeaderStr, MessageStr, PromptStr, RegistryHeader, OptionMaskOne, OptionMaskTwo, OptionMaskThree)
    End Sub

    Public Sub MyTextViewerWithRegistryOwner(ByVal OwnerForm As Form, ByVal XCen As Integer, ByVal YCen As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, _
                        ByVal FormCaption As String, ByVal HeaderStr As String, ByVal MessageStr As String, ByVal PromptStr As String, _
                        ByVal RegistryHeader As String, _
                        ByVal OptionMaskOne As Integer, ByVal OptionMaskTwo As Integer, ByVal OptionMaskThree As Integer)
        MeShow(OwnerForm, XCen, YCen, CaptionIconId, FormCaption, HeaderStr, MessageStr, PromptStr, RegistryHeader, OptionMaskOne, OptionMaskTwo, OptionMaskThree)
    End Sub
End Module

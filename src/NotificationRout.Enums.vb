Partial Public Module NotificationRout
    ' The bits of frmNotification.OptionMask beyond 1 and 2 (see frmNotification), and the calls
    ' that take a kind and length, or a size and place, of notice instead of seconds and bits.

    Public Enum NotificationTypes
        Successful
    End Enum

    ' Seconds before the notice fades out.
    Public Enum NotificationLengths
        [Short] = 3
    End Enum

    Public Enum NotificationFormSize As Short
        MEDIUM = &H10S
    End Enum

    Public Enum NotificationFormLocn As Short
        SCREEN_CENTER = &H4S
    End Enum

    ' The same as the Short OptionMask form, for calls with whole-number arguments; it keeps those
    ' calls from being ambiguous with the ones below.
    Public Sub Notification(ByVal OwnerForm As Windows.Forms.Form, ByVal FormCaption As String, ByVal MsgStr As String, _
                            ByVal Fontsize As Single, ByVal FadeoutTimeSec As Integer, ByVal OptionMask As Integer)
        Notification(OwnerForm, FormCaption, MsgStr, Fontsize, FadeoutTimeSec, CShort(OptionMask))
    End Sub

    ' A modeless notice that closes itself after NotificationLength seconds.
    Public Sub Notification(ByVal OwnerForm As Windows.Forms.Form, ByVal FormCaption As String, ByVal MsgStr As String, _
                            ByVal Fontsize As Single, ByVal NotificationType As NotificationTypes, ByVal NotificationLength As NotificationLengths)
        Notification(OwnerForm, FormCaption, MsgStr, Fontsize, CInt(NotificationLength), 3S)
    End Sub

    ' A notice of the given width and place, shown as Notification shows it by default.
    Public Sub Notification(ByVal OwnerForm As Windows.Forms.Form, ByVal FormCaption As String, ByVal MsgStr As String, _
                            ByVal Fontsize As Single, ByVal FormSize As NotificationFormSize, ByVal FormLocn As NotificationFormLocn)
        Notification(OwnerForm, FormCaption, MsgStr, Fontsize, 10, CShort(FormSize Or FormLocn))
    End Sub

End Module

Option Explicit On

Public Module NotificationRout

    Public Sub Notification(ByRef OwnerForm As Windows.Forms.Form, _
                             ByVal FormCaption As String, _
                             ByVal MsgStr As String, _
                             Optional ByVal Fontsize As Single = 10.0, _
                             Optional ByVal FadeoutTimeSec As Integer = 10, _
                             Optional ByVal OptionMask As Short = 0)
        Try
            ' Bit 1 is kept only together with bit 2 and is cleared otherwise.
            If ((OptionMask And 1) <> 0 AndAlso _
                (OptionMask And 2) = 0) Then
                OptionMask = (OptionMask And (Not 1S))
            End If

            Dim frm As New frmNotification
            With frm
                .FormCaption = FormCaption
                .MsgStr = MsgStr
                .FontForText = New Font("Arial", Fontsize)
                .FadeoutTimeSec = FadeoutTimeSec
                .OptionMask = OptionMask

                If (OwnerForm IsNot Nothing) Then
                    ' With bit 2 set, or a modal owner, the notice is modeless. Otherwise
                    ' ShowDialog blocks until the notice closes.
                    If ((OptionMask And 2) <> 0 OrElse OwnerForm.Modal) Then
                        .Show(OwnerForm)
                    Else
                        .ShowDialog(OwnerForm)
                        .FontForText.Dispose()
                        .Dispose()
                    End If
                Else
                    ' With no owner and no active form, nothing is shown.
                    Dim ThisForm As Windows.Forms.Form = Windows.Forms.Form.ActiveForm

                    If (ThisForm IsNot Nothing) Then
                        If ((OptionMask And 2) <> 0 OrElse ThisForm.Modal) Then
                            .Show(ThisForm)
                        Else
                            .ShowDialog(ThisForm)
                            .FontForText.Dispose()
                            .Dispose()
                        End If
                    End If
                End If

            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Try
            ' After ShowDialog this runs once the notice has closed. After Show it runs at once.
            If OwnerForm IsNot Nothing AndAlso OwnerForm.IsDisposed = False Then
                NorleniaMisc.FormSetFocus(OwnerForm)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

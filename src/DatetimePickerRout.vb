Module DateTimePickerRout
    Public Sub DateTimePickerSetCustomFormat(ByVal dtPicker As System.Windows.Forms.DateTimePicker, ByVal CustomFormat As String)
        Try
            With dtPicker
                ' CustomFormat only takes effect while Format is Custom.
                .Format = DateTimePickerFormat.Custom
                .CustomFormat = CustomFormat
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DateTimePickerSetValue(ByVal dtPicker As System.Windows.Forms.DateTimePicker, ByVal DateValue As Date)
        'Sets DateTimePicker BETTER than dtPicker.Value = DateValue
        Dim UnsetDate As Date
        Try
            ' UnsetDate is never assigned, so it holds the default Date. A DateValue whose text
            ' matches it leaves the picker as it was.
            If UnsetDate.ToString <> DateValue.ToString Then
                dtPicker.Value = DateValue
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

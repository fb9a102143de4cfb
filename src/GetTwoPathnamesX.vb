Option Strict On
Option Explicit On
Option Compare Binary


Module GetTwoPathnamesX
	''' <summary>
	''' Both paths are replaced only when the form reports Ok. Otherwise they stay unchanged and
	''' SelectedFlag is False. The form is shown modally on OwnerForm, which is brought to the front
	''' afterwards.
	''' </summary>
	Public Sub GetTwoPathnames(ByVal OwnerForm As Form, ByVal FormCaption As String, _
	 ByVal ProsenameOne As String, ByRef PathnameOne As String, ByVal ExtensionOne As String, ByVal ExtensionProseNameOne As String, _
	 ByVal ProsenameTwo As String, ByRef PathnameTwo As String, ByVal ExtensionTwo As String, ByVal ExtensionProseNameTwo As String, _
	 ByVal OptionMask As Short, ByRef SelectedFlag As Boolean)

		' Cleared first so an exception or a cancel leaves SelectedFlag False.
		SelectedFlag = False
		Try
			Dim DialogBox As New frmGetTwoPathnames
			DialogBox.FormCaption = FormCaption
			DialogBox.ProsenameOne = ProsenameOne
			DialogBox.PathnameOne = PathnameOne
			DialogBox.ExtensionOne = ExtensionOne
			DialogBox.ExtensionProseNameOne = ExtensionProseNameOne
			DialogBox.ProsenameTwo = ProsenameTwo
			DialogBox.PathnameTwo = PathnameTwo
			DialogBox.ExtensionTwo = ExtensionTwo
			DialogBox.ExtensionProseNameTwo = ExtensionProseNameTwo
			DialogBox.OptionMask = OptionMask
			DialogBox.ShowDialog(OwnerForm)
			If DialogBox.ReturnValue = MsgBoxResult.Ok Then
				SelectedFlag = True
				PathnameOne = DialogBox.PathnameOne
				PathnameTwo = DialogBox.PathnameTwo
			End If
			DialogBox.Dispose()
			DialogBox = Nothing
			NetMisc.OwnerFormBringToFront(OwnerForm)
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

End Module

Option Strict Off
Option Explicit On
Public Class clsNoFocusTrackBar
	Inherits System.Windows.Forms.TrackBar
	
	Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	
	Protected Overloads Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
		' The base runs first so GotFocus handlers fire; the hide message is then sent on every
		' focus gain.
		MyBase.OnGotFocus(e)
		
		Dim WM_UPDATEUISTATE As Integer = &H128 'update the UI state of the control
		Dim configurate As Integer = DoubleWord(1, 1) 'set the state that hides the focus rectangle
		
		SendMessage(Me.Handle, WM_UPDATEUISTATE, configurate, 0) 'hide the focus rectangle
	End Sub
	
End Class

Option Strict On
Option Explicit On
Option Compare Binary


Imports Microsoft.VisualBasic.CompareMethod

Module GetSwitchX
	''' <summary>
	''' Returns the text right after the first case-insensitive match of SwitchToFind anywhere in
	''' the raw command line, up to the next whitespace outside quotes. A pair of enclosing quotes
	''' is stripped, so /out:"C:\My Dir" gives C:\My Dir. Returns "" if the switch is absent or
	''' nothing follows it.
	''' </summary>
	Public Function CommandLineGetSwitch(ByVal SwitchToFind As String) As String
		Dim ArgStr As String
		Dim I As Integer
		Dim Switch As String = String.Empty
		Dim QuoteInEffect As Boolean = False

		Try
			ArgStr = Command()
			I = InStr(1, ArgStr, SwitchToFind, Text)
			If I > 0 Then
				Dim SwitchFound As Boolean = False
				Dim Keep As Boolean = True

				Dim StartPos As Integer = I + SwitchToFind.Length
				I = StartPos - 1
				Dim Token As String
				While Keep
					If I >= ArgStr.Length Then
						Keep = False
						' If the line ends right after the switch, nothing was consumed and the
						' result stays "".
						If I >= StartPos Then
							SwitchFound = True
						End If
					Else
						I += 1
						Token = ArgStr(I - 1)
						If Token = """" Then
							QuoteInEffect = Not QuoteInEffect
						ElseIf Not QuoteInEffect AndAlso Token <= " " Then
							Keep = False
							SwitchFound = True
							' Step back so the terminating whitespace is not part of the value.
							I -= 1
						End If
					End If
				End While
				If SwitchFound Then
					Switch = ArgStr.Substring(StartPos - 1, I - StartPos + 1)
					If Switch.Length >= 2 AndAlso Switch.Substring(0, 1) = """" AndAlso Switch.Substring(Switch.Length - 1) = """" Then
						Switch = Switch.Substring(1)
						If Switch.Length = 1 Then
							Switch = String.Empty
						Else
							Switch = Switch.Substring(0, Switch.Length - 1)
						End If
					End If
				End If
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

		Return Switch
	End Function

	''' <summary>
	''' Same substring match as CommandLineGetSwitch, so a switch name contained inside another
	''' argument also counts.
	''' </summary>
	Public Function CommandLineSwitchExists(ByVal SwitchToFind As String) As Boolean
		Dim ArgStr As String
		ArgStr = Command()
		Return (InStr(1, ArgStr, SwitchToFind, Text) > 0)
	End Function

End Module

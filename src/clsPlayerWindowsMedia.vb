Imports csds2
''' <summary>
''' Wraps a Windows Media Player object. Initialize creates it and Terminate closes and releases it.
''' Before Initialize or after Terminate, member access raises error 91, which most members swallow
''' silently.
''' </summary>
Friend Class clsPlayerWindowsMedia
	' http://msdn.microsoft.com/library/default.asp?url=/workshop/imedia/windowsmedia/reference/MPObj.asp
	' http://msdn.microsoft.com/library/default.asp?url=/workshop/imedia/windowsmedia/reference/MPObj.asp
	' http://www.codeproject.com/useritems/MediaPlayerInterop.asp

	' See C:\vbnet\Archive\MULTIMEDIA
	' documented at http://www.winamplive.com
	' look for Windows Media Player in DXJAVA1

    Private LocalIsInitializedFlag As Boolean = False

    Private LocalName As String = String.Empty
	Private WithEvents LocalPlayer As WMPLib.WindowsMediaPlayer

	Public Sub New()
		MyBase.New()
        LocalIsInitializedFlag = False
	End Sub

	Public Sub Initialize(ByVal Name As String)
		Try
            If LocalIsInitializedFlag Then
                MsgBox("clsPlayerWindowsMedia - already initialized")
                Return
            End If

            LocalName = Name
			LocalPlayer = New WMPLib.WindowsMediaPlayer
            LocalIsInitializedFlag = True
		Catch ex As Exception
			ExceptionMessage(ex, "")
            LocalIsInitializedFlag = False
		End Try
	End Sub

	''' <summary>
	''' The flag is cleared even if close throws.
	''' </summary>
	Public Sub Terminate()
		Try
            If LocalIsInitializedFlag Then
                LocalPlayer.close()
                LocalPlayer = Nothing
            End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
        LocalIsInitializedFlag = False
	End Sub

	Public ReadOnly Property IsInitialized() As Boolean
		Get
			IsInitialized = LocalIsInitializedFlag
		End Get
	End Property

    Public Sub LoadFile(ByVal MainHwnd As Integer, ByVal FilePathname As String)
        Try
            ' With autoStart off, assigning URL only loads the media. Play starts it.
            LocalPlayer.settings.autoStart = False
            LocalPlayer.URL = FilePathname
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	Public Sub Play()
		Try
            LocalPlayer.controls.play()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Public Sub Pause()
		Try
            LocalPlayer.controls.pause()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

    Public Sub StopAndRewind()
        Try
            LocalPlayer.controls.stop()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	Public ReadOnly Property DurationInSec() As Double
		Get
			Try
                If LocalPlayer Is Nothing Then
                    Return 0
                End If
                If LocalPlayer.currentMedia Is Nothing Then
                    Return 0
                End If
                DurationInSec = LocalPlayer.currentMedia.duration

                If DurationInSec <= 0 Then      ' -1 bug
                    ' USE duration AFTER starts playing the media

                    Dim OldMuteFlag As Boolean = LocalPlayer.settings.mute
                    ' Plays muted so that the duration gets filled in. The loop polls while it
                    ' reads 0 or less, up to 30 times at 200 ms (about 6 seconds), then stops and
                    ' restores the old mute setting.
                    Try
                        LocalPlayer.settings.mute = True
                        LocalPlayer.controls.play()
                        Dim I As Integer = 0
                        Do While DurationInSec <= 0 And I < 30
                            I += 1
                            ' DoEvents lets queued events run during the wait, including ones that may
                            ' release the player, hence the check below.
                            System.Windows.Forms.Application.DoEvents()
                            Threading.Thread.Sleep(200)
                            ' Or evaluates both sides. If LocalPlayer is Nothing, the second test
                            ' raises error 91, and the catch turns that into 0.
                            If LocalPlayer Is Nothing Or LocalPlayer.currentMedia Is Nothing Then
                                Return 0
                            End If
                            DurationInSec = LocalPlayer.currentMedia.duration
                        Loop
                    Finally
                        If LocalPlayer IsNot Nothing Then
                            LocalPlayer.controls.stop()
                            LocalPlayer.settings.mute = OldMuteFlag
                        End If
                    End Try

                End If

			Catch ex As Exception
                ' Error 91 is the VB "object variable not set" error. It returns 0 without a
                ' message.
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
				Return 0.0
			End Try
		End Get
	End Property


	Public Property PositionInSec() As Double
		Get
			Try
                Return LocalPlayer.controls.currentPosition

			Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
            End Try

            Return 0.0
		End Get
		Set(ByVal Value As Double)
            If Value < 0.0 Then
                Return
            End If

            Try
                LocalPlayer.controls.currentPosition = Value

            Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
            End Try
		End Set
	End Property

	Public ReadOnly Property Status() As MediaConstants.MediaStatus
		Get
			Try
				' Ready counts as stopped. Every other play state, and any exception, gives ERROR.
				Select Case LocalPlayer.playState
					Case WMPLib.WMPPlayState.wmppsPaused : Return MediaConstants.MediaStatus.PAUSED
					Case WMPLib.WMPPlayState.wmppsPlaying : Return MediaConstants.MediaStatus.PLAYING
                    Case WMPLib.WMPPlayState.wmppsStopped : Return MediaConstants.MediaStatus.STOPPED
                    Case WMPLib.WMPPlayState.wmppsReady : Return MediaConstants.MediaStatus.STOPPED
                End Select
			Catch ex As Exception
            End Try

            Return MediaConstants.MediaStatus.ERROR
		End Get
	End Property

	Public Property Rate() As Double
		Get
			Try
                Return LocalPlayer.settings.rate

            Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
			End Try
            ' 1.0 is the fallback when the player cannot be read.
            Return 1.0

		End Get
		Set(ByVal Value As Double)
            If Value <= 0.0 Then
                Return
            End If

            Try
                ' wmp rate valid range is 0.0-10.0
                LocalPlayer.settings.rate = Value

            Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
            End Try
		End Set
	End Property

	Public Property VolumePercent() As Integer
		Get
			Try
				Return LocalPlayer.settings.volume
			Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
			End Try
			' 50 is the fallback when the player cannot be read.
			Return 50
		End Get
		Set(ByVal Value As Integer)
            If Value < 0% Or Value > 100% Then
                Return
            End If

            Try
                ' wmp volume valid range is 0%-100%
                LocalPlayer.settings.volume = Value
			Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
			End Try
		End Set
	End Property

	Public Property Balance() As Integer
		Get
			Try
                Return LocalPlayer.settings.balance
            Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
                Return 0
            End Try
		End Get
		Set(ByVal Value As Integer)
            If Value < -100 Or Value > 100 Then
                Return
            End If

            Try
                ' wmp balance valid range is -100 - 100
                LocalPlayer.settings.balance = Value
			Catch ex As Exception
                If Err.Number <> 91 Then
                    ExceptionMessage(ex, "")
                End If
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Shows the error code in hex and the source URL. ToString("X") prints a negative code as its
    ''' 8-digit two's-complement form.
    ''' </summary>
    Private Sub Player1_MediaError(ByVal pMediaObject As Object) Handles LocalPlayer.MediaError
        Try
            Dim eItem As WMPLib.IWMPErrorItem
            Dim oMedia As WMPLib.IWMPMedia2
            Dim sMsg As String

            oMedia = TryCast(pMediaObject, WMPLib.IWMPMedia2)

            eItem = oMedia.Error
            sMsg = "Media error " & eItem.errorCode.ToString("X") & vbCrLf & vbCrLf & "File = " & oMedia.sourceURL
            MsgBox(sMsg, vbOKOnly, "CSDS - Windows Media Player")

        Catch exInvalidCast As InvalidCastException
            MsgBox("InvalidCastException", vbOKOnly, "CSDS - Windows Media Player")
        End Try
    End Sub

End Class

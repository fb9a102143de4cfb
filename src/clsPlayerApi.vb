Imports csds2
''' <summary>
''' Plays a CD track or a media file through the Mm* calls, all addressed by the alias in LocalName.
''' Call Initialize before anything else, and Terminate to close the device.
''' </summary>
Friend Class clsPlayerApi
	''' <summary>
	''' 0.05 seconds. A position at or below this is reported as 0.
	''' </summary>
	Private Const TIME_EPSILON As Double = 50.0 / 1000.0

    Private LocalIsInitializedFlag As Boolean = False
    Private ApiCdFlag As Boolean
    Private ApiCdTrack As Short
    Private ApiFramesPerSecond As Integer

    Private BalanceValue As Integer
    Private BalanceLeftRatio As Single
    Private BalanceRightRatio As Single

    Private LocalName As String = String.Empty

	Public Sub New()
		MyBase.New()
        LocalIsInitializedFlag = False
	End Sub

	''' <summary>
	''' A second call shows a message and keeps the first name. Name becomes the device alias for
	''' every later Mm call.
	''' </summary>
	Public Sub Initialize(ByVal Name As String)
		Try
            If LocalIsInitializedFlag Then
                MsgBox("clsPlayerApi - already initialized")
                Return
            End If

            LocalName = Name
            BalanceValue = 50
            BalanceLeftRatio = 1.0F
            BalanceRightRatio = 1.0F
            LocalIsInitializedFlag = True
		Catch ex As Exception
			ExceptionMessage(ex, "")
            LocalIsInitializedFlag = False
		End Try
	End Sub

	''' <summary>
	''' The flag is cleared even if the close throws, so Initialize can run again afterwards.
	''' </summary>
	Public Sub Terminate()
		Try
            If LocalIsInitializedFlag Then
                MmClose(LocalName)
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

    Public Sub LoadFile(ByVal MainHwnd As Integer, ByVal FilePathname As String, ByRef SuccessFlag As Boolean)
        SuccessFlag = False
        Dim DeviceTypeStr As String
        Try
            ' Closes whatever this alias had open before opening the new file under the same
            ' alias.
            MmClose(LocalName)

            Select Case GetFileExtension(FilePathname, True)
                Case ".CDA"
                    ApiCdFlag = True

                    DeviceTypeStr = "CDAudio"
                    ' The track number is read from the file name from its sixth character on,
                    ' e.g. "Track05" gives "05".
                    ApiCdTrack = ValInt16(Mid(FilenameLessExtensionFromPathname(FilePathname), 6))

                Case Else
                    ApiCdFlag = False

                    DeviceTypeStr = "MPEGVideo"

            End Select

            MmOpen(MainHwnd, LocalName, FilePathname, DeviceTypeStr, SuccessFlag, 0)
            If SuccessFlag Then
                ' Frames per second is only refreshed on a successful open. PositionInSec divides
                ' and multiplies by it.
                ApiFramesPerSecond = MmGetFramesPerSecond(LocalName, ApiCdFlag, ApiCdTrack)
                If ApiCdFlag Then
                    MmCdSeekToTrack(LocalName, ApiCdTrack)
                End If
                MmChannelOnOrOff(LocalName, "all", "on")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub Play()
        Try
            ' From stopped, a CD jumps to frame 0 and a file plays. Any other status resumes.
            If MmGetStatus(LocalName) = MediaConstants.MediaStatus.STOPPED Then
                If ApiCdFlag Then
                    MmJumpToFrame(LocalName, 0, 1)
                Else
                    MmJustPlay(LocalName)
                End If
            Else
                MmResume(LocalName)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub Pause()
        Try
            MmPause(LocalName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StopAndRewind()
        Try
            MmStopAndRewind(LocalName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public ReadOnly Property DurationInSec() As Double
        Get
            Try
                If LocalIsInitializedFlag = False Then
                    Return 0.0
                End If
                DurationInSec = MmGetDurationSec(LocalName, ApiCdFlag, ApiCdTrack)

            Catch ex As Exception
                ExceptionMessage(ex, "")
                Return 0.0
            End Try
        End Get
    End Property

    Public Property PositionInSec() As Double
        Get
            Try
                If LocalIsInitializedFlag = False Then
                    Return 0.0
                End If

                ' Frames to seconds, e.g. 300 frames at 75 per second give 4.0 seconds.
                Dim X As Double = (MmGetFramePosition(LocalName) / ApiFramesPerSecond)
                If X > TIME_EPSILON Then
                    Return X
                Else
                    Return 0.0
                End If
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try

            Return 0.0
        End Get

        Set(ByVal Value As Double)
            If Value < 0.0 Then
                Return
            End If

            Try
                ' Seconds to frames, e.g. 2.5 seconds at 75 per second give 187.5. Negative values
                ' are ignored.
                MmJumpToFrame(LocalName, Value * ApiFramesPerSecond, 1)
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
        End Set
    End Property

    Public ReadOnly Property Status() As MediaConstants.MediaStatus
        Get
            ' Exceptions here are not reported. They fall through to ERROR.
            Try
                Return MmGetStatus(LocalName)
            Catch ex As Exception

            End Try
            Return MediaConstants.MediaStatus.ERROR
        End Get
    End Property

    Public Property Rate() As Double
        Get
            Try
                ' The raw rate is scaled by 0.1 on read. The setter passes Value * 100, e.g. 1.5
                ' is sent as 150.
                Return MmGetRate(LocalName) * 0.1
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
            Return 1.0
        End Get
        Set(ByVal Value As Double)
            ' Zero and negative rates are ignored.
            If Value <= 0.0 Then
                Return
            End If

            Try
                MmSetRate(LocalName, Value * 100, ApiCdFlag)
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
        End Set
    End Property

	Public Property VolumePercent() As Integer
		Get
			Try
				' Always returns 100. The value set is not stored.
				Return 100
			Catch ex As Exception
				ExceptionMessage(ex, "")
			End Try
			Return 50
		End Get
		Set(ByVal Value As Integer)
            ' Values outside 0 to 100 are ignored.
            If Value < 0% Or Value > 100% Then
                Return
            End If

            Try
                If BalanceValue >= 50 Then
                    BalanceLeftRatio = 1.0F
                Else
                    BalanceLeftRatio = (BalanceValue * 0.02)
                End If
                If BalanceValue <= 50 Then
                    BalanceRightRatio = 1.0F
                Else
                    BalanceRightRatio = ((100 - BalanceValue) * 0.02)
                End If

                MmSetVolumeAndBalance(LocalName, Value, ApiCdFlag, BalanceLeftRatio, BalanceRightRatio)
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
		End Set
	End Property

	Public Property Balance() As Integer
        Get
            Try
                Return 0
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
            Return 0
        End Get
        Set(ByVal Value As Integer)
            ' Values outside 0 to 100 are ignored; 50 is the centre.
            If Value < 0 Or Value > 100 Then
                Return
            End If

            Try
                BalanceValue = Value
                ' Worked numbers: 20 gives left 0.4 and right 1.0, 80 gives left 1.0 and right
                ' 0.4, and 50 gives 1.0 for both.
                If BalanceValue >= 50 Then
                    BalanceLeftRatio = 1.0F
                Else
                    BalanceLeftRatio = (Value * 0.02)
                End If
                If BalanceValue <= 50 Then
                    BalanceRightRatio = 1.0F
                Else
                    BalanceRightRatio = ((100 - Value) * 0.02)
                End If

                ' The volume sent is the VolumePercent getter, which always returns 100.
                MmSetVolumeAndBalance(LocalName, VolumePercent, ApiCdFlag, BalanceLeftRatio, BalanceRightRatio)
            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
        End Set
    End Property

End Class

#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

Module DirectShowX
  ''' <summary>
  ''' All four interfaces are views of the one filter graph made in DirectShow_LoadFile. The other
  ''' routines use them without a null check and rely on their Try blocks when nothing is loaded.
  ''' </summary>
  Private objMediaEvent As QuartzTypeLib.IMediaEvent = Nothing
  Private objMediaControl As QuartzTypeLib.IMediaControl = Nothing
  Private objMediaPosition As QuartzTypeLib.IMediaPosition = Nothing
  Private objBasicAudio As QuartzTypeLib.IBasicAudio = Nothing

#Region " DirectShow Load File "

  ''' <summary>
  ''' Returns True once the file is rendered and set to full volume, centre balance, normal speed
  ''' and the start. A missing file shows a message box and returns False with ErrorMessage empty.
  ''' </summary>
  Public Function DirectShow_LoadFile(ByRef FilePathname As String, _
    ByRef ErrorMessage As String) As Boolean

    ErrorMessage = String.Empty

    Try
      If Not (ExistFile(FilePathname)) Then
        MsgBox(FilePathname & vbNewLine & vbNewLine & "File not found")
      Else
        objMediaControl = CType(New QuartzTypeLib.FilgraphManager, QuartzTypeLib.IMediaControl)
        objMediaControl.RenderFile(FilePathname)

        objBasicAudio = CType(objMediaControl, QuartzTypeLib.IBasicAudio)
        objBasicAudio.Volume = 0
        objBasicAudio.Balance = 0

        objMediaEvent = CType(objMediaControl, QuartzTypeLib.IMediaEvent)

        objMediaPosition = CType(objMediaControl, QuartzTypeLib.IMediaPosition)
        objMediaPosition.Rate = 1
        objMediaPosition.CurrentPosition = 0

        Return True
      End If

    Catch ex As Exception
      ' Err is filled from the caught exception, so it carries the COM error code.
      Select Case Err.Number
        Case Is = -2147220968
          ErrorMessage = "The file could not be decoded using DirectShow  (" & CStr(Err.Number) & ")  0x" & _
            Hex(Err.Number) & vbNewLine & vbNewLine & "File = " & FilePathname
        Case Else
          ErrorMessage = "DirectShow was unable to load the music file." & vbNewLine & vbNewLine & Err.Description & _
            "  (" & CStr(Err.Number) & ")  0x" & Hex(Err.Number) & vbNewLine & vbNewLine & "File = " & FilePathname
      End Select
    End Try

    Return False

  End Function      'End Function - DirectShow_LoadFile

#End Region

#Region " DirectShow Play "

  Public Sub DirectShow_Play()

    Try
      objMediaControl.Run()
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub         'End Sub - DirectShow_Play

#End Region

#Region " DirectShow Stop and Rewind "

  Public Sub DirectShow_StopAndRewind()

    Try
      objMediaControl.Stop()
      ' Stop leaves the position where it is, so the rewind is done here.
      objMediaPosition.CurrentPosition = 0
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_StopAndRewind

#End Region

#Region " DirectShow Pause "

  Public Sub DirectShow_Pause()

    Try
      objMediaControl.Stop()
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_Pause

#End Region

#Region " DirectShow Volume Percent "

  Public Sub DirectShow_VolumePercent(ByVal VolumePercent As Integer)
    Dim x As Single
    Dim Volume As Integer

    Try
      ' The volume scale runs from -10000 (silent) to 0 (full); 1% or less maps to silence.
      If VolumePercent >= 100 Then
        Volume = 0
      ElseIf VolumePercent <= 1 Then
        Volume = -10000
      Else
        x = CSng(Math.Log(VolumePercent) / Math.Log(100) * 100)
        ' For example, 10% gives a log ratio of 0.5, x = 50 and Volume = -5000; 50% gives x of
        ' about 84.9 and Volume of about -1505.
        Volume = CInt((x * 100) - 10000)  'since the scale is -10,000 to 0, must move the log to negative numbers
      End If

      objBasicAudio.Volume = Volume
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_VolumePercent

#End Region

#Region " DirectShow Balance "

  Public Sub DirectShow_Balance(ByVal Balance As Integer)

    Try
      If Balance >= 100 Then
        Balance = 100
      ElseIf Balance <= -100 Then
        Balance = -100
      End If
      objBasicAudio.Balance = Balance
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_Balance

#End Region

#Region " DirectShow Rate "

  Public Sub DirectShow_Rate(ByVal NewRate As Single)

    Try
      If NewRate >= 2.26 Then
        NewRate = 2.26
      ElseIf NewRate <= 0.0 Then
        NewRate = 0.0
      End If
      objMediaPosition.Rate = CDbl(NewRate)
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_Rate

#End Region

#Region " DirectShow Position in Sec "

  Public Sub DirectShow_PositionInSec(ByVal TimeInSeconds As Single)

    Try
      ' A request outside 0 to the duration is ignored and the position stays put.
      If TimeInSeconds < objMediaPosition.Duration AndAlso TimeInSeconds >= 0.0 Then
        objMediaPosition.CurrentPosition = CDbl(TimeInSeconds)
      End If
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_PositionInSec

#End Region

#Region " DirectShow Get Position in Sec "

  Public Function DirectShow_GetPositionSec() As Single

    Try
      Return CSng(objMediaPosition.CurrentPosition)
    Catch ex As Exception
      'Don't throw an exception
    End Try

    ' -1 means no file or a failed read; DirectShow_DurationInSec returns 0 in the same case.
    Return -1.0!

  End Function

#End Region

#Region " Directshow Close "

  Public Sub DirectShow_Close()

    Try
      objMediaControl.Stop()

      objBasicAudio = Nothing
      objMediaEvent = Nothing
      objMediaControl = Nothing
      objMediaPosition = Nothing

      ' After the references are dropped, the COM objects wait for garbage collection; forcing a
      ' collection brings that forward.
      GC.Collect()
    Catch ex As Exception
      'Don't throw an exception
    End Try

  End Sub     'End Sub - DirectShow_Close

#End Region

#Region " Directshow Return Duration in Sec "

  Public Function DirectShow_DurationInSec() As Single

    Try
      Return CSng(objMediaPosition.Duration)
    Catch ex As Exception
      'Don't throw an exception
    End Try

    Return 0.0!

  End Function

#End Region

#Region " DirectShow Status "

  ''' <summary>
  ''' DirectShow_Pause also stops the graph, so stopped and paused are told apart by position. At
  ''' the start or end the result is STOPPED, anywhere else PAUSED. A running graph at either end
  ''' also counts as STOPPED.
  ''' </summary>
  Public Function DirectShow_Status() As MediaConstants.MediaStatus
    Dim State As Integer
    Dim CurrentTimeMSec As Integer
    Dim DurationMSec As Integer
    Dim TempInt As Integer

    Try
      If Not (objMediaControl Is Nothing) Then
        ' A timeout of 0 returns at once instead of waiting for a state change to finish.
        objMediaControl.GetState(0, State)
        Select Case State
          Case QuartzTypeLib.FilterState.State_Stopped
            CurrentTimeMSec = Convert.ToInt32(DirectShow_GetPositionSec() * MusicX.SECONDS_TO_MILLISEC)
            DurationMSec = Convert.ToInt32(DirectShow_DurationInSec() * MusicX.SECONDS_TO_MILLISEC)
            ' Positions are compared in 10 ms steps: with a 183.456 s duration (18345), any
            ' position from 183.450 s counts as the end.
            TempInt = CurrentTimeMSec \ 10
            If TempInt = 0 OrElse TempInt = DurationMSec \ 10 Then
              Return MediaConstants.MediaStatus.STOPPED
            Else
              Return MediaConstants.MediaStatus.PAUSED
            End If
          Case QuartzTypeLib.FilterState.State_Running
            CurrentTimeMSec = Convert.ToInt32(DirectShow_GetPositionSec() * MusicX.SECONDS_TO_MILLISEC)
            DurationMSec = Convert.ToInt32(DirectShow_DurationInSec() * MusicX.SECONDS_TO_MILLISEC)
            TempInt = CurrentTimeMSec \ 10
            If TempInt = 0 OrElse TempInt = DurationMSec \ 10 Then
              Return MediaConstants.MediaStatus.STOPPED
            Else
              Return MediaConstants.MediaStatus.PLAYING
            End If
        End Select
      End If
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try

    ' Also returned when nothing is loaded or the state query fails.
    Return MediaConstants.MediaStatus.STOPPED

  End Function

#End Region
End Module

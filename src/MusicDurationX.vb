Module MusicDurationX
    '--------------------------------------------------------------------
    ' Description: Utility functions for CSDS2
    '--------------------------------------------------------------------
    '
#Region "Declarations"
    Private Const CONVERT_MILLISEC_TO_SEC As Double = 0.001
#End Region

#Region "External API"

    ''' <summary>
    ''' Each method runs only while the duration is still 0 or less, in the order shown. Returns 0
    ''' when the file is not found or every method fails.
    ''' </summary>
    Function MusicGetDurationSec(ByVal MusicRec As DatabaseCsdsX.MusicRecord) As Single
        '---------------------------------------------------------------------
        ' Description: Get duration in seconds for a music clip.
        ' Returns: duration, or 0 = error
        '---------------------------------------------------------------------
        Dim Found As Boolean
        Dim FileSpec As String
        '
        Dim DurationSec As Single = 0
        Dim Sound As clsPlayerWindowsMedia
        FileSpec = GetMp3Pathname(MusicRec.MusicPathname, Found)
        ' Nothing has been assigned to the function result here, so the default 0 is returned.
        If (Not Found) Then Exit Function
        ' Get duration via file explorer
        DurationSec = FileExplorerGetDurationMillisec(FileSpec) * CONVERT_MILLISEC_TO_SEC
        If (DurationSec <= 0) Then
            ' Get duration via WMP player
            Try
                Sound = New clsPlayerWindowsMedia
                Sound.Initialize("TEMPWMP")
                Sound.LoadFile(MainX.MainHwnd, FileSpec)
                DurationSec = Sound.DurationInSec
                Sound.Terminate()
                Sound = Nothing
            Catch ex As Exception
                DurationSec = 0
            End Try
        End If
        If (DurationSec <= 0) Then
            ' Method 2, get duration via direct show (fupes bass)
            Try
                Dim ErrorMessage As String
                ErrorMessage = ""
                DirectShow_LoadFile(FileSpec, ErrorMessage)
                ' A non-empty ErrorMessage means the load failed, so the duration stays 0.
                If Not (ErrorMessage.Length > 0) Then DurationSec = DirectShow_DurationInSec()
            Catch ex As Exception
                DurationSec = 0
            End Try
        End If
        If (DurationSec <= 0) Then
            ' Method 3, get duration via multimedia (lousy bass)
            Try
                MusicPlayerControl(Mpc.STOP_AND_REWIND)
                Dim Playing As Boolean
                MmOpen(MainHwnd, "CsdsMusicEditDbApi", FileSpec, "MPEGVideo", Playing, 1)
                ' The duration is read and the alias closed only when MmOpen reports Playing.
                If (Playing) Then
                    DurationSec = MmGetDurationSec("CsdsMusicEditDbApi", False, -1)
                    MmClose("CsdsMusicEditDbApi")
                End If
            Catch ex As Exception
            End Try
        End If
        If (DurationSec <= 0) Then
            ' Load Player OCX directly
            Try
                ' When the player form is not loaded, the result stays 0.
                If (MusicPlayerLoadedFlag) Then
                    With FormMusicPlayer
                        Dim Success As Boolean
                        .MusicLoad2(0, FileSpec, MusicRec.Title, Success)
                        If (Success) Then
                            DurationSec = .ExternalGetDurationSec()
                        Else
                            DurationSec = 0
                        End If
                    End With
                End If
            Catch ex As Exception
            End Try
        End If
        Return (DurationSec)
    End Function
#End Region

#Region "Internal Functions"

    Function FileExplorerGetDurationMillisec(ByVal MusicPathname As String) As Integer
        '------------------------------------------------------
        ' Description: Get mp3 file duration in milliseconds.
        ' Returns: duration in millisec
        '------------------------------------------------------
        Dim DurationMillisec As Integer = 0
        Try
            Dim Duration As String
            Dim LongDuration As Long
            Dim Shell As Object
            Dim [NameSpace] As Object
            Dim Shfolder As Object
            Shell = CreateObject("Shell.Application")
            [NameSpace] = Shell.NameSpace(0)
            Shfolder = [NameSpace].ParseName(MusicPathname)
            Duration = Shfolder.ExtendedProperty("{64440490-4C8B-11D1-8B70-080036B11A03},3")
            [NameSpace] = Nothing
            ' CLng throws on an empty or non-numeric property value. The Catch then makes this
            ' function return 0.
            LongDuration = CLng(Duration)
            ' Integer division turns the shell value into milliseconds. For example, 30,000,000 \
            ' 10000 = 3000 ms, which the caller scales to 3.0 s.
            DurationMillisec = LongDuration \ 10000
        Catch ex As Exception
            DurationMillisec = 0
        End Try
        Return (DurationMillisec)
    End Function

#End Region

End Module

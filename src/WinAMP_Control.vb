Module WinAMP_Control

    ''' <summary>
    ''' Empty means not configured, and Winamp_Start prompts for it.
    ''' </summary>
    Public WinampPathname As String = String.Empty
    Private WAClassName As String = "WaCsds"
    ''' <summary>
    ''' Set only by Winamp_Start once the window is found and cleared by Winamp_Close. Position,
    ''' length, version and seek calls do nothing while it is False.
    ''' </summary>
    Public WinampOpenFlag As Boolean = False
    Public hWndWinamp As IntPtr

    ''' <summary>
    ''' Separate declaration so the structure is passed by reference, as WM_COPYDATA expects a
    ''' pointer in lParam.
    ''' </summary>
    Private Declare Function CopyDataSendMessage Lib "user32" Alias "SendMessageA" _
    (ByVal WndID As IntPtr, _
    ByVal wMsg As Integer, _
    ByVal wParam As Integer, _
    ByRef lParam As COPYDATASTRUCT) As Integer

    Private Declare Function lstrcpy Lib "kernel32" Alias "lstrcpyA" _
            (ByVal lpString1 As String, _
            ByVal lpString2 As String) As Integer

    Private Declare Auto Function FindWindow Lib "user32.dll" _
        (ByVal lpClassName As String, _
         ByVal lpWindowName As String) As IntPtr
    Private Declare Function SendMessage Lib "user32" _
    Alias "SendMessageA" _
    (ByVal hwnd As IntPtr, _
     ByVal wMsg As Integer, _
     ByVal wParam As Integer, _
     ByVal lParam As Integer) As Integer

    Private Const DOUBLE_QUOTE As String = """"

    ' SEND MESSAGE Related Constants  (Winamp 1.x ONLY)
    Private Const WM_COMMAND As Integer = &H111
    Private Const WM_COPYDATA As Integer = &H4A
    Private Const IPC_PLAYFILE As Integer = 100


    '     WINAMP WINDOW MESSAGES  (Winamp for windows - 2.x or 3.x or higher)
    Private Const WM_USER As Integer = &H400
    Private Const WA_GETVERSION As Short = 0
    Private Const WA_PLAYLIST_CLEAR As Short = 101
    Private Const WA_GETSTATUS As Short = 104   'Obtains Winamp's play status: 0=stopped, 1=playing, 3=paused
    Private Const WA_GETTRACKPOSITION As Short = 105    'Gets the *current* position in milliseconds.
    Private Const WA_SEEKTOPOSITION As Short = 106      'Rewinds/ fast forwards to desired position (in milliseconds).
    Private Const WA_WRITEPLAYLIST As Short = 120
    Private Const WA_SETVOLUME As Short = 122
    Private Const WA_SETBALANCE As Short = 123
    Private Const WA_PLAYLIST_LENGTH As Short = 124
    Private Const WA_GETEQDATA As Short = 127              'Gets the 10-band equalizer data, LParam must be 127
    Private Const WA_SETEQDATA As Short = 128           '  Sets the equalizer.
    Private Const WA_RESTART As Short = 135             '  Hits the restart button.
    Private Const WA_REFRESHPLCACHE As Short = 247      '  Re-reads all the files in the playlist-- must call this before checking any file names.

    '    POSITION constants for clearing Winamp Playlist  (special)
    Private Const POSITION_CURRENT As Integer = 0
    Private Const POSITION_END As Integer = 1

    '    WA_TOGGLE Constants - Winamp Toggle Buttons
    '       Used with WinApp     WM_COMMAND
    Private Const WA_PREVTRACK As Integer = 40044
    Private Const WA_NEXTTRACK As Integer = 40048
    Private Const WA_PLAYLISTHOME As Integer = 40154
    Private Const WA_PLAYLISTEND As Integer = 40158
    Private Const WA_PLAY As Integer = 40045
    Private Const WA_PAUSE As Integer = 40046
    Private Const WA_STOP As Integer = 40047
    Private Const WA_FADEOUTSTOP As Integer = 40147
    Private Const WA_STOPAFTERTRACK As Integer = 40157
    Private Const WA_FASTFORWARD As Integer = 40148
    Private Const WA_FASTREWIND As Integer = 40144
    Private Const WA_DIALOG_OPENFILE As Integer = 40029
    Private Const WA_DIALOG_OPENURL As Integer = 40155
    Private Const WA_DIALOG_FILEINFO As Integer = 40188
    Private Const WA_DIALOG_JUMPTOTIME As Integer = 40193
    Private Const WA_DIALOG_JUMPTOFILE As Integer = 40194
    Private Const WA_DIALOG_SKINSELECTOR As Integer = 40219
    Private Const WA_DIALOG_CONFIGUREVISUALPLUGIN As Integer = 40221
    Private Const WA_DIALOG_VISUALOPTIONS As Integer = 40190
    Private Const WA_DIALOG_VISUALPLUGINOPTIONS As Integer = 40191
    Private Const WA_VOLUME_UP As Integer = 40058
    Private Const WA_VOLUME_DOWN As Integer = 40059
    Private Const WA_DISPLAY_TIME_ELAPSED As Integer = 40037
    Private Const WA_DISPLAY_TIME_REMAINING As Integer = 40038
    Private Const WA_STARTVISUALPLUGIN As Integer = 40192
    Private Const WA_TOGGLE_PREFERENCES As Integer = 40012
    Private Const WA_TOGGLE_ABOUT As Integer = 40041
    Private Const WA_TOGGLE_AUTOSCROLL As Integer = 40189
    Private Const WA_TOGGLE_ALWAYSONTOP As Integer = 40019
    Private Const WA_TOGGLE_WINDOWSHADE As Integer = 40064
    Private Const WA_TOGGLE_PLAYLISTWINDOWSHADE As Integer = 40266
    Private Const WA_TOGGLE_DOUBLESIZE As Integer = 40165
    Private Const WA_TOGGLE_EQ As Integer = 40036
    Private Const WA_TOGGLE_PLAYLIST As Integer = 40040
    Private Const WA_TOGGLE_MAINWINDOW As Integer = 40258
    Private Const WA_TOGGLE_MINIBROWSER As Integer = 40298
    Private Const WA_TOGGLE_EASYMOVE As Integer = 40186
    Private Const WA_TOGGLE_REPEAT As Integer = 40022
    Private Const WA_TOGGLE_SHUFFLE As Integer = 40023
    Private Const WA_RELOADSKIN As Integer = 40291
    Private Const WA_CLOSE As Integer = 40001

    '    Structure for Winamp 1.x only
    Private Structure COPYDATASTRUCT
        Dim dwData As IntPtr
        Dim cbData As Integer
        Dim lpData As IntPtr
    End Structure


    ''' <summary>
    ''' Resolves to the Program Files folder plus Winamp\winamp.exe, whether or not the file exists.
    ''' </summary>
    Public Function Winamp_DefaultPathname() As String

        'WinAmp 3.x+ ONLY
        Dim DefaultPathname As String

        DefaultPathname = FileRoutX.FolderAndFilename( _
            FolderRoutX.FolderProgramFiles(), "Winamp\winamp.exe")

        Return DefaultPathname

    End Function

    Public Sub Winamp_SetEQValue(ByVal EQ_Index As Integer, ByVal EQ_Value As Integer)
        'WinAmp 3.x+ ONLY

        'EQ_Index = 0..9
        '   0 = Band 1 = "31 Hz"
        '   1 = Band 2 = "62 Hz"
        '   2 = Band 3 = "125 Hz"
        '   3 = Band 4 = "250 Hz"
        '   4 = Band 5 = "500 Hz"
        '   5 = Band 6 = "1 KHz"
        '   6 = Band 7 = "2 KHz"
        '   7 = Band 8 = "4 KHz"
        '   8 = Band 9 = "8 KHz"
        '   9 = Band 10 = "16 KHz"

        'EQ_Value = 0 to 63,   31 = 0db
        '      0 = -12db
        '     63 = +12db

        Try
            ' Out-of-range index or value is ignored silently.
            If EQ_Index < 0 Or EQ_Index > 9 Then Exit Sub
            If EQ_Value < 0 Or EQ_Value > 63 Then Exit Sub

            ' With WM_USER the lParam carries the command number and wParam its argument. The 127
            ' read selects the band, and the 128 write that follows applies to that band, so the
            ' two calls must stay in this order.
            SendMessage(hWndWinamp, WM_USER, EQ_Index, 127)
            SendMessage(hWndWinamp, WM_USER, EQ_Value, 128)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub Winamp_SetPreAmpValue(ByVal PreAmp_Value As Integer)

        'WinAmp 3.x+ ONLY

        '    Set PreAmp Equalizer Value = Uses 127 + 128 like a regular EQ

        'PreAmp_Value = 0 to 63,   31 = 0db
        '      0 = -12db
        '     63 = +12db

        Try
            If PreAmp_Value < 0 Or PreAmp_Value > 63 Then Exit Sub

            ' Index 10 is one past the ten bands 0..9 and addresses the preamp through the same
            ' 127/128 pair.
            SendMessage(hWndWinamp, WM_USER, 10, 127)
            SendMessage(hWndWinamp, WM_USER, PreAmp_Value, 128)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub Winamp_Playlist_Clear()
        'WinAmp 3.x+ ONLY
        Dim intReturn As Integer

        ' The return value is not checked.
        intReturn = SendMessage(hWndWinamp, WM_USER, 0, 101)

    End Sub

    Public Function Winamp_FindWindow() As Boolean
        ' WinAMP 3.x+ ONLY

        Static WinampCollection() As IntPtr
        Dim HitCount As Integer

        HitCount = WindowFindWindowLike(WinampCollection, IntPtr.Zero, "*", "*" & WAClassName & "*")
        If HitCount > 0 Then
            ' Element 1 of the collection is taken as the player window.
            hWndWinamp = WinampCollection(1)
            If WinampDebugFlag Then WinampDebug("Winamp_FindWindow = FOUND" & vbCrLf & vbCrLf & _
                             "Count = " & CStr(HitCount) & vbCrLf & vbCrLf & _
                             "hWndWinAmp = " & hWndWinamp.ToString)
        Else
            ' IntPtr.Zero marks "not found", and calls sent to it reach no player.
            hWndWinamp = IntPtr.Zero
            If WinampDebugFlag Then WinampDebug("Winamp_FindWindow = NOT FOUND")
        End If
        ' True exactly when a window handle was found.
        Winamp_FindWindow = (hWndWinamp <> IntPtr.Zero)
    End Function

    Public Function Winamp_GetStatus() As MediaConstants.MediaStatus
        'WinAmp 3.x+ ONLY
        Dim rc As Integer

        'returns: PAUSED, PLAYING, or STOPPED
        Try
            ' Message 104 returns 1 for playing and 3 for paused; any other value is treated as
            ' stopped.
            rc = SendMessage(hWndWinamp, WM_USER, 0, 104)
            Select Case rc
                Case 1
                    Return MediaConstants.MediaStatus.PLAYING

                Case 3
                    'Winamp says it is PAUSED, so double-check to make sure
                    '    it is not stopped by comparing pause position to length
                    Dim CurrentPosition As Integer = Winamp_GetTrackPositionMillisec()
                    ' Paused is trusted only when the position is inside the track. A position of
                    ' zero or less, or within 200 ms of the end, counts as STOPPED. Example:
                    ' length 180000, position 179850 gives 180050 >= 180000, so STOPPED.
                    If CurrentPosition <= 0 OrElse _
                       CurrentPosition + 200 >= Winamp_GetTrackLengthMillisec() Then
                        Return MediaConstants.MediaStatus.STOPPED
                    Else
                        Return MediaConstants.MediaStatus.PAUSED
                    End If

                Case Else
                    Return MediaConstants.MediaStatus.STOPPED
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ' ERROR is returned only when the query throws.
            Return MediaConstants.MediaStatus.ERROR
        End Try

    End Function

    Public Function Winamp_GetTrackPositionMillisec() As Integer
        'returns Position in milliseconds - gets current as needed for Waveform OCX
        ' WinAmp 3.x+ ONLY

        'MULTIPLE THREAD GUARD
        Static CurPosition As Integer = -1
        Static InProgressFlag As Boolean = False

        If InProgressFlag Then Return CurPosition
        InProgressFlag = True
        Try
            If WinampOpenFlag Then
                CurPosition = SendMessage(hWndWinamp, WM_USER, 0, 105)
            Else
                CurPosition = -1
            End If
        Catch ex As Exception
            CurPosition = -1
        End Try
        InProgressFlag = False
        Return CurPosition

    End Function

    Public Function Winamp_GetEQValue(ByVal EQ_Index As Integer) As Integer
        ' WinAmp 3.x+ ONLY
        'EQ_Index = 0..9
        '   0 = Band 1 = "31 Hz"
        '   1 = Band 2 = "62 Hz"
        '   2 = Band 3 = "125 Hz"
        '   3 = Band 4 = "250 Hz"
        '   4 = Band 5 = "500 Hz"
        '   5 = Band 6 = "1 KHz"
        '   6 = Band 7 = "2 KHz"
        '   7 = Band 8 = "4 KHz"
        '   8 = Band 9 = "8 KHz"
        '   9 = Band 10 = "16 KHz"

        'returns equalizer value as 0 to 63,   31 = 0db
        '      0 = -12db
        '     63 = +12db

        If EQ_Index < 0 Or EQ_Index > 9 Then Return -1

        Winamp_GetEQValue = SendMessage(hWndWinamp, WM_USER, EQ_Index, 127)
    End Function

    Public Function Winamp_GetPreAmpValue() As Integer
        ' WinAmp 3.x+ ONLY

        'returns equalizer value as 0 to 63,   31 = 0db
        '      0 = -12db
        '     63 = +12db


        Winamp_GetPreAmpValue = SendMessage(hWndWinamp, WM_USER, 10, 127)


    End Function


    Public Sub Winamp_SetTrackPositionMillisec(ByVal Millisec As Integer)
        Dim ForwardMillisec As Integer
        'WinAMp 3.x+ ONLY
        'commanded position does not have the same precision as my read position
        Try
            If WinampOpenFlag = False Then Exit Sub
            ' Positions up to 1000 ms are sent as given. Larger ones get 9 ms added, e.g. 5000
            ' becomes 5009. A request past the track length is replaced by the length.
            If Millisec <= 1000 Then
                ForwardMillisec = Millisec
            Else
                ForwardMillisec = Millisec + 9
                If Millisec > Winamp_GetTrackLengthMillisec() Then
                    ForwardMillisec = Winamp_GetTrackLengthMillisec()
                End If
            End If
            SendMessage(hWndWinamp, WM_USER, ForwardMillisec, 106)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub Winamp_SetVolumePercent(ByVal VolumePercent As Integer)
        Dim VolumeData As Integer

        Try
            If VolumePercent > 100 Then
                VolumePercent = 100
            ElseIf VolumePercent < 0 Then
                VolumePercent = 0
            End If

            ' Scales 0..100 to the 0..255 range: 100 gives 255, and 50 gives CInt(127.5) = 128
            ' because CInt rounds halves to even.
            VolumeData = CInt(VolumePercent * 2.55)

            SendMessage(hWndWinamp, WM_USER, VolumeData, 122)


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

    Public Sub Winamp_SetBalance(ByVal BalanceValue As Integer)
        ' Integer in INT 16 bit signed format - can be 0 to 32,767 or can be 32,768 to 65,535
        'Balance values can be 0 to 255 (127 center) or (-127 to +127) with 0 the center
        Dim BalanceParm As Integer

        Try
            ' Out-of-range values show a message box and send nothing.
            If BalanceValue < -127 Or BalanceValue > 127 Then
                MsgBox("Winamp_SetBalance - OOR error & Value = " & BalanceValue)
                Exit Sub
            Else
                If BalanceValue < 0 Then
                    ' Negative balances wrap into the upper half of 0..255: -1 becomes 254 and
                    ' -127 becomes 128. 0..127 are sent unchanged.
                    BalanceParm = 255 + BalanceValue
                Else
                    BalanceParm = BalanceValue
                End If

            End If

            SendMessage(hWndWinamp, WM_USER, BalanceParm, 123)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

    Public Function Winamp_GetTrackLengthMillisec() As Integer

        Try
            ' wParam 1 on message 105 asks for the length rather than the position. The result is
            ' scaled by SECONDS_TO_MILLISEC.
            If WinampOpenFlag Then Return SendMessage(hWndWinamp, WM_USER, 1, 105) * MusicX.SECONDS_TO_MILLISEC

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' -1000 is returned when the player is not open or the query threw. Winamp_GetStatus then
        ' sees position + 200 >= -1000 and reports STOPPED.
        Return -1000
    End Function


    Public Function Winamp_GetVersion() As String
        Dim strVersion As String, RawVersion As Integer

        Try
            If WinampOpenFlag Then
                RawVersion = SendMessage(hWndWinamp, WM_USER, 0, 0)
                ' The version word is read as hex digits. Example: &H5666 gives "5666", then "5."
                ' & "66" = "5.66". Fewer than four hex digits yields "UNKNOWN".
                strVersion = Hex(RawVersion)
                If strVersion.Length > 3 Then
                    Return strVersion.Substring(0, 1) & "." & _
                        Format(Val(strVersion.Substring(strVersion.Length - 2)), "00")
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return "UNKNOWN"

    End Function

    ''' <summary>
    ''' WM_COMMAND with the command ID in wParam acts like pressing the matching player button or
    ''' menu item.
    ''' </summary>
    Public Sub Winamp_SendCommandMessage(ByVal CommandMessage As Integer)
        Dim Rc As Integer
        Dim DebugMsg As String

        Try
            Rc = SendMessage(hWndWinamp, WM_COMMAND, CommandMessage, 0)  ' WM_COMMAND

            If WinampDebugFlag Then
                DebugMsg = "SEND MESSAGE = " & CStr(CommandMessage)
                Select Case CommandMessage
                    Case WA_PLAY
                        DebugMsg &= " PLAY"
                    Case WA_CLOSE
                        DebugMsg &= " CLOSE"
                    Case WA_STOP
                        DebugMsg &= " STOP"
                    Case WA_STOPAFTERTRACK
                        DebugMsg &= " STOPAFTERTRACK"
                    Case WA_PAUSE
                        DebugMsg &= " PAUSE"
                End Select
                DebugMsg &= vbCrLf & "RESULT = " & CStr(Rc)
                WinampDebug(DebugMsg)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub Winamp_Start(ByVal CurForm As System.Windows.Forms.Form, ByVal CallerCaption As String)

        Static InProgressFlag As Boolean = False
        Dim PromptString As String, ButtonValue As MsgBoxResult

        ' DoEvents in the wait loop below can re-enter this routine, so a second call while one is
        ' running returns at once.
        If InProgressFlag Then Exit Sub
        InProgressFlag = True

        ' Cleared first so the wait loop runs until a window is found in this call.
        WinampOpenFlag = False
        Try
            'Winamp specified?
            Do While WinampPathname.Length <= 0
                PromptString = "Winamp program pathname not set." & vbCrLf & vbCrLf & _
                        "Set it now?"
                ButtonValue = MyMsgBox2(PromptString, MsgBoxStyle.OkCancel, _
                                    CallerCaption, MMB2.MUSIC, 0, 0, 0, "", "", "")
                If ButtonValue <> MsgBoxResult.Ok Then Exit Try

                PreferencesX.ShowPreferences(PreferencesX.CSDS_PREFS.MUSIC)
            Loop

            'Winamp exists?
            Do While My.Computer.FileSystem.FileExists(WinampPathname) = False
                PromptString = WinampPathname & vbCrLf & vbCrLf & _
                        "Winamp pathname not found." & vbCrLf & vbCrLf & _
                        "Set it now?"
                ButtonValue = MyMsgBox2(PromptString, MsgBoxStyle.OkCancel, _
                                    CallerCaption, MMB2.MUSIC, 0, 0, 0, "", "", "")
                If ButtonValue <> MsgBoxResult.Ok Then Exit Try

                PreferencesX.ShowPreferences(PreferencesX.CSDS_PREFS.MUSIC)

            Loop

            'prompt to start winamp and wait until started or cancelled

            Dim WinampArguments As String = "/class=" & WAClassName
            Dim Ip As New clsInProgress
            With Ip
                .SetCallingForm(Form.ActiveForm)
                .FormCaption = CurForm.Text
                .IpMsgFontSize = 10
                .IpMessage = "Starting Winamp..." & vbCrLf & _
                        DOUBLE_QUOTE & WinampPathname & DOUBLE_QUOTE & _
                        " " & WinampArguments
                .CancelButtonVisible = True
                .CancelMsgboxCaption = CallerCaption
                .CancelPrompt = "Cancel starting Winamp?"
                .ParentHourglassCursor = False
                .MakeModal = True
                .BeginForm()
            End With

            Try

                If WinampDebugFlag Then _
                    WinampDebug("BEFORE START = " & DOUBLE_QUOTE & WinampPathname & DOUBLE_QUOTE & _
                          " " & WinampArguments)
                Dim WinampProcess As Process = _
                    Process.Start(WinampPathname, WinampArguments)
                Dim SleepTotal As Integer = 0
                ' There is no timeout: if the window never appears, only the cancel button ends
                ' the loop.
                Do While WinampOpenFlag = False AndAlso _
                        Ip.IsCancelled = False
                    Winamp_FindWindow()
                    If hWndWinamp <> IntPtr.Zero Then
                        WinampOpenFlag = True
                    Else
                        ' Polls every 250 ms and pumps messages so the cancel button stays
                        ' responsive. The counter shows whole seconds, e.g. 1250 ms shows 1.
                        Threading.Thread.Sleep(250)
                        DoEvents()
                        SleepTotal += 250
                        Ip.CounterValue = SleepTotal \ 1000
                    End If
                Loop
            Catch ex As Exception
                ExceptionMessage(ex, "Winamp_Start - inner position")
            End Try
            Ip.EndForm()
            Ip = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "Winamp_Start - outer position")

        End Try

        ApplicationSetFocus("")

        If WinampDebugFlag Then _
            WinampDebug("WinampOpenFlag = " & CStr(WinampOpenFlag))

        InProgressFlag = False

    End Sub

    Public Function Winamp_LoadFile(ByVal strFilename As String) As Boolean
        ' Also see:  Winamp_Playlist_Add_Track

        'returns TRUE on success

        Dim ReturnValue As Integer = 0
        Dim szData As String

        Try
            If WinampDebugFlag Then _
                WinampDebug("BEFORE LOADFILE = " & strFilename)

            ' Playback is stopped and the playlist emptied before the file is added, so the new
            ' file is the only entry.
            Winamp_SendCommandMessage(WA_STOPAFTERTRACK)
            Winamp_SendCommandMessage(WA_STOP)
            Winamp_Playlist_Clear()
            Winamp_SendCommandMessage(WA_STOPAFTERTRACK)

            If MusicSettings.WinampOpenNewWayFlag Then

                szData = strFilename

                Dim cpd As COPYDATASTRUCT

                'Build up a COPYDATASTRUCT
                'Length of string plus trailing null byte
                cpd.dwData = New IntPtr(IPC_PLAYFILE)
                Dim pData As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(szData)
                cpd.lpData = pData  'lpData = unmanaged null-terminated copy of the string
                ' The count includes the trailing null byte after the string.
                cpd.cbData = szData.Length + 1

                'SendMessage returns 0 on failure, any other number on success
                Try
                    ReturnValue = CopyDataSendMessage(hWndWinamp, WM_COPYDATA, _
                        POSITION_CURRENT, cpd)
                Finally
                    System.Runtime.InteropServices.Marshal.FreeHGlobal(pData)
                End Try

                If WinampDebugFlag Then _
                    WinampDebug("LOADFILE CopyDataSendMessage ReturnValue = " & CStr(ReturnValue))
            Else
                Dim ExecString As String = DOUBLE_QUOTE & WinampPathname & DOUBLE_QUOTE & _
                                    " /class=" & WAClassName & _
                                    " /ADD " & DOUBLE_QUOTE & strFilename & DOUBLE_QUOTE
                ' Shell returns a task ID, and 0 is treated as failure.
                ReturnValue = Shell(ExecString, AppWinStyle.NormalNoFocus)

                If WinampDebugFlag Then _
                    WinampDebug("LOADFILE Shell ReturnValue = " & CStr(ReturnValue))

            End If

            Winamp_LoadFile = (ReturnValue <> 0) 'success or fail?

            ' On success the player is left stopped at position 0 instead of playing.
            If Winamp_LoadFile Then WinampStopAndRewind()

        Catch ex As Exception
            ExceptionMessage(ex, "File = " & strFilename)

        End Try

    End Function

    Public Sub Winamp_ShowWindow(ByVal CurForm As System.Windows.Forms.Form, _
                                 ByVal OptionMask As Short)
        'WinAmp 3.x+ ONLY

        Try
            'is Winamp already open?
            If Winamp_FindWindow() Then
                WindowBringToForeground(hWndWinamp)
            Else
                Dim ShowMsgbox As Boolean = True
                ' Bit 0 of OptionMask starts the player when no window is found; otherwise a
                ' message box is shown.
                If CBool(OptionMask And 1) Then
                    Winamp_Start(CurForm, "CSDS - Preferences")

                ElseIf ShowMsgbox = True Then
                    Dim MsgboxString As String = _
                            "Winamp Window Not Found  (Winamp_ShowWindow)"
                    MyMsgBox2NoReturn(MsgboxString, MsgBoxStyle.Information, CurForm.Text, MMB2.MUSIC, 1, 0, 0, "", "", "")

                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub Winamp_Close()
        Dim Rc As Integer

        Try
            If WinampOpenFlag Then
                Winamp_SendCommandMessage(WA_STOP)
                Winamp_Playlist_Clear()

                ' 274 is WM_SYSCOMMAND and 61536 is SC_CLOSE, so the window is asked to close
                ' before the WA_CLOSE command is sent.
                Rc = SendMessage(hWndWinamp, 274, 61536, 0)

                Winamp_SendCommandMessage(WA_CLOSE)

            End If
            ' Cleared even when the player was not open, so later calls see it as closed.
            hWndWinamp = IntPtr.Zero
            WinampOpenFlag = False

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Function Winamp_GetTitle() As String
        Return WindowTitleBarTextGet(hWndWinamp)
    End Function

    Public Function Winamp_GetTrackName() As String
        Dim X As String, Starting As Integer

        Try
            X = WindowTitleBarTextGet(hWndWinamp)
            ' A title beginning with "Win" means no track is loaded.
            If X.Substring(0, 3) = "Win" Then
                Return "No Song Playing"
            Else
                ' Skips the playlist number, the dot and the following space. Example: "12. Artist
                ' - Song - Winamp" becomes "Artist - Song - Winamp" and then "Artist - Song".
                Starting = X.IndexOf(".", 0) + 2
                X = X.Substring(Starting, X.Length - Starting)
            End If
            ' Titles that report stream status instead of a track return an empty string.
            If X.IndexOf("[ICY 401", 0) > 0 Then
                Return ""
            ElseIf X.IndexOf("[Buffer:", 0) > 0 Then
                Return ""
            Else
                Return X.Replace(" - Winamp", "")
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""

    End Function

    Public Function Winamp_Playlist_Length() As Integer
        ' WinAmp 3.x+ ONLY

        Winamp_Playlist_Length = SendMessage(hWndWinamp, WM_USER, 0, WA_PLAYLIST_LENGTH)

    End Function

    Public Function Winamp_Playlist_Add_Track(ByVal FilePathname As String) As Boolean
        ' Also see:  Winamp_LoadFile

        'Returns TRUE if successfully added

        Dim ReturnValue As Integer
        Dim ExecString As String

        Try
            ' A missing file returns False without any message.
            If My.Computer.FileSystem.FileExists(FilePathname) Then
                Try

                    ExecString = WinampPathname & _
                                        " /class=" & DOUBLE_QUOTE & WAClassName & DOUBLE_QUOTE & _
                                        " /ADD " & DOUBLE_QUOTE & FilePathname & DOUBLE_QUOTE
                    ReturnValue = Shell(ExecString, AppWinStyle.NormalNoFocus)
                    Return (ReturnValue <> 0) 'success or fail?

                Catch ex As Exception
                    Return False
                End Try

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    Public Sub WinampStop()
        ' Stop-after-track is sent before stop, the same pair used in Winamp_LoadFile.
        Winamp_SendCommandMessage(WA_STOPAFTERTRACK)
        Winamp_SendCommandMessage(WA_STOP)
    End Sub

    ''' <summary>
    ''' Stop alone does not reset the position, so a seek to 0 follows.
    ''' </summary>
    Public Sub WinampStopAndRewind()
        Winamp_SendCommandMessage(WA_STOPAFTERTRACK)
        Winamp_SendCommandMessage(WA_STOP)
        Winamp_SetTrackPositionMillisec(0)
    End Sub

    Public Sub WinampPause()
        Winamp_SendCommandMessage(WA_PAUSE)
    End Sub

    Public Sub WinampPlay()
        Winamp_SendCommandMessage(WA_PLAY)
    End Sub

    Public Sub WinampDebug(ByVal MsgStr As String)
        MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.OkOnly, "Winamp Debug", MMB2.DEBUG, 8193, 0, 0, "", "", "")
    End Sub

End Module

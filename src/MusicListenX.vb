''' <summary>
''' The engine of the listen window (frmMusicListen): Windows Media (1), Windows API (6) or
''' DirectShow (7), kept in MusicX.ListenPlayerType and in the registry.
''' </summary>
Module MusicListenX

    Private Const REG_LISTEN_PLAYER_TYPE As String = "ListenPlayerType"
    Private ReadOnly ListenTypes() As Integer = {0, MusicX.MusicPlayerTypeEnum.DIRECT_SHOW, _
                                                 MusicX.MusicPlayerTypeEnum.WMP, MusicX.MusicPlayerTypeEnum.APICONTROL}

    ''' <summary>
    ''' Reads the engine for the listen window; one not offered there becomes DirectShow.
    ''' OpenedFlag is False when the window cannot be used.
    ''' </summary>
    Public Sub ListenPlayerInit(ByVal CurForm As Form, ByRef OpenedFlag As Boolean)
        OpenedFlag = False
        Try
            ListenPlayerType = RegistryX.RegistryReadInt32(REG_LISTEN_PLAYER_TYPE, MusicX.MusicPlayerTypeEnum.DIRECT_SHOW)
            If Array.IndexOf(ListenTypes, ListenPlayerType) <= 0 Then ListenPlayerType = MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
            OpenedFlag = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the engine. ChangedFlag is True when another engine was chosen; the
    ''' choice is saved.
    ''' </summary>
    Public Sub ListenPlayerChangeType(ByVal CurForm As Form, ByRef ChangedFlag As Boolean)
        ChangedFlag = False
        Try
            Dim ButtonText(ListenTypes.Length - 1) As String
            For I As Integer = 1 To ListenTypes.Length - 1
                ButtonText(I) = MusicX.PlayerNameFromPlayerType(ListenTypes(I))
            Next
            Dim Choice As Integer = Math.Max(1, Array.IndexOf(ListenTypes, ListenPlayerType))
            ButtonBoxX.ButtonBox(CurForm, "Player Type", "Play with:", ListenTypes.Length - 1, ButtonText, Choice, _
                                 MyMsgBox2X.MMB2.MUSIC, 0, 0)
            If Choice < 1 OrElse Choice > ListenTypes.Length - 1 Then Exit Sub
            If ListenTypes(Choice) = ListenPlayerType Then Exit Sub
            ListenPlayerType = ListenTypes(Choice)
            RegistryX.RegistryWriteInt32(REG_LISTEN_PLAYER_TYPE, ListenPlayerType)
            ChangedFlag = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

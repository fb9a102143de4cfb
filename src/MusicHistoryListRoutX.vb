Option Strict On
Option Explicit On

Module MusicHistoryListRoutX
    '+------------------------------------------------------------------------------------------------------------------
    Sub MusicHistoryShow()
        '----------------------------
        Static Processing As Boolean
        '----------------------------
        If (Processing) Then Exit Sub
        ' This static flag is shared by every call, so a second request while the form is still
        ' being created returns at once.
        Processing = True
        '----------------------------
        Try
            ' Creates a form only when none is loaded; otherwise the existing instance is reused
            ' and brought into view.
            If (Not MusicHistoryLoadedFlag) Then
                FormMusicHistory = New frmMusicHistory
            End If
            FormEnsureVisible(MusicHistoryLoadedFlag, FormMusicHistory)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Processing = False
    End Sub
    '+------------------------------------------------------------------------------------------------------------------
    Sub MusicCompositeHistoryShow()
        '----------------------------
        Static Processing As Boolean
        '----------------------------
        If (Processing) Then Exit Sub
        Processing = True
        '----------------------------
        Try
            If (Not MusicCompositeHistoryLoadedFlag) Then
                FormMusicCompositeHistory = New frmMusicCompositeHistory
            End If
            FormEnsureVisible(MusicCompositeHistoryLoadedFlag, FormMusicCompositeHistory)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Processing = False
    End Sub
    '+------------------------------------------------------------------------------------------------------------------
    Sub MusicDanceHistoryShow(ByVal DanceName As String)
        '----------------------------
        Static Processing As Boolean
        '----------------------------
        If (Processing) Then Exit Sub
        Processing = True
        '----------------------------
        Try

            ' DanceName must not be Nothing. An empty name asks the user to choose a dance; if the
            ' choice is still empty, no form is opened.
            If (DanceName.Length <= 0) Then
                DanceName = DanceSelectMinimal(DanceName)
                If (DanceName.Length <= 0) Then
                    Exit Try
                End If
            End If

            If (Not MusicDanceHistoryLoadedFlag) Then
                FormMusicDanceHistory = New frmMusicDanceHistory
                With FormMusicDanceHistory
                    ' The name is set before Show so a new form opens on that dance; an already
                    ' loaded form is switched with ChangeDance instead.
                    .DanceName = DanceName
                    .Show()
                End With
            Else
                FormMusicDanceHistory.ChangeDance(DanceName)
            End If
            '*** Show invisible form
            FormEnsureVisible(MusicDanceHistoryLoadedFlag, FormMusicDanceHistory)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Also reached after Exit Try and after a caught exception, so a cancelled choice or an
        ' error never leaves the flag stuck on.
        Processing = False
    End Sub
    '+------------------------------------------------------------------------------------------------------------------
End Module

Module MusicQuickListRoutX

    Structure QuickListFirstRecord

        Public Description As String
        Public CloseWindowWhenLoadedFlag As Boolean
        Public RemoveWhenLoadedFlag As Boolean
        Public LastModified As Date
        Public NItem As Integer

    End Structure


    Public Sub QuickListShow()

        ' Static keeps the flag across calls, so a nested call made while the window is opening
        ' returns at once.
        Static inside As Boolean = False

        If inside Then Exit Sub

        inside = True

        Const ProcName As String = "QuickListShow"

        Try

            If MusicQuickListLoadedFlag = False OrElse FormMusicQuickList Is Nothing Then FormMusicQuickList = New frmMusicQuicklist

            FormEnsureVisible(MusicQuickListLoadedFlag, FormMusicQuickList)

        Catch ex As Exception

            ExceptionMessage(ex, ProcName)

        End Try

        ' Also reached after a caught error, so a failure does not block later calls.
        inside = False

    End Sub



End Module

Partial Module MusicX
    ''' <summary>
    ''' Keeps the colors of the title, label and artist lines that the cue sheet style editor
    ''' sets, so the music properties show them the same way.
    ''' </summary>
    Public Sub MusicPropertiesSaveColors(ByVal TitleColor As Color, ByVal LabelColor As Color, ByVal ArtistColor As Color)
        Try
            RegistryX.RegistryWriteColor("MusicPropertiesTitleColor", TitleColor)
            RegistryX.RegistryWriteColor("MusicPropertiesLabelColor", LabelColor)
            RegistryX.RegistryWriteColor("MusicPropertiesArtistColor", ArtistColor)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

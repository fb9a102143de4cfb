''' <summary>
''' The music folders (music data, cue sheets, lyrics). Its flags are the OptionMask bits of
''' MusicX.MusicFoldersSpecified, which checks that those folders are set.
''' </summary>
Friend Class frmMusicFolders
    Inherits System.Windows.Forms.Form

    <Flags()> Public Enum MusicFolderFlags As Short
        MYMUSICDATA = 1
        CUESHEET = 2
        LYRICS = 4
    End Enum

End Class

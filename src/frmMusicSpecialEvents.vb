''' <summary>
''' The special events list: music kept at hand for special moments (birthdays, anniversaries),
''' shown with the music player when the music settings ask for it. Add... puts the music chosen
''' from the music database into the list.
''' </summary>
Friend Class frmMusicSpecialEvents
    Inherits frmMusicList

    Public WithEvents cmdAdd As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        MeList = MusicSpecialEvents
        Me.Text = "Music Special Events"
        Me.Name = "frmMusicSpecialEvents"
        cmdAdd = New System.Windows.Forms.Button With {.Name = "cmdAdd", .Text = "Add...", .Location = New System.Drawing.Point(584, 192), .Size = New System.Drawing.Size(85, 28), .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right}
        Me.Controls.Add(cmdAdd)
    End Sub

    Protected Overrides Sub MeSetLoadedFlag(ByVal LoadedFlag As Boolean)
        MusicSpecialEventsLoadedFlag = LoadedFlag
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        MeList.AddSeveralItems(Me, MusicDatabaseRoutX.MusicDatabaseSelectMultipleItems(Me))
    End Sub

End Class

Imports csds2.CSDS1
Imports csds2.CSDS2
Imports csds2.DanceMusicCommon
Imports csds2.MainX
Imports csds2.DanceMusicCommonMain


Partial Public Class frmMusicCompositeHistory
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuMusicDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicSpecialEvents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQOQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicLabels As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClearList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIQQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewCueSheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewLyrics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuCopyMusicFiles As System.Windows.Forms.ToolStripMenuItem

#Region " frmMusicCompositeHistory_Load - Initializes form when loading "

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ThisFormFtt = True
            FormLoadIpFlag = True               'Set that we are "In Progress"...

            MousePointerX.MousePush(Me, True)   'Set mouse pointer to Busy (hourglass)

            SetPictureRout.FormSetIcon(Me, 44)  'Sets icon on form.

            SetPictureRout.ButtonSetPicture(cmdListen, 229, 0)   'Sets the buttons
            SetPictureRout.ButtonSetPicture(cmdLoad, 116, 0)     'to the nice looking icons
            SetPictureRout.ButtonSetPicture(cmdAddToQueue, 168, 0)
            SetPictureRout.ButtonSetPicture(cmdClose, 117, 0)


            MusicControl1.Initialize()                              'Now playing control initialization

            NowPlayingControl1.Visible = False                      'Make now playing component invisible

            lblHelp.Text = "Music Composite History List"
            lblCurrentItem.Text = ""
            lblCurrentLabelAndRec.Text = ""
            lblArtist.Text = ""
            lblCurrentComments.Text = ""

            InProgressControl1.ViaFormLoad()
            panelCheckboxes.BackColor = System.Drawing.Color.Transparent

            BlueOrBlackX.BlueOrBlackInitCheckBox(chkCloseWindowWhenLoaded, 1)    'Set the checkbox's color

            ToolbarInitialize()

            GridInit()

            ' With no saved value, the checkbox starts unchecked.
            CheckBoxRoutX.CheckBoxSetValue(chkCloseWindowWhenLoaded, RegistryX.RegistryReadBoolean(CLOSE_WHEN_LOADED, False))

            ' The saved position and size are restored before MeResize, so the controls are laid
            ' out for the restored size.
            Call FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)      'Restore the form's position/size on screen, etc

            MeResize()                          'Call procedure to size/move items that appear on the form

            ' This matches the MousePush at the start, so the pointer stack stays balanced on a
            ' normal load.
            MousePointerX.MousePop(Me)         'Pop the mouse pointer


            ' This is set only when every step above completes; an exception jumps to the Catch
            ' and leaves it unset.
            Csds2X.MusicCompositeHistoryLoadedFlag = True
            FormLoadIpFlag = False
         Catch ex As Exception
             ExceptionRout.ExceptionMessage(ex, "")
         End Try
    End Sub


    Private Sub GridInit()

        Dim myException As Exception

        Try

            ' A new info object is made on each call, so the columns are always rebuilt from the
            ' list below and never added to an older set.
            MeGridInfo = New clsGridDataInformation

            With MeGridInfo

                ' The grid date format is followed by two spaces and a 24-hour time, so a track
                ' played at 2:05 pm shows the date, then "  14:05".
                .ColumnAdd(FIELDNAME_LAST_PLAYED, 100, 6, CSDS1.DateFormatGrid & "  HH:mm", 4, "")
                .ColumnAdd(FIELDNAME_DANCE_NAME, 107, -1, "", 1024, "Dance")
                .ColumnAdd(FIELDNAME_TITLE, 300, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LABEL, 130, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LABEL_NUMBER, 90, -1, "", 2, "Label #")
                .ColumnAdd(FIELDNAME_RATING, 67, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_FLAGS, 80, 17, "", 1024, "")
                .ColumnAdd(FIELDNAME_MUSIC_UNIQUE_ID, 91, -1, "", 129, FIELDNAME_UNIQUE_ID)
                ' A width of 0 keeps this column out of sight while its value stays in the grid's
                ' data table.
                .ColumnAdd(FIELDNAME_UNIQUE_ID, 0, -1, "", 129, "Unique ID")

            End With

            XtraGridRout1X.XtraGridInitGridView(GridControl1, GRID_SAVE, 71, 3)
            ' FIELDNAME_UNIQUE_ID is passed as the key column, so it must stay among the columns
            ' added above.
            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUE_ID)

            ' The saved layout is looked up under GRID_SAVE, the same key used at 133; if the two
            ' keys differ, the stored layout will not match this grid.
            XtraGridRout1X.XtraGridRegistryReadSettings(Me.GridControl1, GRID_SAVE, FIELDNAME_LAST_PLAYED, XtraGridRout1X.XtraGridSort.Descending)
            ' This runs after the saved settings are read, so the list always opens sorted newest
            ' first by last-played date, whatever sort order was saved.
            XtraGridRout1X.XtraGridSortByColumn(Me.GridControl1, FIELDNAME_LAST_PLAYED, XtraGridRout1X.XtraGridSort.Descending, True)

        Catch myException
            ExceptionRout.ExceptionMessage(myException, "")
        End Try

    End Sub

#End Region

End Class

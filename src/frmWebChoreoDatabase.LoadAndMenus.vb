Imports System.ComponentModel                   '2011-09-17
Imports DevExpress.XtraEditors

Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Partial Public Class frmWebChoreoDatabase
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuDeleteItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdShowProgression As System.Windows.Forms.Button
    Friend WithEvents mnuPrint2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTextToClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadGraphics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewSequenceGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidateHandleListVsLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditParseDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCleanUpAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindSequencesStartingWithSides As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseRecordsAndUpdateWebIfNecessary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateAuthorTableFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateItemFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateItemFromWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParseTextString As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditListDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsUpdateAdminWebFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowserAdmin As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsUpdateWebSeqDatabases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsAll3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsParseAll As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' ThisFormFtt is set True only in Me_Load, so the resize and timer start run on the first
    ''' activation only, not on every later one.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            MeResize()
            TimerFtt.Start()
        End If

    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '2011-06-23
        If Not Enabled Then
            eventArgs.Cancel = True
            Exit Sub
        End If

        If LoadDataIpFlag Then
            eventArgs.Cancel = True
            Exit Sub
        End If

        ' During a web update the close is still cancelled. UnloadMeFlag records that closing was
        ' asked for, and InProgressControl1 puts the question to the user.
        If WebChoreoDatabase.UpdateIpFlag Then
            eventArgs.Cancel = True
            UnloadMeFlag = True
            InProgressControl1.FireQuestion()
            Exit Sub
        End If

    End Sub

    Private Sub mnuAutoUpdateFromWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAutoUpdateFromWeb.Click
        WebChoreoDatabase.AutoUpdateFromWebBegin(Me, True)
    End Sub

    Private Sub mnuClearContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearContents.Click
        MeClearContents()
    End Sub
    Private Sub MeClearContents()
        ' If the user declines, nothing is cleared and the grid is left as it is.
        If Not LastChanceRout.OkayToClearDatabase(Me, "Web Choreo Database", MyMsgBox2X.MMB2.DATABASE, 0) Then
            Exit Sub
        End If

        WebChoreoDatabase.ClearContents()
        ' The grid is reloaded after clearing so it shows the emptied database.
        LoadDataBegin()
    End Sub
    
    Private Sub mnuDisplayFontSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayFontSize.Click
        MePreviewFontSize()
    End Sub
   
    Private Sub mnuDisplayShowPreviewPane_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayShowPreviewPane.Click
        ShowPreviewPaneFlag = Not ShowPreviewPaneFlag
        UpdatePreviewVisibility()
    End Sub
    
    Private Sub mnuEditOnWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditOnWeb.Click
        MeEditWeb()
    End Sub


    Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' While the find box has focus, Delete and Ctrl+F belong to the text being typed, so
        ' neither deletes an item nor moves focus.
        If XtraGridRout1X.XtraGridFindPanelHasFocus(Me, GridControl1) Then
            Exit Sub '2011-08-22: user is currently editing the find text box.
        End If


        Select Case eventArgs.KeyCode

        Case Keys.Delete
            ' Handled is set before the delete so the key is not passed on.
            eventArgs.Handled = True
            ' Code defining action for Delete key.
            MeItemDelete()

        Case Keys.F
            ' Code defining action for F key.
            If eventArgs.Control Then
                eventArgs.Handled = True
                XtraGridRout1X.XtraGridFindPanelSetFocus(Me.GridControl1)
            End If

        End Select


    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' This arms the one-time resize in Me_Activated.
            ThisFormFtt = True

            ' This stays True until the layout below is finished.
            FormLoadIpFlag = True
            UnloadMeFlag = False
            UnloadIpFlag = False

            lblUniqueId.Text = ""

            '2010-02-26
            RtfWriter = New clsRtfWriter(rtfPreview)

            rtfPreview.Text = ""

            '2011-06-12: use the rich text box for preview.....
            panelContainer.Visible = False


            InProgressControl1.ViaFormLoad()

            '2011-08-22 (part 5):
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)


            WebBrowserAdmin.Visible = False

            SetPictureRout.FormSetIcon(Me, 235)

            SetPictureRout.ButtonSetPicture(cmdClose, 117, 0) '2010-12-11


            ' -1 stands for no stored record id.
            WebRecordId = RegistryX.RegistryReadInt32(REG_WEB_RECORDID, -1)

            ShowPreviewPaneFlag = RegistryX.RegistryReadBoolean(REG_SHOW_PREVIEW, True)

            ' The font size is kept within 6 to 48 points, with 8 when nothing is stored.
            PreviewFontSize = RegistryX.RegistryReadInt16WithRange(REG_PREVIEW_FONT_SIZE, 6, 48, 8)
            ' Both sides are kept within 67 to 2000 pixels. With nothing stored the pane is 321 by
            ' 233.
            Dim intWidth As Integer = RegistryX.RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_WIDTH, 67, 2000, 321)
            Dim intHeight As Integer = RegistryX.RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_HEIGHT, 67, 2000, 233)

            ' The preview panel starts at the top-left corner with the saved size.
            Me.panelContainer.SetBounds(0, 0, intWidth, intHeight)


            GridInit()
            ToolbarInitialize()

            ' Ordinary users lose the administrator items in both the menu and the popup, along
            ' with their separators and the admin page button.
            If Not PrivateMenusVisible Then
                mnuDashOne.Visible = False
                mnuDashTwo.Visible = False
                '---------------    2010-02-22
                mnuUpdateItemFromWeb.Visible = False
                mnuUpdateItemFromWeb2.Visible = False
                mnuEditOnWeb.Visible = False
                mnuEditOnWeb2.Visible = False
                '---------------
                cmdAdminPage.Visible = False
                mnuFindSequencesStartingWithSides.Visible = False
                mnuProofreadGraphics.Visible = False

                mnuProofreadItem.Visible = False
                mnuDeleteItem.Visible = False
                mnuDeleteItem2.Visible = False
                mnuProofreadAllNonproofread.Visible = False
                mnuToolsAll3.Visible = False

                mnuValidateHandleListVsLevel.Visible = False
                ToolStripMenuItemToolsSeparator.Visible = False
                mnuProofreadGraphics2.Visible = False

                mnuProofreadItem2.Visible = False
                ToolStripMenuItemPopupSeparator.Visible = False

                mnuEditParseDatabase.Visible = False
                mnuEditListDatabase.Visible = False

                mnuParseTextString.Visible = False
                mnuParseRecordsAndUpdateWebIfNecessary.Visible = False
                mnuCleanUpAll.Visible = False


                mnuToolsUpdateAdminWebFiles.Visible = False
                mnuToolsUpdateWebSeqDatabases.Visible = False

            End If

            ' This runs after ShowPreviewPaneFlag is read, so the pane opens in its saved state.
            UpdatePreviewVisibility()


            '2010-02-28:
            WindowRoutX.WindowAllowResize(panelContainer.Handle) 'required for saving gridsplit2 position 


            WebChoreoDatabaseLoadedFlag = True

            ' The order sets the stacking: the grid first, then the preview panel over it, then
            ' the three buttons over the panel. Each later BringToFront ends up on top.
            GridControl1.BringToFront() '2011-01-14
            panelContainer.BringToFront() '2011-06-19 to prevent picture boxes from covering text box.

            cmdPreviewClose.BringToFront()
            cmdShowProgression.BringToFront()
            cmdPreviewOpen.BringToFront()

            FormLoadIpFlag = False

            ' Saved form properties are restored last, after the grid, toolbar and panels are set
            ' up.
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()

    End Sub

End Class

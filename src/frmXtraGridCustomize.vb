Imports csds2
Imports System.Text             '...needed for 'StringBuilder'.
Imports DevExpress.XtraGrid

''' <summary>
''' Settings take effect on the grid immediately, through the XtraGridRout1X calls, with no separate
''' apply step. GridControl and GridInfo must be assigned before Show.
''' </summary>
Public Class frmXtraGridCustomize

    '************************************************************************************
    '*  frmXtraGridCustomize                                                            *
    '*                                                                                  *
    '*  This form contains items that change the behaviour of the associated grid.      *
    '*  The parent form contains routines that respond to changes made by the user.     *
    '*                                                                                  *
    '*  Input:      GridName                                                            *
    '*              Name of the Grid                                                   *
    '*                                                                                  *
    '*              GridControl                                                         *
    '*              The grid                                                            *
    '*                                                                                  *
    '*              Gridinfo                                                            *
    '*              Grid column information                                             *
    '*                                                                                  *
    '*              OutputFolder                                                        *
    '*              Output folder                                                       *
    '*                                                                                  *
    '************************************************************************************

    Public GridName As String = String.Empty
    ''' <summary>
    ''' Must be set by the caller before the form is shown, because every handler passes it on
    ''' without checking it.
    ''' </summary>
    Public GridControl As GridControl
    Friend GridInfo As clsGridDataInformation
    Public OutputFolder As String = String.Empty

    ''' <summary>
    ''' Set once in Load and not changed afterwards.
    ''' </summary>
    Private IsCardViewFlag As Boolean = False
    ''' <summary>
    ''' While True, the CheckedChanged and SelectedItemChanged handlers and UpdateAfterChange exit
    ''' at once. Load sets every checkbox from the grid, and without this flag each of those
    ''' assignments would write the same value straight back to the grid. If Load throws before
    ''' clearing the flag, the form stays inert and no control changes the grid.
    ''' </summary>
    Private LoadIpFlag As Boolean = True
    ''' <summary>
    ''' These are the only sizes the DomainUpDown offers. Load adds them in this order, and
    ''' UpdateAfterChange matches items by their text.
    ''' </summary>
    Private FontSizeArray() As Integer = {7, 8, 9, 10, 11, 12, 14, 16, 18}
    Private FontSizeLabelFont As System.Drawing.Font

    '*
    '****************************************************************
    '*  Close the form.                                             *
    '****************************************************************
    '*
    Private Sub cmdClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdClose.Click

        ' Closing raises FormClosed, which clears GridControl.
        Me.Close()
    End Sub
    '*
    '******************************************************************************
    '*  Form_FormClosed                                                           *
    '*  Release GridControl.                                                      *
    '******************************************************************************
    '*
    Private Sub Me_FormClosed(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' This drops the form's reference to the caller's grid. Any handler that runs after
        ' closing would find GridControl Nothing.
        GridControl = Nothing
    End Sub
    '*
    '************************************************************************************
    '*  Form Procedure - Load                                                           *
    '*  Called when this form is loaded.  Inputs are:                                   *
    '*                                                                                  *
    '*      GridName                - Grid controll name                                *
    '*      GridControl             - Grid control                                      *
    '************************************************************************************
    '*
    Private Sub Me_Load(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles Me.Load

        Dim CaptionL As String
        Dim IntL As Integer

        Try
            '
            '...Make form's caption.
            CaptionL = "Customize Grid"
            ' GridName must not be Nothing, because Length is read directly. An empty name leaves
            ' the caption as just "Customize Grid".
            If GridName.Length > 0 Then
                CaptionL = CaptionL & " - " & GridName
            End If
            '
            Me.Text = CaptionL
            '
            Call BlueOrBlackX.BlueOrBlackInitAll(Me, 25)
            '
            '...Find out if grid is in card view.
            IsCardViewFlag = XtraGridRout1X.XtraGridIsCardView(GridControl)
            '
            '...Hide options in card view.
            chkShowGroupPanel.Visible = Not IsCardViewFlag
            chkShowColumnFilters.Visible = Not IsCardViewFlag
            cmdBestFit.Visible = Not IsCardViewFlag
            GroupBoxGroups.Visible = Not IsCardViewFlag
            '
            '...Get current grid information.
            chkSpanAvailableWidth.Checked = XtraGridRout1X.XtraGridSpanAvailableWidthGet(GridControl)
            chkWordWrap.Checked = XtraGridRout1X.XtraGridLineWrapEnabledGet(GridControl)
            '
            chkShowFindPanel.Checked = XtraGridRout1X.XtraGridFindPanelIsVisible(GridControl)
            '
            chkShowNavigationPanel.Checked = XtraGridRout1X.XtraGridNavigationPanelIsVisible(GridControl)
            '
            '...Options not available in card view.
            If IsCardViewFlag = False Then
                ' In card view these checkboxes are never read from the grid. They stay unchecked
                ' and hidden.
                chkShowGroupPanel.Checked = _
                        XtraGridRout1X.XtraGridGroupPanelIsVisible(GridControl)
                chkShowColumnFilters.Checked = _
                        XtraGridRout1X.XtraGridAutoFilterRowIsVisible(GridControl)
                chkShowPreviewSections.Checked = _
                        XtraGridRout1X.XtraGridPreviewIsVisible(GridControl)
            End If
            '
            '...Load the font sizes into the domain UpDown.
            With DomainUpDown1.Items
                For IntL = 0 To FontSizeArray.Length - 1
                    ' Items are stored as strings. UpdateAfterChange and the selection handler
                    ' compare and convert them as text.
                    .Add(FontSizeArray(IntL).ToString)
                Next
            End With
            '
            '...If we know nothing about this grid then disable options.
            If GridInfo.NItem <= 0 Then
                ' Modify Columns needs stored column information.
                cmdColPositions.Enabled = False
                ' Default All needs stored column information.
                cmdDefaultAll.Enabled = False
            End If
            '
            '...Preview section does not display if 'PreviewFieldName' not set.
            chkShowPreviewSections.Visible = _
                (Not IsCardViewFlag) AndAlso XtraGridRout1X.XtraGridPreviewFieldNameIsValid(GridControl)
            '
            '...Allow form to be canceled by pressing Escape or CTRL-Q.
            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            '
            LoadIpFlag = False
            ' The flag must be cleared before this call, because UpdateAfterChange exits early
            ' while LoadIpFlag is True. The label, the group and filter buttons and the
            ' DomainUpDown selection would then stay at their designer state.
            Call UpdateAfterChange()
        Catch exc As Exception
            ' An exception here is reported and the form still opens. Every step after the failing
            ' one is skipped.
            Call ExceptionRout.ExceptionMessage(exc, "")
        End Try

    End Sub
    '*
    '****************************************************************
    '*  Span Available Width Changed                                *
    '****************************************************************
    '*
    Private Sub chkSpanAvailableWidth_CheckedChanged(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs) Handles chkSpanAvailableWidth.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridSpanAvailableWidthPut(GridControl, _
                                                          chkSpanAvailableWidth.Checked)
    End Sub
    '*
    '****************************************************************
    '*  Word Wrap Changed                                           *
    '****************************************************************
    '*
    Private Sub chkLineWrap_CheckedChanged(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles chkWordWrap.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridLineWrapEnabledPut(GridControl, _
                                                       chkWordWrap.Checked)
    End Sub
    '*
    '****************************************************************
    '*  Collapse All Groups.                                        *
    '****************************************************************
    '*
    Private Sub cmdCollapseAll_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles cmdCollapseAll.Click

        Call XtraGridRout1X.XtraGridGroupsCollapseAll(GridControl)
        '
    End Sub
    '*
    '****************************************************************
    '*  Expand All Groups.                                          *
    '****************************************************************
    '*
    Private Sub cmdExpandAll_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles cmdExpandAll.Click

        Call XtraGridRout1X.XtraGridGroupsExpandAll(GridControl)
        '
    End Sub
    '*
    '****************************************************************
    '*  Select the Grid Font Size.                                  *
    '****************************************************************
    '*
    Private Sub cmdFontSize_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdFontSize.Click

        '
        '...Show the font size.
        Call XtraGridFontsizeX.XtraGridFontsizeSelect(Me, GridControl)
        '
        '...Update form after change.
        Call UpdateAfterChange()

    End Sub
    '*
    '****************************************************************
    '*  Show or Hide the Find Panel.                                *
    '****************************************************************
    '*
    Private Sub chkShowFindPanel_CheckedChanged(ByVal sender As Object, _
                                                ByVal e As System.EventArgs) Handles chkShowFindPanel.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridFindPanelVisiblePut(GridControl, _
                                                        chkShowFindPanel.Checked)
    End Sub
    '*
    '****************************************************************
    '*  Show or Hide the Group Panel.                               *
    '****************************************************************
    '*
    Private Sub chkShowGroupPanel_CheckedChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) Handles chkShowGroupPanel.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridGroupPanelVisiblePut(GridControl, _
                                                         chkShowGroupPanel.Checked)
    End Sub
    '*
    '****************************************************************
    '*  Show or Hide the Navigation Panel.                          *
    '****************************************************************
    '*
    Private Sub chkShowNavigationPanel_CheckedChanged(ByVal sender As Object, _
                                                      ByVal e As System.EventArgs) Handles chkShowNavigationPanel.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridNavigationPanelVisiblePut(GridControl, _
                                                              chkShowNavigationPanel.Checked)
    End Sub
    '*
    '****************************************************************
    '*  Show or Hide the Column Filters.                            *
    '****************************************************************
    '*
    Private Sub chkShowColumnFilters_CheckedChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) Handles chkShowColumnFilters.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridAutoFilterRowVisiblePut(GridControl, _
                                                            chkShowColumnFilters.Checked)
    End Sub
    '*
    '****************************************************************
    '*  Show or Hide the Preview Sections.                          *
    '****************************************************************
    '*
    Private Sub chkShowPreviewSections_CheckedChanged(ByVal sender As Object, _
                                                      ByVal e As System.EventArgs) Handles chkShowPreviewSections.CheckedChanged

        If LoadIpFlag Then Exit Sub
        Call XtraGridRout1X.XtraGridPreviewVisiblePut(GridControl, _
                                                      chkShowPreviewSections.Checked)
    End Sub
    '*
    '******************************************************************************
    '*                                                                            *
    '*  Best Fit All Columns                                                      *
    '******************************************************************************
    Private Sub cmdBestFit_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles cmdBestFit.Click

        Call XtraGridRout1X.XtraGridApplyBestFitAllColumns(GridControl)
        '
    End Sub
    '*
    '****************************************************************
    '*  Update After Change                                         *
    '****************************************************************
    '*
    Private Sub UpdateAfterChange()
        Dim FontSizeL As Single
        Dim FontSizeStringL As String
        Dim IsFilteredL As Boolean
        Dim IsGroupedL As Boolean
        Dim IntL As Integer
        Dim LocationL As Integer

        If LoadIpFlag Then Exit Sub
        Try
            '
            '...Determine if grid is grouped.
            IsGroupedL = XtraGridRout1X.XtraGridIsGrouped(GridControl)
            ' The expand, collapse and clear buttons apply only to a grouped grid.
            cmdExpandAll.Enabled = IsGroupedL
            cmdCollapseAll.Enabled = IsGroupedL
            cmdGroupClear.Enabled = IsGroupedL
            ' Disabling the group box also disables its three buttons, so none of the group
            ' actions can run on an ungrouped grid.
            GroupBoxGroups.Enabled = IsGroupedL
            '
            '...Determine if grid is filtered.
            IsFilteredL = XtraGridRout1X.XtraGridIsFiltered(GridControl)
            ' Clear Filters is enabled only while the grid reports a filter. It is refreshed after
            ' the filter editor closes and after each clear.
            cmdFilterClear.Enabled = IsFilteredL
            '
            '...Set up font size information and 'DomainUpDown'.
            FontSizeL = XtraGridRout1X.XtraGridFontSizeGet(GridControl)
            '
            With lblFontSize
                .Text = Fix(FontSizeL).ToString
                ' The label shows the size in the grid's own font family at the grid's size, so it
                ' previews the text size.
                .Font = New System.Drawing.Font(GridControl.Font.Name, FontSizeL)
                If FontSizeLabelFont IsNot Nothing Then FontSizeLabelFont.Dispose()
                FontSizeLabelFont = .Font
                '
                '...Position label vertically by centering it within the command button.
                LocationL = cmdFontSize.Top + (cmdFontSize.Height - .Height) \ 2
                ' BoundsSpecified.Y changes only Top, so the zero x, width and height arguments
                ' are ignored.
                .SetBounds(0, LocationL, 0, 0, BoundsSpecified.Y)
            End With
            '
            FontSizeStringL = (Convert.ToInt32(FontSizeL)).ToString
            '
            With DomainUpDown1
                ' If the rounded size is not in FontSizeArray (for example 13 or 20), no item
                ' matches and the previous selection is left unchanged.
                For IntL = 0 To .Items.Count - 1
                    If .Items(IntL).ToString = FontSizeStringL Then
                        ' Setting SelectedIndex raises SelectedItemChanged. That handler rounds
                        ' the grid size the same way, finds it equal to the item and writes
                        ' nothing, so this step does not loop back into a font change. The guard
                        ' also skips the event when the index is already right.
                        If .SelectedIndex <> IntL Then .SelectedIndex = IntL
                        Exit For
                    End If
                Next
            End With
        Catch exc As Exception
            Call ExceptionRout.ExceptionMessage(exc, "")
        End Try

    End Sub
    '*
    '****************************************************************
    '*  Clear All Groups for the Current Grid.                      *
    '****************************************************************
    '*
    Private Sub cmdGroupClear_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles cmdGroupClear.Click
        '
        '...Clear all groups.
        Call XtraGridRout1X.XtraGridGroupClear(GridControl)
        '
        '...Update form.
        Call UpdateAfterChange()
        '
    End Sub
    '*
    '****************************************************************
    '*  Modify Column Positions                                     *
    '****************************************************************
    '*
    Private Sub cmdColPositions_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles cmdColPositions.Click

        '
        '...Call routine to modify columns.
        Call XtraGridColumnsX.XtraGridColumnsModify(Me, GridControl, _
                                                    GridInfo, GridName)
        '
    End Sub
    '*
    '****************************************************************
    '*  Clear All Filters for the Current Grid.                     *
    '****************************************************************
    '*
    Private Sub cmdFilterClear_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles cmdFilterClear.Click
        '
        '...Clear all filters.
        Call XtraGridRout1X.XtraGridFiltersClear(GridControl, True)
        '
        '...Update form.
        Call UpdateAfterChange()
        '
    End Sub
    '*
    '******************************************************************************
    '*                                                                            *
    '*  Export GridControl                                                        *
    '******************************************************************************
    '*
    Private Sub cmdExport_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmdExport.Click

        ' OutputFolder defaults to an empty string when the caller does not set it.
        Call XtraGridExportX.XtraGridExport2(GridControl, GridName, OutputFolder)
        '
    End Sub
    '*
    '****************************************************************
    '*  Default Column Positions; All Columns Visible; All Columns  *
    '*  At Default Positions                                        *
    '****************************************************************
    '*
    Private Sub cmdDefaultAll_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles cmdDefaultAll.Click

        '
        '...Call routine to default all columns.
        Call XtraGridColumnsX.XtraGridColumnsDefaultAll(Me, GridControl, _
                                                        GridInfo)
        '
    End Sub

    '*
    '****************************************************************
    '*  Help Find                                                   *
    '****************************************************************
    '*
    Private Sub cmdHelpFind_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdHelpFind.Click

        Dim StringL As StringBuilder

        Try
            '
            StringL = New StringBuilder

            StringL.AppendLine("Find Panel")
            StringL.AppendLine()
            StringL.AppendLine("The 'Find Panel', in the upper left portion of the grid, consists of a text box, a 'Find' button, and a 'Clear' button.")
            StringL.AppendLine("Typing within the text box causes an incremental search to occur, highlighting occurrences of the typed search string.")
            StringL.AppendLine()
            StringL.AppendLine("Examples of search strings:")
            StringL.AppendLine()
            StringL.AppendLine("     register  -->  selects records that contain ""register"" in any search column.")
            StringL.AppendLine()
            StringL.AppendLine("     check register Sam  -->  selects records that contain either ""check"" or ""register"" or ""Sam"" in any search column.")
            StringL.AppendLine()
            StringL.AppendLine("     ""check register""  -->  selects records that contain ""check register"" in any search column.")
            StringL.AppendLine()
            StringL.AppendLine("     screen +""Jordan Miles""  -->  selects records that contain both ""screen"" and ""Jordan Miles"" in search columns.")
            StringL.AppendLine()
            StringL.AppendLine("     data +entry -mark  -->  selects records that contain both ""data"" and ""entry"" in search columns, excluding records that contain ""mark"".")
            StringL.AppendLine()
            StringL.AppendLine("     menu mask -file  -->  selects records that contain ""menu"" or ""mask"", excluding records that contain ""file"".")
            StringL.AppendLine()
            StringL.AppendLine("     From:Baxter +Subj:""currency mask""  -->  selects records that contain ""Baxter"" in the column that starts with ""From"", and also contain ""currency mask"" in the column that starts with ""Subj"".")
            StringL.AppendLine()
            StringL.AppendLine("     import -From:Kim  -->  selects records that contain ""import"" in any search column, excluding records that contain ""Kim"" in the column that starts with ""From"".")
            StringL.AppendLine()
            ' Append, not AppendLine, so the message ends without a trailing line break.
            StringL.Append("Searches are not case sensitive.")
            '
            Call MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, StringL.ToString, MsgBoxStyle.OkOnly, _
                    "Grid Help", MyMsgBox2X.MMB2.HELP, 10306, 0, 0, _
                    "", "", "")
            StringL = Nothing
            '
        Catch exc As Exception
            Call ExceptionRout.ExceptionMessage(exc, "")
        End Try

    End Sub
    '*
    '******************************************************************************
    '*                                                                            *
    '*  Advanced Filters                                                          *
    '******************************************************************************
    Private Sub cmdAdvancedFilter_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles cmdAdvancedFilter.Click

        Call XtraGridRout1X.XtraGridFilterEditorShow(GridControl)
        ' The filter editor may add or remove filters, so the Clear Filters state and font display
        ' are refreshed after it closes.
        Call UpdateAfterChange()
    End Sub
    '*
    '****************************************************************
    '*  Show All Columns for the Current Grid.                      *
    '****************************************************************
    '*
    Private Sub cmdShowAll_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles cmdShowAll.Click
        '
        '...Call routine to show all columns.
        Call XtraGridColumnsX.XtraGridColumnsShowAll(Me, GridControl, GridInfo)
        '
    End Sub
    '*
    '****************************************************************
    '*  Font size selected.                                         *
    '****************************************************************
    '*
    Private Sub DomainUpDown1_SelectedItemChanged(ByVal sender As Object, _
                                                  ByVal e As System.EventArgs) Handles DomainUpDown1.SelectedItemChanged

        Dim FontSizeOriginalL As Integer
        Dim FontSizeNewL As Integer

        If LoadIpFlag Then Exit Sub
        Try
            '
            '...Get the current font size.
            FontSizeOriginalL = (Convert.ToInt32(XtraGridRout1X.XtraGridFontSizeGet(GridControl)))
            '
            '...Get the selected font size and see if it changed.
            FontSizeNewL = _
                    (Convert.ToInt32(DomainUpDown1.SelectedItem.ToString))
            ' The grid is written only when the rounded sizes differ. This is what keeps the
            ' reselection done in UpdateAfterChange from changing the grid.
            If FontSizeNewL <> FontSizeOriginalL Then
                '
                '...Font size changed.  Reset font size in the grid.
                FontSizeOriginalL = FontSizeNewL
                ' After the assignment above this is the newly selected size.
                Call XtraGridRout1X.XtraGridFontSizePut(GridControl, _
                        FontSizeOriginalL)
                '
                '...Update the form.
                Call UpdateAfterChange()
            End If
        Catch exc As Exception
            Call ExceptionRout.ExceptionMessage(exc, "")
        End Try

    End Sub

    '*
    '****************************************************************
    '*  Format the grid header font size.                           *
    '****************************************************************
    '*
    Private Sub cmdFontSizeHeader_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles cmdFontSizeHeader.Click

        Try
            '
            Dim FontSizeFormL As New frmGridFontsize

            FontSizeFormL.FormCaption = "Grid Header Font Size"
            ' Convert.ToInt16 rounds the grid's header size to a whole number before showing it,
            ' so 9.75 is offered as 10.
            FontSizeFormL.FontSize = _
                    (Convert.ToInt16(XtraGridRout1X.XtraGridHeaderFontSizeGet(GridControl)))
            FontSizeFormL.ShowDialog(Me.ParentForm)
            '
            If FontSizeFormL.ReturnValue = MsgBoxResult.Ok Then
                Call XtraGridRout1X.XtraGridHeaderFontSizePut( _
                        GridControl, FontSizeFormL.FontSize)
                '
            End If
            FontSizeFormL.Dispose()
            FontSizeFormL = Nothing
        Catch exc As Exception
            Call ExceptionRout.ExceptionMessage(exc, "")
        End Try

    End Sub
    '*
    '****************************************************************
    '*  Format the grid group row font size.                        *
    '****************************************************************
    '*
    Private Sub cmdFontSizeGroupRow_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles cmdFontSizeGroupRow.Click

        Try
            '
            Dim FontSizeFormL As New frmGridFontsize

            FontSizeFormL.FormCaption = "Grid Group Row Font Size"
            ' The group row size is rounded to a whole number, in the same way as the header size.
            FontSizeFormL.FontSize = _
                    (Convert.ToInt16(XtraGridRout1X.XtraGridGroupRowFontSizeGet(GridControl)))
            FontSizeFormL.ShowDialog(Me.ParentForm)
            '
            If FontSizeFormL.ReturnValue = MsgBoxResult.Ok Then
                Call XtraGridRout1X.XtraGridGroupRowFontSizePut( _
                        GridControl, FontSizeFormL.FontSize)
                '
            End If
            FontSizeFormL.Dispose()
            FontSizeFormL = Nothing
        Catch exc As Exception
            Call ExceptionRout.ExceptionMessage(exc, "")
        End Try
        '
    End Sub
    Private Sub cmdPreviewFont_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles cmdPreviewFont.Click

        Dim FormL As frmFontAndColors
        Dim BackColorL As System.Drawing.Color
        Dim ForeColorL As System.Drawing.Color

        Try
            FormL = New frmFontAndColors
            FormL.CurTitle = "Preview Font"
            ' The dialog starts from the grid's current preview font and colours, so closing it
            ' unchanged writes nothing.
            FormL.CurFont = XtraGridRout1X.XtraGridPreviewFontGet(GridControl)
            XtraGridRout1X.XtraGridPreviewColorGet(GridControl, ForeColorL, BackColorL)
            FormL.CurForeColor = ForeColorL
            FormL.CurBackColor = BackColorL
            FormL.ShowDialog()
            '
            If FormL.ModifiedFlag = True Then
                XtraGridRout1X.XtraGridPreviewFontPut(GridControl, FormL.CurFont)
                XtraGridRout1X.XtraGridPreviewColorPut(GridControl, FormL.CurForeColor, FormL.CurBackColor)
            End If
            FormL.Dispose()
            FormL = Nothing

        Catch exc As Exception
            Call ExceptionRout.ExceptionMessage(exc, "")

        End Try

    End Sub
    '*
    '******************************************************************************
    '*                                                                            *
    '*  Quick Report                                                              *
    '******************************************************************************
    Private Sub cmeReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click

        ' Me.Text is the caption built in Load, so the report title carries the grid name when one
        ' was given.
        Call XtraGridQuicKReportX.XtraGridQuicKReport(Me, GridControl, GridInfo, Me.Text, "", OutputFolder)
    End Sub

End Class

''' <summary>
''' Dialog for editing the grid colors, with a live preview and a sample grid. The shared color
''' values are changed directly and reverted on close unless Save was pressed.
''' </summary>
Public Class frmXtraGridColors
	''' <summary>
	''' Set only by cmdOK_Click. While it is False, Me_FormClosing treats the close as a cancel.
	''' </summary>
	Private SaveChangesFlag As Boolean = False
	''' <summary>
	''' These Save* fields hold the colors as they were when the dialog opened. They are the
	''' baseline for enabling Save and for restoring on cancel.
	''' </summary>
	Private SaveFixedColumnsBack As System.Drawing.Color
	Private SaveFixedColumnsFore As System.Drawing.Color
	Private SaveGroupingBack As System.Drawing.Color
	Private SaveGroupingFore As System.Drawing.Color
	Private SaveAutoFilterRowBack As System.Drawing.Color
	Private SaveAutoFilterRowFore As System.Drawing.Color
	Private SaveFilterPanelBack As System.Drawing.Color
	Private SaveFilterPanelFore As System.Drawing.Color
	
	'----- constant for field names -----
	Private Const FIELDNAME_ID As String = "ID"
	Private Const FIELDNAME_CATEGORY As String = "Category"
	Private Const FIELDNAME_COMMON_NAME As String = "CommonName"
	Private Const FIELDNAME_SCIENTIFIC_NAME As String = "ScientificName"
	'----- local variables required to interact with grid -----
	Private MeGridInfo As New clsGridDataInformation
	Private GridDataTable As System.Data.DataTable
	Private Const GIF_NONE As Integer = -1
	Private GifImageList As System.Windows.Forms.ImageList = Nothing
	
	''' <summary>
	''' Runs on every close path, including Cancel, Escape, Ctrl+Q and the title-bar close. Only
	''' Save sets SaveChangesFlag, so every other path puts back the colors captured at load.
	''' </summary>
	Private Sub Me_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			If Not SaveChangesFlag Then
				ColorGridFixedColumnsBack = SaveFixedColumnsBack
				ColorGridFixedColumnsFore = SaveFixedColumnsFore
				ColorGridGroupingBack = SaveGroupingBack
				ColorGridGroupingFore = SaveGroupingFore
				ColorGridAutoFilterRowBack = SaveAutoFilterRowBack
				ColorGridAutoFilterRowFore = SaveAutoFilterRowFore
				ColorGridFilterPanelBack = SaveFilterPanelBack
				ColorGridFilterPanelFore = SaveFilterPanelFore
			End If
			
			' Runs whether or not the colors were saved. After a cancel it writes the restored
			' values and repaints the other windows, undoing the live preview.
			Call XtraGridColorsRegistryWrite()
			Call XtraGridColorsUpdateAllWindows()
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Me.Text = "Grid Colors"
			
			Call XtraGridColorsRegistryRead()
			Call ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, cmdOK, cmdCancel, Nothing, Nothing)
			Call HandlerAddCloseFormOnEscapeOrControlQ(Me)
			
			' The snapshot must be taken after XtraGridColorsRegistryRead. Otherwise Cancel would
			' restore whatever was in memory before the stored values were loaded.
			SaveFixedColumnsBack = ColorGridFixedColumnsBack()
			SaveFixedColumnsFore = ColorGridFixedColumnsFore()
			SaveGroupingBack = ColorGridGroupingBack()
			SaveGroupingFore = ColorGridGroupingFore()
			SaveAutoFilterRowBack = ColorGridAutoFilterRowBack
			SaveAutoFilterRowFore = ColorGridAutoFilterRowFore
			SaveFilterPanelBack = ColorGridFilterPanelBack
			SaveFilterPanelFore = ColorGridFilterPanelFore
			
			Call Me.MeColorValuesUpdate()
			
			'----- define the information for the sample grid table -----
			With MeGridInfo
				.ColumnAdd(FIELDNAME_ID, 30, GIF_NONE, "", 193, "")
				.ColumnAdd(FIELDNAME_CATEGORY, 70, GIF_NONE, "", 2, "")
				.ColumnAdd(FIELDNAME_COMMON_NAME, 60, GIF_NONE, "", 2, "")
				.ColumnAdd(FIELDNAME_SCIENTIFIC_NAME, 70, GIF_NONE, "", 2, "")
			End With
			
			'----- call the routine to initialize and configure the grid -----
			Call XtraGridInitGridView(GridControl1, "", 4673, 128)
			
			'----- call the routine to create and load information in the grid table. -----
			GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, GifImageList, FIELDNAME_ID)
			
			'----- group categories together so duplicate entries not shown -----
			Call XtraGridGroupByFieldName(GridControl1, FIELDNAME_CATEGORY)
			
			'----- grid font should be readable but not as large as the font elsewhere -----
			Call XtraGridFontSizePut(GridControl1, 10)
			
			'----- delete all the data in the table so we can add our own data -----
			GridDataTable.Clear()
			' The table is cleared and re-bound before the sample rows are added, so the grid
			' shows only these rows.
			GridControl1.DataSource = GridDataTable
			
			'----- add a few records to the table just to show how the routine works -----
			With GridDataTable
				' Six rows fall into three categories (Fish 3, Insect 2, Mammal 1), so the grouped
				' preview shows groups of different sizes.
				Dim dr As System.Data.DataRow
				dr = .NewRow()
				dr(FIELDNAME_ID) = 1
				dr(FIELDNAME_CATEGORY) = "Insect"
				dr(FIELDNAME_COMMON_NAME) = "Honey Bee"
				dr(FIELDNAME_SCIENTIFIC_NAME) = "Apis mellifera"
				.Rows.Add(dr)
				
				dr = .NewRow()
				dr(FIELDNAME_ID) = 2
				dr(FIELDNAME_CATEGORY) = "Fish"
				dr(FIELDNAME_COMMON_NAME) = "Kelp Rockfish"
				dr(FIELDNAME_SCIENTIFIC_NAME) = "Sebastes atrovirens"
				.Rows.Add(dr)
				
				dr = .NewRow()
				dr(FIELDNAME_ID) = 3
				dr(FIELDNAME_CATEGORY) = "Fish"
				dr(FIELDNAME_COMMON_NAME) = "Masked Julie"
				dr(FIELDNAME_SCIENTIFIC_NAME) = "Julidochromis transcriptus"
				.Rows.Add(dr)
				
				dr = .NewRow()
				dr(FIELDNAME_ID) = 4
				dr(FIELDNAME_CATEGORY) = "Insect"
				dr(FIELDNAME_COMMON_NAME) = "Luna Moth"
				dr(FIELDNAME_SCIENTIFIC_NAME) = "Actias luna"
				.Rows.Add(dr)
				
				dr = .NewRow()
				dr(FIELDNAME_ID) = 5
				dr(FIELDNAME_CATEGORY) = "Fish"
				dr(FIELDNAME_COMMON_NAME) = "Leafy Seadragon"
				dr(FIELDNAME_SCIENTIFIC_NAME) = "Phycodurus eques"
				.Rows.Add(dr)
				
				dr = .NewRow()
				dr(FIELDNAME_ID) = 6
				dr(FIELDNAME_CATEGORY) = "Mammal"
				dr(FIELDNAME_COMMON_NAME) = "Black-tailed Prairie Dog"
				dr(FIELDNAME_SCIENTIFIC_NAME) = "Cynomys ludovicianus"
				.Rows.Add(dr)
			End With
			'----- focus a row, filter and expand the groups -----
			Call XtraGridSetRowFocusByUniqueId(GridControl1, 5)
			' Runs after focusing ID 5 so the focused row is scrolled into view.
			Call XtraGridFocusedRowMakeVisible(GridControl1)
			' All six IDs are listed, so every sample row passes the filter.
			Call XtraGridFilterByFieldAndIdList(GridControl1, FIELDNAME_ID, "1,2,3,4,5,6", "")
			Call XtraGridGroupsExpandAll(GridControl1)
			
		Catch expError As Exception
			Call ExceptionMessage(expError, "")
		End Try
	End Sub
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		SaveChangesFlag = True
		Me.Close()
	End Sub
	
	Private Sub MeColorValuesUpdate()
		Try
			Me.cmdFixedColumnsBack.BackColor = ColorGridFixedColumnsBack
			Me.cmdFixedColumnsFore.BackColor = ColorGridFixedColumnsFore
			Me.cmdAutoFilterRowBack.BackColor = ColorGridAutoFilterRowBack
			Me.cmdAutoFilterRowFore.BackColor = ColorGridAutoFilterRowFore
			Me.cmdGroupingBack.BackColor = ColorGridGroupingBack
			Me.cmdGroupingFore.BackColor = ColorGridGroupingFore
			Me.cmdFilterPanelBack.BackColor = ColorGridFilterPanelBack
			Me.cmdFilterPanelFore.BackColor = ColorGridFilterPanelFore
			
			' The chosen colors are pushed to all open windows right away as a preview. That is
			' why closing without Save has to restore the snapshot and push again.
			Call XtraGridColorsUpdateAllWindows()
			Dim TempColorChanged As Boolean = False
			If ColorGridFixedColumnsBack <> SaveFixedColumnsBack Then TempColorChanged = True
			If ColorGridFixedColumnsFore <> SaveFixedColumnsFore Then TempColorChanged = True
			If ColorGridGroupingBack <> SaveGroupingBack Then TempColorChanged = True
			If ColorGridGroupingFore <> SaveGroupingFore Then TempColorChanged = True
			If ColorGridAutoFilterRowBack <> SaveAutoFilterRowBack Then TempColorChanged = True
			If ColorGridAutoFilterRowFore <> SaveAutoFilterRowFore Then TempColorChanged = True
			If ColorGridFilterPanelBack <> SaveFilterPanelBack Then TempColorChanged = True
			If ColorGridFilterPanelFore <> SaveFilterPanelFore Then TempColorChanged = True
			
			' Save is enabled only while at least one color differs from the load-time snapshot.
			' Picking a color back to its original value, or Default All when the colors already
			' match, disables it again.
			cmdOK.Enabled = TempColorChanged
		Catch expError As Exception
			Call ExceptionMessage(expError, "")
		End Try
	End Sub
	
	Private Sub cmdFixedColumnsBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFixedColumnsBack.Click
		Call Me.MeChangeColor(XgColor.FixedColumnsBack)
	End Sub
	
	Private Sub cmdGroupingBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGroupingBack.Click
		Call Me.MeChangeColor(XgColor.GroupingBack)
	End Sub
	
	Private Sub cmdAutoFilterRowBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoFilterRowBack.Click
		Call Me.MeChangeColor(XgColor.AutoFilterRowBack)
	End Sub
	
	Private Sub cmdFilterPanelBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterPanelBack.Click
		Call Me.MeChangeColor(XgColor.FilterPanelBack)
	End Sub
	
	Private Sub cmdFilterPanelFore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterPanelFore.Click
		Call Me.MeChangeColor(XgColor.FilterPanelFore)
	End Sub
	
	Private Sub cmdGroupingFore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGroupingFore.Click
		Call Me.MeChangeColor(XgColor.GroupingFore)
	End Sub
	
	Private Sub cmdDefaultAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefaultAll.Click
		Call XtraGridColorsSetDefault()
		Call Me.MeColorValuesUpdate()
	End Sub
	
	''' <summary>
	''' The buttons and the Save state are refreshed after the dialog returns, so they always
	''' reflect the current colors.
	''' </summary>
	Private Sub MeChangeColor(ByVal ColorToChange As XgColor)
		XtraGridColorDialog(ColorToChange)
		Call Me.MeColorValuesUpdate()
	End Sub
	
	Private Sub cmdFixedColumnsFore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFixedColumnsFore.Click
		Call Me.MeChangeColor(XgColor.FixedColumnsFore)
	End Sub
	
	Private Sub cmdAutoFilterRowFore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoFilterRowFore.Click
		Call Me.MeChangeColor(XgColor.AutoFilterRowFore)
	End Sub
End Class

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Card

Module XtraGridExportX
    Friend Enum XgExportType
        NONE
        EXCEL
        HTML
        TEXT
        PRINT
        PDF
        RTF
        XLS
    End Enum

    ''' <summary>
    ''' Writes the grid to a file of the chosen type; bit &amp;H1 of OptionMask adds the extension
    ''' and forces a pathname prompt.
    ''' </summary>
    Sub XtraGridExport(ByVal GridControl As GridControl, _
                       ByVal ExportType As XgExportType, _
                       ByVal PartialFilename As String, _
                       ByVal OutputFolder As String, _
                       ByVal OptionMask As Short)

        Dim ext As String = String.Empty
        Dim Filename As String
        Dim InputFolder As String
        Dim Pathname As String
        Dim Pathname_OK As Boolean
        Dim Column_CountX As Int32

        Const MaxColumnCount As Integer = 256

        Try
            InputFolder = OutputFolder
            If InputFolder.Length <= 0 Then
                InputFolder = System.IO.Directory.GetCurrentDirectory
            End If
            ' "/" becomes a space and ":" is dropped, e.g. "Sales 1/2: Q3" becomes "Sales 1 2 Q3".
            Filename = PartialFilename.Replace("/", " ").Replace(":", "")

            'set extension
            Select Case ExportType
                Case XgExportType.EXCEL
                    ext = ".xlsx"
                Case XgExportType.HTML
                    ext = ".html"
                Case XgExportType.TEXT
                    ext = ".txt"
                Case XgExportType.PDF
                    ext = ".pdf"
                Case XgExportType.RTF
                    ext = ".rtf"
                Case XgExportType.XLS
                    ext = ".xls"
                ' NONE and PRINT land here; ext stays empty and execution continues, and PRINT is
                ' reported again below.
                Case Else
                    MsgBox("XtraGridExport, Unknown ExportType")
            End Select

            'make sure we have these folders
            Dim Need_Folder As Boolean
            ' The pathname prompt is skipped only when bit &H1 is clear and a file name is given.
            If (OptionMask And &H1) = 0 AndAlso Not String.IsNullOrEmpty(Filename) Then
                Need_Folder = False
            Else
                Need_Folder = True
            End If

            'make sure the output folder exists
            If (OptionMask And &H1) Then
                Pathname = FolderAndFilename(InputFolder, Filename & ext)
                ' Collapses a doubled extension when Filename already ends with it, e.g.
                ' "report.xlsx" gives "report.xlsx.xlsx", which becomes "report.xlsx".
                ReplaceSubstring(Pathname, ext & ext, ext, 2)
                Dim Folder As String = FolderFromPathname(Pathname, 0)
                If String.IsNullOrEmpty(Folder) Then
                    Need_Folder = True
                ElseIf FolderNotFound("", Folder, "Output folder", 1, "") Then
                    Need_Folder = True
                End If
            Else
                ' Without bit &H1 no extension is added, so Filename must already hold the full
                ' name.
                Pathname = FolderAndFilename(InputFolder, Filename)
            End If

            If Need_Folder Then
                GetOutputPathname("Output file", Pathname, ext.ToUpper, 1, Pathname_OK, 0)
                If Not Pathname_OK Then Exit Sub
            End If

            ' The column count is kept for the XLS limit check, and the print options are set
            ' first so the export follows them.
            If XtraGridIsCardView(GridControl) Then
                Dim cView2 As CardView = XtraGridViewGetCardView(GridControl)
                With cView2.OptionsPrint 'favourite
                    .PrintCardCaption = True
                End With
                Column_CountX = cView2.Columns.Count
            Else
                Dim gView As GridView = _
                    XtraGridViewGetGridView(GridControl)

                With gView.OptionsPrint  'favourite
                    .ExpandAllDetails = True
                    .PrintDetails = True
                    .AutoWidth = False
                End With
                Column_CountX = gView.Columns.Count
            End If

            ' The saved file is opened in a viewer only when bit &H2 is clear.
            Dim DoNotView = (OptionMask And &H2) = 0

            Select Case ExportType
                Case XgExportType.EXCEL
                    GridControl.ExportToXlsx(Pathname)
                    If DoNotView Then
                        LaunchFileViewer(Pathname, "XLSX Output", "", 3)
                    End If

                Case XgExportType.HTML
                    GridControl.ExportToHtml(Pathname)
                    If DoNotView Then
                        LaunchFileViewer(Pathname, "HTML Output", "", 3)
                    End If

                Case XgExportType.TEXT
                    GridControl.ExportToText(Pathname)
                    If DoNotView Then
                        LaunchFileViewer(Pathname, "Text Output", "", 3)
                    End If

                Case XgExportType.PDF
                    GridControl.ExportToPdf(Pathname)
                    If DoNotView Then
                        LaunchFileViewer(Pathname, "PDF Output", "", 3)
                    End If

                Case XgExportType.RTF
                    GridControl.ExportToRtf(Pathname)
                    If DoNotView Then
                        LaunchFileViewer(Pathname, "RTF Output", "", 3)
                    End If

                Case XgExportType.XLS
                    ' Checked before writing, so an over-wide grid leaves no partial XLS file.
                    If Column_CountX > MaxColumnCount Then
                        Dim msgx As String = "XLS format is limited to " & MaxColumnCount & " columns." & vbCrLf & _
                                             "This grid has " & Column_CountX & " columns."
                        MsgBox(msgx)
                        Exit Sub
                    End If
                    GridControl.ExportToXls(Pathname)
                    If DoNotView Then
                        LaunchFileViewer(Pathname, "XLS Output", "", 3)
                    End If

                Case XgExportType.PRINT
                    MsgBox("PRINT not supported")
                Case Else
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick the format and pathname in a dialog, then exports with OptionMask 0.
    ''' </summary>
    Sub XtraGridExport2(ByVal GridControl As GridControl, _
                       ByVal CaptionStr As String, _
                       Optional ByVal OutputFolder As String = "")

        Dim OutputFolderY As String
        Dim Filename As String
        Dim Pathname As String
        Dim ExportType As XgExportType
        Dim frm As frmXtraGridExport

        Try
            If String.IsNullOrEmpty(OutputFolder) Then
                OutputFolderY = System.IO.Directory.GetCurrentDirectory
            Else
                OutputFolderY = OutputFolder
            End If

            Filename = RemoveIllegalFilenameCharacters(CaptionStr)
            Pathname = FolderAndFilename(OutputFolderY, Filename)
            frm = New frmXtraGridExport
            frm.FormCaption = "Grid Export - " & CaptionStr
            frm.OutputPathname = Pathname
            frm.ShowDialog()
            ExportType = frm.ExportType
            Pathname = frm.OutputPathname
            frm.Dispose()
            frm = Nothing
            DoEvents()

            ' NONE from the dialog ends without exporting.
            If ExportType = XgExportType.NONE Then Exit Sub
            OutputFolderY = FolderFromPathname(Pathname, 0)
            Filename = FilenameFromPathname(Pathname)

            ' Option 0 takes the dialog's pathname as-is, adds no extension, asks again only if it
            ' is empty, and opens the saved file.
            XtraGridExport(GridControl, ExportType, Filename, OutputFolderY, 0)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
End Module

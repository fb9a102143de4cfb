''' <summary>
''' Asks XtraGridExport2 for the export format and the output pathname. ExportType stays NONE
''' unless the user clicks OK.
''' </summary>
Friend Class frmXtraGridExport
    Public FormCaption As String = ""
    Public OutputPathname As String = ""
    Public ExportType As XgExportType = XgExportType.NONE

    Private Const REG_EXPORT_TYPE As String = "XtraGridExportType"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If FormCaption.Length > 0 Then Text = FormCaption
        ' The last format confirmed with OK is read from the registry to preselect an option;
        ' EXCEL is used when nothing is stored.
        Dim T As Integer = RegistryReadInt32(REG_EXPORT_TYPE, XgExportType.EXCEL)
        If T < 1 OrElse T >= optType.Length OrElse T = XgExportType.PRINT Then T = XgExportType.EXCEL
        For I As Integer = 1 To optType.Length - 1
            ' Handlers are attached and the pathname is filled before optType(T) is checked. So if
            ' that check changes the button's state, the handler fits the given pathname's
            ' extension to T at load.
            AddHandler optType(I).CheckedChanged, AddressOf optType_CheckedChanged
        Next I
        txtPathname.Text = OutputPathname
        optType(T).Checked = True
    End Sub

    Private Function SelectedType() As XgExportType
        For I As Integer = 1 To optType.Length - 1
            If optType(I).Checked Then Return CType(I, XgExportType)
        Next I
        Return XgExportType.NONE
    End Function

    Private Shared Function TypeExtension(ByVal T As XgExportType) As String
        Select Case T
            Case XgExportType.EXCEL : Return ".xlsx"
            Case XgExportType.HTML : Return ".html"
            Case XgExportType.TEXT : Return ".txt"
            Case XgExportType.PDF : Return ".pdf"
            Case XgExportType.RTF : Return ".rtf"
            Case XgExportType.XLS : Return ".xls"
        End Select
        ' Any other type, NONE included, adds no extension.
        Return ""
    End Function

    ''' <summary>
    ''' The pathname's extension follows the chosen format: "Grid.xlsx" becomes "Grid.html".
    ''' </summary>
    Private Sub optType_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Switching options raises this event for the button being cleared and for the one being
        ' set; only the one being set acts.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        Dim P As String = txtPathname.Text.Trim
        If P.Length = 0 Then Exit Sub
        Dim Ext As String = IO.Path.GetExtension(P).ToLower
        Select Case Ext
            ' Only these extensions, in any case, are stripped. "Report.dat" with PDF chosen
            ' becomes "Report.dat.pdf".
            Case ".xlsx", ".html", ".txt", ".pdf", ".rtf", ".xls"
                P = P.Substring(0, P.Length - Ext.Length)
        End Select
        txtPathname.Text = P & TypeExtension(SelectedType())
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Dim P As String = txtPathname.Text.Trim
        Dim OK As Boolean
        GetOutputPathname("Output file", P, TypeExtension(SelectedType()).ToUpper, 1, OK, 0)
        If OK Then txtPathname.Text = P
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If txtPathname.Text.Trim.Length = 0 Then
            MsgBox("Enter the output file")
            Exit Sub
        End If
        ExportType = SelectedType()
        OutputPathname = txtPathname.Text.Trim
        ' It is saved here so the next dialog opens on this format.
        RegistryWriteInt32(REG_EXPORT_TYPE, ExportType)
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ExportType = XgExportType.NONE
        Close()
    End Sub
End Class

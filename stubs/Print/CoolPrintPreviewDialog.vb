' Stands in for CoolPrintPreviewDialog, a print preview dialog from a separate source library:
' what PrintPreviewRout.vb uses. A plain form: Controls(0) is the preview (_preview, a
' PrintPreviewControl), Controls(1) the tool strip, whose Items(1) is Page Setup and Items(11)
' Page Margins; Document is the PrintDocument shown.

Imports System.Drawing.Printing

Public Class CoolPrintPreviewDialog
    Inherits Form

    Public ReadOnly _preview As New PrintPreviewControl
    Private ReadOnly ToolStrip1 As New ToolStrip
    Private ReadOnly lblPage As New ToolStripLabel
    Private ReadOnly comboZoom As New ToolStripComboBox
    Private _Document As PrintDocument

    Public Sub New()
        Text = "Print Preview"
        ShowInTaskbar = False
        _preview.Dock = DockStyle.Fill
        _preview.UseAntiAlias = True
        ToolStrip1.Dock = DockStyle.Top
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        comboZoom.DropDownStyle = ComboBoxStyle.DropDownList
        comboZoom.Items.AddRange(New Object() {"Whole page", "50%", "75%", "100%", "150%", "200%"})
        With ToolStrip1.Items
            .Add(New ToolStripButton("Print", Nothing, Sub() MePrint()))
            .Add(New ToolStripButton("Page Setup", Nothing, Sub() MePageSetup(True)))
            .Add(New ToolStripSeparator)
            .Add(comboZoom)
            .Add(New ToolStripSeparator)
            .Add(New ToolStripButton("First", Nothing, Sub() MeGoTo(0)))
            .Add(New ToolStripButton("Previous", Nothing, Sub() MeGoTo(_preview.StartPage - 1)))
            .Add(lblPage)
            .Add(New ToolStripButton("Next", Nothing, Sub() MeGoTo(_preview.StartPage + 1)))
            .Add(New ToolStripButton("Last", Nothing, Sub() MeGoTo(Integer.MaxValue)))
            .Add(New ToolStripSeparator)
            .Add(New ToolStripButton("Page Margins", Nothing, Sub() MePageSetup(False)))
        End With
        AddHandler comboZoom.SelectedIndexChanged, Sub() MeZoom()
        Controls.Add(_preview)
        Controls.Add(ToolStrip1)
    End Sub

    Public Property Document As PrintDocument
        Get
            Return _Document
        End Get
        Set(value As PrintDocument)
            _Document = value
            _preview.Document = value
            MeGoTo(0)
        End Set
    End Property

    Private Sub MePrint()
        If _Document Is Nothing Then Exit Sub
        Using Dlg As New PrintDialog With {.Document = _Document, .UseEXDialog = True}
            If Dlg.ShowDialog(Me) = DialogResult.OK Then _Document.Print()
        End Using
    End Sub

    ''' <summary>
    ''' Page setup; with AllFlag False only the margins can be changed.
    ''' </summary>
    Private Sub MePageSetup(ByVal AllFlag As Boolean)
        If _Document Is Nothing Then Exit Sub
        Using Dlg As New PageSetupDialog With {.Document = _Document, .AllowPaper = AllFlag, .AllowOrientation = AllFlag, .AllowPrinter = AllFlag}
            If Dlg.ShowDialog(Me) = DialogResult.OK Then _preview.InvalidatePreview() : MeGoTo(_preview.StartPage)
        End Using
    End Sub

    Private Sub MeZoom()
        Select Case comboZoom.SelectedIndex
            Case 0 : _preview.AutoZoom = True
            Case Else : _preview.Zoom = {0, 0.5, 0.75, 1, 1.5, 2}(comboZoom.SelectedIndex)
        End Select
    End Sub

    ''' <summary>
    ''' Shows page Index (0-based), held within the pages of the document.
    ''' </summary>
    Private Sub MeGoTo(ByVal Index As Integer)
        Dim NPage As Integer = 0
        Try
            Dim Info() As PreviewPageInfo = Nothing
            Dim PageInfoField = _preview.GetType.GetField("pageInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If PageInfoField IsNot Nothing Then Info = TryCast(PageInfoField.GetValue(_preview), PreviewPageInfo())
            If Info IsNot Nothing Then NPage = Info.Length
        Catch ex As Exception
        End Try
        If NPage > 0 Then Index = Math.Min(Index, NPage - 1)
        _preview.StartPage = Math.Max(0, Index)
        lblPage.Text = "Page " & (_preview.StartPage + 1) & If(NPage > 0, " of " & NPage, "")
    End Sub
End Class

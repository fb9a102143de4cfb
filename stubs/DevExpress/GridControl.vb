' Stands in for DevExpress.XtraGrid.GridControl (DevExpress XtraGrid, not to be had here): a
' UserControl that shows its MainView through a DataGridView in virtual mode, with the find panel
' and the filter panel of the real grid. The rows, focus, selection, sorting, grouping and filtering
' live in the view (Views.Base.ColumnView); this control hosts the view and passes the mouse and
' keyboard on to it.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid

    Public Class GridLevelNode
        Public Property RelationName As String = ""
        Public Property LevelTemplate As BaseView
        Public ReadOnly Property Nodes As New GridLevelNodeCollection
    End Class

    Public Class GridLevelNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridLevelNode)
        Public Sub AddRange(ByVal nodes() As GridLevelNode)
            For Each n In nodes
                Add(n)
            Next
        End Sub
    End Class

    Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)
        Public Sub AddRange(ByVal views() As BaseView)
            For Each v In views
                If Not Contains(v) Then Add(v)
            Next
        End Sub
    End Class

    ''' <summary>The record navigator bar (First, Previous, Next, Last and "Record n of m").</summary>
    Public Class GridEmbeddedNavigator
        Inherits Panel
        Private ReadOnly mGrid As GridControl
        Private ReadOnly mLabel As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
            Height = 22 : Dock = DockStyle.Bottom : Visible = False
            ' Only First, Previous, Next and Last buttons are made here, while the real navigator
            ' also has buttons such as Append, Remove and Edit.
            For Each t In New String() {">|", ">", "<", "|<"}
                Dim b As New Button With {.Text = t, .Width = 28, .Dock = DockStyle.Left, .FlatStyle = FlatStyle.Flat, .TabStop = False}
                AddHandler b.Click, AddressOf ButtonClick
                Controls.Add(b)
            Next
            Controls.Add(mLabel) : mLabel.BringToFront()
        End Sub
        Private Sub ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim v = TryCast(mGrid.MainView, ColumnView)
            If v Is Nothing OrElse v.RowCount = 0 Then Return
            Dim vi = v.GetVisibleIndex(v.FocusedRowHandle)
            Select Case CType(sender, Button).Text
                Case "|<" : vi = 0
                Case "<" : vi = Math.Max(vi - 1, 0)
                Case ">" : vi = Math.Min(vi + 1, v.RowCount - 1)
                Case Else : vi = v.RowCount - 1
            End Select
            v.FocusedRowHandle = v.GetVisibleRowHandle(vi)
        End Sub
        Friend Sub UpdateText()
            Dim v = TryCast(mGrid.MainView, ColumnView)
            If v Is Nothing Then Return
            Dim vi = v.GetVisibleIndex(v.FocusedRowHandle)
            mLabel.Text = "  Record " & If(vi >= 0, (vi + 1).ToString, "0") & " of " & v.RowCount & "  "
        End Sub
    End Class

    ''' <summary>The find panel above the rows: text typed here filters the rows after FindDelay ms.</summary>
    Friend Class FindPanel
        Inherits Panel
        Friend ReadOnly Box As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly mTimer As New Timer
        Private ReadOnly mGrid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
            Height = 24 : Dock = DockStyle.Top : Visible = False : Padding = New Padding(2)
            Dim clear As New Label With {.Text = "Clear", .Dock = DockStyle.Right, .AutoSize = True, .TextAlign = ContentAlignment.MiddleCenter, .Cursor = Cursors.Hand, .BorderStyle = BorderStyle.FixedSingle}
            Dim close As New Label With {.Text = "X", .Dock = DockStyle.Left, .AutoSize = True, .TextAlign = ContentAlignment.MiddleCenter, .Cursor = Cursors.Hand, .BorderStyle = BorderStyle.FixedSingle}
            Dim caption As New Label With {.Text = "Find:", .Dock = DockStyle.Left, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft}
            AddHandler clear.Click, Sub() Box.Text = ""
            AddHandler close.Click, Sub() If TryCast(mGrid.MainView, ColumnView) IsNot Nothing Then CType(mGrid.MainView, ColumnView).HideFindPanel()
            Controls.Add(Box) : Controls.Add(clear) : Controls.Add(caption) : Controls.Add(close)
            AddHandler Box.TextChanged, AddressOf BoxTextChanged
            AddHandler mTimer.Tick, AddressOf TimerTick
            AddHandler Box.KeyDown, AddressOf BoxKeyDown
        End Sub
        Private Sub BoxTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim v = TryCast(mGrid.MainView, ColumnView)
            If v Is Nothing OrElse v.FindFilterText = Box.Text Then Return
            mTimer.Stop()
            If v.OptionsFind.FindDelay <= 0 Then
                v.ApplyFindFilter(Box.Text)
            Else
                mTimer.Interval = v.OptionsFind.FindDelay : mTimer.Start()
            End If
        End Sub
        Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs)
            mTimer.Stop()
            Dim v = TryCast(mGrid.MainView, ColumnView)
            If v IsNot Nothing Then v.ApplyFindFilter(Box.Text)
        End Sub
        Private Sub BoxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                TimerTick(Nothing, EventArgs.Empty) : e.Handled = True
            ElseIf e.KeyCode = Keys.Down Then
                mGrid.Grid.Focus() : e.Handled = True
            End If
        End Sub
    End Class

    ''' <summary>The auto filter row: a text box over each shown column; text typed there filters that
    ''' column (text columns: starts with; other columns: equals).</summary>
    Friend Class AutoFilterStrip
        Inherits Panel
        Private ReadOnly mGrid As GridControl
        Private ReadOnly mTimer As New Timer With {.Interval = 600}
        Private mSyncing As Boolean
        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
            Height = 22 : Dock = DockStyle.Top : Visible = False
            AddHandler mTimer.Tick, AddressOf ApplyFilters
        End Sub
        Private ReadOnly Property View As ColumnView
            Get
                Return TryCast(mGrid.MainView, ColumnView)
            End Get
        End Property
        ''' <summary>One box per shown column, placed over it.</summary>
        Friend Sub Arrange()
            Dim v = View
            If v Is Nothing OrElse Not Visible Then Return
            Dim g = mGrid.Grid
            mSyncing = True
            Try
                Dim boxes = Controls.OfType(Of TextBox).ToList
                If boxes.Count <> g.Columns.Count OrElse boxes.Where(Function(b, i) b.Tag IsNot g.Columns(i).Tag).Any Then
                    Controls.Clear()
                    For Each dc As DataGridViewColumn In g.Columns
                        Dim c = TryCast(dc.Tag, DevExpress.XtraGrid.Columns.GridColumn)
                        Dim b As New TextBox With {.Tag = c, .BorderStyle = BorderStyle.FixedSingle, .Text = If(c Is Nothing, "", FilterText(c))}
                        AddHandler b.TextChanged, Sub()
                                                      If Not mSyncing Then mTimer.Stop() : mTimer.Start()
                                                  End Sub
                        Controls.Add(b)
                    Next
                    boxes = Controls.OfType(Of TextBox).ToList
                End If
                Dim h = If(v.RowHeight > 0, v.RowHeight, If(g.DefaultCellStyle.Font, g.Font).Height + 6) + 2
                If Height <> h Then Height = h : mGrid.PerformLayout()
                Dim ap As New DevExpress.Utils.AppearanceObject
                v.RaiseRowStyle(New DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs(GridControl.AutoFilterRowHandle, ap))
                For i = 0 To boxes.Count - 1
                    Dim r = g.GetColumnDisplayRectangle(i, False)
                    boxes(i).Visible = r.Width > 0
                    boxes(i).SetBounds(r.X + g.Left, 1, r.Width, Height - 2)
                    boxes(i).BackColor = If(ap.BackColor.IsEmpty, SystemColors.Info, ap.BackColor)
                    boxes(i).ForeColor = If(ap.ForeColor.IsEmpty, SystemColors.InfoText, ap.ForeColor)
                    boxes(i).ReadOnly = boxes(i).Tag Is Nothing OrElse Not v.OptionsCustomization.AllowFilter
                Next
            Finally
                mSyncing = False
            End Try
        End Sub
        ''' <summary>The text a column's filter was made from ("" when it has none of this row's kind).</summary>
        Private Function FilterText(ByVal c As DevExpress.XtraGrid.Columns.GridColumn) As String
            Dim m = System.Text.RegularExpressions.Regex.Match(c.FilterInfo.FilterString, "^(?:StartsWith\(\[[^\]]+\], '(.*)'\)|\[[^\]]+\] = '?(.*?)'?)$")
            If Not m.Success Then Return ""
            Return (m.Groups(1).Value & m.Groups(2).Value).Replace("''", "'")
        End Function
        Private Sub ApplyFilters(ByVal sender As Object, ByVal e As EventArgs)
            mTimer.Stop()
            Dim v = View
            If v Is Nothing Then Return
            v.BeginUpdate()
            Try
                For Each b In Controls.OfType(Of TextBox)()
                    Dim c = TryCast(b.Tag, DevExpress.XtraGrid.Columns.GridColumn)
                    If c Is Nothing OrElse b.Text = FilterText(c) Then Continue For
                    Dim t = b.Text
                    If t = "" Then
                        c.FilterInfo = DevExpress.XtraGrid.Columns.ColumnFilterInfo.Empty
                    ElseIf c.ColumnType Is GetType(String) OrElse c.ColumnEdit IsNot Nothing Then
                        ' Text columns and columns with an editor always filter by starts-with
                        ' here. In the real auto filter row, the column's
                        ' OptionsFilter.AutoFilterCondition chooses the condition, and the row
                        ' holds in-cell editors rather than text boxes laid over the columns.
                        c.FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("StartsWith([" & c.FieldName & "], '" & t.Replace("'", "''") & "')", "[" & c.GetCaption & "] Like '" & t & "%'")
                    Else
                        Dim value As Object = Nothing
                        Try
                            value = Convert.ChangeType(t, c.ColumnType)
                        Catch ex As Exception
                            Continue For
                        End Try
                        c.FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[" & c.FieldName & "] = " & ColumnView.CriteriaValue(value), "[" & c.GetCaption & "] = '" & t & "'")
                    End If
                Next
            Finally
                v.EndUpdate()
            End Try
        End Sub
    End Class

    ''' <summary>The filter panel under the rows: shows the active filter; a click clears it.</summary>
    Friend Class FilterPanel
        Inherits Control
        Private ReadOnly mGrid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
            Height = 20 : Dock = DockStyle.Bottom : Visible = False
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim v = TryCast(mGrid.MainView, ColumnView)
            If v Is Nothing Then Return
            Dim ap As New DevExpress.Utils.AppearanceObject
            ap.Assign(v.Appearance.FilterPanel)
            If ap.BackColor.IsEmpty Then ap.BackColor = SystemColors.Control
            Dim info As New DevExpress.Utils.Drawing.StyleObjectInfoArgs With {.Bounds = ClientRectangle, .Appearance = ap, .Text = " [x]  " & v.FilterPanelText}
            Dim args As New CustomDrawObjectEventArgs With {.Appearance = ap, .Bounds = ClientRectangle, .Graphics = e.Graphics,
                .Cache = New DevExpress.Utils.Drawing.GraphicsCache(e.Graphics), .Info = info, .Painter = New DevExpress.Utils.Drawing.ObjectPainter}
            v.RaiseCustomDrawFilterPanel(args)
            If Not args.Handled Then DevExpress.Utils.Drawing.ObjectPainter.DrawObject(args.Cache, args.Painter, info)
        End Sub
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim v = TryCast(mGrid.MainView, ColumnView)
            ' Any click within 30 pixels of the left edge, where the [x] is drawn, clears the
            ' filter. The real filter panel also has a check box that turns the filter off without
            ' clearing it, and an Edit Filter button; neither exists here.
            If v IsNot Nothing AndAlso e.X < 30 Then v.ActiveFilter.Clear()
        End Sub
    End Class

    ''' <summary>The DataGridView of the grid. Unlike a plain DataGridView it does not take the Enter
    ''' key outside cell editing: Enter goes to the form (accept button, key handlers) as with the real grid.</summary>
    Friend Class InnerGrid
        Inherits DataGridView
        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If (keyData And Keys.KeyCode) = Keys.Enter AndAlso Not IsCurrentCellInEditMode Then
                Dim gc = TryCast(Parent, GridControl)
                Return gc IsNot Nothing AndAlso gc.ParentProcessDialogKey(keyData)
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function
        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            If e.KeyCode = Keys.Enter AndAlso Not IsCurrentCellInEditMode Then Return False
            Return MyBase.ProcessDataGridViewKey(e)
        End Function
    End Class

    <DefaultEvent("DoubleClick")>
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>Handle of no row.</summary>
        Public Const InvalidRowHandle As Integer = Integer.MinValue
        ''' <summary>Handle of the auto filter row.</summary>
        Public Const AutoFilterRowHandle As Integer = -999997
        ''' <summary>Handle of the new-item row.</summary>
        Public Const NewItemRowHandle As Integer = -999998

        Friend ReadOnly Grid As New InnerGrid
        Friend ReadOnly Find As FindPanel
        Friend ReadOnly AutoFilter As AutoFilterStrip
        Friend ReadOnly CaptionBar As New Label With {.Dock = DockStyle.Top, .Visible = False, .BorderStyle = BorderStyle.FixedSingle}
        Friend ReadOnly GroupPanel As New Label With {.Dock = DockStyle.Top, .Visible = False, .TextAlign = ContentAlignment.MiddleLeft}
        Friend ReadOnly Filter As FilterPanel
        Private ReadOnly mNavigator As GridEmbeddedNavigator
        Private mMain As BaseView
        Private mDataSource As Object
        Private mInit As Integer

        Public Sub New()
            AutoFilter = New AutoFilterStrip(Me)
            Find = New FindPanel(Me) : Filter = New FilterPanel(Me) : mNavigator = New GridEmbeddedNavigator(Me)
            With Grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .RowHeadersWidth = 24
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = SystemColors.Window
                .BorderStyle = BorderStyle.None
                .EnableHeadersVisualStyles = False
                .StandardTab = True
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            End With
            Controls.Add(Grid) : Controls.Add(AutoFilter) : Controls.Add(Find) : Controls.Add(Filter) : Controls.Add(mNavigator) : Controls.Add(GroupPanel) : Controls.Add(CaptionBar)
            AddHandler GroupPanel.MouseUp, AddressOf GroupPanelMouseUp
            AddHandler Grid.Scroll, Sub() AutoFilter.Arrange()
            AddHandler Grid.ColumnWidthChanged, Sub() AutoFilter.Arrange()
            AddHandler Grid.ColumnDisplayIndexChanged, Sub() AutoFilter.Arrange()
            AddHandler Grid.SizeChanged, Sub() AutoFilter.Arrange()
            BorderStyle = BorderStyle.FixedSingle
            Size = New Size(400, 200)
            AddHandler Grid.Click, Sub(s, e) OnClick(e)
            AddHandler Grid.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler Grid.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler Grid.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler Grid.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler Grid.MouseDown, Sub(s, e) OnMouseDown(ToMe(e))
            AddHandler Grid.MouseUp, Sub(s, e) OnMouseUp(ToMe(e))
            AddHandler Grid.MouseMove, Sub(s, e) OnMouseMove(ToMe(e))
            AddHandler Grid.MouseClick, Sub(s, e) OnMouseClick(ToMe(e))
            AddHandler Grid.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(ToMe(e))
            AddHandler Grid.MouseWheel, Sub(s, e) OnMouseWheel(ToMe(e))
        End Sub

        Private Function ToMe(ByVal e As MouseEventArgs) As MouseEventArgs
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + Grid.Left, e.Y + Grid.Top, e.Delta)
        End Function

        ''' <summary>
        ''' BeginInit only counts nesting, and nothing in this stub waits for EndInit, so properties
        ''' set between the two calls take effect at once, while the real grid defers its setup
        ''' until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If mInit > 0 Then mInit -= 1
        End Sub

        ''' <summary>The view shown.</summary>
        Public Property MainView As BaseView
            Get
                Return mMain
            End Get
            Set(ByVal value As BaseView)
                If value Is mMain Then Return
                If TypeOf mMain Is ColumnView Then CType(mMain, ColumnView).Detach()
                mMain = value
                If value Is Nothing Then Return
                If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                value.GridControl = Me
                If TypeOf value Is ColumnView Then CType(value, ColumnView).Attach()
                If mDataSource IsNot Nothing Then value.SetDataSource(mDataSource)
            End Set
        End Property
        Public ReadOnly Property DefaultView As BaseView
            Get
                Return mMain
            End Get
        End Property
        ''' <summary>
        ''' This is always the main view here, whereas in the real grid it is the view that has
        ''' focus, which can be a detail view in a master-detail layout.
        ''' </summary>
        Public ReadOnly Property FocusedView As BaseView
            Get
                Return mMain
            End Get
        End Property
        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection
        Public ReadOnly Property Views As ViewRepositoryCollection
            Get
                Return ViewCollection
            End Get
        End Property
        Public ReadOnly Property LevelTree As New GridLevelNode
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        Public ReadOnly Property EmbeddedNavigator As GridEmbeddedNavigator
            Get
                Return mNavigator
            End Get
        End Property
        ''' <summary>Shows the record navigator under the rows.</summary>
        Public Property UseEmbeddedNavigator As Boolean
            Get
                Return mNavigator.Visible
            End Get
            Set(ByVal value As Boolean)
                mNavigator.Visible = value : mNavigator.UpdateText()
            End Set
        End Property
        Friend Sub NavigatorUpdate()
            If mNavigator.Visible Then mNavigator.UpdateText()
        End Sub

        ''' <summary>The rows: a DataTable or DataView.</summary>
        <DefaultValue(CType(Nothing, Object))>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal value As Object)
                mDataSource = value
                If mMain IsNot Nothing Then mMain.SetDataSource(value)
            End Set
        End Property
        ''' <summary>
        ''' DataMember is stored but never read in this control, while the real grid uses it to
        ''' choose the list inside the data source, such as one table of a DataSet.
        ''' </summary>
        Public Property DataMember As String = ""

        Public Sub BeginUpdate()
            If mMain IsNot Nothing Then mMain.BeginUpdate()
        End Sub
        Public Sub EndUpdate()
            If mMain IsNot Nothing Then mMain.EndUpdate()
        End Sub
        ''' <summary>Reads the rows of the data source again.</summary>
        Public Sub RefreshDataSource()
            If mMain IsNot Nothing Then mMain.RefreshData()
        End Sub
        Friend Function ParentProcessDialogKey(ByVal keyData As Keys) As Boolean
            Return MyBase.ProcessDialogKey(keyData)
        End Function
        Public Shadows Function Focus() As Boolean
            Return Grid.Focus()
        End Function
        ''' <summary>
        ''' The menu is kept in this auto property and never handed to the base control or the inner
        ''' grid, so it opens only through ShowContextMenu. The real grid opens its ContextMenuStrip
        ''' on a right click by itself.
        ''' </summary>
        Public Overrides Property ContextMenuStrip As ContextMenuStrip
        Friend Sub ShowContextMenu(ByVal location As Point)
            If ContextMenuStrip IsNot Nothing Then ContextMenuStrip.Show(Grid, location)
        End Sub
        Public Overrides Property ContextMenu As ContextMenu
            Get
                Return Grid.ContextMenu
            End Get
            Set(ByVal value As ContextMenu)
                Grid.ContextMenu = value
            End Set
        End Property

        ''' <summary>The view caption bar and the group panel, from the view's options.</summary>
        Friend Sub UpdatePanels(ByVal v As ColumnView)
            Dim vg = v.OptionsView
            CaptionBar.Visible = vg.ShowViewCaption
            If vg.ShowViewCaption Then
                Dim ap = v.Appearance.ViewCaption
                CaptionBar.Text = v.ViewCaption
                CaptionBar.Font = ap.Font
                Dim h = If(v.ViewCaptionHeight > 0, v.ViewCaptionHeight, ap.Font.Height + 8)
                If CaptionBar.Height <> h Then CaptionBar.Height = h : PerformLayout()
                CaptionBar.BackColor = If(ap.BackColor.IsEmpty, SystemColors.Control, ap.BackColor)
                CaptionBar.ForeColor = If(ap.ForeColor.IsEmpty, SystemColors.ControlText, ap.ForeColor)
                CaptionBar.TextAlign = If(ap.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near, ContentAlignment.MiddleLeft,
                    If(ap.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleCenter))
            End If
            AutoFilter.Visible = vg.ShowAutoFilterRow
            AutoFilter.Arrange()
            GroupPanel.Visible = vg.ShowGroupPanel
            If vg.ShowGroupPanel Then
                Dim names = (From c In v.GroupedColumns Select c.GetCaption).ToArray
                GroupPanel.Text = If(names.Length = 0, "  Right-click a column header to group by that column", "  Grouped by: " & String.Join("  >  ", names))
                GroupPanel.Font = v.Appearance.GroupPanel.Font
                Dim h = Math.Max(GroupPanel.Font.Height + 14, 28)
                If GroupPanel.Height <> h Then GroupPanel.Height = h : PerformLayout()
                GroupPanel.BackColor = If(v.Appearance.GroupPanel.BackColor.IsEmpty, SystemColors.ControlDark, v.Appearance.GroupPanel.BackColor)
                GroupPanel.ForeColor = If(v.Appearance.GroupPanel.ForeColor.IsEmpty, SystemColors.ControlLightLight, v.Appearance.GroupPanel.ForeColor)
            End If
        End Sub
        Private Sub GroupPanelMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim v = TryCast(mMain, ColumnView)
            If v Is Nothing OrElse v.GroupCount = 0 Then Return
            ' Any mouse button opens this menu. In the real grid the group panel menu comes on a
            ' right click, and columns are grouped by dragging their headers onto the panel, which
            ' this label does not accept.
            Dim menu As New ContextMenuStrip
            For Each c In v.GroupedColumns
                Dim col = c
                AddHandler menu.Items.Add("UnGroup " & c.GetCaption).Click, Sub() col.GroupIndex = -1
            Next
            AddHandler menu.Items.Add("Clear Grouping").Click, Sub() v.ClearGrouping()
            menu.Items.Add(New ToolStripSeparator)
            AddHandler menu.Items.Add("Full Expand").Click, Sub() v.ExpandAllGroups()
            AddHandler menu.Items.Add("Full Collapse").Click, Sub() v.CollapseAllGroups()
            menu.Show(GroupPanel, e.Location)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If TypeOf mMain Is ColumnView Then CType(mMain, ColumnView).UpdateDisplay()
        End Sub
        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            If TypeOf mMain Is ColumnView Then CType(mMain, ColumnView).UpdateDisplay()
        End Sub
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible AndAlso TypeOf mMain Is ColumnView Then CType(mMain, ColumnView).SyncFocusToGrid()
        End Sub

        ' The exports write the rows the main view shows (Export.vb).
        Public Sub ExportToText(ByVal filePath As String)
            GridExport.Write(Me, filePath, "txt")
        End Sub
        Public Sub ExportToHtml(ByVal filePath As String)
            GridExport.Write(Me, filePath, "html")
        End Sub
        Public Sub ExportToXls(ByVal filePath As String)
            GridExport.Write(Me, filePath, "xls")
        End Sub
        Public Sub ExportToXlsx(ByVal filePath As String)
            GridExport.Write(Me, filePath, "xlsx")
        End Sub
        Public Sub ExportToRtf(ByVal filePath As String)
            GridExport.Write(Me, filePath, "rtf")
        End Sub
        Public Sub ExportToPdf(ByVal filePath As String)
            GridExport.Write(Me, filePath, "pdf")
        End Sub
        Public Sub ExportToCsv(ByVal filePath As String)
            GridExport.Write(Me, filePath, "csv")
        End Sub
    End Class

End Namespace

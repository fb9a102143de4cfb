Imports DevExpress.XtraGrid

' The two small buttons that expand and collapse all groups of a grid.
Module XtraGridGroupButtons

    ''' <summary>
    ''' Shows the expand-all and collapse-all buttons only while the grid is grouped, sized to the
    ''' group row font and placed side by side at the grid's top right corner.
    ''' </summary>
    Public Sub XtraGridGroupButtonsResize(ByVal GridControl As GridControl, ByVal cmdExpandAll As Button, _
                                          ByVal cmdCollapseAll As Button, ByVal ToolTip1 As ToolTip)
        Try
            Dim GroupedFlag As Boolean = XtraGridRout1X.XtraGridIsGrouped(GridControl)
            cmdExpandAll.Visible = GroupedFlag
            cmdCollapseAll.Visible = GroupedFlag
            If Not GroupedFlag Then Exit Sub

            Dim View = XtraGridRout1X.XtraGridViewGetGridView(GridControl)
            Dim Side As Integer = Math.Max(View.Appearance.GroupRow.Font.Height + 8, 20)
            cmdExpandAll.Size = New Size(Side, Side)
            cmdCollapseAll.Size = New Size(Side, Side)
            ' The grid's corner in the coordinates of the buttons' container.
            Dim Corner As Point = cmdExpandAll.Parent.PointToClient(GridControl.PointToScreen(New Point(GridControl.ClientSize.Width, 0)))
            cmdCollapseAll.Location = New Point(Corner.X - Side - 2, Corner.Y + 2)
            cmdExpandAll.Location = New Point(Corner.X - 2 * Side - 4, Corner.Y + 2)
            cmdExpandAll.BringToFront()
            cmdCollapseAll.BringToFront()
            If ToolTip1 IsNot Nothing Then
                ToolTip1.SetToolTip(cmdExpandAll, "Expand all groups")
                ToolTip1.SetToolTip(cmdCollapseAll, "Collapse all groups")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

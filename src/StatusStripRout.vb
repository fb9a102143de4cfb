Module StatusStripRout

    ''' <summary>
    ''' Adds a status label named ItemName to the strip (once; a second call finds the first).
    ''' OptionMask 1 gives it a sunken border, 8 lets it take up the spare width.
    ''' </summary>
    Public Function StatusStripItemCreate(ByVal StatusStrip1 As StatusStrip, ByVal ItemName As String, ByVal OptionMask As Integer) As ToolStripStatusLabel
        If StatusStrip1 Is Nothing Then Return Nothing
        Dim Item As ToolStripStatusLabel = TryCast(StatusStrip1.Items(ItemName), ToolStripStatusLabel)
        If Item Is Nothing Then
            Item = New ToolStripStatusLabel With {.Name = ItemName, .Text = String.Empty, .TextAlign = ContentAlignment.MiddleLeft}
            StatusStrip1.Items.Add(Item)
        End If
        If (OptionMask And 1) <> 0 Then
            Item.BorderSides = ToolStripStatusLabelBorderSides.All
            Item.BorderStyle = Border3DStyle.SunkenOuter
        End If
        Item.Spring = (OptionMask And 8) <> 0
        Return Item
    End Function

    ''' <summary>
    ''' Sets the text of the status item named ItemName; a name not on the strip is ignored.
    ''' </summary>
    Public Sub StatusStripItemText(ByVal StatusStrip1 As StatusStrip, ByVal ItemName As String, ByVal TextStr As String)
        If StatusStrip1 Is Nothing Then Exit Sub
        Dim Item As ToolStripItem = StatusStrip1.Items(ItemName)
        If Item IsNot Nothing Then Item.Text = TextStr
    End Sub

End Module

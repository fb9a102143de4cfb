Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

' Moving through a grid's rows from buttons and keys (first, previous, next, last).
Module XtraGridRout3X

    Public Enum EnumXtraGridNavigate
        FIRST = 0
        PREVIOUS = 1
        [NEXT] = 2
        LAST = 3
    End Enum

    ''' <summary>
    ''' Moves the focus to the first, previous, next or last shown row (group rows count, as in the
    ''' grid). OptionMask bit 2: the row also becomes the only selected row. The row is scrolled
    ''' into sight. Nothing moves past either end.
    ''' </summary>
    Public Sub XtraGridNavigateTo(ByVal GridControl As GridControl, ByVal Where As EnumXtraGridNavigate, ByVal OptionMask As Short)
        Try
            Dim View As ColumnView = XtraGridRout1X.XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse View.RowCount = 0 Then Exit Sub
            With View
                Dim Position As Integer = .GetVisibleIndex(.FocusedRowHandle)
                Select Case Where
                    Case EnumXtraGridNavigate.FIRST : Position = 0
                    Case EnumXtraGridNavigate.LAST : Position = .RowCount - 1
                    Case EnumXtraGridNavigate.NEXT : Position = Math.Min(Position + 1, .RowCount - 1)
                    Case EnumXtraGridNavigate.PREVIOUS : Position = Math.Max(Position - 1, 0)
                End Select
                Dim RowHandle As Integer = .GetVisibleRowHandle(Position)
                If (OptionMask And 2) <> 0 Then
                    .BeginSelection()
                    .ClearSelection()
                    .FocusedRowHandle = RowHandle
                    .SelectRow(RowHandle)
                    .EndSelection()
                Else
                    .FocusedRowHandle = RowHandle
                End If
                .MakeRowVisible(RowHandle)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "Where = " & Where.ToString)
        End Try
    End Sub

End Module

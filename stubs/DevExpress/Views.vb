' Stands in for DevExpress.XtraGrid.Views.Grid.GridView and Views.Card.CardView (DevExpress
' XtraGrid, not to be had here). Both are the ColumnView of this stand-in; the card view is shown as
' rows too and answers hit tests with CardHitInfo.
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridView
        Inherits ColumnView
        Public Sub New()
        End Sub
        Public Sub New(ByVal grid As GridControl)
            GridControl = grid
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Card
    Public Class CardView
        Inherits ColumnView
        Public Property CardWidth As Integer = 200
        Public Property CardCaptionFormat As String = ""
        Public Shadows Function CalcHitInfo(ByVal pt As Point) As DevExpress.XtraGrid.Views.Card.ViewInfo.CardHitInfo
            Return CalcHitInfoCore(Of DevExpress.XtraGrid.Views.Card.ViewInfo.CardHitInfo)(pt)
        End Function
    End Class
End Namespace

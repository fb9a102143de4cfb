' Stands in for DevExpress.Data (the data layer of DevExpress XtraGrid, not to be had here):
' the sort order of a column and the arguments of a view's SelectionChanged event.
Imports System.ComponentModel

Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    Public Class SelectionChangedEventArgs
        Inherits EventArgs
        Private mAction As CollectionChangeAction, mRow As Integer
        Public Sub New()
            Me.New(CollectionChangeAction.Refresh, Integer.MinValue)
        End Sub
        Public Sub New(ByVal action As CollectionChangeAction, ByVal controllerRow As Integer)
            mAction = action : mRow = controllerRow
        End Sub
        ''' <summary>Add, Remove, or Refresh when several rows changed at once.</summary>
        Public ReadOnly Property Action() As CollectionChangeAction
            Get
                Return mAction
            End Get
        End Property
        ''' <summary>Row handle that changed (Integer.MinValue with Refresh).</summary>
        Public ReadOnly Property ControllerRow() As Integer
            Get
                Return mRow
            End Get
        End Property
    End Class

    Public Delegate Sub SelectionChangedEventHandler(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)

End Namespace

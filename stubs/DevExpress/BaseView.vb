' Stands in for DevExpress.XtraGrid.Views.Base.BaseView (DevExpress XtraGrid, not to be had here):
' what every view of a GridControl has (its grid, name, update lock, caption).
Imports System.ComponentModel

Namespace DevExpress.XtraGrid.Views.Base

    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private mGrid As GridControl
        Friend mLock As Integer
        Friend mDirty As Boolean

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ViewCaption As String = ""

        Public Overridable Property GridControl As GridControl
            Get
                Return mGrid
            End Get
            Set(ByVal value As GridControl)
                If value Is mGrid Then Return
                mGrid = value
                If value IsNot Nothing AndAlso value.MainView Is Nothing Then value.MainView = Me
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        ''' <summary>Holds the view's refreshes until the matching EndUpdate.</summary>
        Public Overridable Sub BeginUpdate()
            mLock += 1
        End Sub
        Public Overridable Sub EndUpdate()
            If mLock = 0 Then Return
            mLock -= 1
            If mLock = 0 Then RefreshData()
        End Sub
        Public Sub CancelUpdate()
            If mLock > 0 Then mLock -= 1
        End Sub
        Public ReadOnly Property IsLockUpdate As Boolean
            Get
                Return mLock > 0
            End Get
        End Property

        Friend MustOverride Sub SetDataSource(ByVal source As Object)
        ''' <summary>Reads the data source again and shows it.</summary>
        Public MustOverride Sub RefreshData()
        ''' <summary>Lays out and paints the view again.</summary>
        Public Overridable Sub LayoutChanged()
        End Sub
        ''' <summary>Saves the value of the open in-place editor to the data source.</summary>
        Public Overridable Sub PostEditor()
        End Sub
        Public Overridable Sub Invalidate()
            If mGrid IsNot Nothing Then mGrid.Grid.Invalidate()
        End Sub
        Public ReadOnly Property IsFocusedView As Boolean
            Get
                Return mGrid IsNot Nothing AndAlso mGrid.MainView Is Me
            End Get
        End Property
    End Class

End Namespace

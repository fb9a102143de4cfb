' Stands in for DevExpress.XtraGrid.Columns (not to be had here): a grid column (field, caption,
' visibility and order, width, sort, group, fixed band, in-place editor) and the view's column list.
' Changes made here reach the view, which re-sorts, re-groups or lays its columns out again.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.Utils
    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum
    Public Class FormatInfo
        Friend Changed As EventHandler
        Private mFormat As String = ""
        Public Property FormatType As FormatType
        Public Property FormatString As String
            Get
                Return mFormat
            End Get
            Set(ByVal value As String)
                mFormat = If(value, "")
                If Changed IsNot Nothing Then Changed(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>The value as text in FormatString ("{0:d}" or "d" style).</summary>
        Public Function GetDisplayText(ByVal value As Object) As String
            ' FormatType is never read here, so the format string is applied whatever FormatType
            ' holds, whereas in DevExpress a FormatType of None leaves the value unformatted.
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If mFormat = "" Then Return value.ToString
            Try
                If mFormat.Contains("{0") Then Return String.Format(mFormat, value)
                If TypeOf value Is IFormattable Then Return CType(value, IFormattable).ToString(mFormat, Nothing)
            Catch ex As FormatException
            End Try
            Return value.ToString
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Enum FixedStyle
        None = 0
        Left = 1
        Right = 2
    End Enum

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowFocus As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property ShowCaption As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
        Public Property AllowAutoFilter As Boolean = True
    End Class

    ''' <summary>One column's filter: a criteria string and the text the filter panel shows.</summary>
    Public Class ColumnFilterInfo
        Public Sub New()
            Me.New("", "")
        End Sub
        Public Sub New(ByVal filterString As String, ByVal displayText As String)
            Me.FilterString = If(filterString, "") : Me.DisplayText = If(displayText, "")
        End Sub
        Public Sub New(ByVal filterString As String)
            Me.New(filterString, filterString)
        End Sub
        Public ReadOnly Property FilterString As String
        Public ReadOnly Property DisplayText As String
        Public Shared ReadOnly Property Empty As New ColumnFilterInfo
    End Class

    Public Class GridColumn
        Implements IDisposable
        Friend View As ColumnView
        Friend mVisibleIndex As Integer = -1
        Friend mSortIndex As Integer = -1
        Friend mGroupIndex As Integer = -1
        Private mField As String = "", mCaption As String = "", mWidth As Integer = 75
        Friend mSort As ColumnSortOrder = ColumnSortOrder.None
        Private mFixed As FixedStyle = FixedStyle.None
        Private mEdit As DevExpress.XtraEditors.Repository.RepositoryItem
        Private mFilter As ColumnFilterInfo = ColumnFilterInfo.Empty

        Public Sub New()
            DisplayFormat.Changed = AddressOf SubChanged
            AppearanceHeader.Changed = AddressOf SubChanged
            AppearanceCell.Changed = AddressOf SubChanged
        End Sub
        Private Sub SubChanged(ByVal sender As Object, ByVal e As EventArgs)
            Changed(False)
        End Sub
        Private Sub Changed(ByVal data As Boolean)
            If View IsNot Nothing Then View.OnColumnChanged(Me, data)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ToolTip As String = ""
        Public Property MinWidth As Integer = 20
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property AppearanceCell As New AppearanceObject

        Public Property FieldName As String
            Get
                Return mField
            End Get
            Set(ByVal value As String)
                mField = If(value, "") : Changed(True)
            End Set
        End Property
        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = If(value, "") : Changed(False)
            End Set
        End Property
        ''' <summary>The caption, or the field name split into words when no caption was given.</summary>
        Public Function GetCaption() As String
            If mCaption <> "" Then Return mCaption
            Return System.Text.RegularExpressions.Regex.Replace(mField, "(?<=[a-z0-9])(?=[A-Z])", " ")
        End Function
        Public Overrides Function ToString() As String
            Return GetCaption()
        End Function

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                mWidth = Math.Max(value, 0) : Changed(False)
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return mVisibleIndex >= 0
            End Get
            Set(ByVal value As Boolean)
                If value = Visible Then Return
                If View Is Nothing Then
                    mVisibleIndex = If(value, 0, -1)
                Else
                    View.MoveColumn(Me, If(value, Integer.MaxValue, -1))
                End If
            End Set
        End Property
        ''' <summary>Position among the shown columns; -1 hides the column.</summary>
        Public Property VisibleIndex As Integer
            Get
                Return mVisibleIndex
            End Get
            Set(ByVal value As Integer)
                If View Is Nothing Then mVisibleIndex = value Else View.MoveColumn(Me, value)
            End Set
        End Property
        Public Property Fixed As FixedStyle
            Get
                Return mFixed
            End Get
            Set(ByVal value As FixedStyle)
                mFixed = value : Changed(False)
            End Set
        End Property
        Public Property SortOrder As ColumnSortOrder
            Get
                Return mSort
            End Get
            Set(ByVal value As ColumnSortOrder)
                If value = mSort Then Return
                mSort = value
                If View Is Nothing Then
                    mSortIndex = If(value = ColumnSortOrder.None, -1, 0)
                ElseIf value = ColumnSortOrder.None Then
                    View.SetSortIndex(Me, -1)
                ElseIf mSortIndex < 0 Then
                    View.SetSortIndex(Me, Integer.MaxValue)
                Else
                    Changed(True)
                End If
            End Set
        End Property
        Public Property SortIndex As Integer
            Get
                Return mSortIndex
            End Get
            Set(ByVal value As Integer)
                If View Is Nothing Then mSortIndex = value Else View.SetSortIndex(Me, value)
            End Set
        End Property
        ''' <summary>Position among the grouping columns; -1 = not grouped.</summary>
        Public Property GroupIndex As Integer
            Get
                Return mGroupIndex
            End Get
            Set(ByVal value As Integer)
                If View Is Nothing Then mGroupIndex = value Else View.SetGroupIndex(Me, value)
            End Set
        End Property
        Public Sub UnGroup()
            GroupIndex = -1
        End Sub
        Public Property ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
            Get
                Return mEdit
            End Get
            Set(ByVal value As DevExpress.XtraEditors.Repository.RepositoryItem)
                mEdit = value : Changed(False)
            End Set
        End Property
        Public Property FilterInfo As ColumnFilterInfo
            Get
                Return mFilter
            End Get
            Set(ByVal value As ColumnFilterInfo)
                mFilter = If(value, ColumnFilterInfo.Empty)
                If View IsNot Nothing Then View.ActiveFilter.OnColumnFilterChanged()
            End Set
        End Property
        Friend WriteOnly Property FilterInfoCore As ColumnFilterInfo
            Set(ByVal value As ColumnFilterInfo)
                mFilter = If(value, ColumnFilterInfo.Empty)
            End Set
        End Property
        ''' <summary>Type of the bound field's values (Object when not bound).</summary>
        Public ReadOnly Property ColumnType As Type
            Get
                If View IsNot Nothing Then
                    Dim t = View.BoundColumn(mField)
                    If t IsNot Nothing Then Return t.DataType
                End If
                Return GetType(Object)
            End Get
        End Property
        ''' <summary>Index in the view's Columns.</summary>
        Public ReadOnly Property ColumnHandle As Integer
            Get
                If View Is Nothing Then Return -1
                ' In this stub ColumnHandle is the position in the view's Columns whether or not
                ' the field is bound, so it always equals AbsoluteIndex. In DevExpress it is the
                ' index of the field in the bound data source, and it is -1 for a column bound to
                ' no field.
                Return View.Columns.IndexOf(Me)
            End Get
        End Property
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return ColumnHandle
            End Get
        End Property
        ''' <summary>Makes the column as wide as its caption and widest shown value.</summary>
        Public Sub BestFit()
            If View IsNot Nothing Then Width = View.BestWidth(Me)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            If View IsNot Nothing Then View.Columns.Remove(Me)
        End Sub
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)
        Private ReadOnly mView As ColumnView
        Friend Sub New(ByVal view As ColumnView)
            mView = view
        End Sub
        ''' <summary>The column bound to the field (or named so); Nothing if none.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                Return If(ColumnByFieldName(fieldName), ColumnByName(fieldName))
            End Get
        End Property
        Public Function ColumnByFieldName(ByVal fieldName As String) As GridColumn
            For Each c In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function
        Public Function ColumnByName(ByVal name As String) As GridColumn
            For Each c In Me
                If c.Name = name AndAlso name <> "" Then Return c
            Next
            Return Nothing
        End Function
        Public Function AddField(ByVal fieldName As String) As GridColumn
            Dim c As New GridColumn With {.FieldName = fieldName}
            Add(c)
            Return c
        End Function
        Public Function AddVisible(ByVal fieldName As String, ByVal caption As String) As GridColumn
            Dim c As New GridColumn With {.FieldName = fieldName, .Caption = caption}
            Add(c)
            c.Visible = True
            Return c
        End Function
        Public Sub AddRange(ByVal columns() As GridColumn)
            For Each c In columns
                Add(c)
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridColumn)
            item.View = mView
            MyBase.InsertItem(index, item)
            mView.OnColumnsListChanged()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).View = Nothing
            MyBase.RemoveItem(index)
            mView.OnColumnsListChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.View = Nothing
            Next
            MyBase.ClearItems()
            mView.OnColumnsListChanged()
        End Sub
    End Class

    ''' <summary>Columns of the view in a given order (sorted or grouped columns), read-only.</summary>
    Public Class GridColumnReadOnlyCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of GridColumn)
        Friend Sub New(ByVal list As IList(Of GridColumn))
            MyBase.New(list)
        End Sub
    End Class

End Namespace

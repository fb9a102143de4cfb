' Stands in for the event arguments, hit information, options and appearance sets of DevExpress
' XtraGrid views (DevExpress.XtraGrid.Views.Base/.Grid/.Grid.ViewInfo/.Card/.Card.ViewInfo; not to
' be had here). The grid stand-in (ColumnView) fills them in and reads them back.
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal prevFocusedRowHandle As Integer, ByVal focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle : Me.FocusedRowHandle = focusedRowHandle
        End Sub
        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class
    Public Delegate Sub FocusedRowChangedEventHandler(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)

    Public Class CustomDrawEventArgs
        Inherits EventArgs
        Public Property Handled As Boolean
        Public Property Bounds As Rectangle
        ''' <summary>
        ''' Graphics and Cache are set separately in this stub, so Graphics need not be
        ''' Cache.Graphics. In DevExpress, Graphics is read from the Cache.
        ''' </summary>
        Public Property Graphics As Graphics
        Public Property Appearance As AppearanceObject
        Public Property Cache As GraphicsCache
    End Class

    Public Class CustomDrawObjectEventArgs
        Inherits CustomDrawEventArgs
        Public Property Painter As ObjectPainter
        Public Property Info As ObjectInfoArgs
    End Class

    ''' <summary>A data cell about to be shown: its value, the text shown and the appearance used.
    ''' Handlers may change DisplayText and Appearance.</summary>
    Public Class RowCellCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Property RowHandle As Integer
        Public Property Column As GridColumn
        Public Property CellValue As Object
        Public Property DisplayText As String
    End Class

    Public Class RowObjectCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Property RowHandle As Integer
        Public Property Info As ObjectInfoArgs
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal rowHandle As Integer, ByVal column As GridColumn, ByVal value As Object)
            Me.RowHandle = rowHandle : Me.Column = column : Me.Value = value
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
    End Class

    Public Class ColumnViewOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AllowIncrementalSearch As Boolean
        Public Property AutoExpandAllGroups As Boolean
    End Class

    Public Class ColumnViewOptionsFind
        Public Property AlwaysVisible As Boolean
        Public Property FindDelay As Integer = 1000
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowFindButton As Boolean = True
        Public Property ShowClearButton As Boolean = True
        Public Property HighlightFindResults As Boolean = True
        Public Property FindNullPrompt As String = "Enter text to search..."
        ''' <summary>Names of the fields searched ("*" = all shown columns).</summary>
        Public Property FindFilterColumns As String = "*"
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        None = 0
        CellFocus = 1
        RowFocus = 2
        RowFullFocus = 3
    End Enum

    Public Enum GridMultiSelectMode
        RowSelect = 0
        CellSelect = 1
        CheckBoxRowSelect = 2
    End Enum

    Public Enum ShowFilterPanelMode
        [Default] = 0
        ShowAlways = 1
        Never = 2
    End Enum

    Public Class GroupLevelStyleEventArgs
        Inherits EventArgs
        Public Sub New(ByVal level As Integer, ByVal appearance As AppearanceObject)
            Me.Level = level : LevelAppearance = appearance
        End Sub
        Public ReadOnly Property Level As Integer
        Public ReadOnly Property LevelAppearance As AppearanceObject
    End Class

    Public Class RowStyleEventArgs
        Inherits EventArgs
        Public Sub New(ByVal rowHandle As Integer, ByVal appearance As AppearanceObject)
            Me.RowHandle = rowHandle : Me.Appearance = appearance
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As AppearanceObject
        ''' <summary>True: these colours win over the selected/focused row colours.</summary>
        Public Property HighPriority As Boolean
    End Class

    Public Class ColumnHeaderCustomDrawEventArgs
        Inherits DevExpress.XtraGrid.Views.Base.CustomDrawObjectEventArgs
        Public Property Column As GridColumn
    End Class

    ''' <summary>One entry of a column's filter list: the text shown and the value filtered on.</summary>
    Public Class FilterItem
        Public Sub New(ByVal text As String, ByVal value As Object)
            Me.Text = text : Me.Value = value
        End Sub
        Public Property Text As String
        Public Property Value As Object
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class FilterPopupListBoxEventArgs
        Inherits EventArgs
        Public Sub New(ByVal column As GridColumn, ByVal comboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox)
            Me.Column = column : Me.ComboBox = comboBox
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ComboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    End Class

    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowPreview As Boolean
        Public Property AutoCalcPreviewLineCount As Boolean
        Public Property ShowViewCaption As Boolean
        Public Property ShowColumnHeaders As Boolean = True
        Public Property AllowHtmlDrawHeaders As Boolean
        Public Property ColumnAutoWidth As Boolean = True
        Public Property RowAutoHeight As Boolean
        Public Property ShowFooter As Boolean
        Public Property ShowIndicator As Boolean = True
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property ShowFilterPanelMode As ShowFilterPanelMode = ShowFilterPanelMode.Default
        Public Property ShowGroupedColumns As Boolean
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowFieldCaptions As Boolean = True
        Public Property ShowQuickCustomizeButton As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode = GridMultiSelectMode.RowSelect
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
        Public Property InvertSelection As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowFilter As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
    End Class

    Public Class GridOptionsPrint
        Public Property AutoWidth As Boolean = True
        Public Property ExpandAllDetails As Boolean
        Public Property PrintDetails As Boolean
        Public Property PrintCardCaption As Boolean = True
        Public Property PrintHeader As Boolean = True
        Public Property PrintGroupFooter As Boolean = True
    End Class

    ''' <summary>Every appearance a view of this stand-in reads (rows, headers, group rows, preview,
    ''' filter panel, caption, and the card view's field caption and value).</summary>
    Public Class GridViewAppearances
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property EvenRow As New AppearanceObject
        Public ReadOnly Property OddRow As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property GroupPanel As New AppearanceObject
        Public ReadOnly Property Preview As New AppearanceObject
        Public ReadOnly Property FilterPanel As New AppearanceObject
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property ViewCaption As New AppearanceObject
        Public ReadOnly Property Empty As New AppearanceObject
        Public ReadOnly Property FieldCaption As New AppearanceObject
        Public ReadOnly Property FieldValue As New AppearanceObject
        Public ReadOnly Property CardCaption As New AppearanceObject
        Friend Iterator Function All() As IEnumerable(Of AppearanceObject)
            For Each a In {Row, EvenRow, OddRow, FocusedRow, FocusedCell, SelectedRow, HideSelectionRow, HeaderPanel, GroupRow,
                           GroupPanel, Preview, FilterPanel, FooterPanel, ViewCaption, Empty, FieldCaption, FieldValue, CardCaption}
                Yield a
            Next
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    ''' <summary>What lies under a point of the grid.</summary>
    Public Class GridHitInfo
        Public Property RowHandle As Integer = DevExpress.XtraGrid.GridControl.InvalidRowHandle
        Public Property Column As GridColumn
        Public Property InRow As Boolean
        Public Property InRowCell As Boolean
        Public Property InColumn As Boolean
        Public Property InGroupRow As Boolean
        Public Property HitPoint As Point
        ''' <summary>
        ''' In this stub this is the same as InColumn. In DevExpress, InColumnPanel is also true
        ''' over the empty part of the column header panel, where InColumn is false.
        ''' </summary>
        Public ReadOnly Property InColumnPanel As Boolean
            Get
                Return InColumn
            End Get
        End Property
    End Class

    ''' <summary>A group row as drawn: its column, level and text (handlers may change the text).</summary>
    Public Class GridGroupRowInfo
        Inherits StyleObjectInfoArgs
        Public Property Column As GridColumn
        Public Property RowHandle As Integer
        Public Property Level As Integer
        Public Property GroupText As String
        Public Property EditValue As Object
        Public Property GroupExpanded As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Card.ViewInfo

    Public Class CardHitInfo
        Inherits DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        ''' <summary>True over a field (a cell) of a card.</summary>
        Public ReadOnly Property InField As Boolean
            Get
                Return InRowCell
            End Get
        End Property
        Public ReadOnly Property InCard As Boolean
            Get
                Return InRow
            End Get
        End Property
    End Class

End Namespace

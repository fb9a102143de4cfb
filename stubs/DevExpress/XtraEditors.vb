' Stands in for DevExpress.XtraEditors and its Repository and Controls namespaces (not to be had
' here): the in-place editors that the grid's columns take (ColumnEdit). The grid stand-in shows a
' cell of such a column by the text of the item that holds the cell's value.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Controls

    Public Class ImageComboBoxItem
        Public Sub New(ByVal description As String, ByVal value As Object, ByVal imageIndex As Integer)
            Me.Description = description : Me.Value = value : Me.ImageIndex = imageIndex
        End Sub
        Public Property Description As String
        Public Property Value As Object
        Public Property ImageIndex As Integer
    End Class

    Public Class RadioGroupItem
        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value : Me.Description = description
        End Sub
        Public Property Description As String
        Public Property Value As Object
    End Class

    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>An editor kind that a grid column shows and edits its cells with.</summary>
    Public MustInherit Class RepositoryItem
        Public Property Name As String
        Public Event EditValueChanged As EventHandler
        ''' <summary>Text shown for a cell value.</summary>
        Public Overridable Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return value.ToString
        End Function
        ''' <summary>Value for a text the user typed or picked (the text itself if no item fits).</summary>
        Public Overridable Function ParseText(ByVal text As String) As Object
            Return text
        End Function
        Friend Sub RaiseEditValueChanged(ByVal sender As Object)
            RaiseEvent EditValueChanged(sender, EventArgs.Empty)
        End Sub
        Friend Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing OrElse IsDBNull(a) OrElse IsDBNull(b) Then Return False
            Return a.Equals(b) OrElse String.Equals(a.ToString, b.ToString)
        End Function
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItem
        Public ReadOnly Property Items As New System.Collections.ObjectModel.Collection(Of ImageComboBoxItem)
        Public Property SmallImages As Object
        Public Property GlyphAlignment As DevExpress.Utils.HorzAlignment
        Public Property AutoComplete As Boolean = True
        Public Property HotTrackItems As Boolean = True
        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            For Each it In Items
                If SameValue(it.Value, value) Then Return it.Description
            Next
            Return MyBase.GetDisplayText(value)
        End Function
        Public Overrides Function ParseText(ByVal text As String) As Object
            For Each it In Items
                If String.Equals(it.Description, text, StringComparison.CurrentCultureIgnoreCase) Then Return it.Value
            Next
            Return text
        End Function
        ''' <summary>Image of the item holding the value, or Nothing.</summary>
        Public Function GetImage(ByVal value As Object) As Image
            Dim ic = TryCast(SmallImages, DevExpress.Utils.ImageCollection)
            For Each it In Items
                If SameValue(it.Value, value) Then
                    If ic IsNot Nothing AndAlso it.ImageIndex >= 0 AndAlso it.ImageIndex < ic.Images.Count Then Return ic.Images(it.ImageIndex)
                    Exit For
                End If
            Next
            Return Nothing
        End Function
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem
        Public ReadOnly Property Items As New System.Collections.ObjectModel.Collection(Of RadioGroupItem)
        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            For Each it In Items
                If SameValue(it.Value, value) Then Return it.Description
            Next
            Return MyBase.GetDisplayText(value)
        End Function
        Public Overrides Function ParseText(ByVal text As String) As Object
            For Each it In Items
                If String.Equals(it.Description, text, StringComparison.CurrentCultureIgnoreCase) Then Return it.Value
            Next
            Return text
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItem
        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property NullText As String = "[EditValue is null]"
        ''' <summary>
        ''' Only a DataTable or a DataView is read here. Any other DataSource gives Nothing, so
        ''' GetDisplayText falls back to the value's own text and ParseText returns the typed text.
        ''' DevExpress's lookup editor also reads lists and other binding sources.
        ''' </summary>
        Private Function Table() As DataTable
            If TypeOf DataSource Is DataTable Then Return CType(DataSource, DataTable)
            If TypeOf DataSource Is DataView Then Return CType(DataSource, DataView).Table
            Return Nothing
        End Function
        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return NullText
            Dim t = Table()
            If t IsNot Nothing AndAlso t.Columns.Contains(ValueMember) AndAlso t.Columns.Contains(DisplayMember) Then
                For Each r As DataRow In t.Rows
                    If r.RowState <> DataRowState.Deleted AndAlso SameValue(r(ValueMember), value) Then Return r(DisplayMember).ToString
                Next
            End If
            Return MyBase.GetDisplayText(value)
        End Function
        Public Overrides Function ParseText(ByVal text As String) As Object
            Dim t = Table()
            If t IsNot Nothing AndAlso t.Columns.Contains(ValueMember) AndAlso t.Columns.Contains(DisplayMember) Then
                For Each r As DataRow In t.Rows
                    If r.RowState <> DataRowState.Deleted AndAlso String.Equals(r(DisplayMember).ToString, text, StringComparison.CurrentCultureIgnoreCase) Then Return r(ValueMember)
                Next
            End If
            Return text
        End Function
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItem
        Public ReadOnly Property Items As New ComboBoxItemCollection
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)
        ''' <summary>Makes an editor of the kind named ("ImageComboBoxEdit", "RadioGroup", "LookUpEdit",
        ''' "ComboBoxEdit", "TextEdit") and adds it.</summary>
        Public Overloads Function Add(ByVal editorName As String) As RepositoryItem
            Dim it As RepositoryItem
            ' Only these five names are known here, and any other name throws ArgumentException.
            ' DevExpress's Add also creates the other registered editors by name.
            Select Case editorName
                Case "ImageComboBoxEdit" : it = New RepositoryItemImageComboBox
                Case "RadioGroup" : it = New RepositoryItemRadioGroup
                Case "LookUpEdit" : it = New RepositoryItemLookUpEdit
                Case "ComboBoxEdit" : it = New RepositoryItemComboBox
                Case "TextEdit" : it = New RepositoryItemTextEdit
                Case Else : Throw New ArgumentException("Unknown editor: " & editorName)
            End Select
            MyBase.Add(it)
            Return it
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>The in-place editor of a RadioGroup column while a cell is edited: radio buttons
    ''' over the cell, parented by the GridControl.</summary>
    Public Class RadioGroup
        Inherits Panel
        Private ReadOnly mItem As RepositoryItemRadioGroup
        Private mValue As Object
        Public Event EditValueChanged As EventHandler
        Public Sub New(ByVal item As RepositoryItemRadioGroup)
            mItem = item
            BackColor = SystemColors.Window
            Dim x = 2
            For Each it In item.Items
                Dim rb As New RadioButton With {.Text = it.Description, .Tag = it.Value, .AutoSize = True, .Left = x, .Top = 0}
                AddHandler rb.CheckedChanged, AddressOf RadioChecked
                Controls.Add(rb)
                x += rb.PreferredSize.Width + 4
            Next
        End Sub
        Public ReadOnly Property Properties As RepositoryItemRadioGroup
            Get
                Return mItem
            End Get
        End Property
        Public Property EditValue As Object
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                ' Setting EditValue in code raises no EditValueChanged here. The value is stored
                ' before the buttons are checked, so RadioChecked finds it unchanged and returns.
                ' DevExpress's editors raise EditValueChanged for any change of EditValue, whether
                ' from code or from the user.
                mValue = value
                For Each rb As RadioButton In Controls
                    rb.Checked = RepositoryItem.SameValue(rb.Tag, value)
                Next
            End Set
        End Property
        Private Sub RadioChecked(ByVal sender As Object, ByVal e As EventArgs)
            Dim rb = CType(sender, RadioButton)
            If Not rb.Checked OrElse RepositoryItem.SameValue(rb.Tag, mValue) Then Return
            mValue = rb.Tag
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            mItem.RaiseEditValueChanged(Me)
        End Sub
    End Class

End Namespace

' Stands in for DevExpress.Utils, DevExpress.Utils.Drawing and DevExpress.LookAndFeel (not to be had
' here): appearance holders read by the grid stand-in when it paints, an image collection, and the
' look-and-feel settings the designers set (kept, the grid draws in the WinForms style).
Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment = HorzAlignment.Default
        Public Property VAlignment As VertAlignment = VertAlignment.Default
        Public Property WordWrap As WordWrap = WordWrap.Default
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    ''' <summary>Colours and font of one grid element. A colour left Empty and a font left Nothing
    ''' mean "the grid's default".</summary>
    Public Class AppearanceObject
        Friend Changed As EventHandler
        Private mBack, mBack2, mBorder, mFore As Color, mFont As Font
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
        Public Property BackColor As Color
            Get
                Return mBack
            End Get
            Set(ByVal value As Color)
                mBack = value : Options.UseBackColor = Not value.IsEmpty : OnChanged()
            End Set
        End Property
        Public Property BackColor2 As Color
            Get
                Return mBack2
            End Get
            Set(ByVal value As Color)
                mBack2 = value : OnChanged()
            End Set
        End Property
        Public Property BorderColor As Color
            Get
                Return mBorder
            End Get
            Set(ByVal value As Color)
                ' Unlike the other colour setters here, this one raises no Changed notification.
                ' DevExpress's AppearanceObject reports a border colour change as it does any
                ' other.
                mBorder = value : Options.UseBorderColor = Not value.IsEmpty
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return mFore
            End Get
            Set(ByVal value As Color)
                mFore = value : Options.UseForeColor = Not value.IsEmpty : OnChanged()
            End Set
        End Property
        ''' <summary>The font; when none was set, the default (Tahoma 8.25, as the grid's).</summary>
        Public Property Font As Font
            Get
                If mFont Is Nothing Then Return DefaultFont
                Return mFont
            End Get
            Set(ByVal value As Font)
                mFont = value : Options.UseFont = value IsNot Nothing : OnChanged()
            End Set
        End Property
        Friend ReadOnly Property FontIsSet As Boolean
            Get
                Return mFont IsNot Nothing
            End Get
        End Property
        Public Shared ReadOnly Property DefaultFont As Font = New Font("Tahoma", 8.25!)
        ''' <summary>
        ''' Copies only the four colours and the font: this object's Options flags and TextOptions
        ''' stay as they were. DevExpress's AppearanceObject.Assign copies the options and text
        ''' options as well.
        ''' </summary>
        Public Sub Assign(ByVal source As AppearanceObject)
            mBack = source.mBack : mBack2 = source.mBack2 : mBorder = source.mBorder : mFore = source.mFore : mFont = source.mFont
            OnChanged()
        End Sub
        Private Sub OnChanged()
            If Changed IsNot Nothing Then Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Images of one size, added one by one.</summary>
    Public Class ImageCollection
        Implements IDisposable
        Public Property ImageSize As Size = New Size(16, 16)
        Public ReadOnly Property Images As New List(Of Image)
        Public Sub AddImage(ByVal image As Image)
            If image Is Nothing Then Return
            If image.Size = ImageSize Then
                Images.Add(image)
            Else
                Images.Add(New Bitmap(image, ImageSize))
            End If
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Images.Clear()
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Drawing

    Public Class ObjectInfoArgs
        Public Property Bounds As Rectangle
        Public Property Cache As GraphicsCache
    End Class

    Public Class GraphicsCache
        Public Sub New(ByVal g As Graphics)
            Graphics = g
        End Sub
        Public ReadOnly Property Graphics As Graphics
    End Class

    Public Class ObjectPainter
        ''' <summary>Paints the element the default way: its background in the appearance's colours.</summary>
        Public Overridable Sub DrawObject(ByVal e As ObjectInfoArgs)
            Dim a = TryCast(e, StyleObjectInfoArgs)
            If e.Cache Is Nothing OrElse a Is Nothing OrElse a.Appearance Is Nothing Then Return
            Dim back = If(a.Appearance.BackColor.IsEmpty, SystemColors.Control, a.Appearance.BackColor)
            Using b As New SolidBrush(back)
                e.Cache.Graphics.FillRectangle(b, e.Bounds)
            End Using
            If Not String.IsNullOrEmpty(a.Text) Then
                TextRenderer.DrawText(e.Cache.Graphics, a.Text, a.Appearance.Font, e.Bounds,
                    If(a.Appearance.ForeColor.IsEmpty, SystemColors.ControlText, a.Appearance.ForeColor),
                    TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            End If
        End Sub
        Public Shared Sub DrawObject(ByVal cache As GraphicsCache, ByVal painter As ObjectPainter, ByVal e As ObjectInfoArgs)
            e.Cache = cache
            If painter Is Nothing Then painter = New ObjectPainter
            painter.DrawObject(e)
        End Sub
    End Class

    Public Class StyleObjectInfoArgs
        Inherits ObjectInfoArgs
        Public Property Appearance As DevExpress.Utils.AppearanceObject
        Public Property Text As String
    End Class

    Public Class SortedShapeObjectInfoArgs
        Inherits ObjectInfoArgs
        Public Property Ascending As Boolean
    End Class

    Public Class DrawElementInfo
        Public Sub New(ByVal elementInfo As ObjectInfoArgs)
            Me.ElementInfo = elementInfo
        End Sub
        Public ReadOnly Property ElementInfo As ObjectInfoArgs
    End Class

    Public Class DrawElementInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of DrawElementInfo)
    End Class

    ''' <summary>A column header: caption, and inner elements such as the sort glyph.</summary>
    Public Class HeaderObjectInfoArgs
        Inherits StyleObjectInfoArgs
        Public ReadOnly Property InnerElements As New DrawElementInfoCollection
        Public Property Caption As String
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat = 1
        Style3D = 2
        Office2003 = 3
        Skin = 4
    End Enum

    Public Class UserLookAndFeel
        Public Property SkinName As String = "DevExpress Style"
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
        Public Sub SetSkinStyle(ByVal skinName As String)
            Me.SkinName = skinName : Style = LookAndFeelStyle.Skin : UseDefaultLookAndFeel = False
        End Sub
    End Class

End Namespace

''' <summary>
''' A group box drawn as a colored panel with a caption box on its top edge. The panel is filled
''' with GroupPanelColor (or BackgroundPanelImage), outlined in GroupBorderColor when
''' DrawGroupBorder is set; the caption sits in a box of TextBackColor outlined in
''' TextBorderColor.
''' </summary>
Public Class GroupBoxEx
    Inherits GroupBox

    Public Enum PanelType
        Rounded
    End Enum

    Private _BackgroundPanelImage As Image
    Private _DrawGroupBorder As Boolean = True
    Private _GroupBorderColor As Color = Color.Black
    Private _GroupPanelColor As Color = SystemColors.Control
    Private _GroupPanelShape As PanelType = PanelType.Rounded
    Private _TextBackColor As Color = SystemColors.Window
    Private _TextBorderColor As Color = Color.Black

    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint makes OnPaint draw everything, the background too,
        ' and double buffering hides the flicker. ResizeRedraw repaints the whole control on each
        ' resize, which is needed because the panel size and its corner radius both follow the
        ' control's size.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property BackgroundPanelImage As Image
        Get
            Return _BackgroundPanelImage
        End Get
        Set(value As Image)
            ' Each setter calls Invalidate so that the new value shows at the next paint.
            _BackgroundPanelImage = value : Invalidate()
        End Set
    End Property

    Public Property DrawGroupBorder As Boolean
        Get
            Return _DrawGroupBorder
        End Get
        Set(value As Boolean)
            _DrawGroupBorder = value : Invalidate()
        End Set
    End Property

    Public Property GroupBorderColor As Color
        Get
            Return _GroupBorderColor
        End Get
        Set(value As Color)
            _GroupBorderColor = value : Invalidate()
        End Set
    End Property

    Public Property GroupPanelColor As Color
        Get
            Return _GroupPanelColor
        End Get
        Set(value As Color)
            _GroupPanelColor = value : Invalidate()
        End Set
    End Property

    Public Property GroupPanelShape As PanelType
        Get
            Return _GroupPanelShape
        End Get
        Set(value As PanelType)
            _GroupPanelShape = value : Invalidate()
        End Set
    End Property

    Public Property TextBackColor As Color
        Get
            Return _TextBackColor
        End Get
        Set(value As Color)
            _TextBackColor = value : Invalidate()
        End Set
    End Property

    Public Property TextBorderColor As Color
        Get
            Return _TextBorderColor
        End Get
        Set(value As Color)
            _TextBorderColor = value : Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Clearing with the parent's BackColor makes the area outside the rounded corners and
        ' above the panel match what surrounds the box. When there is no parent, the control's own
        ' BackColor is used.
        G.Clear(If(Parent IsNot Nothing, Parent.BackColor, BackColor))
        Dim TextSize As Size = TextRenderer.MeasureText(G, Text, Font)
        ' The panel starts half a caption height (plus 2) down, so the caption box straddles its
        ' top edge. For example, a text height of 16 gives Top 10, and an empty Text lets the
        ' panel start at 0.
        Dim Top As Integer = If(Text.Length > 0, TextSize.Height \ 2 + 2, 0)
        ' One pixel is taken off the width and height so that the outline drawn at Right and
        ' Bottom stays inside the client area.
        Dim Panel As New Rectangle(0, Top, Width - 1, Height - Top - 1)
        If Panel.Width <= 0 OrElse Panel.Height <= 0 Then Exit Sub
        ' The radius is a quarter of the panel's shorter side, kept within 2 to 10. For example, a
        ' 200 by 90 panel gives 22, capped to 10, and a 30 by 20 panel gives 5.
        Dim Radius As Integer = Math.Max(2, Math.Min(10, Math.Min(Panel.Width, Panel.Height) \ 4))
        Using Path As Drawing2D.GraphicsPath = RoundedPath(Panel, Radius)
            Using B As New SolidBrush(GroupPanelColor)
                G.FillPath(B, Path)
            End Using
            If BackgroundPanelImage IsNot Nothing Then
                ' Clipping to the path keeps the image inside the rounded corners. The clip is
                ' reset before the border is drawn.
                G.SetClip(Path)
                G.DrawImage(BackgroundPanelImage, Panel)
                G.ResetClip()
            End If
            If DrawGroupBorder Then
                Using P As New Pen(GroupBorderColor)
                    G.DrawPath(P, Path)
                End Using
            End If
        End Using
        If Text.Length = 0 Then Exit Sub
        ' The caption starts Radius + 4 in, past the corner arc. Its width is capped at Width -
        ' Radius - 6, and EndEllipsis then shortens text that does not fit.
        Dim Caption As New Rectangle(Radius + 4, 0, Math.Min(TextSize.Width + 6, Width - Radius - 6), TextSize.Height + 3)
        Using B As New SolidBrush(TextBackColor)
            G.FillRectangle(B, Caption)
        End Using
        Using P As New Pen(TextBorderColor)
            G.DrawRectangle(P, Caption)
        End Using
        TextRenderer.DrawText(G, Text, Font, Caption, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
    End Sub

    Private Shared Function RoundedPath(ByVal R As Rectangle, ByVal Radius As Integer) As Drawing2D.GraphicsPath
        Dim D As Integer = Radius * 2
        Dim Path As New Drawing2D.GraphicsPath
        ' D is the corner diameter. The four arcs go clockwise from the top-left corner, and
        ' CloseFigure joins them with the straight sides.
        Path.AddArc(R.Left, R.Top, D, D, 180, 90)
        Path.AddArc(R.Right - D, R.Top, D, D, 270, 90)
        Path.AddArc(R.Right - D, R.Bottom - D, D, D, 0, 90)
        Path.AddArc(R.Left, R.Bottom - D, D, D, 90, 90)
        Path.CloseFigure()
        Return Path
    End Function

End Class

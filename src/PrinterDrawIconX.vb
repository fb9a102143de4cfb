''' <summary>
''' Draws a formation (the dancers of a StateDataRecord) into a picture box: a square for a boy,
''' a circle for a girl, the couple number inside, and a nose on the side the dancer faces.
''' Grid units: neighbouring dancers are 2 apart; Y grows upward. Facing 0 right, 1 up, 2 left,
''' 3 down; 64 to 67 the diagonals between them; 253 up or down, 254 right or left, 255 any.
''' </summary>
Module PrinterDrawIconX
  ' OptionMask bits of PictureDrawFormation.
  Public Const DP_EXTEND_BIT As Short = 16          ' size the picture to the formation
  Public Const DP_WCS_BW_BIT As Short = 32          ' black and white
  Public Const DP_DRAW_CENTERS_BITS As Short = 64   ' mark the centre of the set
  Private Const DP_ACTIVES_BIT As Short = 256       ' outline the active dancers

  ' Colours of couples 1 to 8 (index 0 unused).
  Public PdfFillColor(8) As Color
  Public PdfTextColor(8) As Color
  Public PdfInvertNoseFlag As Boolean
  Public PdfDoubleWidthFlag As Boolean
  Public PdfColorCodeCornersFlag As Boolean

  Private Const REG_PDF As String = "Pdf"

  ''' <summary>
  ''' Scheme 0 colours the couples (red, green, blue, yellow, ...); scheme 1 is black and white.
  ''' </summary>
  Public Sub PdfSetDefaultColors(ByVal Scheme As Short)
    Dim Fill() As Color = {Color.White, Color.Red, Color.LimeGreen, Color.RoyalBlue, Color.Gold, _
                           Color.Orange, Color.MediumPurple, Color.Cyan, Color.HotPink}
    For i As Integer = 1 To 8
      ' Schemes as Preferences names its buttons: 0 pastel A, 1 standard, 2 pastel B, 3 black and white.
      If Scheme = 3 Then
        PdfFillColor(i) = Color.White
        PdfTextColor(i) = Color.Black
      ElseIf Scheme = 0 OrElse Scheme = 2 Then
        Dim Keep As Integer = If(Scheme = 0, 50, 30) ' percent of the standard colour kept
        Dim C As Color = Fill(i)
        PdfFillColor(i) = Color.FromArgb(255 - (255 - C.R) * Keep \ 100, 255 - (255 - C.G) * Keep \ 100, 255 - (255 - C.B) * Keep \ 100)
        PdfTextColor(i) = Color.Black
      Else
        PdfFillColor(i) = Fill(i)
        PdfTextColor(i) = If(i = 4 OrElse i = 7, Color.Black, Color.White)
      End If
    Next
  End Sub

  Public Sub PdfRegistryRead()
    For i As Integer = 1 To 8
      PdfFillColor(i) = RegistryX.RegistryReadColor(REG_PDF & "FillColor" & i, PdfFillColor(i))
      PdfTextColor(i) = RegistryX.RegistryReadColor(REG_PDF & "TextColor" & i, PdfTextColor(i))
    Next
    PdfInvertNoseFlag = RegistryX.RegistryReadBoolean(REG_PDF & "InvertNose", False)
    PdfDoubleWidthFlag = RegistryX.RegistryReadBoolean(REG_PDF & "DoubleWidth", False)
    PdfColorCodeCornersFlag = RegistryX.RegistryReadBoolean(REG_PDF & "ColorCodeCorners", False)
  End Sub

  ''' <summary>
  ''' The nose direction in degrees (0 right, 90 up), or -1 for a facing without one direction.
  ''' </summary>
  Private Function MeFacingAngle(ByVal Facing As Integer) As Integer
    Select Case Facing
      Case CDSFACE.FACE_PTDIR_0 To CDSFACE.FACE_PTDIR_270 : Return Facing * 90
      Case CDSFACE.FACE_SWD_0 : Return 45
      Case CDSFACE.FACE_SWD_90 : Return 135
      Case CDSFACE.FACE_SWD_180 : Return 225
      Case CDSFACE.FACE_SWD_270 : Return 315
      Case Else : Return -1
    End Select
  End Function

  ''' <summary>
  ''' Draws StateData into Pict.Image. DancerSize is the width of one dancer in pixels; Rotation
  ''' turns the formation (degrees, counter-clockwise). OptionMask: DP_ bits. OptionMask2 and the
  ''' two last arguments are taken from the callers but change nothing in this drawing.
  ''' </summary>
  Public Sub PictureDrawFormation(ByVal Pict As PictureBox, ByRef StateData As StateDataRecord, ByVal DancerSize As Integer, _
      ByVal Rotation As Single, ByVal OptionMask As Integer, Optional ByVal OptionMask2 As Integer = 0, _
      Optional ByVal Unused1 As Integer = 0, Optional ByVal Unused2 As Integer = 0)
    Try
      If DancerSize < 8 Then DancerSize = 8
      Dim N As Integer = StateData.NDancer
      If StateData.X Is Nothing Then N = 0
      Dim Unit As Single = DancerSize / 2.0F * If(PdfDoubleWidthFlag, 1.5F, 1.0F)
      Dim Px(N), Py(N) As Single
      Dim A As Double = Rotation * Math.PI / 180
      Dim MaxAbs As Single = 1
      For i As Integer = 1 To N
        Dim Ai As Double = A + If(StateData.HexFlag AndAlso StateData.HexCcwRot IsNot Nothing, StateData.HexCcwRot(i) * 2 * Math.PI / 3, 0)
        Px(i) = CSng(StateData.X(i) * Math.Cos(Ai) - StateData.Y(i) * Math.Sin(Ai))
        Py(i) = CSng(StateData.X(i) * Math.Sin(Ai) + StateData.Y(i) * Math.Cos(Ai))
        MaxAbs = Math.Max(MaxAbs, Math.Max(Math.Abs(Px(i)), Math.Abs(Py(i))))
      Next
      Dim W As Integer = Pict.Width, H As Integer = Pict.Height
      If (OptionMask And DP_EXTEND_BIT) <> 0 OrElse W <= 1 OrElse H <= 1 Then
        W = CInt(2 * MaxAbs * Unit + 2 * DancerSize)
        H = W
        Pict.Size = New Size(W, H)
      End If
      Dim Bw As Boolean = (OptionMask And DP_WCS_BW_BIT) <> 0
      Dim Bmp As New Bitmap(W, H)
      Using G As Graphics = Graphics.FromImage(Bmp)
        G.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        G.Clear(Color.White)
        Dim Cx As Single = W / 2.0F, Cy As Single = H / 2.0F
        If (OptionMask And DP_DRAW_CENTERS_BITS) <> 0 Then
          G.DrawLine(Pens.Gray, Cx - 4, Cy, Cx + 4, Cy)
          G.DrawLine(Pens.Gray, Cx, Cy - 4, Cx, Cy + 4)
        End If
        Dim Half As Single = DancerSize * 0.4F
        Using Fnt As New Font("Arial", Math.Max(6.0F, DancerSize * 0.35F), FontStyle.Bold, GraphicsUnit.Pixel)
          For i As Integer = 1 To N
            Dim X As Single = Cx + Px(i) * Unit, Y As Single = Cy + Py(i) * Unit
            Dim Rect As New RectangleF(X - Half, Y - Half, 2 * Half, 2 * Half)
            Dim Couple As Integer = StateData.Couple(i)
            Dim Fill As Color = If(Bw OrElse Couple < 1 OrElse Couple > 8, Color.White, PdfFillColor(Couple))
            Dim TextColor As Color = If(Bw OrElse Couple < 1 OrElse Couple > 8, Color.Black, PdfTextColor(Couple))
            Dim Outline As New Pen(Color.Black, If((OptionMask And DP_ACTIVES_BIT) <> 0 AndAlso StateData.Active IsNot Nothing AndAlso StateData.Active(i), 3.0F, 1.0F))
            Select Case StateData.Sex(i)
              Case SEX_DOT
                G.FillEllipse(Brushes.Black, X - 2, Y - 2, 4, 4)
                Continue For
              Case SEX_PHANTOM
                Outline.DashStyle = Drawing2D.DashStyle.Dash
                G.DrawRectangle(Outline, Rect.X, Rect.Y, Rect.Width, Rect.Height)
              Case SEX_GIRL
                Using B As New SolidBrush(Fill)
                  G.FillEllipse(B, Rect)
                End Using
                G.DrawEllipse(Outline, Rect)
              Case Else
                Using B As New SolidBrush(Fill)
                  G.FillRectangle(B, Rect)
                End Using
                G.DrawRectangle(Outline, Rect.X, Rect.Y, Rect.Width, Rect.Height)
            End Select
            Dim Ang As Integer = MeFacingAngle(StateData.Facing(i))
            If Ang >= 0 Then
              If PdfInvertNoseFlag Then Ang += 180
              Dim R As Double = (Ang + Rotation - If(StateData.HexFlag AndAlso StateData.HexCcwRot IsNot Nothing, StateData.HexCcwRot(i) * 120, 0)) * Math.PI / 180
              Dim Nx As Single = CSng(X + Math.Cos(R) * Half * 1.35), Ny As Single = CSng(Y - Math.Sin(R) * Half * 1.35)
              Using NosePen As New Pen(Color.Black, Math.Max(2.0F, DancerSize / 10.0F))
                G.DrawLine(NosePen, CSng(X + Math.Cos(R) * Half), CSng(Y - Math.Sin(R) * Half), Nx, Ny)
              End Using
            End If
            If Couple > 0 AndAlso StateData.Sex(i) <> SEX_PHANTOM Then
              Using B As New SolidBrush(TextColor)
                Dim Fmt As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                G.DrawString(Couple.ToString, Fnt, B, Rect, Fmt)
              End Using
            End If
            Outline.Dispose()
          Next
        End Using
      End Using
      Pict.Image = Bmp
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module

Public Module FormScreenshot

   ' ***********************************************************
   '  Save Screen Image
   ' ***********************************************************

#Region " Screen/form Save "

   ''' <summary>
   ''' Saves a picture of Container to a new file. OptionMask bits: 1 captures only the client area,
   ''' 2 skips the saved-file notice, and 4 copies from the screen rather than from the window's own
   ''' device context. SuccessFlag stays False on every early exit and on any exception.
   ''' </summary>
   Public Sub FormScreenshotSave(ByVal Container As Object, ByVal OutputFilePathname As String, ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)

      Dim bmp As Bitmap = Nothing
      Try
         SuccessFlag = False

         ' An existing file is never overwritten. The call reports it and returns.
         If NorleniaMisc.ExistFile(OutputFilePathname) = True Then
            Dim S As String = OutputFilePathname & vbCrLf & vbCrLf & "Output file must not already exist."

            MsgBox(S)
            Exit Sub
         End If

         ' Define the default image type
         Dim OutputFileExtension As String = FileRoutX.GetFileExtension(OutputFilePathname, True)
         Dim Format As System.Drawing.Imaging.ImageFormat
         ' BMP, GIF, (enhanced metafile ?), JPG(JPEG), PNG, TIFF, (WMF - windows metafile) 

         Select Case OutputFileExtension
            ' Labels are upper case with a leading dot. Any other spelling, ".TIF" included, ends
            ' with a message and no file.
            Case ".BMP"
               Format = Drawing.Imaging.ImageFormat.Bmp
            Case ".GIF"
               Format = Drawing.Imaging.ImageFormat.Gif
            Case ".JPG", ".JPEG"
               Format = Drawing.Imaging.ImageFormat.Jpeg
            Case ".PNG"
               Format = Drawing.Imaging.ImageFormat.Png
            Case ".TIFF"
               Format = Drawing.Imaging.ImageFormat.Tiff
            Case Else
               MsgBox("FormSaveScreenshot - Unknown file extension: " & OutputFileExtension)
               Exit Sub
         End Select

         ' Get screenshot dimensions
         ' Coordinates are adjusted to screen-compatible (I think)
         Dim BoundsRect As Object
         Dim Left As Integer
         Dim Top As Integer
         Dim Width As Integer
         Dim Height As Integer
         Dim SourceX As Integer
         Dim SourceY As Integer

         ' For the whole window, SourceX and SourceY are the offset from the client origin back to
         ' the outer corner. For example, Left 100 with the client origin at screen X 108 gives
         ' SourceX = -8.
         If Not CBool(OptionMask And 1) _
         Then
            ' Save all of the screen around the container
            BoundsRect = Container.Bounds

            Left = BoundsRect.Location.X
            Top = BoundsRect.Location.Y
            Width = CInt(BoundsRect.Width)
            Height = CInt(BoundsRect.Height)

            BoundsRect = Container.PointToScreen(New Point(0, 0))

            SourceX = Left - BoundsRect.X
            SourceY = Top - BoundsRect.Y

         Else
            ' Save the client area only
            With Container.ClientRectangle
               Width = CInt(.Width)
               Height = CInt(.Height)
            End With

            BoundsRect = Container.PointToScreen(New Point(0, 0))

            Left = BoundsRect.X
            Top = BoundsRect.Y

            SourceX = 0
            SourceY = 0
         End If

         ' At 24 bits per pixel, the saved image has no alpha channel in any format.
         bmp = New Bitmap(Width, Height, Drawing.Imaging.PixelFormat.Format24bppRgb)
         Using g As Graphics = Graphics.FromImage(bmp)
            ' A screen copy takes whatever is visible at that spot, including windows lying over
            ' the container.
            If CBool(OptionMask And 4) _
            Then
               ' Copy the screen
               g.CopyFromScreen(Left, Top, 0, 0, bmp.Size)
               g.Dispose()
            Else
               ' Form has been updated and capture via form handle
               Container.Invalidate(True)
               ' Invalidate(True) includes child controls. Update paints synchronously, and
               ' DoEvents lets queued messages run before the pixels are read.
               Container.Update()
               NetMisc.DoEvents()

               ' While this HDC is held, g must not be drawn to. It is released after the BitBlt.
               Dim dHDC As IntPtr = g.GetHdc()

               ' Get the resulting screenshot form
               '
               ' This seems to avoid the "2nd form behind target form" malfunction
               Using owner As Graphics = Graphics.FromHwnd(Container.handle)
                  Dim formHdc As IntPtr = owner.GetHdc()
                  NativeMethods.BitBlt(dHDC, 0, 0, Width, Height, formHdc, SourceX, SourceY, System.Drawing.CopyPixelOperation.SourceCopy)
                  owner.ReleaseHdc()
               End Using
               g.ReleaseHdc()
            End If

         End Using

         ' Output file
         bmp.Save(OutputFilePathname, Format)
         bmp.Dispose()
         bmp = Nothing

         SuccessFlag = True

         If Not CBool(OptionMask And 2) _
         Then
            OutputFileCreatedX.OutputFileCreated("Screenshot saved", Container.Text, OutputFilePathname, 0)
         End If

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      Finally
         If bmp IsNot Nothing Then bmp.Dispose()
      End Try
   End Sub

   ' *****************************************************************************
   '
   '  ContainerGetImage
   '
   ' *****************************************************************************

   Public Function ContainerGetImage(ByVal Container As Object, ByVal IncludeBordersFlag As Boolean) As Bitmap
      ' Get the image of a form or the client area of a panel

      Try
         ' DrawToBitmap makes the control render itself, so overlapping windows do not show. With
         ' IncludeBordersFlag, the full Width x Height image is returned. Otherwise the client
         ' area is cut out of it.
         Dim ContainerBitmap As Bitmap
         Dim FormBitmap As Bitmap
         Dim X As Integer
         Dim Y As Integer
         Dim Width As Integer
         Dim Height As Integer

         ' To be a panel or form, the object must support Width, Height
         Width = Container.Width
         Height = Container.Height

         FormBitmap = New Bitmap(Width, Height)

         ' Get the bitmap of the full area
         Container.DrawToBitmap(FormBitmap, New Rectangle(0, 0, Width, Height))

         If IncludeBordersFlag Then
            Return FormBitmap
         End If

         Width = Container.ClientSize.Width
         Height = Container.ClientSize.Height

         ContainerBitmap = New Bitmap(Width, Height)

         ' Get the offset from the form to the container client area:
         Dim CurPoint As New Point(0, 0)

         ' X and Y are the client origin's offset inside the outer bounds. For example, Left 100
         ' with the client origin at screen X 108 gives X = 8.
         CurPoint = Container.PointToScreen(CurPoint)

         ' The client area is smaller than the total form:
         X = CurPoint.X - Container.Left ' left border thickness
         Y = CurPoint.Y - Container.Top  ' top border thickness + caption bar height

         ' Draw the client area from the whole area
         Using Gr As Graphics = Graphics.FromImage(ContainerBitmap)

            ' This rectangle selects the part of FormBitmap to copy, drawn at 0,0 of the
            ' client-sized bitmap.
            Dim DestRect As New Rectangle(X, Y, Width, Height)

            Gr.DrawImage(FormBitmap, 0, 0, DestRect, GraphicsUnit.Pixel)
         End Using
         FormBitmap.Dispose()

         Return ContainerBitmap

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      End Try

      Return Nothing
   End Function
#End Region

#Region " Interop Declarations "

   Friend NotInheritable Class NativeMethods

      ''' <summary>
      ''' The private constructor means the class only holds its Declare and DllImport entries.
      ''' </summary>
      Private Sub New()
      End Sub

      Friend Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

      ' GDI Windows API call
      <System.Runtime.InteropServices.DllImport("gdi32.dll")> _
      Friend Shared Function BitBlt(ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As CopyPixelOperation) As Boolean
      End Function

   End Class

#End Region

End Module

Module FormSizeX

   Public Sub FormCenterOnParent(ByVal CurForm As Form, ByVal ParentForm As Form)
      ' Center a form containing dialog controls on its parent window
      ' Calling Me.CenterToParent does not handle the invisible additional window
      ' Only windows are centered (not maximized)

      Try
         If CurForm Is Nothing Then
            Exit Sub
         End If
         If CurForm.IsDisposed Then
            Exit Sub
         End If

         If ParentForm Is Nothing Then
            Exit Sub
         End If
         If ParentForm.IsDisposed Then
            Exit Sub
         End If

         With CurForm
            If .WindowState = FormWindowState.Normal _
            Then
               ' Integer division centres on the parent's outer bounds. For example, parent Left
               ' 200 and Width 800 with form Width 300 give 200 + 250 = 450. Minimized and
               ' maximized forms are not moved.
               Dim FormLeft As Integer = ZeroOrGreaterInt32(ParentForm.Left + (ParentForm.Width - .Width) \ 2)
               Dim FormTop As Integer = ZeroOrGreaterInt32(ParentForm.Top + (ParentForm.Height - .Height) \ 2)

               ' Only Location is specified, so the zero width and height are ignored.
               .SetBounds(FormLeft, FormTop, 0, 0, BoundsSpecified.Location)
            End If
         End With

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      End Try
   End Sub

   Public Sub FormEnsureVisible(ByVal FormLoadedFlag As Boolean, ByVal CurForm As Form)

      ' One flag serves all forms. A call that arrives while another is running, for example
      ' through the DoEvents below, returns at once and does nothing.
      Static CallBusyFlag As Boolean = False

      If CallBusyFlag Then
         Exit Sub
      End If
      CallBusyFlag = True

      Try
         If CurForm Is Nothing Then
            ' Exit Try rather than Exit Sub, so the flag is still cleared at the end.
            Exit Try
         End If
         If CurForm.IsDisposed Then
            Exit Try
         End If

         With CurForm
            If FormLoadedFlag Then
               If .WindowState <> FormWindowState.Maximized _
               Then
                  WindowMakeSureNotMinimized(CurForm)

                  ' Only negative positions are corrected. A window past the right or bottom edge
                  ' stays there.
                  If .Left < 0 Then
                     .Left = 0
                  End If

                  If .Top < 0 Then
                     .Top = 0
                  End If
               End If

               FormSetFocus(CurForm)
            Else
               ' Show failures are ignored, and the form is still brought forward below.
               Try
                  .Show()
               Catch Ex As Exception
               End Try
            End If
         End With

         NetMisc.DoEvents()

         With CurForm
            Try
               .BringToFront()

               WindowBringToForeground(.Handle)

               ' TopMost then not TopMost - more effective
               .TopMost = True
               .TopMost = False
            Catch Ex As Exception
            End Try
         End With

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      End Try

      CallBusyFlag = False
   End Sub

   Public Sub FormSizeValidate(ByVal CurForm As Form, ByVal MinWidth As Integer, ByVal MinHeight As Integer)
      ' Enlarge a normal window that is smaller than the minimum size and center it on the screen

      Try
         If CurForm Is Nothing Then
            Exit Sub
         End If
         If CurForm.IsDisposed Then
            Exit Sub
         End If

         With CurForm
            If .WindowState = FormWindowState.Normal _
            Then
               Dim ScreenTop As Integer
               Dim ScreenLeft As Integer
               Dim ScreenWidth As Integer
               Dim ScreenHeight As Integer

               ScreenGetDimensions(ScreenLeft, ScreenTop, ScreenWidth, ScreenHeight, 1)

               ' If either dimension is below its minimum, only that dimension is raised to the
               ' minimum. So 800x300 with a minimum of 640x480 becomes 800x480. On a 1920-wide
               ' area the left edge is then (1920 - 800) \ 2 = 560.
               If .Width < MinWidth Or .Height < MinHeight _
               Then
                  ' Center the resized form only then
                  Dim FormWidth As Integer = Math.Max(.Width, MinWidth)
                  Dim FormHeight As Integer = Math.Max(.Height, MinHeight)
                  Dim FormLeft As Integer = ScreenLeft + (ScreenWidth - FormWidth) \ 2
                  Dim FormTop As Integer = ScreenTop + (ScreenHeight - FormHeight) \ 2

                  .SetBounds(FormLeft, FormTop, FormWidth, FormHeight)
               End If
            End If
         End With

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      End Try
   End Sub

   Public Sub FormCenterOnScreen(ByVal CurForm As Form, ByVal OptionMask As Short)
      ' Center a form on screen when not currently inside the primary screen area
      ' Center independent windows (not maximized)
      Dim ScreenWork As Boolean

      Dim ScreenTop As Integer
      Dim ScreenLeft As Integer
      Dim ScreenWidth As Integer
      Dim ScreenHeight As Integer

      Try
         If CurForm Is Nothing Then
            Exit Sub
         End If
         If CurForm.IsDisposed Then
            Exit Sub
         End If

         ScreenGetDimensions(ScreenLeft, ScreenTop, ScreenWidth, ScreenHeight, 1)

         With CurForm
            ' If any part of the window is offscreen, try to take it all onscreen (if possible)
            If CBool(OptionMask And 1) _
            Then
               ' Center regardless of current screen position
               ScreenWork = True
            Else
               ' Only an edge outside the area, or bit 1 of OptionMask, triggers centring. A form
               ' already inside is never moved.
               ScreenWork = False

               If .Left < ScreenLeft OrElse .Top < ScreenTop Then
                  ScreenWork = True

               ElseIf .Left + .Width > ScreenLeft + ScreenWidth OrElse .Top + .Height > ScreenTop + ScreenHeight Then
                  ScreenWork = True
               End If
            End If

            If ScreenWork _
            Then
               Dim FormLeft As Integer = ScreenLeft + (ScreenWidth - .Width) \ 2
               Dim FormTop As Integer = ScreenTop + (ScreenHeight - .Height) \ 2

               .SetBounds(FormLeft, FormTop, 0, 0, BoundsSpecified.Location)
            End If
         End With

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      End Try
   End Sub

   Public Sub FormMakeVisible(ByVal CurForm As Form, Optional ByVal OptionMask As Short = 0)
      ' Do not use FormMakeVisible:
      '   because of traditional Windows Vista characteristic of window opening to collapsed (restore button visible) state, 
      '   then snaps to full size after a timer tick or an opaque/alpha overlay, possibly because only the vertical pixels are displayed before the horizontal expansion
      '   windows snap to full size over about 1 second for forms with background images and invisible controls
      ' Do not use Me.Activate(), Me.Focus(), BringWindowToTop, etc.

      Dim ScreenHeight As Integer
      Dim ScreenLeft As Integer
      Dim ScreenTop As Integer
      Dim ScreenWidth As Integer

      Try
         If CurForm Is Nothing Then
            Exit Sub
         End If
         If CurForm.IsDisposed Then
            Exit Sub
         End If

         ' OptionMask is only passed on to ScreenGetDimensions. This routine tests no bits of it
         ' itself.
         ScreenGetDimensions(ScreenLeft, ScreenTop, ScreenWidth, ScreenHeight, OptionMask)

         With CurForm
            ' Try to force windows to be visible on the screen
            ' BringToFront does not work, this routine somehow prevents snapping back to zero size
            WindowMakeSureNotMinimized(CurForm)

            Dim FormLeft As Integer = CurForm.Left
            Dim FormTop As Integer = CurForm.Top
            Dim FormHeight As Integer = CurForm.Height
            Dim FormWidth As Integer = CurForm.Width

            ' Maximized forms are skipped entirely, including the Visible and BringToFront calls.
            ' Others first have their size clamped to the area.
            If CurForm.WindowState <> FormWindowState.Maximized _
            Then
               ' Rearrangement only makes sense for independent windows (not maximized)
               If FormWidth > ScreenWidth Then
                  FormWidth = ScreenWidth
               End If
               If FormHeight > ScreenHeight Then
                  FormHeight = ScreenHeight
               End If

               ' An overflowing right or bottom edge recentres the form. For example, an area
               ' spanning 0 to 1920 with a form at 1500 of width 800 gives (1920 - 800) \ 2 = 560.
               If (FormLeft + FormWidth > ScreenLeft + ScreenWidth) _
               Then
                  FormLeft = ScreenLeft + (ScreenWidth - FormWidth) \ 2
               End If
               If (FormTop + FormHeight > ScreenTop + ScreenHeight) _
               Then
                  FormTop = ScreenTop + (ScreenHeight - FormHeight) \ 2
               End If

               If (FormLeft + FormWidth > ScreenLeft + ScreenWidth) _
               Then
                  FormLeft = ScreenLeft + ScreenWidth - FormLeft
               End If
               If (FormTop + FormHeight > ScreenTop + ScreenHeight) _
               Then
                  FormTop = ScreenTop + ScreenHeight - FormTop
               End If

               ' The left and top clamps come last, so the top-left corner always ends up inside
               ' the area.
               If FormLeft < ScreenLeft Then
                  FormLeft = ScreenLeft
               End If
               If FormTop < ScreenTop Then
                  FormTop = ScreenTop
               End If

               CurForm.SetBounds(FormLeft, FormTop, FormWidth, FormHeight)

               ' Only need this if there are no controls on the form
               CurForm.Visible = True
               CurForm.BringToFront()
            End If
         End With

      Catch Ex As Exception
         ExceptionMessage(Ex, "")
      End Try
   End Sub

End Module

Imports System
Imports System.Windows.Forms

Module MdiRoutX

    ' Center the child form in the Mdi Parent Form
    Public Sub MdiChildCenter(ByVal ParentForm As Form, ByVal ChildForm As Form)
        Try
            ' Centring is skipped while the parent is minimized, so the child keeps its position
            ' instead of being placed from the minimized client area.
            If ParentForm.WindowState = FormWindowState.Minimized Then Return

            ' Integer division halves the free space. A child larger than the client area is
            ' clamped to 0 and pinned to the top or left edge. Example: client height 600 and
            ' child 200 give Top 200; a child of 800 gives -100, clamped to 0.
            Dim Top As Integer = Misc.ZeroOrGreaterInt32((ParentForm.ClientRectangle.Height - ChildForm.Height) \ 2)
            Dim Left As Integer = Misc.ZeroOrGreaterInt32((ParentForm.ClientRectangle.Width - ChildForm.Width) \ 2)

            ' Only the location is applied; the zero width and height are ignored, so the child
            ' keeps its size.
            ChildForm.SetBounds(Left, Top, 0, 0, BoundsSpecified.Location)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Activate the next MDI Child window
    Public Sub MdiNextWindowActivate(ByVal ParentForm As Form)

        Dim ActiveFrmHandle As IntPtr
        Dim ActiveIndex As Integer
        Dim FirstMdiChildIndex As Integer

        Try
            If ParentForm.ActiveMdiChild Is Nothing Then Return

            ActiveFrmHandle = ParentForm.ActiveMdiChild.Handle
            ActiveIndex = -1
            FirstMdiChildIndex = -1

            ' OpenForms is walked in its own order, which defines the cycle. Forms that are not
            ' MDI children are passed over.
            With Application.OpenForms
                For i As Integer = 0 To .Count - 1
                    Dim f As Form = CType(.Item(i), Form)
                    With f
                        ' ActiveIndex is set before the IsMdiChild test, and the next test needs i
                        ' greater than it, so the active form itself is never chosen.
                        If .Handle = ActiveFrmHandle Then ActiveIndex = i

                        If (.IsMdiChild) Then
                            If (FirstMdiChildIndex = -1) Then FirstMdiChildIndex = i

                            If (ActiveIndex <> -1 AndAlso i > ActiveIndex) Then
                                FormSetFocus(f)
                                Return
                            End If
                        End If
                    End With
                Next i

                ' When no MDI child follows the active one, focus wraps to the first MDI child
                ' found. With a single child this refocuses the active child.
                If FirstMdiChildIndex <> -1 Then
                    Dim f As Form = CType(.Item(FirstMdiChildIndex), Form)
                    FormSetFocus(f)
                End If
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Activate the previous MDI Child window
    Public Sub MdiPreviousWindowActivate(ByVal ParentForm As Form)

        Dim ActiveFrmHandle As IntPtr
        Dim ActiveIndex As Integer
        Dim LastMdiChildIndex As Integer

        Try
            If ParentForm.ActiveMdiChild Is Nothing Then Return

            ActiveFrmHandle = ParentForm.ActiveMdiChild.Handle
            ActiveIndex = -1
            LastMdiChildIndex = -1

            With Application.OpenForms
                ' Mirror of MdiNextWindowActivate: scanning backwards, the first MDI child seen is
                ' the last in OpenForms and becomes the wrap-around target.
                For i As Integer = .Count - 1 To 0 Step -1
                    Dim f As Form = CType(.Item(i), Form)
                    With f
                        If .Handle = ActiveFrmHandle Then ActiveIndex = i

                        If (.IsMdiChild) Then
                            If (LastMdiChildIndex = -1) Then LastMdiChildIndex = i

                            If (ActiveIndex <> -1 AndAlso i < ActiveIndex) Then
                                FormSetFocus(f)
                                Return
                            End If
                        End If
                    End With
                Next i

                If LastMdiChildIndex <> -1 Then
                    Dim f As Form = CType(.Item(LastMdiChildIndex), Form)
                    FormSetFocus(f)
                End If
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Cascade the MDI Child windows
    Public Sub MdiWindowCascade(ByVal ParentForm As Form)
        ParentForm.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ' Tile Horizontal the MDI Child windows
    Public Sub MdiWindowTileHorizontal(ByVal ParentForm As Form)
        ParentForm.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ' Tile Vertical the MDI Child windows
    Public Sub MdiWindowTileVertical(ByVal ParentForm As Form)
        ParentForm.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ' Return the number of Child Form windows
    Public Function MdiChildWindowCount(ByVal ParentForm As Form) As Integer
        Return ParentForm.MdiChildren.Length
    End Function

    ' Close All the Child Form windows
    Public Sub MdiCloseAllChildWindows(ByVal ParentForm As Form)
        Dim f As Form

        ' MdiChildren returns an array, so closing forms inside the loop does not change what is
        ' iterated.
        For Each f In ParentForm.MdiChildren
            Try
                If Not f Is Nothing AndAlso Not f.IsDisposed Then
                    With f
                        ' Forms that need a cross-thread call or have no handle are skipped, not
                        ' closed. Each close has its own Try, so one failure does not stop the
                        ' rest.
                        If Not .InvokeRequired AndAlso .IsHandleCreated Then .Close()
                    End With
                End If
            Catch ex As Exception
                ' trap silly errors
            End Try
        Next
    End Sub

    ' Make a child window Visable, moving it if necessary
    Public Sub MdiChildMakeVisible(ByVal ChildForm As Form)

        Dim t As Integer, w As Integer, Left As Integer, Top As Integer, bottom As Integer, right As Integer

        Try
            If ChildForm Is Nothing Then Return
            If ChildForm.IsDisposed Then Return
            If ChildForm.ParentForm Is Nothing Then Return
            If ChildForm.ParentForm.WindowState = FormWindowState.Minimized Then Return

            ' t and w are the parent's client height and width; all limits below are measured
            ' against them.
            t = ChildForm.ParentForm.ClientRectangle.Height
            w = ChildForm.ParentForm.ClientRectangle.Width

            With ChildForm
                WindowMakeSureNotMinimized(ChildForm)       ' File Notification balloon window can be minimized

                ' Negative coordinates are clamped to 0 first, so a form above or left of the
                ' client area is brought back to the edge.
                Left = Misc.ZeroOrGreaterInt32(.Left)
                Top = Misc.ZeroOrGreaterInt32(.Top)

                If Left > w Then Left = 0               ' File notification balloon window can be off-screen (to the right)
                If Top > t Then Top = 0                 ' File notification balloon window can be off-screen (to the bottom)

                ' Never move the form off the right or bottom unless the screen is too small (to 2x extra displayed)
                right = Left + .Width - w
                ' right is how far the form overhangs the right edge. Only an overhang beyond half
                ' the client width moves it, and then only by halving Left once, so some overhang
                ' can remain. Example: w 800, Left 700, Width 600 gives right 500 > 400, so Left
                ' becomes 350.
                If right > w \ 2 Then
                    Left = Left \ 2        ' if the form right edge is too far to the right, move the form left; allow 1/2 off the screen
                End If

                ' Same rule vertically, measured against half the client height.
                bottom = Top + .Height - t
                If bottom > t \ 2 Then     ' if the bottom extends too faract down, move the form up a little; allow 1/2 off the screen
                    Top = Top \ 2
                End If

                ' Bounds are set only when a coordinate changed, so an unmoved form is not
                ' repositioned.
                If (Left <> .Left) Or (Top <> .Top) Then
                    .SetBounds(Left, Top, 0, 0, BoundsSpecified.Location)
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

Imports csds2
Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires every time the form regains focus. The flag limits sizing, nav-button update
    ''' and focus to the first activation, and is cleared first so this block runs once.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            MeResize()
            MeUpdateNavButtons()
            SetFocusTo(rtfEditBuffer)
        End If

    End Sub

    ''' <summary>
    ''' The window layout is saved only on a normal close. When MeAbortFlag is set, nothing is
    ''' stored.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

        If MeAbortFlag Then Exit Sub

        'save stuff

        FormPropertiesNewX.FormPropertiesSaveNew(Me, Name)


    End Sub

    ''' <summary>
    ''' A True result from SaveCurrentSequence keeps the form open. If an exception is raised, it is
    ''' reported and the close goes ahead, because e.Cancel stays False.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If MeAbortFlag Then Exit Sub
            Dim K As Boolean = SaveCurrentSequence()
            If K Then
                e.Cancel = True
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every shortcut acts only while its button, toolbar item or nav flag allows it, so the
    ''' keyboard cannot do what the screen currently forbids. e.Handled is set only when a shortcut
    ''' acts; otherwise the key passes on. Keys pressed inside child controls reach this handler
    ''' only if KeyPreview is on.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object,
                                    ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            Select Case e.KeyCode
                Case Keys.F1
                    ' F1 runs MoveOn here instead of help, and only while cmdMoveOn is both
                    ' visible and enabled.
                    If cmdMoveOn.Visible Then
                        If cmdMoveOn.Enabled Then
                            e.Handled = True
                            Dim K As Boolean = MoveOn()
                        End If
                    End If
                Case Keys.F11
                    If Me.NavigateBackOkayFlag Then
                        e.Handled = True
                        ' Ctrl+F11 undoes all steps, while plain F11 undoes one.
                        If e.Control Then
                            Navigate(EnumNavigate.UndoAll)
                        Else
                            Navigate(EnumNavigate.UndoOne)
                        End If
                    End If
                Case Keys.F12
                    If Me.NavigateForwardOkayFlag Then
                        e.Handled = True
                        ' Ctrl+F12 goes forward through all steps, while plain F12 goes forward
                        ' one.
                        If e.Control Then
                            Navigate(EnumNavigate.ForwardAll)
                        Else
                            Navigate(EnumNavigate.ForwardOne)
                        End If
                    End If
                Case Keys.D
                    If e.Control Then
                        ' Ctrl+D follows the enabled state of toolbar button TBB(3).
                        If TbButtonIsEnabled(ToolbarEditBuffer, TBB(3)) Then
                            e.Handled = True
                            MeFindBySnapshot()
                        End If
                    End If
                Case Keys.F
                    If e.Control Then
                        ' Ctrl+F follows the enabled state of toolbar button TBB(2).
                        If TbButtonIsEnabled(ToolbarEditBuffer, TBB(2)) Then
                            e.Handled = True
                            MeFindByConcept()
                        End If
                    End If
                Case Keys.R
                    If e.Control Then
                        ' Ctrl+R follows the enabled state of toolbar button TBB(0).
                        If TbButtonIsEnabled(ToolbarEditBuffer, TBB(0)) Then
                            e.Handled = True
                            MeEditBufferClear()
                        End If
                    End If
                Case Keys.U
                    ' Ctrl+U does the same as plain F11.
                    If e.Control Then
                        If NavigateBackOkayFlag Then
                            e.Handled = True
                            Navigate(EnumNavigate.UndoOne)
                        End If
                    End If
                Case Keys.F8
                    If cmdHexAdjust.Visible And cmdHexAdjust.Enabled Then
                        e.Handled = True

                        ' Going through the button's Click handler keeps F8 and a mouse click on
                        ' one code path.
                        cmdHexAdjust.PerformClick()


                    End If
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Class

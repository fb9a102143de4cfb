Option Strict On
Option Explicit On
Friend Module FormPropertiesNewX
    ''' <summary>
    ''' Reads "X,Y,W,H,State" as written by FormPropertiesSaveNew. RegStr defaults to the form Name.
    ''' OptionMask bits: 1 always centers, 4 maximizes when nothing is saved, 8 moves the form
    ''' without resizing it, and 64 returns at once when nothing is saved.
    ''' </summary>
    Public Sub FormPropertiesRestoreNew(ByVal PassedForm As Form, _
                Optional ByVal RegStr As String = "", Optional ByVal OptionMask As Int16 = 0)
        'Note: .maximized needed to be done for Critque.
        Try
            If RegStr = String.Empty Then
                RegStr = PassedForm.Name
            End If

            If (OptionMask And 64) <> 0 AndAlso RegistryX.RegistryReadString(RegStr, "").Length <= 0 Then Return

            ' With no saved value, the far off-screen position makes both axes bad, so the form is
            ' centered. The zero size becomes 640 by 480.
            Dim DEFAULT_SIZE As String = "-100000,-100000,0,0," & CStr(FormWindowState.Normal)
            ' A value with fewer than five fields throws at indexing and is reported, and the form
            ' is left unchanged.
            Dim RegPiece() As String = Split(RegistryX.RegistryReadString(RegStr, DEFAULT_SIZE), ",", 5)
            Dim X As Int32 = ValInt32(RegPiece(0))
            Dim Y As Int32 = ValInt32(RegPiece(1))
            Dim W As Int32 = ZeroOrGreaterInt32(ValInt32(RegPiece(2)))
            Dim H As Int32 = ZeroOrGreaterInt32(ValInt32(RegPiece(3)))
            Dim X2 As Int32 = ValInt32(RegPiece(4))
            Dim W_Screen As Int32
            Dim H_Screen As Int32
            Dim X_Screen As Int32
            Dim Y_Screen As Int32

            Call SystemMetricsX.ScreenGetDimensions(X_Screen, Y_Screen, W_Screen, H_Screen, 0)

            Select Case X2
                ' Only X is applied for a maximized form. The saved W, H and Y are ignored.
                Case FormWindowState.Maximized
                    Try
                        PassedForm.Left = X
                    Catch eX As Exception
                        'errors likely, probably right for the maximized state???
                    End Try
                    If PassedForm.WindowState <> FormWindowState.Maximized Then
                        PassedForm.WindowState = FormWindowState.Maximized
                    End If
                Case Else
                    If PassedForm.WindowState <> FormWindowState.Normal Then
                        PassedForm.WindowState = FormWindowState.Normal
                    End If
                    ' Sizes under 150 fall back to 640 by 480. Larger sizes are capped at the
                    ' screen size.
                    If W < 150 Then
                        W = 640
                    ElseIf W > W_Screen Then
                        W = W_Screen
                    End If

                    If H < 150 Then
                        H = 480
                    ElseIf H > H_Screen Then
                        H = H_Screen
                    End If
                    Dim LeftBad As Boolean
                    Dim TopBad As Boolean
                    Dim Center As Boolean

                    Center = CBool(OptionMask And 1)


                    ' An axis is bad if either edge lies off the screen. Only when both axes are
                    ' bad is the whole form centered. Otherwise just the bad axis is centered. For
                    ' example, a screen at 0 and 1920 wide with W 640 gives X 640.
                    If X < X_Screen OrElse X + W > X_Screen + W_Screen Then
                        LeftBad = True
                    Else
                        LeftBad = False
                    End If

                    If Y < Y_Screen OrElse Y + H > Y_Screen + H_Screen Then
                        TopBad = True
                    Else
                        TopBad = False
                    End If

                    If LeftBad And TopBad Then
                        Center = True
                    End If

                    If Center Then
                        Call SystemMetricsX.ScreenGetDimensions(X_Screen, Y_Screen, W_Screen, H_Screen, 1)
                        X = ZeroOrGreaterInt32(X_Screen + (W_Screen - W) \ 2)
                        Y = ZeroOrGreaterInt32(Y_Screen + (H_Screen - H) \ 2)

                    Else
                        If LeftBad Then
                            X = ZeroOrGreaterInt32(X_Screen + (W_Screen - W) \ 2)
                        End If
                        If TopBad Then
                            Y = ZeroOrGreaterInt32(Y_Screen + (H_Screen - H) \ 2)
                        End If
                    End If

                    Try
                        If (OptionMask And 8) <> 0 Then
                            PassedForm.SetBounds(X, Y, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                        Else
                            PassedForm.SetBounds(X, Y, W, H)
                        End If

                    Catch ex As Exception
                        'did happen when general.regdatabasefull = "" Caught
                    End Try
            End Select

            ' This runs after the bounds are applied, so with nothing saved the form still opens
            ' maximized.
            If (OptionMask And 4) <> 0 Then
                'status request only
                If RegistryX.RegistryReadString(RegStr, "").Length <= 0 Then
                    PassedForm.WindowState = FormWindowState.Maximized
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

    Public Sub FormPropertiesSaveNew(ByVal PassedForm As Form, Optional ByVal RegStr As String = "")
        'Note: .maximized needed to be done for Critque
        Dim W As Int32 = 0
        Dim H As Int32 = 0
        Dim X As Int32 = 0
        Dim Y As Int32 = 0

        Dim X2 As Int32
        Try

            If RegStr = String.Empty Then
                RegStr = PassedForm.Name
            End If
            With PassedForm

                ' When minimized, the form's normal bounds from RestoreBounds are written, with the
                ' minimized state. On restore that becomes a normal window at those bounds.
                Select Case .WindowState
                    Case FormWindowState.Maximized, FormWindowState.Normal
                        X = .Left
                        Y = .Top
                        W = .Width
                        H = .Height
                    Case Else '   vbminimized Do not change any bounds since were not changed when minimized 
                        X = .RestoreBounds.Left
                        Y = .RestoreBounds.Top
                        W = .RestoreBounds.Width
                        H = .RestoreBounds.Height
                End Select

                X2 = CInt(.WindowState)
            End With

            Dim s As String = CStr(X) & "," & CStr(Y) & "," & CStr(W) & "," & CStr(H) & "," & CStr(X2)
            Call RegistryX.RegistryWriteString(RegStr, s)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Module

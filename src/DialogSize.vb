Friend Module DialogSize
  ''' <summary>
  ''' Keys are the form's Name plus these suffixes, so forms with the same Name share one saved
  ''' size.
  ''' </summary>
  Private Const REG_WIDTH As String = "Width"
  Private Const REG_HEIGHT As String = "Height"
#Region " Dialog Size Save "

  Public Sub DialogSizeSave(ByVal CurForm As Form)
    Dim FormName As String

    Try
      With CurForm
        FormName = .Name
        Call RegistryWriteInt32(FormName & REG_WIDTH, .Width)
        Call RegistryWriteInt32(FormName & REG_HEIGHT, .Height)
      End With
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try

  End Sub

#End Region

#Region " Dialog Size Restore "

  ''' <summary>
  ''' A saved size below the minimum, or one that does not fit the screen even when centred, falls
  ''' back to the default.
  ''' </summary>
  Public Sub DialogSizeRestore(ByVal CurForm As Form, ByVal MinWidth As Integer, _
    ByVal DefaultWidth As Integer, ByVal MinHeight As Integer, ByVal DefaultHeight As Integer)
    Dim WidthInReg As Integer
    Dim HeightInReg As Integer
    Dim FormName As String
    Dim X As Integer
    Dim Y As Integer
    Dim W As Integer
    Dim H As Integer

    Dim Left As Integer
    Dim Top As Integer

    Try
      With CurForm
        FormName = .Name

        WidthInReg = RegistryReadInt32(FormName & REG_WIDTH, DefaultWidth)
        HeightInReg = RegistryReadInt32(FormName & REG_HEIGHT, DefaultHeight)

        Left = .Left
        Top = .Top
        Select Case .StartPosition
          Case FormStartPosition.CenterScreen, FormStartPosition.CenterParent
            ' Shifting by half the size change keeps a centred form's centre: 400 wide growing to
            ' 600 moves Left by -100.
            Left += (.Width - WidthInReg) \ 2
            Top += (.Height - HeightInReg) \ 2
        End Select

        ' Only W and H are used in the fit check; X and Y are ignored.
        Call SystemMetricsX.ScreenGetDimensions(X, Y, W, H, 0)
        If (WidthInReg < MinWidth) Then WidthInReg = DefaultWidth
        If (HeightInReg < MinHeight) Then HeightInReg = DefaultHeight
        If (Left + WidthInReg > W) Then
          Left = Misc.ZeroOrGreaterInt32((W - WidthInReg) \ 2)
          If (Left + WidthInReg > W) Then WidthInReg = DefaultWidth
        End If
        If (Top + HeightInReg > H) Then
          Top = Misc.ZeroOrGreaterInt32((H - HeightInReg) \ 2)
          If (Top + HeightInReg > H) Then HeightInReg = DefaultHeight
        End If

        .SetBounds(Left, Top, WidthInReg, HeightInReg)
      End With
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try

  End Sub

#End Region
End Module

Friend Module DpiRout
  Public Sub DpiGetScaleFactorsByForm(ByVal PassedForm As Form, ByRef XScale As Single, _
    ByRef YScale As Single)

    Try
      Using g As Graphics = PassedForm.CreateGraphics
        ' 96 DPI is 100% scaling, so 144 DPI gives 1.5. On failure both factors fall back to 1.0.
        XScale = CSng(g.DpiX / 96.0!)
        YScale = CSng(g.DpiY / 96.0!)
      End Using
    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
      XScale = 1.0!
      YScale = 1.0!
    End Try

  End Sub     'End Sub - DpiGetScaleFactorsByForm
End Module

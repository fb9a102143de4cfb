Partial Module PrinterDrawIconX
  ' Saves what PdfRegistryRead reads (Preferences, Dancers tab).
  Public Sub PdfRegistryWrite()
    ' Keys are REG_PDF plus the item name and couple number, e.g. "PdfFillColor3", the same keys
    ' PdfRegistryRead loads.
    For i As Integer = 1 To 8
      RegistryX.RegistryWriteColor(REG_PDF & "FillColor" & i, PdfFillColor(i))
      RegistryX.RegistryWriteColor(REG_PDF & "TextColor" & i, PdfTextColor(i))
    Next
    ' PdfRegistryRead reads these three keys with a default of False.
    RegistryX.RegistryWriteBoolean(REG_PDF & "InvertNose", PdfInvertNoseFlag)
    RegistryX.RegistryWriteBoolean(REG_PDF & "DoubleWidth", PdfDoubleWidthFlag)
    RegistryX.RegistryWriteBoolean(REG_PDF & "ColorCodeCorners", PdfColorCodeCornersFlag)
  End Sub
End Module

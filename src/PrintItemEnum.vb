''' <summary>
''' The dancer colour items of the print settings: couples 1 (QuickPdfBegin) to 8.
''' </summary>
Public Enum QuickPdfButton
  QuickPdfBegin = 1
End Enum

Public Enum PrintItemEnum
  PrinterItemConstMaxUsed = 8
End Enum

Option Explicit On

Imports csds2
Module PrinterRout
    Private Const REG_GLOBAL_PRINTER_NAME As String = "GlobalPrinterName"
    ''' <summary>
    ''' The setting is read from the registry only once, and later calls return the cached name.
    ''' GlobalPrinterNamePut updates the cache and the registry together. The flag is cleared before
    ''' the read, so a failed read is not retried.
    ''' </summary>
    Private NeedToReadRegistryFlag As Boolean = True
    Private LocalPrinterName As String = String.Empty

    Public Function GlobalPrinterNameGet() As String
        If NeedToReadRegistryFlag Then
            NeedToReadRegistryFlag = False
            LocalPrinterName = RegistryReadString(REG_GLOBAL_PRINTER_NAME, "")
        End If
        Return LocalPrinterName
    End Function

    Private Sub GlobalPrinterNamePut(ByVal NewName As String)
        LocalPrinterName = NewName
        RegistryWriteString(REG_GLOBAL_PRINTER_NAME, LocalPrinterName)
    End Sub

    Public Sub PrinterChange()
        Dim SOldPrinterName As String = GlobalPrinterNameGet()
        Dim StrPrinterName As String = PrinterSelect(SOldPrinterName)
        ' The new name is only shown, and only when the user picked one that differs from the
        ' stored name.
        If StrPrinterName <> SOldPrinterName AndAlso StrPrinterName.Length > 0 Then
            MsgBox(StrPrinterName)
        End If
    End Sub

    Public Function PrinterSelect(ByVal InitialPrinterName As String) As String
        Dim OkFlag As Boolean
        Try
            Dim StrPrinterName As String = InitialPrinterName
            ' Element 0 of the list is blank, so the selection covers indices 1 to Length - 1.
            Dim PrinterNames() As String = PrinterList()
            CollectionSelectItemFromStringArray("Select Printer", PrinterNames, 1, PrinterNames.Length - 1, _
                                                "Printer", StrPrinterName, OkFlag, MMB2.FIND_RECORD, 18, 0, "")
            If OkFlag Then
                Return StrPrinterName
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Cancel and errors both return an empty string, which callers treat as no choice.
        Return String.Empty
    End Function

    Public Sub GlobalPrinterNameEdit()
        Try
            Dim S As String = PrinterSelect(GlobalPrinterNameGet)
            If S.Length > 0 Then GlobalPrinterNamePut(S)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PdUseGlobalPrinterName(ByVal PrintDocument1 As Printing.PrintDocument, ByRef PrinterValidFlag As Boolean)
        ' This starts False, so every early exit or reported error leaves the printer marked
        ' invalid.
        PrinterValidFlag = False
        Try
            If String.IsNullOrEmpty(GlobalPrinterNameGet) Then
                GlobalPrinterNameEdit()
                If String.IsNullOrEmpty(GlobalPrinterNameGet) Then Exit Sub
            End If
            Dim ps As Printing.PrinterSettings = PrintDocument1.PrinterSettings
            ps.PrinterName = GlobalPrinterNameGet()
            PrinterValidFlag = ps.IsValid
            ps = Nothing
            If Not PrinterValidFlag Then
                MsgBox("Printer is invalid: " & GlobalPrinterNameGet)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Function PrinterList() returns a list of installed printers, sorted from index 1 on.
    '  Element 0 is always String.Empty.
    Public Function PrinterList() As String()
        ' Element 0 stays blank even when listing fails, so a failed listing still returns one
        ' blank element.
        Dim StrArray(0) As String : StrArray(0) = String.Empty
        Dim i As Integer = 0
        Try
            Dim strs As Printing.PrinterSettings.StringCollection = _
                Printing.PrinterSettings.InstalledPrinters
            i = strs.Count
            ReDim StrArray(i)
            StrArray(0) = String.Empty
            For j As Integer = 1 To i
                StrArray(j) = strs.Item(j - 1)
            Next
            strs = Nothing
            ' Sorting starts at index 1, leaving the blank entry first. With no printers it sorts
            ' nothing.
            Array.Sort(StrArray, 1, i, StringComparer.CurrentCultureIgnoreCase)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return StrArray
    End Function

End Module

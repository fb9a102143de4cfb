' Stands in for the export of DevExpress XtraGrid (GridControl.ExportToXxx; DevExpress.XtraPrinting,
' not to be had here): writes the shown columns and the data rows of the main view, in shown order,
' with a line for each group, as text (tab-separated), CSV, HTML, XLS (Excel 2003 XML), XLSX
' (Office Open XML), RTF or PDF.
Imports System.IO
Imports System.Text
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    Friend Module GridExport

        ''' <summary>Header line, then one line per row: group rows give one cell, data rows one per column.</summary>
        Private Function Lines(ByVal grid As GridControl) As List(Of String())
            Dim v = TryCast(grid.MainView, ColumnView)
            Dim res As New List(Of String())
            If v Is Nothing Then Return res
            Dim cols = v.ShownColumns
            res.Add((From c In cols Select c.GetCaption).ToArray)
            Dim lastGroup = -1
            For h = 0 To v.DataRowCount - 1
                If v.GroupCount > 0 Then
                    Dim p = v.GetParentRowHandle(h)
                    If p <> lastGroup Then
                        Dim chain As New List(Of Integer)
                        Dim q = p
                        While q <> GridControl.InvalidRowHandle AndAlso v.GetDataRowHandleByGroupRowHandle(q) = h
                            chain.Insert(0, q) : q = v.GetParentRowHandle(q)
                        End While
                        For Each g In chain
                            res.Add(New String() {v.GroupRowText(g).Replace("[-] ", "").Replace("[+] ", "")})
                        Next
                        lastGroup = p
                    End If
                End If
                res.Add((From c In cols Select v.CellText(c, v.GetRowCellValue(h, c))).ToArray)
            Next
            Return res
        End Function

        Friend Sub Write(ByVal grid As GridControl, ByVal path As String, ByVal kind As String)
            Dim rows = Lines(grid)
            Select Case kind
                Case "txt" : File.WriteAllLines(path, rows.Select(Function(r) String.Join(vbTab, r)), Encoding.UTF8)
                Case "csv" : File.WriteAllLines(path, rows.Select(Function(r) String.Join(",", r.Select(Function(x) """" & x.Replace("""", """""") & """"))), Encoding.UTF8)
                Case "html" : File.WriteAllText(path, Html(rows), Encoding.UTF8)
                ' The real ExportToXls writes a binary Excel 97-2003 workbook, while this stub
                ' writes Excel 2003 XML (SpreadsheetML) under whatever file name is given, so
                ' Excel may warn that the content does not match the extension.
                Case "xls" : File.WriteAllText(path, Xml2003(rows), Encoding.UTF8)
                Case "xlsx" : Xlsx(path, rows)
                Case "rtf" : File.WriteAllText(path, Rtf(rows), Encoding.ASCII)
                Case "pdf" : Pdf(path, rows)
            End Select
        End Sub

        Private Function Esc(ByVal s As String) As String
            Return Net.WebUtility.HtmlEncode(s)
        End Function

        Private Function Html(ByVal rows As List(Of String())) As String
            Dim sb As New StringBuilder("<html><head><meta charset=""utf-8""></head><body><table border=""1"" cellspacing=""0"">" & vbCrLf)
            Dim n = If(rows.Count > 0, rows(0).Length, 1)
            For i = 0 To rows.Count - 1
                Dim tag = If(i = 0, "th", "td")
                sb.Append("<tr>")
                If rows(i).Length = 1 AndAlso n > 1 Then
                    sb.Append("<td colspan=""" & n & """><b>" & Esc(rows(i)(0)) & "</b></td>")
                Else
                    For Each x In rows(i)
                        sb.Append("<" & tag & ">" & Esc(x) & "</" & tag & ">")
                    Next
                End If
                sb.Append("</tr>" & vbCrLf)
            Next
            Return sb.Append("</table></body></html>").ToString
        End Function

        Private Function Xml2003(ByVal rows As List(Of String())) As String
            Dim sb As New StringBuilder("<?xml version=""1.0""?>" & vbCrLf & "<?mso-application progid=""Excel.Sheet""?>" & vbCrLf &
                "<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""><Worksheet ss:Name=""Sheet1""><Table>" & vbCrLf)
            For Each r In rows
                sb.Append("<Row>")
                For Each x In r
                    sb.Append("<Cell><Data ss:Type=""String"">" & Esc(x) & "</Data></Cell>")
                Next
                sb.Append("</Row>" & vbCrLf)
            Next
            Return sb.Append("</Table></Worksheet></Workbook>").ToString
        End Function

        Private Sub Xlsx(ByVal path As String, ByVal rows As List(Of String()))
            Dim sheet As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
            For i = 0 To rows.Count - 1
                sheet.Append("<row r=""" & (i + 1) & """>")
                For j = 0 To rows(i).Length - 1
                    ' Each cell is written as an inline string with no formatting, numbers and
                    ' dates included, while the real XLSX export writes typed values and keeps the
                    ' grid's appearance.
                    sheet.Append("<c r=""" & ColName(j) & (i + 1) & """ t=""inlineStr""><is><t xml:space=""preserve"">" & Esc(rows(i)(j)) & "</t></is></c>")
                Next
                sheet.Append("</row>")
            Next
            sheet.Append("</sheetData></worksheet>")
            Dim parts As New List(Of KeyValuePair(Of String, String)) From {
                New KeyValuePair(Of String, String)("[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"),
                New KeyValuePair(Of String, String)("_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"),
                New KeyValuePair(Of String, String)("xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Sheet1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"),
                New KeyValuePair(Of String, String)("xl/_rels/workbook.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"),
                New KeyValuePair(Of String, String)("xl/worksheets/sheet1.xml", sheet.ToString)}
            Zip(path, parts)
        End Sub
        Private Function ColName(ByVal j As Integer) As String
            Dim s = ""
            j += 1
            While j > 0
                s = ChrW(65 + (j - 1) Mod 26) & s : j = (j - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>A ZIP archive with the parts stored (not compressed).</summary>
        Private Sub Zip(ByVal path As String, ByVal parts As List(Of KeyValuePair(Of String, String)))
            Using fs As New FileStream(path, FileMode.Create), w As New BinaryWriter(fs)
                Dim central As New MemoryStream, cw As New BinaryWriter(central)
                For Each p In parts
                    Dim name = Encoding.UTF8.GetBytes(p.Key), data = Encoding.UTF8.GetBytes(p.Value)
                    Dim crc = Crc32(data), offset = CUInt(fs.Position)
                    w.Write(&H4034B50UI) : w.Write(CUShort(20)) : w.Write(CUShort(0)) : w.Write(CUShort(0)) : w.Write(0UI)
                    w.Write(crc) : w.Write(CUInt(data.Length)) : w.Write(CUInt(data.Length)) : w.Write(CUShort(name.Length)) : w.Write(CUShort(0))
                    w.Write(name) : w.Write(data)
                    cw.Write(&H2014B50UI) : cw.Write(CUShort(20)) : cw.Write(CUShort(20)) : cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(0UI)
                    cw.Write(crc) : cw.Write(CUInt(data.Length)) : cw.Write(CUInt(data.Length)) : cw.Write(CUShort(name.Length))
                    cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(0UI) : cw.Write(offset) : cw.Write(name)
                Next
                Dim cdStart = CUInt(fs.Position)
                w.Write(central.ToArray)
                w.Write(&H6054B50UI) : w.Write(CUShort(0)) : w.Write(CUShort(0)) : w.Write(CUShort(parts.Count)) : w.Write(CUShort(parts.Count))
                w.Write(CUInt(central.Length)) : w.Write(cdStart) : w.Write(CUShort(0))
            End Using
        End Sub
        Private Function Crc32(ByVal data() As Byte) As UInteger
            Dim crc = &HFFFFFFFFUI
            For Each b In data
                crc = crc Xor b
                For k = 0 To 7
                    crc = If((crc And 1UI) <> 0, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
                Next
            Next
            Return Not crc
        End Function

        Private Function RtfText(ByVal s As String) As String
            Dim sb As New StringBuilder
            For Each ch In s
                Select Case ch
                    Case "\"c, "{"c, "}"c : sb.Append("\" & ch)
                    Case Else
                        If AscW(ch) > 127 Then sb.Append("\u" & AscW(ch) & "?") Else sb.Append(ch)
                End Select
            Next
            Return sb.ToString
        End Function
        Private Function Rtf(ByVal rows As List(Of String())) As String
            ' The RTF here is a plain table with every column 1800 twips wide and a bold header,
            ' without the colours and column widths that the real RTF export keeps.
            Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Tahoma;}}\fs18" & vbCrLf)
            For i = 0 To rows.Count - 1
                Dim r = rows(i)
                sb.Append("\trowd")
                For j = 1 To r.Length
                    sb.Append("\cellx" & (j * 1800))
                Next
                For Each x In r
                    sb.Append("\pard\intbl " & If(i = 0, "\b ", "") & RtfText(x) & If(i = 0, "\b0", "") & "\cell")
                Next
                sb.Append("\row" & vbCrLf)
            Next
            Return sb.Append("}").ToString
        End Function

        ''' <summary>A PDF of the rows as text lines (Courier, landscape A4, as many pages as needed).</summary>
        Private Sub Pdf(ByVal path As String, ByVal rows As List(Of String()))
            Dim widths(If(rows.Count > 0, rows(0).Length, 1) - 1) As Integer
            For Each r In rows
                For j = 0 To Math.Min(r.Length, widths.Length) - 1
                    If r.Length > 1 Then widths(j) = Math.Min(Math.Max(widths(j), r(j).Length), 40)
                Next
            Next
            Dim text As New List(Of String)
            For Each r In rows
                If r.Length = 1 AndAlso widths.Length > 1 Then
                    text.Add(r(0))
                Else
                    text.Add(String.Join(" ", r.Select(Function(x, j) Left(x, widths(j)).PadRight(widths(j)))))
                End If
            Next
            Const LINES_PER_PAGE As Integer = 50
            Dim pages = Math.Max(1, CInt(Math.Ceiling(text.Count / LINES_PER_PAGE)))
            Dim objs As New List(Of String)
            objs.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objs.Add("<< /Type /Pages /Kids [" & String.Join(" ", Enumerable.Range(0, pages).Select(Function(p) (4 + 2 * p) & " 0 R")) & "] /Count " & pages & " >>")
            objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier >>")
            For p = 0 To pages - 1
                Dim sb As New StringBuilder("BT /F1 8 Tf 10 TL 30 560 Td" & vbLf)
                For Each ln In text.Skip(p * LINES_PER_PAGE).Take(LINES_PER_PAGE)
                    ' Characters outside printable ASCII become '?', and each page is fixed-width
                    ' Courier text, unlike the real PDF export, which draws the grid with its own
                    ' fonts and Unicode text.
                    Dim t = New String(ln.Select(Function(ch) If(AscW(ch) < 32 OrElse AscW(ch) > 126, "?"c, ch)).ToArray)
                    sb.Append("(" & t.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                sb.Append("ET")
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 842 595] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * p) & " 0 R >>")
                objs.Add("<< /Length " & sb.Length & " >>" & vbLf & "stream" & vbLf & sb.ToString & vbLf & "endstream")
            Next
            Dim o As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offs As New List(Of Integer)
            For i = 0 To objs.Count - 1
                offs.Add(o.Length)
                o.Append((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref = o.Length
            o.Append("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each x In offs
                o.Append(x.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            o.Append("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF")
            File.WriteAllText(path, o.ToString, Encoding.ASCII)
        End Sub
    End Module

End Namespace

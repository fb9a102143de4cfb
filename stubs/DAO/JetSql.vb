' Stands in for the Jet SQL dialect of Microsoft DAO/Jet: rewrites the Jet SQL the program sends
' (#date# literals, LIKE with *, UCASE, LEN, DateDiff, Date(), Now(), True/False, & joins, TOP n,
' DISTINCT(x), "strings", PARAMETERS, Jet DDL type names) into SQLite's.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Globalization

Namespace DAO

    Friend Module JetSql

        ''' <summary>Splits "PARAMETERS [a] Text, [b] Long; body" into the names and the body.</summary>
        Friend Function SplitParameters(ByVal Sql As String, ByVal Names As List(Of String)) As String
            Dim m As Match = Regex.Match(Sql, "^\s*PARAMETERS\s+(.*?);(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return Sql
            ' The declared types after each name are dropped, so values are bound as given rather
            ' than converted to the type as Jet does.
            For Each p As String In m.Groups(1).Value.Split(","c)
                Dim n As Match = Regex.Match(p.Trim(), "^(\[[^\]]+\]|\S+)")
                If n.Success Then Names.Add(n.Value.Trim("["c, "]"c))
            Next
            Return m.Groups(2).Value
        End Function

        ''' <summary>Jet SQL to SQLite SQL. Parameter names given are turned into @p0, @p1, ...</summary>
        Friend Function Translate(ByVal Sql As String, Optional ByVal ParamNames As List(Of String) = Nothing) As String
            Dim lits As New List(Of String)
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            ' 1. Literals out of the way: 'x', "x" and #date# become placeholders.
            While i < Sql.Length
                Dim c As Char = Sql(i)
                If c = "'"c OrElse c = """"c Then
                    Dim s As New StringBuilder
                    Dim j As Integer = i + 1
                    While j < Sql.Length
                        If Sql(j) = c Then
                            If j + 1 < Sql.Length AndAlso Sql(j + 1) = c Then s.Append(c) : j += 2 : Continue While
                            Exit While
                        End If
                        s.Append(Sql(j)) : j += 1
                    End While
                    lits.Add(s.ToString())
                    sb.Append(ChrW(1) & (lits.Count - 1) & ChrW(1))
                    i = j + 1
                ElseIf c = "#"c AndAlso i + 1 < Sql.Length AndAlso Char.IsDigit(Sql(i + 1)) AndAlso Sql.IndexOf("#"c, i + 1) > 0 Then
                    Dim j As Integer = Sql.IndexOf("#"c, i + 1)
                    Dim d As Date
                    Dim txt As String = Sql.Substring(i + 1, j - i - 1)
                    If Not Date.TryParse(txt, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then DaoConvert.ParseDate(txt, d)
                    lits.Add(d.ToString(DaoConvert.DATE_FORMAT, CultureInfo.InvariantCulture))
                    sb.Append(ChrW(1) & (lits.Count - 1) & ChrW(1))
                    i = j + 1
                ElseIf c = "["c AndAlso Sql.IndexOf("]"c, i) > 0 Then
                    Dim j As Integer = Sql.IndexOf("]"c, i)
                    Dim nm As String = Sql.Substring(i + 1, j - i - 1)
                    Dim k As Integer = If(ParamNames Is Nothing, -1, ParamNames.FindIndex(Function(x) String.Equals(x, nm, StringComparison.OrdinalIgnoreCase)))
                    sb.Append(If(k >= 0, "@p" & k, "[" & nm & "]"))
                    i = j + 1
                Else
                    sb.Append(c) : i += 1
                End If
            End While
            Dim t As String = sb.ToString()
            Dim ph As String = ChrW(1) & "(\d+)" & ChrW(1)
            ' 2. LIKE patterns use % and _.
            t = Regex.Replace(t, "\bLIKE\s+" & ph, Function(m)
                                                      Dim n As Integer = CInt(m.Groups(1).Value)
                                                      lits(n) = lits(n).Replace("*", "%").Replace("?", "_")
                                                      Return m.Value
                                                  End Function, RegexOptions.IgnoreCase)
            ' 3. Bare parameter names.
            If ParamNames IsNot Nothing Then
                For k As Integer = 0 To ParamNames.Count - 1
                    t = Regex.Replace(t, "(?<![\w@\.])" & Regex.Escape(ParamNames(k)) & "\b", "@p" & k, RegexOptions.IgnoreCase)
                Next
            End If
            ' 4. Functions and operators.
            Dim arg As String = "\s*((?:[^,()]|\(\s*\))+?)\s*"
            ' DateDiff is rewritten only when its interval is a quoted literal. The intervals ww
            ' and w both become whole days divided by 7, whereas Jet counts week boundaries
            ' crossed for ww.
            t = Regex.Replace(t, "\bDateDiff\s*\(\s*" & ph & "\s*," & arg & "," & arg & "\)", Function(m) DateDiffSql(lits(CInt(m.Groups(1).Value)), m.Groups(2).Value, m.Groups(3).Value), RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bUCASE\s*\(", "UPPER(", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bLCASE\s*\(", "LOWER(", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bLEN\s*\(", "LENGTH(", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bMID\s*\(", "SUBSTR(", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bNOW\s*\(\s*\)", "datetime('now','localtime')", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bDATE\s*\(\s*\)", "strftime('%Y-%m-%d 00:00:00','now','localtime')", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bTRUE\b", "-1", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bFALSE\b", "0", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bDISTINCTROW\b", "DISTINCT", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\bDISTINCT\s*\(\s*([\w\.\[\]]+)\s*\)", "DISTINCT $1", RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "^\s*DELETE\s+(\w+\.)?\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            ' Jet's & treats Null as an empty string, but SQLite || yields NULL when either
            ' operand is NULL.
            t = t.Replace("&", "||")
            ' LIMIT cuts at exactly n rows, whereas Jet TOP n also returns rows tied with the last
            ' one in the ORDER BY.
            Dim top As Match = Regex.Match(t, "^\s*SELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If top.Success Then
                t = "SELECT " & top.Groups(1).Value & t.Substring(top.Length)
                t = Regex.Replace(t, "\s*;?\s*$", " LIMIT " & top.Groups(2).Value)
            End If
            ' 5. Jet DDL types.
            If Regex.IsMatch(t, "^\s*(CREATE\s+TABLE|ALTER\s+TABLE)", RegexOptions.IgnoreCase) Then t = DdlTypes(t)
            ' 6. Literals back, as SQLite strings.
            Return Regex.Replace(t, ph, Function(m) "'" & lits(CInt(m.Groups(1).Value)).Replace("'", "''") & "'")
        End Function

        Private Function DateDiffSql(ByVal Interval As String, ByVal A As String, ByVal B As String) As String
            Dim ya As String = "CAST(strftime('%Y'," & A & ") AS INTEGER)", yb As String = "CAST(strftime('%Y'," & B & ") AS INTEGER)"
            Select Case Interval.ToLowerInvariant()
                Case "yyyy" : Return "(" & yb & "-" & ya & ")"
                Case "q" : Return "((" & yb & "-" & ya & ")*4+((CAST(strftime('%m'," & B & ") AS INTEGER)-1)/3)-((CAST(strftime('%m'," & A & ") AS INTEGER)-1)/3))"
                Case "m" : Return "((" & yb & "-" & ya & ")*12+CAST(strftime('%m'," & B & ") AS INTEGER)-CAST(strftime('%m'," & A & ") AS INTEGER))"
                Case "h" : Return "CAST(round((julianday(strftime('%Y-%m-%d %H:00:00'," & B & "))-julianday(strftime('%Y-%m-%d %H:00:00'," & A & ")))*24) AS INTEGER)"
                Case "n" : Return "CAST(round((julianday(strftime('%Y-%m-%d %H:%M:00'," & B & "))-julianday(strftime('%Y-%m-%d %H:%M:00'," & A & ")))*1440) AS INTEGER)"
                Case "s" : Return "CAST(round((julianday(" & B & ")-julianday(" & A & "))*86400) AS INTEGER)"
                Case "ww", "w" : Return "(CAST(julianday(date(" & B & "))-julianday(date(" & A & ")) AS INTEGER)/7)"
                Case Else : Return "CAST(julianday(date(" & B & "))-julianday(date(" & A & ")) AS INTEGER)"
            End Select
        End Function

        ''' <summary>Jet type names in CREATE TABLE / ALTER TABLE ADD become this stand-in's declarations.</summary>
        Private Function DdlTypes(ByVal t As String) As String
            Dim typ As String = "(TEXT|VARCHAR|CHAR|STRING|MEMO|LONGTEXT|NOTE|BIT|LOGICAL|YESNO|BOOLEAN|BYTE|TINYINT|SHORT|SMALLINT|LONG|INTEGER|INT|COUNTER|AUTOINCREMENT|CURRENCY|MONEY|SINGLE|REAL|DOUBLE|FLOAT|NUMBER|NUMERIC|DATETIME|DATE|TIME|LONGBINARY|OLEOBJECT|IMAGE|BINARY)(\s*\(\s*\d+\s*\))?(\s+PRIMARY\s+KEY)?"
            Return Regex.Replace(t, "([\(,]\s*|\bCOLUMN\s+|\bADD\s+)(\[[^\]]+\]|\w+)\s+" & typ & "(?=\s|,|\)|;|$)", Function(m)
                                                                                                         Dim size As Integer, zl As Boolean
                                                                                                         Dim tn As String = m.Groups(3).Value.ToUpperInvariant()
                                                                                                         Dim ty As Integer = DaoConvert.TypeOfDecl(tn & m.Groups(4).Value, size, zl)
                                                                                                         Dim auto As Boolean = (tn = "COUNTER" OrElse tn = "AUTOINCREMENT")
                                                                                                         Return m.Groups(1).Value & m.Groups(2).Value & " " & DaoConvert.DeclOf(ty, size, False, auto) & If(auto, "", m.Groups(5).Value)
                                                                                                     End Function, RegexOptions.IgnoreCase)
        End Function

    End Module

End Namespace

' Stands in for Microsoft DAO 3.6 (COM interop "dao"): the enums and the small helpers shared by
' Database, Recordset, Field(s), TableDef(s), Index(es), QueryDef and Parameter(s) in this folder.
' The data lives in SQLite (Mono.Data.Sqlite); a .mdb path opens a SQLite file of that name.
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports System.IO

Namespace DAO

    Public Enum DataTypeEnum
        dbBoolean = 1
        dbByte = 2
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbSingle = 6
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
    End Enum

    Public Enum RecordsetTypeEnum
        dbOpenTable = 1
        dbOpenDynaset = 2
        dbOpenSnapshot = 4
        dbOpenForwardOnly = 8
        dbOpenDynamic = 16
    End Enum

    Public Enum RecordsetOptionEnum
        dbDenyWrite = 1
        dbDenyRead = 2
        dbReadOnly = 4
        dbAppendOnly = 8
        dbSeeChanges = 512
        dbFailOnError = 128
    End Enum

    Public Enum LockTypeEnum
        dbOptimisticValue = 1
        dbPessimistic = 2
        dbOptimistic = 3
    End Enum

    Public Enum EditModeEnum
        dbEditNone = 0
        dbEditInProgress = 1
        dbEditAdd = 2
    End Enum

    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
        dbUpdateCurrentRecord = 2
        dbUpdateBatch = 4
    End Enum

    Public Enum FieldAttributeEnum
        dbFixedField = 1
        dbVariableField = 2
        dbAutoIncrField = 16
        dbUpdatableField = 32
    End Enum

    Public Class LanguageConstants
        Public Const dbLangGeneral As String = ";LANGID=0x0409;CP=1252;COUNTRY=0"
    End Class

    ''' <summary>Jet error numbers raised the way the COM library raises them (Err.Number reads them).</summary>
    Friend Module DaoErr
        Friend Const NO_CURRENT_RECORD As Integer = 3021
        Friend Const NOT_IN_COLLECTION As Integer = 3265
        Friend Const READ_ONLY As Integer = 3027

        Friend Sub Raise(ByVal Number As Integer, ByVal Description As String)
            Throw New COMException(Description, &H800A0000 Or Number)
        End Sub

        ''' <summary>Turns a SQLite failure into the Jet error the program tests for.</summary>
        Friend Function FromSqlite(ByVal ex As Exception, ByVal Sql As String) As Exception
            If TypeOf ex Is COMException Then Return ex
            Dim m As String = ex.Message
            Dim n As Integer = 3000
            Dim lm As String = m.ToLowerInvariant()
            If lm.Contains("duplicate column") Then
                n = 3191
            ElseIf lm.Contains("unique constraint") OrElse lm.Contains("is not unique") Then
                n = 3022
            ElseIf lm.Contains("locked") OrElse lm.Contains("busy") Then
                n = 3057
            ElseIf lm.Contains("no such table") Then
                n = 3078
            ElseIf lm.Contains("no such column") Then
                n = 3061
            ElseIf lm.Contains("already exists") Then
                n = 3010
            ElseIf lm.Contains("readonly") OrElse lm.Contains("read-only") Then
                n = READ_ONLY
            ElseIf lm.Contains("not a database") OrElse lm.Contains("malformed") Then
                n = 3049
            ElseIf lm.Contains("unable to open") Then
                n = 3044
            ElseIf lm.Contains("syntax error") Then
                n = 3075
            End If
            Return New COMException(m & If(Sql <> "", " [" & Sql & "]", ""), &H800A0000 Or n)
        End Function
    End Module

    ''' <summary>How each DAO field type is declared in SQLite, and the conversions of values.</summary>
    Friend Module DaoConvert
        Friend Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>The SQLite column declaration of a DAO field (type, size, zero-length flag).</summary>
        Friend Function DeclOf(ByVal Type As Integer, ByVal Size As Integer, ByVal Zl As Boolean, ByVal AutoIncr As Boolean) As String
            If AutoIncr Then Return "INTEGER PRIMARY KEY AUTOINCREMENT"
            Dim z As String = If(Zl, "Z", "")
            Select Case Type
                ' Text columns compare with SQLite's NOCASE, which folds only ASCII letters. So
                ' "É" and "é" differ in this stub's sorting, indexes and lookups, unlike Jet,
                ' which ignores case for such letters too.
                Case DataTypeEnum.dbText : Return "DAOTEXT" & z & "(" & If(Size > 0, Size, 255) & ") COLLATE NOCASE"
                Case DataTypeEnum.dbMemo : Return "DAOMEMOTEXT" & z & " COLLATE NOCASE"
                Case DataTypeEnum.dbBoolean : Return "DAOBOOLINT"
                Case DataTypeEnum.dbByte : Return "DAOBYTEINT"
                Case DataTypeEnum.dbInteger : Return "DAOSHORTINT"
                Case DataTypeEnum.dbLong : Return "DAOLONGINT"
                Case DataTypeEnum.dbCurrency : Return "DAOCURRENCYREAL"
                Case DataTypeEnum.dbSingle : Return "DAOSINGLEREAL"
                Case DataTypeEnum.dbDouble : Return "DAODOUBLEREAL"
                Case DataTypeEnum.dbDate : Return "DAODATETEXT"
                Case Else : Return "DAOBLOB"
            End Select
        End Function

        ''' <summary>Reads a declaration back: DAO type, size, zero-length flag (also Jet DDL type names).</summary>
        Friend Function TypeOfDecl(ByVal Decl As String, ByRef Size As Integer, ByRef Zl As Boolean) As Integer
            Dim d As String = If(Decl, "").ToUpperInvariant().Trim()
            Size = 0 : Zl = False
            Dim p As Integer = d.IndexOf("("c)
            If p >= 0 Then
                Dim q As Integer = d.IndexOf(")"c, p)
                Integer.TryParse(d.Substring(p + 1, If(q > p, q, d.Length) - p - 1).Split(","c)(0).Trim(), Size)
                d = d.Substring(0, p).Trim()
            End If
            If d.Contains(" COLLATE") Then d = d.Substring(0, d.IndexOf(" COLLATE")).Trim()
            If d.StartsWith("DAO") AndAlso (d.EndsWith("TEXTZ")) Then Zl = True : d = d.Substring(0, d.Length - 1)
            Select Case d
                Case "DAOTEXT", "TEXT", "VARCHAR", "CHAR", "STRING", "NVARCHAR", "ALPHANUMERIC"
                    If Size <= 0 Then Size = 255
                    Return DataTypeEnum.dbText
                Case "DAOMEMOTEXT", "MEMO", "LONGTEXT", "NOTE", "LONGCHAR" : Return DataTypeEnum.dbMemo
                Case "DAOBOOLINT", "BIT", "LOGICAL", "YESNO", "BOOLEAN", "LOGICAL1" : Return DataTypeEnum.dbBoolean
                Case "DAOBYTEINT", "BYTE", "TINYINT", "INTEGER1" : Return DataTypeEnum.dbByte
                Case "DAOSHORTINT", "SHORT", "SMALLINT", "INTEGER2" : Return DataTypeEnum.dbInteger
                Case "DAOLONGINT", "LONG", "INT", "INTEGER", "INTEGER4", "COUNTER", "AUTOINCREMENT" : Return DataTypeEnum.dbLong
                Case "DAOCURRENCYREAL", "CURRENCY", "MONEY" : Return DataTypeEnum.dbCurrency
                Case "DAOSINGLEREAL", "SINGLE", "REAL", "FLOAT4", "IEEESINGLE" : Return DataTypeEnum.dbSingle
                Case "DAODOUBLEREAL", "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "NUMERIC", "IEEEDOUBLE" : Return DataTypeEnum.dbDouble
                Case "DAODATETEXT", "DATE", "DATETIME", "TIME", "TIMESTAMP" : Return DataTypeEnum.dbDate
                Case "DAOBLOB", "LONGBINARY", "OLEOBJECT", "GENERAL", "IMAGE", "BLOB", "BINARY", "VARBINARY" : Return DataTypeEnum.dbLongBinary
                Case "" : Return 0
                Case Else : Return DataTypeEnum.dbText
            End Select
        End Function

        ''' <summary>Size DAO reports for a field type.</summary>
        Friend Function SizeOf(ByVal Type As Integer, ByVal Size As Integer) As Integer
            Select Case Type
                Case DataTypeEnum.dbText : Return If(Size > 0, Size, 255)
                Case DataTypeEnum.dbBoolean, DataTypeEnum.dbByte : Return 1
                Case DataTypeEnum.dbInteger : Return 2
                Case DataTypeEnum.dbLong, DataTypeEnum.dbSingle : Return 4
                Case DataTypeEnum.dbDouble, DataTypeEnum.dbDate, DataTypeEnum.dbCurrency : Return 8
                Case Else : Return 0
            End Select
        End Function

        Friend Function IsNull(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        Friend Function ParseDate(ByVal s As String, ByRef d As Date) As Boolean
            s = s.Trim()
            If Date.TryParseExact(s, New String() {DATE_FORMAT, "yyyy-MM-dd", "yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
            If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return True
            Return Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        ''' <summary>A value read from SQLite, as DAO hands it out for a field of this type.</summary>
        Friend Function FromDb(ByVal v As Object, ByVal Type As Integer) As Object
            If IsNull(v) Then Return DBNull.Value
            Try
                Select Case Type
                    Case DataTypeEnum.dbText, DataTypeEnum.dbMemo
                        If TypeOf v Is Byte() Then Return Text.Encoding.UTF8.GetString(DirectCast(v, Byte()))
                        Return Convert.ToString(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.dbBoolean
                        If TypeOf v Is String Then Return CBool(v)
                        Return Convert.ToDouble(v) <> 0
                    Case DataTypeEnum.dbByte : Return Convert.ToByte(v)
                    Case DataTypeEnum.dbInteger : Return Convert.ToInt16(v)
                    Case DataTypeEnum.dbLong : Return Convert.ToInt32(v)
                    Case DataTypeEnum.dbSingle : Return Convert.ToSingle(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.dbDouble : Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.dbCurrency : Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.dbDate
                        If TypeOf v Is String Then
                            Dim d As Date
                            If ParseDate(CStr(v), d) Then Return d
                            ' Text that won't parse comes back as the String itself, so a dbDate
                            ' field can give a String in this stub, where DAO's date fields give
                            ' only a Date or Null.
                            Return v
                        End If
                        If TypeOf v Is Date Then Return v
                        Return Date.FromOADate(Convert.ToDouble(v))
                    Case 0
                        If TypeOf v Is Long Then
                            Dim l As Long = CLng(v)
                            If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
                        End If
                        Return v
                    Case Else : Return v
                End Select
            Catch ex As Exception
                Return v
            End Try
        End Function

        ''' <summary>A value assigned to a field, converted to the field's type; 3421 when it can't be.</summary>
        Friend Function Coerce(ByVal v As Object, ByVal Type As Integer) As Object
            If IsNull(v) Then Return DBNull.Value
            Try
                Select Case Type
                    Case DataTypeEnum.dbText, DataTypeEnum.dbMemo
                        Return CStr(v)
                    Case DataTypeEnum.dbBoolean : Return CBool(v)
                    Case DataTypeEnum.dbByte : Return CByte(v)
                    Case DataTypeEnum.dbInteger : Return CShort(v)
                    Case DataTypeEnum.dbLong : Return CInt(v)
                    Case DataTypeEnum.dbSingle : Return CSng(v)
                    Case DataTypeEnum.dbDouble : Return CDbl(v)
                    Case DataTypeEnum.dbCurrency : Return CDec(v)
                    Case DataTypeEnum.dbDate
                        If TypeOf v Is Date Then Return v
                        If TypeOf v Is String Then
                            Dim d As Date
                            If ParseDate(CStr(v), d) Then Return d
                            Throw New InvalidCastException()
                        End If
                        Return Date.FromOADate(CDbl(v))
                    Case Else : Return v
                End Select
            Catch ex As OverflowException
                Raise(3349, "Numeric field overflow.")
            Catch ex As Exception
                Raise(3421, "Data type conversion error.")
            End Try
            Return Nothing
        End Function

        ''' <summary>A .NET value as it is stored in SQLite (Jet style: True = -1, dates as sortable text).</summary>
        Friend Function ToDb(ByVal v As Object) As Object
            If IsNull(v) Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If TypeOf v Is Date Then Return CDate(v).ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
            If TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return Convert.ToDouble(v)
            If TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Byte OrElse TypeOf v Is UInteger OrElse TypeOf v Is UShort Then Return Convert.ToInt64(v)
            Return v
        End Function

        ''' <summary>Jet compares text without regard to case.</summary>
        Friend Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim na As Boolean = IsNull(a), nb As Boolean = IsNull(b)
            If na OrElse nb Then Return If(na AndAlso nb, 0, If(na, -1, 1))
            If TypeOf a Is String OrElse TypeOf b Is String Then
                If TypeOf a Is Date OrElse TypeOf b Is Date Then
                    Dim da, db As Date
                    If (TypeOf a Is Date OrElse ParseDate(CStr(a), da)) AndAlso (TypeOf b Is Date OrElse ParseDate(CStr(b), db)) Then
                        Return Date.Compare(If(TypeOf a Is Date, CDate(a), da), If(TypeOf b Is Date, CDate(b), db))
                    End If
                End If
                If Not (TypeOf a Is String AndAlso TypeOf b Is String) AndAlso IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
                ' This orders upper-cased text by character code, so punctuation and accented
                ' letters can sort differently here than under Jet's General sort order, which is
                ' a locale collation.
                Return String.Compare(CStr(a), CStr(b), StringComparison.OrdinalIgnoreCase)
            End If
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return Date.Compare(CDate(a), CDate(b))
            If TypeOf a Is Date Then a = CDate(a).ToOADate()
            If TypeOf b Is Date Then b = CDate(b).ToOADate()
            Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
        End Function

        ''' <summary>
        ''' The file a program path names: backslashes become the system separator and, where the
        ''' exact name is absent, an entry differing only in case is used (as on Windows).
        ''' </summary>
        Friend Function ResolvePath(ByVal PathName As String) As String
            Dim p As String = PathName
            If Path.DirectorySeparatorChar = "/"c Then p = p.Replace("\"c, "/"c)
            If File.Exists(p) OrElse Path.DirectorySeparatorChar <> "/"c Then Return p
            Dim parts() As String = p.Split("/"c)
            Dim cur As String = If(p.StartsWith("/"), "/", "")
            For i As Integer = 0 To parts.Length - 1
                If parts(i) = "" Then Continue For
                Dim nxt As String = Path.Combine(If(cur = "", ".", cur), parts(i))
                If Not (File.Exists(nxt) OrElse Directory.Exists(nxt)) AndAlso Directory.Exists(If(cur = "", ".", cur)) Then
                    For Each e As String In Directory.GetFileSystemEntries(If(cur = "", ".", cur))
                        If String.Equals(Path.GetFileName(e), parts(i), StringComparison.OrdinalIgnoreCase) Then nxt = e : Exit For
                    Next
                End If
                cur = nxt
            Next
            Return cur
        End Function
    End Module

End Namespace

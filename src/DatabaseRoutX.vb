Imports dao

''' <summary>
''' Every helper catches its own exceptions and reports them with the routine, recordset and field
''' names. Readers then return a type-specific default, so callers never see an exception from these
''' routines.
''' </summary>
Module DatabaseRoutX

    ''' <summary>
    ''' Dates in or before this year count as "no date". RsGet_DateOrNull skips them, and
    ''' RsUpdate_Date with option bit 1 writes them as Null.
    ''' </summary>
    Public Const YEAR_STONE_AGE As Integer = 1800

    '//*** Functions which Get a Value from a Record **************************************

    Public Function RsGet_ByteArrayLongBinary(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Byte()
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' TryCast yields Nothing when the field holds something other than a byte array,
                ' so callers can also receive Nothing.
                Return TryCast(fld.Value, Byte())
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        ' On null or failure the result is a one-element array holding a single zero, not an empty
        ' array, so a Length = 0 test never detects a missing value.
        Return New Byte(0) {}
    End Function

    Public Function RsGet_ByteArrayMemo(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Byte()
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If Not (IsDBNull(fld.Value)) Then
                ' The memo holds base64 text. A malformed string throws FormatException, which is
                ' reported, and the one-byte default is returned.
                Return Convert.FromBase64String(fld.Value.ToString())
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return New Byte(0) {}
    End Function

    Public Function RsGet_TextOrEmpty(ByRef Rst As dao.Recordset, ByVal FieldName As String) As String
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If Not (IsDBNull(fld.Value)) Then
                Return fld.Value.ToString()
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' The field format is "Face;Size;Bold;Italic", as written by RsUpdate_Font. For example,
    ''' "Arial;10;True;False" gives Arial 10pt bold. Missing trailing parts keep the defaults.
    ''' </summary>
    Public Function RsGet_Font(ByRef Rst As dao.Recordset, ByVal FieldName As String) As System.Drawing.Font
        Dim Face As String = "Courier New"
        Dim Size As Single = 8.0
        Dim Style As FontStyle = FontStyle.Regular
        ' The default font is built before the Try, so a null field or any parse failure still
        ' returns a usable font.
        Dim ReturnFont As System.Drawing.Font = New System.Drawing.Font(Face, Size, Style)

        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If Not (IsDBNull(fld.Value)) Then
                Dim s() As String
                s = Split(fld.Value.ToString(), ";")
                Dim Bounds As Integer = s.Length - 1

                If Bounds >= 0 Then Face = s(0)
                If Bounds >= 1 Then Size = ValSingle(s(1))

                If Bounds >= 2 Then
                    ' Bold and Italic are set only by the exact text "True", which is what Boolean
                    ' concatenation produces in RsUpdate_Font.
                    If (s(2) = (True.ToString())) Then
                        Style = Style Or FontStyle.Bold
                    End If
                End If
                If Bounds >= 3 Then
                    If (s(3) = (True.ToString())) Then
                        Style = Style Or FontStyle.Italic
                    End If
                End If


                ' If this constructor throws, for example for a size of 0 or less, the default
                ' font is returned instead.
                ReturnFont = New System.Drawing.Font(Face, Size, Style)
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return ReturnFont
    End Function

    Public Function RsGet_BooleanOrFalse(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Boolean
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return (Convert.ToBoolean(fld.Value))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return False
    End Function

    Public Function RsGet_Int32OrZero(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Integer
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' Val returns a Double and Convert.ToInt32 rounds halves to even, e.g. 2.5 gives 2
                ' and 3.5 gives 4. Values outside the Int32 range overflow, are reported and give
                ' the default.
                Return (Convert.ToInt32(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' The -1 default marks only null or a reported failure. Non-numeric text goes through Val and
    ''' reads as 0, e.g. "abc" gives 0 and "12abc" gives 12.
    ''' </summary>
    Public Function RsGet_Int32OrNegOne(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Integer
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return (Convert.ToInt32(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return -1
    End Function

    Public Function RsGet_Int16OrZero(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Short
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' Int16 holds only -32768 to 32767; anything outside that range is reported and
                ' the default is returned.
                Return (Convert.ToInt16(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return 0
    End Function

    Public Function RsGet_Int16OrNegOne(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Short
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return (Convert.ToInt16(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return -1
    End Function

    Public Function RsGet_Int64StrOrZero(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Long
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' Long.Parse is strict, unlike Val. Text such as "12abc" or "1.5" throws and is
                ' reported, and the default is returned.
                Return (Long.Parse(fld.Value.ToString()))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return 0
    End Function

    Public Function RsGet_Int64StrOrNegOne(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Long
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return (Long.Parse(fld.Value.ToString()))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return -1
    End Function

    Public Function RsGet_DoubleOrNegOne(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Double
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return Val(fld.Value)
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return -1.0
    End Function

    Public Function RsGet_DoubleOrZero(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Double
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return Val(fld.Value)
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return 0.0
    End Function

    Public Function RsGet_SingleOrNegOne(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Single
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return ValSingle(fld.Value.ToString())
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return -1.0F
    End Function

    Public Function RsGet_SingleOrZero(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Single
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return ValSingle(fld.Value.ToString())
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return 0.0F
    End Function

    Public Function RsGet_UInt32StrOrZero(ByRef Rst As dao.Recordset, ByVal FieldName As String) As UInt32
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' A negative value overflows UInt32, so it is reported and 0 is returned.
                Return (Convert.ToUInt32(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return 0
    End Function

    Public Function RsGet_Date(ByRef Rst As dao.Recordset, ByVal FieldName As String) As Date
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' The inner catch reports conversion failures together with the raw field value.
                ' It swallows the exception, so the outer catch never reports the same failure
                ' twice.
                Try
                    Return Convert.ToDateTime(fld.Value)
                Catch ex As Exception
                    MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, fld.Value.ToString())
                End Try
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        ' Null fields and failures both return the default date 0001-01-01, and a null field is
        ' not reported.
        Return New Date
    End Function

    Public Sub RsGet_DateOrNull(ByRef dr As DataRow, ByVal DrFieldName As String, _
                                ByRef Rst As dao.Recordset, ByVal RstFieldName As String)
        Try
            Dim dt As Date = RsGet_Date(Rst, RstFieldName)

            ' The default date from RsGet_Date has year 1, so null or unreadable fields leave the
            ' DataRow column untouched.
            If (dt.Year > YEAR_STONE_AGE) Then
                dr.Item(DrFieldName) = dt
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function RsGet_ColorOrBlack(ByRef Rst As dao.Recordset, ByVal FieldName As String) As System.Drawing.Color
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                ' OLE colours are BGR integers, so 255 reads as red. Null returns black.
                Return System.Drawing.ColorTranslator.FromOle(Convert.ToInt32(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return System.Drawing.Color.Black
    End Function

    Public Function RsGet_ColorOrWhite(ByRef Rst As dao.Recordset, ByVal FieldName As String) As System.Drawing.Color
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            If (Not (IsDBNull(fld.Value))) Then
                Return ColorTranslator.FromOle(Convert.ToInt32(Val(fld.Value)))
            End If
            fld = Nothing
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
        Return System.Drawing.Color.White
    End Function

    '//*** Sub's Which Set Values to a Record **********************************************

    Public Sub RsUpdate_Text(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As String)
        Try
            Rst.Fields(FieldName).Value = CurValue

        Catch ex As Exception

            Dim ShowError As Boolean = True

            ' Error 3421 is ignored only for an empty string written to a date field. Clearing a
            ' date with empty text therefore fails silently instead of being reported.
            If (Err.Number = 3421 AndAlso Rst.Fields(FieldName).Type = DataTypeEnum.dbDate AndAlso CurValue.Length() = 0) Then

                ShowError = False

            End If

            If (ShowError) Then

                MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())

            End If

        End Try
    End Sub

    Public Sub RsUpdate_Font(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As System.Drawing.Font)
        Dim xfont As String
        Try
            ' Only name, size, bold and italic are stored, so underline and strikeout are lost on
            ' a round trip.
            xfont = CurValue.Name & ";" & _
                    CurValue.Size & ";" & _
                    CurValue.Bold & ";" & _
                    CurValue.Italic

            Rst.Fields(FieldName).Value = xfont

        Catch ex As Exception

            Dim ShowError As Boolean = True

            If (Err.Number = 3421 AndAlso Rst.Fields(FieldName).Type = DataTypeEnum.dbDate) Then
                ShowError = False
            End If

            If (ShowError) Then
                MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
            End If
        End Try
    End Sub

    Public Sub RsUpdate_Boolean(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Boolean)
        Try
            Rst.Fields(FieldName).Value = CurValue
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_Double(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Double)
        Try
            Rst.Fields(FieldName).Value = CurValue
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_Single(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Single)
        Try
            Rst.Fields(FieldName).Value = CurValue
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_Int16(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Short)
        Try
            Rst.Fields(FieldName).Value = CurValue
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_Int32(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Integer)
        Try
            Rst.Fields(FieldName).Value = CurValue
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_Int64Str(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Long)
        Try
            ' 64-bit values are stored as text so RsGet_Int64StrOrZero and RsGet_Int64StrOrNegOne
            ' can parse them back in full.
            Rst.Fields(FieldName).Value = CurValue.ToString()
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_UInt32Str(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As UInt32)
        Try
            Rst.Fields(FieldName).Value = CurValue.ToString()
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    '// Select Dates Also Support Date->Null Conversion
    Public Sub RsUpdate_Date(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As Date, Optional ByVal OptionMask As Short = 0)
        Try
            ' Option bit 1 turns any date up to YEAR_STONE_AGE, including New Date, into a Null
            ' field.
            If (OptionMask And 1) Then
                If (CurValue.Year <= YEAR_STONE_AGE) Then
                    RsUpdate_Null(Rst, FieldName)
                    Exit Sub
                End If
            End If
            Rst.Fields(FieldName).Value = CurValue
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    Public Sub RsUpdate_ByteArrayLongBinary(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal ByteArray() As Byte, ByVal SizeByteArray As Integer)
        Try
            Dim fld As dao.Field = Rst.Fields(FieldName)
            ' SizeByteArray only chooses between Null and the whole array; it never truncates
            ' ByteArray to that length.
            If (SizeByteArray <= 0) Then
                fld.Value = System.DBNull.Value
            Else
                fld.Value = ByteArray
            End If
            fld = Nothing
        Catch ex As Exception
            Dim ErrStr As String = Rst.Name & vbCrLf & vbCrLf & _
                                   "Field = " & FieldName & vbCrLf & _
                                   "SizeByteArray = " & SizeByteArray
            ExceptionMessage(ex, ErrStr)
        End Try
    End Sub

    Public Sub RsUpdate_ByteArrayMemo(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByRef ByteArray() As Byte)
        Try
            ' The bytes are written as base64 text, which RsGet_ByteArrayMemo decodes.
            Rst.Fields(FieldName).AppendChunk(Convert.ToBase64String(ByteArray))
        Catch ex As Exception
            ' Error 3049 gets a short message box instead of the detailed field report.
            If (Err.Number = 3049) Then
                MsgBox("RsUpdate_ByteArrayMemo - Database is full")
            Else
                MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
            End If
        End Try
    End Sub

    Public Sub RsUpdate_Null(ByRef Rst As dao.Recordset, ByVal FieldName As String)
        Try
            Rst.Fields(FieldName).Value = System.DBNull.Value
        Catch ex As Exception
            MeErrorOne((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName)
        End Try
    End Sub

    Public Sub RsUpdate_Color(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal CurValue As System.Drawing.Color)
        Try
            ' ToOle drops the alpha channel, so transparency is not stored.
            Rst.Fields(FieldName).Value = ColorTranslator.ToOle(CurValue)
        Catch ex As Exception
            MeErrorTwo((Reflection.MethodBase.GetCurrentMethod().Name), ex, Rst, FieldName, CurValue.ToString())
        End Try
    End Sub

    '//*** Recordset Search Functions ******************************************************

    Public Function RecordsetLocateByFieldAndInt32(ByRef Rst As dao.Recordset, ByVal FieldName As String, ByVal ValueToFind As Integer, ByVal OptionMask As Short) As Boolean
        Dim SearchStr As String = ""
        Try
            ' The criteria string is built by plain concatenation, e.g. "CustId = 42".
            SearchStr = FieldName & " = " & ValueToFind

            With Rst

                .FindFirst(SearchStr)

                If (Not (.NoMatch)) Then

                    Return True

                End If

            End With

            ' Option bit 1 shows a message box when no record matches; otherwise a miss is silent.
            If (OptionMask And 1) Then
                Dim str As String

                str = "Field-value pair not found in Recordset" & vbCrLf & vbCrLf &
                      "(" & FieldName & ", " & ValueToFind & ")"

                MsgBox(str, MsgBoxStyle.Exclamation, "RecordsetLocateByFieldAndInt32")

            End If

        Catch ex As Exception

            Dim ErrStr As String = "rst.Name = " & Rst.Name & vbCrLf & _
                                   "SearchStr = " & SearchStr

            ExceptionMessage(ex, ErrStr)
        End Try
        Return False
    End Function

    Public Function RecordsetLocateByUniqueId(ByRef Rst As dao.Recordset, ByVal Id As Integer, ByVal IndexFieldName As String) As Boolean
        Try
            With Rst
                ' Exit Try jumps to the final Return False, so an empty recordset is simply "not
                ' found".
                If (.RecordCount <= 0) Then
                    Exit Try
                End If

                .MoveFirst()

                Dim LookAtEachRecord As Boolean = False

                Try

                    ' if we get an error on this statement, then
                    '   we have no primary key index
                    '
                    Dim j As Integer = 0
                    ' Reading Rst.Index throws when the recordset has no index. The comparison
                    ' exists only to force that read, and j is never used.
                    If Rst.Index.ToString() = "TEST" Then
                        j = 1
                    End If

                Catch ex As Exception
                    LookAtEachRecord = True
                End Try
                Dim FoundIt As Boolean = False

                If ((LookAtEachRecord)) Then

                    Dim Continuing As Boolean = True
                    ' When no row matches, the scan ends with the recordset at EOF.
                    While (Continuing) And (Not .EOF)
                        ' A null id reads as -1, so searching for Id = -1 stops at the first row
                        ' with a null id.
                        Dim CurId As Integer = RsGet_Int32OrNegOne(Rst, IndexFieldName)

                        If (CurId = Id) Then
                            Continuing = False
                            FoundIt = True
                        Else
                            .MoveNext()
                        End If
                    End While
                Else

                    ' Seek uses whatever index is set on Rst. IndexFieldName is ignored on this
                    ' path, so that index must be the one over the id field.
                    .Seek("=", Id)

                    FoundIt = (Not .NoMatch)
                End If

                If (FoundIt) Then
                    Return True
                End If
            End With
        Catch ex As Exception
            ' NO LOG
            ExceptionMessage(ex, "")
        End Try

        Return False
    End Function

    Public Sub DataRowGetDateOrNull(ByRef dr As DataRow, ByVal DrFieldName As String, ByRef Rst As dao.Recordset, ByVal RsFieldName As String)
        Try
            Dim dt As Date = RsGet_Date(Rst, RsFieldName)

            ' Only the exact default date is skipped here, compared by its string form. A date
            ' such as year 1750 is still copied, unlike in RsGet_DateOrNull.
            If (dt.ToString <> New Date().ToString) Then
                dr.Item(DrFieldName) = dt
            End If
        Catch ex As Exception
            ' No Logger
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' If building the report fails, for example because rst.Name cannot be read, the secondary
    ''' error is shown without context.
    ''' </summary>
    Private Sub MeErrorOne(ByVal CallingRoutine As String, ByVal ex As System.Exception, ByVal rst As dao.Recordset, ByVal FieldName As String)
        Try
            ' No Logger
            Dim str As String = "Routine = " & CallingRoutine & vbCrLf & vbCrLf & _
                                 "rst.Name = " & rst.Name & vbCrLf & _
                                 "Field = " & FieldName

            ExceptionMessage(ex, str)
        Catch ex2 As Exception
            ExceptionMessage(ex2, "")
        End Try
    End Sub

    Private Sub MeErrorTwo(ByVal CallingRoutine As String, ByVal ex As System.Exception, ByVal rst As dao.Recordset, ByVal FieldName As String, ByVal ValueStr As String)
        Try
            ' No Logger
            Dim ErrStr As String = "Routine = " & CallingRoutine & vbCrLf & vbCrLf & _
                                    "rst.Name = " & rst.Name & vbCrLf & vbCrLf & _
                                    "Field = " & FieldName & vbCrLf & _
                                    "Value = " & ValueStr

            ExceptionMessage(ex, ErrStr)
        Catch ex2 As Exception
            ExceptionMessage(ex2, "")
        End Try
    End Sub

End Module

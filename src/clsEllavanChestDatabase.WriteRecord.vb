Imports System.Reflection
Imports csds2.EllavanChestDefX

Partial Friend Class clsEllavanChestDatabase

    ''' <summary>
    ''' Writes the definition: over the record of its id, or as a new record (with the next id) when
    ''' EllavanChestId is 0 or less or not found. Returns the id written, -1 on failure.
    ''' </summary>
    Function WriteRec(ByVal Rec As EllavanChestRecord) As Integer
        ' Any exception, from DAO or from reflection, is shown by ExceptionMessage, and the method
        ' then falls through to the -1 at its end.
        Try
            If Not IsOpenFlag Then Return -1
            ' A parameter query looks up the record with this id; whenever no record has it, the
            ' record is written as a new one.
            Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_ELLAVAN_CHEST & " WHERE " & CC_ID & " = [pId]")
            Qd.Parameters("pId").Value = Rec.EllavanChestId
            Dim rs As DAO.Recordset = Qd.OpenRecordset()
            If rs.EOF Then
                ' The new id is one above the highest stored id, and a negative result from
                ' DbGetMaxValue counts as 0: a highest id of 7 gives 8, and -1 gives 1. Rec is a
                ' copy of the caller's structure, so the new id reaches the caller only through
                ' the return value.
                Rec.EllavanChestId = Math.Max(DbGetMaxValue(dbs, TABLE_ELLAVAN_CHEST, CC_ID, ""), 0) + 1
                rs.AddNew()
                RsUpdate_Int32(rs, CC_ID, Rec.EllavanChestId)
            Else
                rs.Edit()
            End If
            ' Each public field of the record is written to the column of the same name. The id
            ' column is skipped because it is written only for a new record.
            For Each F As FieldInfo In GetType(EllavanChestRecord).GetFields()
                If F.Name = CC_ID Then Continue For
                If F.FieldType.IsArray Then
                    For J As Integer = 1 To 10
                        Dim H As Short = 0
                        ' HandleArray is read from index 1, with index 0 unused, as
                        ' EllavanChestRecFromRecordset fills it. A missing array, or one too short
                        ' to hold index J, writes 0 to column Handle J. An array field of any name
                        ' writes the same ten Handle columns.
                        If Rec.HandleArray IsNot Nothing AndAlso J < Rec.HandleArray.Length Then H = Rec.HandleArray(J)
                        RsUpdate_Int16(rs, CC_HANDLE & CStr(J), H)
                    Next J
                ElseIf F.FieldType Is GetType(Boolean) Then
                    RsUpdate_Boolean(rs, F.Name, CBool(F.GetValue(Rec)))
                ElseIf F.FieldType Is GetType(Integer) Then
                    RsUpdate_Int32(rs, F.Name, CInt(F.GetValue(Rec)))
                Else
                    ' Any other field type is written as its CStr text, and a Nothing string is
                    ' written as empty.
                    RsUpdate_Text(rs, F.Name, If(CStr(F.GetValue(Rec)), ""))
                End If
            Next
            rs.Update()
            RecordsetClose(rs)
            Return Rec.EllavanChestId
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

    ''' <summary>The id of the definition kept in that php file, -1 when there is none.</summary>
    Function EllavanChestIdFromPhpFilename(ByVal PhpFilename As String) As Integer
        Try
            If Not IsOpenFlag Then Return -1
            ' When several records have this PhpFilename, the first record the query returns
            ' supplies the id.
            Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pName] Text; SELECT " & CC_ID & " FROM " & TABLE_ELLAVAN_CHEST & " WHERE PhpFilename = [pName]")
            Qd.Parameters("pName").Value = PhpFilename
            Dim rs As DAO.Recordset = Qd.OpenRecordset()
            Dim Id As Integer = -1
            ' A Null id reads as 0.
            If Not rs.EOF Then Id = RsGet_Int32OrZero(rs, CC_ID)
            RecordsetClose(rs)
            Return Id
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

    ReadOnly Property Pathname() As String
        Get
            Return DatabasePathname
        End Get
    End Property
End Class

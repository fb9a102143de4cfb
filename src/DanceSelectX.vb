''' <summary>
''' The dances on disk (DanceFolder\*.DanMdb): names, existence, deletion, frame headers and the
''' dance selection dialog.
''' </summary>
Module DanceSelectX

    ''' <summary>DanceSelect option bits.</summary>
    Public Enum DanceSelectTypeEnum
        EMPTY_DANCE_BLOCKED = 4         'the empty dance (DANCEMPT) is not offered
    End Enum

    Public Const EMPTY_DANCE_NAME As String = "DANCEMPT"

    ''' <summary>Dance names sorted, from index 1 (index 0 is unused).</summary>
    Public Function GetDanceNameArray() As String()
        Dim Names As New List(Of String)
        Try
            If CSDS1.DanceFolder.Length > 0 AndAlso IO.Directory.Exists(CSDS1.DanceFolder) Then
                For Each F As String In IO.Directory.GetFiles(CSDS1.DanceFolder)
                    If String.Compare(IO.Path.GetExtension(F), ".DanMdb", True) = 0 Then
                        Names.Add(IO.Path.GetFileNameWithoutExtension(F))
                    End If
                Next
            End If
            Names.Sort(StringComparer.OrdinalIgnoreCase)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Names.Insert(0, "")
        Return Names.ToArray
    End Function

    Public Function DanceExists(ByVal DanceName As String) As Boolean
        If String.IsNullOrEmpty(DanceName) OrElse DanceName.Trim.Length = 0 Then Return False
        Return NorleniaMisc.ExistFile(DanceRout3.DanMdbPathname(DanceName))
    End Function

    ''' <summary>True when a dance other than the empty dance exists (OptionMask unused).</summary>
    Public Function DanceAtLeastOneExists(ByVal OptionMask As Short) As Boolean
        For Each N As String In GetDanceNameArray()
            If N.Length > 0 AndAlso String.Compare(N, EMPTY_DANCE_NAME, True) <> 0 Then Return True
        Next
        Return False
    End Function

    Public Sub DanceDelete(ByVal DanceName As String)
        Try
            Dim Pathname As String = DanceRout3.DanMdbPathname(DanceName)
            If NorleniaMisc.ExistFile(Pathname) Then IO.File.Delete(Pathname)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

    ''' <summary>Frames 0-19 are F1-F20 (their keys); 20 and 21 are the used and held lists.</summary>
    Public Function DanceFrameHeaderFromFrameIndex(ByVal FrameIndex As Integer) As String
        Select Case FrameIndex
            Case 0 To 19 : Return "F" & (FrameIndex + 1)
            Case 20 : Return LocaleRoutX.LocaleTranslate("Ctrl") & "+F1: Used sequences"
            Case 21 : Return LocaleRoutX.LocaleTranslate("Ctrl") & "+F2: Held sequences"
            Case Else : Return "?"
        End Select
    End Function

    ''' <summary>
    ''' Lets the user pick a dance; DanceName is the default on entry and the choice on return
    ''' ("" = cancelled). OptionMask: DanceSelectTypeEnum bits.
    ''' </summary>
    Public Sub DanceSelect(ByRef DanceName As String, ByVal OptionMask As Integer)
        Try
            Dim F As New frmDanceSelect
            F.DanceName = If(DanceName, "")
            F.OptionMask = OptionMask
            Csds2X.FormDanceSelect = F
            F.ShowDialog()
            DanceName = If(F.ReturnValue = MsgBoxResult.Ok, F.DanceName, "")
            F.Dispose()
            Csds2X.FormDanceSelect = Nothing
        Catch ex As Exception
            DanceName = ""
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

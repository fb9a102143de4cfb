Module WindowFindLikeX

    ''' <summary>
    ''' Finds the windows whose caption is Like TitlePattern and whose class is Like ClassPattern
    ''' (* and ? wildcards, any case): the program's open forms when ParentHwnd is zero, else the
    ''' child controls of ParentHwnd. The handles come back in Found(1..N) and N is returned.
    ''' Windows of other programs cannot be seen from managed code and are never found.
    ''' </summary>
    Public Function WindowFindWindowLike(ByRef Found() As IntPtr, ByVal ParentHwnd As IntPtr, ByVal TitlePattern As String, ByVal ClassPattern As String) As Integer
        Dim Hits As New List(Of IntPtr)
        Try
            Dim Candidates As New List(Of Control)
            If ParentHwnd = IntPtr.Zero Then
                For Each F As Form In Application.OpenForms
                    Candidates.Add(F)
                Next
            Else
                Dim Parent As Control = Control.FromHandle(ParentHwnd)
                If Parent IsNot Nothing Then AddChildren(Parent, Candidates)
            End If
            For Each C As Control In Candidates
                If C.Text.ToUpper Like TitlePattern.ToUpper AndAlso C.GetType.Name.ToUpper Like ClassPattern.ToUpper Then Hits.Add(C.Handle)
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ReDim Found(Hits.Count)
        For I As Integer = 1 To Hits.Count
            Found(I) = Hits(I - 1)
        Next I
        Return Hits.Count
    End Function

    Private Sub AddChildren(ByVal Parent As Control, ByVal Candidates As List(Of Control))
        For Each C As Control In Parent.Controls
            Candidates.Add(C)
            AddChildren(C, Candidates)
        Next
    End Sub

End Module

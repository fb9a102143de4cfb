''' <summary>
''' The getouts generated for one perm, with the level of each (ResultsArray(1..NArray),
''' LevelIndArray).
''' </summary>
Friend Class frmSqdbGenerateResults
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets PermNumber, LevelToProcess, NArray and both arrays before the form loads,
    ''' and Me_Load reads them only once.
    ''' </summary>
    Public PermNumber As Integer
    Public LevelToProcess As String = ""
    Public NArray As Integer
    ''' <summary>
    ''' ResultsArray and LevelIndArray are parallel and are read from index 1 through NArray, so
    ''' each needs at least NArray + 1 elements; index 0 is never read.
    ''' </summary>
    Public ResultsArray() As String
    Public LevelIndArray() As Integer

    Private lblHeader As New Label With {.Location = New Point(12, 10), .Size = New Size(560, 18)}
    Private lstResults As New ListBox With {.Location = New Point(12, 32), .Size = New Size(560, 300), .IntegralHeight = False, .HorizontalScrollbar = True}
    Private WithEvents cmdClose As New Button With {.Text = "Close", .Location = New Point(492, 340), .Size = New Size(80, 26)}

    Public Sub New()
        Me.Text = "Generated Getouts"
        Me.ClientSize = New Size(584, 376)
        Me.Controls.AddRange(New Control() {lblHeader, lstResults, cmdClose})
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        ' Escape presses cmdClose, which closes the form.
        Me.CancelButton = cmdClose
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim I As Integer
        lblHeader.Text = "Perm # " & SQDBROUTX.PermNumberToPermStr(PermNumber) & "   Level " & LevelToProcess & "   " & PluralX.Plural(NArray, "getout", 1)
        ' With NArray of 0 or less, the loop body never runs and the list stays empty.
        For I = 1 To NArray
            lstResults.Items.Add(LEVROUTX.LevelIndToLevelStr(LevelIndArray(I), 0) & "  " & ResultsArray(I))
        Next I
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class

''' <summary>
''' Shows getin/getout records of the open database one at a time, from RecIndex4: the perm, the
''' formation drawn from it, and the text. Previous/Next browse, Edit opens the editor.
''' OptionMask 1 hides Edit.
''' </summary>
Public Class frmSqdbViewRec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RecIndex4 is set by the caller before the form is shown, and MeShow clamps it to the records
    ''' in the open database. Only bit 1 of OptionMask is read.
    ''' </summary>
    Public RecIndex4 As Integer = 1
    Public OptionMask As Short = 0
    Private WithEvents lblPerm As New Label With {.Location = New Point(12, 10), .Size = New Size(440, 18)}
    Private picFormation As New PictureBox With {.Location = New Point(12, 32), .Size = New Size(200, 200), .BorderStyle = BorderStyle.FixedSingle}
    Private rtbText As New RichTextBox With {.Location = New Point(220, 32), .Size = New Size(232, 200), .ReadOnly = True}
    Private WithEvents cmdPrevious As New Button With {.Text = "< &Previous", .Location = New Point(12, 240), .Size = New Size(86, 26)}
    Private WithEvents cmdNext As New Button With {.Text = "&Next >", .Location = New Point(104, 240), .Size = New Size(86, 26)}
    Private WithEvents cmdEdit As New Button With {.Text = "&Edit", .Location = New Point(280, 240), .Size = New Size(80, 26)}
    Private WithEvents cmdClose As New Button With {.Text = "Close", .Location = New Point(372, 240), .Size = New Size(80, 26)}

    Public Sub New()
        ' The controls are created in their field declarations. The form is a fixed dialog, and
        ' Escape closes it through CancelButton.
        Me.ClientSize = New Size(464, 276)
        Me.Controls.AddRange(New Control() {lblPerm, picFormation, rtbText, cmdPrevious, cmdNext, cmdEdit, cmdClose})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.CancelButton = cmdClose
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Edit visibility is decided at load, so OptionMask has to be set before showing the form.
        cmdEdit.Visible = (OptionMask And 1) = 0
        MeShow()
    End Sub

    Private Sub MeShow()
        Dim Rec As DatabaseCsdsX.SquaredbRecord
        Dim SD As DatabaseCsdsX.StateDataRecord
        Dim PermError As Boolean
        Try
            ' The index is clamped into 1..count. With an empty database the count is 0, so
            ' RecIndex4 ends at 0, both browse buttons are disabled, and the check below exits
            ' before reading a record.
            If RecIndex4 < 1 Then RecIndex4 = 1
            If RecIndex4 > SQDBRT2X.SqdbDatabaseNRec4 Then RecIndex4 = SQDBRT2X.SqdbDatabaseNRec4
            Me.Text = SQDBRT2X.SqdbDatabaseName & " #" & CStr(RecIndex4) & " of " & CStr(SQDBRT2X.SqdbDatabaseNRec4)
            cmdPrevious.Enabled = RecIndex4 > 1
            cmdNext.Enabled = RecIndex4 < SQDBRT2X.SqdbDatabaseNRec4
            If RecIndex4 < 1 Then Exit Sub
            Rec = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex4)
            ' If(Rec.LevelStr, "") keeps Trim from running on Nothing.
            lblPerm.Text = "Perm " & SQDBROUTX.PermNumberToPermStr(Rec.Perm) & "   Level " & If(Rec.LevelStr, "").Trim & If(SQDBRT2X.SqdbRecordIsDeleted(Rec), "   (deleted)", "")
            rtbText.Rtf = SQDBROUTX.SqdbToRtf(Rec.AText, rtbText.Font.Name, rtbText.Font.SizeInPoints)
            SD = PERM2SQPX.PermNumberToStateData(Rec.Perm, PermError)
            ' The title and text are already shown, so a perm that can't be decoded skips only the
            ' drawing.
            If PermError Then Exit Sub
            StateDataRoutinesX.StateDataPictureToPictureBox(picFormation, SD, "", 20, 1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrevious.Click
        ' The buttons are disabled at either end, and MeShow clamps the index in any case.
        RecIndex4 -= 1
        MeShow()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNext.Click
        RecIndex4 += 1
        MeShow()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Dim ModifiedFlag, MovedFlag As Boolean
        ' The record is shown again after editing so any changes appear.
        SQDBEDITX.SqdbEditRec(RecIndex4, ModifiedFlag, MovedFlag)
        MeShow()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class

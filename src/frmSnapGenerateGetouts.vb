''' <summary>
''' Asks the range of snapshot records to generate getouts from, and whether records already
''' processed are done again.
''' </summary>
Friend Class frmSnapGenerateGetouts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ReturnValue becomes Ok only after cmdOK_Click validates the range, so a caller should read
    ''' the three fields below only when it is Ok.
    ''' </summary>
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
    Public GengoStartRec4 As Integer
    Public GengoEndRec4 As Integer
    Public GengoProcPreviousFlag As Boolean

    Private lblStart As New Label With {.Text = "&Start record", .Location = New Point(12, 14), .Size = New Size(120, 18)}
    Private txtStart As New TextBox With {.Location = New Point(136, 12), .Size = New Size(80, 20)}
    Private lblEnd As New Label With {.Text = "&End record", .Location = New Point(12, 42), .Size = New Size(120, 18)}
    Private txtEnd As New TextBox With {.Location = New Point(136, 40), .Size = New Size(80, 20)}
    Private chkPrevious As New CheckBox With {.Text = "&Process records already processed", .Location = New Point(12, 68), .Size = New Size(260, 20)}
    Private WithEvents cmdOK As New Button With {.Text = "OK", .Location = New Point(106, 96), .Size = New Size(80, 26)}
    Private WithEvents cmdCancel As New Button With {.Text = "Cancel", .Location = New Point(192, 96), .Size = New Size(80, 26)}

    Public Sub New()
        Me.Text = "Generate Getouts from Snapshots"
        Me.ClientSize = New Size(284, 132)
        Me.Controls.AddRange(New Control() {lblStart, txtStart, lblEnd, txtEnd, chkPrevious, cmdOK, cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Enter and Esc click these buttons, so Enter goes through the same range check as OK.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtStart.Text = "1"
        ' The end record defaults to the full record count, which is also the upper bound checked
        ' in cmdOK_Click.
        txtEnd.Text = CStr(SnapDbRout.SnapshotDatabaseNRec4)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim S, E2 As Integer
        ' The range is rejected for non-integer text, a start below 1, an end past the record
        ' count, or a start after the end. With 50 records, 10 to 60 fails and 10 to 10 gives one
        ' record; with 0 records every range fails.
        If Not Integer.TryParse(txtStart.Text.Trim, S) OrElse Not Integer.TryParse(txtEnd.Text.Trim, E2) OrElse S < 1 OrElse E2 > SnapDbRout.SnapshotDatabaseNRec4 OrElse S > E2 Then
            MyMsgBox2X.MyMsgBoxExclamation("Give a range within 1 to " & CStr(SnapDbRout.SnapshotDatabaseNRec4) & ".")
            Exit Sub
        End If
        ' The fields are set only after validation, so a rejected range leaves their earlier
        ' values.
        GengoStartRec4 = S
        GengoEndRec4 = E2
        GengoProcPreviousFlag = chkPrevious.Checked
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Closing here leaves ReturnValue at Cancel and the fields unchanged.
        Me.Close()
    End Sub

End Class

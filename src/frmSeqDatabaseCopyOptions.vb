Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmSeqDatabaseCopyOptions
    Inherits System.Windows.Forms.Form

    '* Public members (outside interface)
    Public SourceDatabase As String
    Public DestinationDatabase As String
    Public ReturnValue As MsgBoxResult

#Region "Local routines"
    '* Handlers

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub
    Private Sub MeOk()
        Try
            ' Trim, strip illegal filename characters, then remove inner spaces, e.g. "AB C"
            ' becomes "ABC".
            DestinationDatabase = RemoveCharX.RemoveIllegalFilenameCharacters(txtDestination.Text.Trim()).Replace(" ", "")
            ' Show the cleaned name, so the user sees the name that was checked.
            txtDestination.Text = DestinationDatabase
            ' A name made only of stripped characters passes the OK button check but is empty
            ' here; the dialog stays open.
            If DestinationDatabase.Length <= 0 Then
                MyMsgBox2X.MyMsgBox2NoReturn("'Destination' not specified'", MsgBoxStyle.Exclamation, "Seq Database Copy", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            If SeqDbRoutX.SeqDatabaseExists(DestinationDatabase) Then
                MyMsgBox2X.MyMsgBox2NoReturn("Seq Database " + DestinationDatabase + " already exists." + vbCrLf + vbCrLf + "Please select another 'Destination'", MsgBoxStyle.Exclamation, "Seq Database Copy", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            ' The source is read only after both checks pass.
            SourceDatabase = ComboBoxSource.Text
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            '                REPORT THEM
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        UpdateButtons()
        Misc.SetFocusTo(txtDestination)
    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim n As Integer
        Dim ds As String
        Dim bVal As Boolean

        Try
            ' Start as Cancel, so closing by Cancel, Escape, Ctrl+Q or the title bar reports
            ' Cancel; only a fully checked OK changes it.
            ReturnValue = MsgBoxResult.Cancel

            SetPictureRout.FormSetIcon(Me, 236)

            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ComboBoxRoutX.ComboBoxAutoIncrementEnable(ComboBoxSource)
            txtDestination.MaxLength = 8

            ComboBoxRoutX.ComboBoxPopulateBegin(ComboBoxSource)
            For n = 1 To Csds2X.SeqDatabaseList.NDatabase
                ds = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(n)
                ComboBoxRoutX.ComboBoxAddItem(ComboBoxSource, ds, n)
            Next n
            ComboBoxRoutX.ComboBoxPopulateEnd(ComboBoxSource)
            ' The caller may preset SourceDatabase before showing the dialog to preselect it.
            ComboBoxRoutX.ComboBoxSetListIndexByItem(ComboBoxSource, SourceDatabase, bVal, 4)

            ' Replaces the designer placeholder text with the caller's preset, if any.
            txtDestination.Text = DestinationDatabase

        Catch ex As Exception
            '                REPORT THEM
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '* Others
    Private Sub txtDestination_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDestination.KeyPress
        Dim KeyAscii As Integer

        KeyAscii = Asc(e.KeyChar)

        Select Case KeyAscii

            Case System.Windows.Forms.Keys.Enter
                e.Handled = True
                MeOk()
                Exit Sub

            ' Spaces are swallowed here, and any pasted ones are removed in MeOk.
            Case System.Windows.Forms.Keys.Space
                e.Handled = True

        End Select

    End Sub

    Private Sub txtDestination_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestination.TextChanged
        UpdateButtons()
    End Sub
    Private Sub UpdateButtons()
        ' Needs non-blank text only; MeOk does the real validation.
        cmdOK.Enabled = (txtDestination.Text.Trim().Length > 0)
    End Sub

#End Region

End Class

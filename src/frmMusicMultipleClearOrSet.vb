Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color

Partial Friend Class frmMusicMultipleClearOrSet
	Inherits System.Windows.Forms.Form
    Public FormCaption As String	'form caption
    Public FrameCaption As String	'frame caption Frame Within
	Public ReturnValue As MsgBoxResult 'returns value OK if OK clicked
	Public AllRecordsFlag As Boolean 'true if do all records in music database, false grid only
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ReturnValue = MsgBoxResult.Ok 'set return value
        ' AllRecordsFlag is assigned only here, so read it only when ReturnValue is Ok.
        AllRecordsFlag = optAllRecords.Checked 'get all records flag
        Me.Close()

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Set first so that Cancel, Escape or closing the window all report Cancel. Only cmdOK
            ' sets Ok.
            ReturnValue = MsgBoxResult.Cancel 'assume failure
            SetPictureRout.FormSetIcon(Me, 23) 'bring in the picture for the main form icon

            Call BlueOrBlackInitAll(Me, 1) 'set all controls to blue or black
            optGridRecordsOnly.Checked = True 'default to grid records only
            ' FormCaption and FrameCaption must be set before ShowDialog, because they are applied
            ' only on load.
            Me.Text = FormCaption 'show the form caption
            GroupBoxWithin.Text = FrameCaption 'show the frame caption
            HandlerAddCloseFormOnEscapeOrControlQ(Me) 'allow escape or ctrl q to exit this form
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

End Class

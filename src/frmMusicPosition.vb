#Region "Imports "
Imports VB = Microsoft.VisualBasic
#End Region

Friend Class frmMusicPosition
	Inherits System.Windows.Forms.Form
    '' **************************************************************************************************
    '' *
    '' *    Originally created with MZ-Tools 4.4.4.
    '' *    Converted to VB.NET using Microsoft VB. 2008.
    '' *
    '' *    Title:    frmMusicPosition
    '' *
    '' *    File:     frmMusicPosition.frm
    '' *
    '' *    Function: User sets Loop Start/End Music Position in file
    '' *
    '' ***************************************************************************************************

    Public CurPositionSec As Single ' current position in the music file in seconds

    ''' <summary>
    ''' Read by the caller after the dialog closes: 0 means no choice was made, 1 means loop start,
    ''' 2 means loop end.
    ''' </summary>
    Public ReturnValue As Short

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdSetEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetEnd.Click

        ReturnValue = 2 ' user clicked "Set as Loop End Pos"

        Me.Close()

    End Sub

    Private Sub cmdSetStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetStart.Click

        ReturnValue = 1 ' user clicked "Set as Loop Start Pos"

        Me.Close()

    End Sub
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Focus goes back to Cancel each time the form is activated.
        SetFocusTo(cmdCancel)

    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Reset on every load, so closing by Cancel, Escape or the title bar reports 0.
            ReturnValue = 0 ' default return value

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me) ' allow closing form if escape char

            SetPictureRout.FormSetIcon(Me, 23) ' csds2 icon on Form_load()

            ' CurPositionSec must be set before the form loads, because it is read only here.
            lblTimeStr.Text = " " & MsecToStrX.MillisecondsToStr(CurPositionSec * SECONDS_TO_MILLISEC, 10) & " "

        Catch ex As Exception

            Call ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub
End Class

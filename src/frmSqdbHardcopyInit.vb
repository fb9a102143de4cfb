Option Strict Off
Option Explicit On
Friend Class frmSqdbHardcopyInit
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load sets this to Cancel; only a successful OK changes it, so any other close reads as
    ''' cancelled.
    ''' </summary>
    Public ReturnValue As MsgBoxResult
    Public FormCaption As String = String.Empty
    Public OutputPathname As String = String.Empty
    Public TitleStr As String = String.Empty
    Public NoPageBreaksFlag As Boolean
    Public NewLineBetweenPermsFlag As Boolean

	''' <summary>
	''' Also fires when Load sets the box, so the flag matches the starting state.
	''' </summary>
	Private Sub chkExtraLineFeed_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkExtraLineFeed.CheckStateChanged

		NewLineBetweenPermsFlag = CheckBoxIsChecked(chkExtraLineFeed)

	End Sub

	Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Call TxtBrowseOutputPathname("OutputFile", txtOutputFile)

	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click

		Close()

	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click


		Dim e As Exception
		Dim Temp As String

		Try

            Temp = txtOutputFile.Text.Trim()
            ' An invalid path keeps the dialog open with focus on the path box.
            If (ValidOutputPathname("Output", Temp) = False) Then SetFocusTo(txtOutputFile) : Exit Sub
            OutputPathname = Temp
            TitleStr = txtTitle.Text.Trim()
            ' Read only on OK; Load always starts this box unchecked, so the choice is not
            ' remembered.
            NoPageBreaksFlag = CheckBoxIsChecked(chkNoPageBreaks)
            ReturnValue = MsgBoxResult.Ok

            Me.Close()

		Catch ex As Exception
			e = ex
            ExceptionMessage(e, "")

		End Try

	End Sub

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        SetFocusTo(txtTitle)

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Dim e As Exception

        Try

            'DEFAULT TO CANCEL RETURN VALUE, UNLESS OK BUTTON IS CLICKED
            ReturnValue = MsgBoxResult.Cancel


            'LOAD OTHER FORM DEFAULTS

            UseMainIcon(Me)

            'SET BLUE OR BLACK MODE
            BlueOrBlackInitAll(Me, 1)

            'ADD HANDLER CloseFormOnEscapeOrControlQxxx
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)


            'LOAD FORM VARIABLES
            Me.Text = FormCaption
            txtTitle.Text = TitleStr
            txtOutputFile.Text = OutputPathname
            Call CheckBoxSetValue(chkExtraLineFeed, NewLineBetweenPermsFlag)
            Call CheckBoxSetValue(chkNoPageBreaks, False)

        Catch ex As Exception
            e = ex
            ExceptionMessage(e, "")

        End Try

    End Sub

    Private Sub txtTitle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitle.Leave

        ' Trimmed here and again on OK.
        txtTitle.Text = txtTitle.Text.Trim()

    End Sub

End Class

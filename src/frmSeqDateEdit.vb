Option Strict Off
Option Explicit On

Imports csds2.CSDS1

Friend Class frmSeqDateEdit
    Inherits System.Windows.Forms.Form
	'----------------------------------------------------------------------------------------------------
	'******************************************************************************************************
	' Public declarations in this form for calling forms.
	'******************************************************************************************************
	'------------------------------------------------------------------------------------------------------
	Public SeqIdStr As String
    ''' <summary>
    ''' The caller sets these two dates before showing the form, because Load copies them into the
    ''' pickers and they are the baseline that enables OK.
    ''' </summary>
    Public CreationDate As Date
	Public LastModifiedDate As Date
    ''' <summary>
    ''' This is Ok only after the OK button was used.
    ''' </summary>
    Public ReturnValue As MsgBoxResult
	'---------------------------------------------------------------------------------------------------------
	'**********************************************************************************************************
	' Privates for this form only.
	' PRIVATE SUBS, Functions
	'**********************************************************************************************************
	'------------------------------------------------------------------------------------------------------
	Private DirtyFlag As Boolean
    '_________________________________________________________________________________________________________
    Private Sub cmdCreateToday_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateToday.Click
        dtCreated.Value = Now
        UpdateButtons()
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub cmdLastModifiedToday_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLastModifiedToday.Click
        dtLastModified.Value = Now
        UpdateButtons()
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            ' The public fields are overwritten only on OK; Cancel and Reset leave the caller's
            ' values untouched.
            Me.CreationDate = dtCreated.Value
            Me.LastModifiedDate = dtLastModified.Value
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        MeReset()
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub dtCreated_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtCreated.ValueChanged
        DirtyFlag = True
        UpdateButtons()
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub dtLastModified_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtLastModified.ValueChanged
        DirtyFlag = True
        UpdateButtons()
    End Sub
    '______________________________________________________________________________________________________
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' This refreshes the button state each time the form becomes active.
        UpdateButtons()
    End Sub
    '___________________________________________________________________________________________________
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' This is the default for every way of closing except OK, including Escape and
            ' Control+Q.
            ReturnValue = MsgBoxResult.Cancel
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            FormSetIcon(Me, 139)
            ButtonSetPicture(cmdCreateToday, 105, 0)
            ButtonSetPicture(cmdLastModifiedToday, 105, 0)
            ButtonSetPicture(cmdReset, 34, 0)
            DateTimePickerSetCustomFormat(dtCreated, DateFormatGrid)
            DateTimePickerSetCustomFormat(dtLastModified, DateFormatGrid)
            Me.Text = SeqIdStr & " - Date of Sequence"
            lblSeqId.Text = " " & AmpersandX.Ampersand(SeqIdStr) & " "
            MeReset()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    '_________________________________________________________________________________________________________
    '_________________________________________________________________________________________________________
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub MeReset()
        Try
            ' Assigning the pickers raises ValueChanged, which sets DirtyFlag, so DirtyFlag must
            ' be cleared after both assignments. A caller that leaves a date at its default is
            ' below the picker's minimum, so the assignment throws and is reported below.
            dtCreated.Value = Me.CreationDate
            dtLastModified.Value = Me.LastModifiedDate
            DirtyFlag = False
            UpdateButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    '_________________________________________________________________________________________________________
    Private Sub UpdateButtons()
        Try
            Dim DirtyFlagLocal As Boolean
            DirtyFlagLocal = False
            ' The comparison includes the time of day, so the Today buttons, which use the current
            ' time, nearly always enable OK.
            If Not dtCreated.Value = Me.CreationDate Then DirtyFlagLocal = True
            If Not dtLastModified.Value = Me.LastModifiedDate Then DirtyFlagLocal = True
            cmdOK.Enabled = DirtyFlagLocal
            ' Reset follows DirtyFlag, which stays set after any edit, so it can remain enabled
            ' while OK is disabled after the dates are changed back.
            cmdReset.Enabled = DirtyFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Class

Public Class frmDanceEditSaveChanges
    Public DanceName As String
    Public DanceDescription As String
    Public ReturnValue As MsgBoxResult
    Public ShuffleFlag As Boolean
    Public SkipDateFilterFlag As Boolean
    Public SkipDuplicateCheckFlag As Boolean

    ''' <summary>
    ''' Runs on every close path, including More Edits and the title-bar close box, so the caller
    ''' can read the three flags whatever ReturnValue is.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ShuffleFlag = CheckBoxIsChecked(chkShuffle)
        SkipDateFilterFlag = CheckBoxIsChecked(chkSkipDateFilter)
        SkipDuplicateCheckFlag = CheckBoxIsChecked(chkSkipDuplicateCheck)
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Default to Cancel so any close that skips MeYes and MeNo counts as More Edits.
            ReturnValue = MsgBoxResult.Cancel
            Me.Text = DanceDescription
            FormSetIcon(Me, 0)
            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            lblName.Text = DanceName
            lblDescription.Text = DanceDescription
            ButtonSetPicture(cmdSaveChanges, 16, 0)
            ButtonSetPicture(cmdDiscardChanges, 56, 0)
            ButtonSetPicture(cmdMoreEdits, 8, 0)
            BlueOrBlackInitAll(Me, 1)
            ' Callers set the flags before showing the form; they seed the check boxes here.
            CheckBoxSetValue(chkShuffle, ShuffleFlag)
            CheckBoxSetValue(chkSkipDateFilter, SkipDateFilterFlag)
            CheckBoxSetValue(chkSkipDuplicateCheck, SkipDuplicateCheckFlag)
        Catch caught As Exception
            ExceptionMessage(caught, "")
        End Try
    End Sub

    Private Sub MeYes()
        ReturnValue = MsgBoxResult.Yes
        Me.Close()
    End Sub

    Private Sub MeNo()
        ReturnValue = MsgBoxResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so Y and N reach the form even while a button or check box has focus.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Y
                eventArgs.Handled = True
                MeYes()
            Case System.Windows.Forms.Keys.N
                eventArgs.Handled = True
                MeNo()
        End Select
    End Sub

    Private Sub cmdMoreEdits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoreEdits.Click
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSaveChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveChanges.Click
        MeYes()
    End Sub

    Private Sub cmdDiscardChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiscardChanges.Click
        MeNo()
    End Sub

End Class

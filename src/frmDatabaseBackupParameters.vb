''' <summary>
''' After the dialog closes, the caller reads SuccessFlag and OptionMask. SuccessFlag is True only
''' when OK was pressed.
''' </summary>
Public Class frmDatabaseBackupParameters
    Public SuccessFlag As Boolean = False
    '
    Public OptionMask As Short = 0
    ''' <summary>
    ''' Set this before showing the form. False hides the skip-VersionTable checkbox and shrinks the
    ''' dialog.
    ''' </summary>
    Public VersionTableCheckBoxVisibleFlag As Boolean = True
    '
    Private Const REG_DOUBLE_SPACE = "DbBackupParamDoubleSpace"
    Private Const REG_MYSQL = "DbBackupParamMysqlStyle"
    Private Const REG_SKIP_VERSION = "DbBackupParamSkipVersionTable"

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Bit 1 is double-spaced, bit 2 is MySQL style, bit 4 is skip VersionTable.
        OptionMask = 0
        If CheckBoxIsChecked(Me.chkDoubleSpace) Then OptionMask = OptionMask Or 1S
        If CheckBoxIsChecked(Me.chkMysqlStyle) Then OptionMask = OptionMask Or 2S
        If CheckBoxIsChecked(Me.chkSkipVersionTable) Then OptionMask = OptionMask Or 4S
        SuccessFlag = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The states are saved on every close, including Cancel and Escape, so they persist even
        ' when not applied.
        RegistryWriteBoolean(REG_DOUBLE_SPACE, CheckBoxIsChecked(Me.chkDoubleSpace))
        RegistryWriteBoolean(REG_MYSQL, CheckBoxIsChecked(Me.chkMysqlStyle))
        RegistryWriteBoolean(REG_SKIP_VERSION, CheckBoxIsChecked(Me.chkSkipVersionTable))
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SuccessFlag = False
            Call HandlerAddCloseFormOnEscapeOrControlQ(Me)
            Call ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, Me.cmdOK, Me.cmdCancel, Nothing, Nothing)
            '
            Call BlueOrBlackInitCheckBox(Me.chkDoubleSpace, 1)
            Call BlueOrBlackInitCheckBox(Me.chkMysqlStyle, 1)
            Call BlueOrBlackInitCheckBox(Me.chkSkipVersionTable, 1)
            '
            CheckBoxSetValue(Me.chkDoubleSpace, RegistryReadBoolean(REG_DOUBLE_SPACE, False))
            CheckBoxSetValue(Me.chkMysqlStyle, RegistryReadBoolean(REG_MYSQL, False))
            CheckBoxSetValue(Me.chkSkipVersionTable, RegistryReadBoolean(REG_SKIP_VERSION, False))
            '
            If Not VersionTableCheckBoxVisibleFlag Then
                Dim VertDiff As Integer
                Me.chkSkipVersionTable.Visible = False
                ' VertDiff is one checkbox row, 68 - 45 = 23 pixels at design scale.
                VertDiff = Me.chkSkipVersionTable.Top - Me.chkMysqlStyle.Top
                Me.cmdOK.Top = Me.cmdOK.Top - VertDiff
                Me.cmdCancel.Top = Me.cmdCancel.Top - VertDiff
                Me.Height = Me.Height - VertDiff
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


End Class

''' <summary>
''' The sequence chooser frmSeqSelectDb asking for one sequence, under the names its callers use:
''' PassedSeqDbName/PassedSeqIndex are the default on entry and the choice when SelectedFlag.
''' </summary>
Friend Class frmSeqSel4
    Inherits frmSeqSelectDb
    Public FormCaption As String = String.Empty

    Public Sub New()
        MyBase.New()
        SelectMask = 1
    End Sub

    Public Property PassedSeqDbName As String
        Get
            Return SeqDbName
        End Get
        Set(ByVal Value As String)
            SeqDbName = Value
        End Set
    End Property

    Public Property PassedSeqIndex As Integer
        Get
            Return StartIndex
        End Get
        Set(ByVal Value As Integer)
            StartIndex = Value
        End Set
    End Property

    Public ReadOnly Property SelectedFlag As Boolean
        Get
            Return ReturnValue = MsgBoxResult.Ok
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If FormCaption.Length > 0 Then Me.Text = FormCaption
    End Sub
End Class

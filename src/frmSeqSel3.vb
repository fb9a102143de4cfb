''' <summary>
''' The sequence chooser frmSeqSelectDb asking for a database only, under the names its callers use:
''' SelectedDatabase is the default on entry and the choice on OK; it is empty when the user cancelled.
''' </summary>
Friend Class frmSeqSel3
    Inherits frmSeqSelectDb
    Public FormCaption As String = String.Empty
    Public PromptStr As String = String.Empty

    Public Sub New()
        MyBase.New()
        SelectMask = 0
    End Sub

    Public Property SelectedDatabase As String
        Get
            Return If(ReturnValue = MsgBoxResult.Ok, SeqDbName, String.Empty)
        End Get
        Set(ByVal Value As String)
            SeqDbName = Value
        End Set
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Me.Text = If(FormCaption.Length > 0, FormCaption, PromptStr)
    End Sub
End Class

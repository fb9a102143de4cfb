''' <summary>
''' Asks for one level of the level list. LevelSelectLevelStr is the default on entry and, when
''' ReturnValue is Ok, the chosen level padded to MAXLEN_LEVEL.
''' </summary>
Friend Class frmLevelSelect
    Public LevelSelectLevelStr As String = String.Empty
    Public OptionMask As Short
    Public PromptStr As String = String.Empty
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' An empty PromptStr keeps the prompt text already on the label.
            If PromptStr.Length > 0 Then lblPrompt.Text = PromptStr
            ComboBoxPopulateBegin(comboLevel)
            For i As Integer = 1 To LEVROUTX.LevelsMaxLevelIndex()
                ' Items show the trimmed level string and carry the level index, 1 to
                ' LevelsMaxLevelIndex, as item data; cmdOK_Click turns that index back into a
                ' level string.
                ComboBoxAddItem(comboLevel, LEVROUTX.LevelIndToLevelStr(i, 0).Trim, i)
            Next
            ComboBoxPopulateEnd(comboLevel)
            Dim Index As Integer = LEVROUTX.LevelIndexFromLevelStr(LevelSelectLevelStr)
            ' A default that matches no level gives an index of 0 or less, so nothing is selected
            ' here and the next line falls back to the first level.
            If Index > 0 Then ComboBoxSetListIndexByItemData(comboLevel, Index)
            If comboLevel.SelectedIndex < 0 AndAlso comboLevel.Items.Count > 0 Then comboLevel.SelectedIndex = 0
            ' With no levels there is nothing to choose, so OK stays disabled.
            cmdOK.Enabled = comboLevel.Items.Count > 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' The caller gets the padded form from LevelLeftJustify, not the trimmed display text.
        LevelSelectLevelStr = LEVROUTX.LevelLeftJustify(LEVROUTX.LevelIndToLevelStr(ComboBoxGetSelectedItemId(comboLevel), 0))
        ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class

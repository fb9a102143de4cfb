''' <summary>
''' Asks for the text to find, for FindWhatX. The last HistoryListSize search strings are kept in
''' the registry under HistoryListName and offered in the drop-down.
''' </summary>
Friend Class frmFindWhat

    '===================
    ' Public variables (set before showing the form)
    ' OptionMask:
    '    1: show the Find Previous button
    '    2: show the Match case check box
    Public OptionMask As Short = 0
    ''' <summary>
    ''' FormCaption goes to the caption as given, so an empty value leaves the caption blank.
    ''' </summary>
    Public FormCaption As String = String.Empty
    Public StrToFind As String = String.Empty
    Public HistoryListName As String = String.Empty
    ''' <summary>
    ''' History.MaxHistory is given at least 1 on load, so a value of 0 or less still keeps one
    ''' entry.
    ''' </summary>
    Public HistoryListSize As Integer = 10
    Public MatchCaseFlag As Boolean = False
    ''' <summary>
    ''' FindWhatResult is reset to CANCEL on load. Only the Next and Previous buttons change it, so
    ''' closing by the caption also gives CANCEL.
    ''' </summary>
    Public FindWhatResult As FindWhatX.EnumFindWhatResult = FindWhatX.EnumFindWhatResult.CANCEL

    Private History As New clsHistory

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            FindWhatResult = FindWhatX.EnumFindWhatResult.CANCEL
            Me.Text = FormCaption
            cmdPrevious.Visible = (OptionMask And 1) <> 0
            chkMatchCase.Visible = (OptionMask And 2) <> 0
            chkMatchCase.Checked = MatchCaseFlag
            ' With no HistoryListName, the drop-down starts empty and MeDone writes nothing to the
            ' registry.
            If HistoryListName.Length > 0 Then
                History.DataType = HistoryDataType.FilenameOnly
                History.MaxHistory = Math.Max(1, HistoryListSize)
                History.RegistryKey = HistoryListName
                History.RegistryRead("")
                ' History entries run from 1 to NHistory. Empty entries are skipped so the
                ' drop-down has no blank items.
                For I As Integer = 1 To History.NHistory
                    If History(I).Length > 0 Then comboFind.Items.Add(History(I))
                Next I
            End If
            ' If turns a Nothing StrToFind into empty text.
            comboFind.Text = If(StrToFind, "")
            comboFind.SelectAll()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeDone(ByVal Result As FindWhatX.EnumFindWhatResult)
        Try
            StrToFind = comboFind.Text
            MatchCaseFlag = chkMatchCase.Checked
            FindWhatResult = Result
            ' The typed text is returned even when blank, but only text with something besides
            ' spaces enters the history. It is added before RegistryWrite so the new entry is
            ' written.
            If HistoryListName.Length > 0 AndAlso StrToFind.Trim.Length > 0 Then
                History.Add(StrToFind, "")
                History.RegistryWrite()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Close is outside the Try, so the form still closes when saving the history fails.
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNext.Click
        MeDone(FindWhatX.EnumFindWhatResult.NEXT)
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrevious.Click
        MeDone(FindWhatX.EnumFindWhatResult.PREVIOUS)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Cancel leaves StrToFind and MatchCaseFlag as the caller set them.
        FindWhatResult = FindWhatX.EnumFindWhatResult.CANCEL
        Me.Close()
    End Sub

End Class

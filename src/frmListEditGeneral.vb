''' <summary>
''' Edits the definition of list ListName (description, left column, use count range, call types,
''' primary levels) and then sets each call in or out of the list by the definition
''' (LdfEntryIsDisabled), keeping its use count. ReturnValue is Ok when saved.
''' </summary>
Friend Class frmListEditGeneral
    Public ListName As String = String.Empty
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
    ''' <summary>
    ''' The record is read in Me_Load and rewritten whole by MeSaveDefinition, so fields not on this
    ''' form, such as the LdfId used in cmdOK_Click, keep the values that were read.
    ''' </summary>
    Private LdfData As LdfFirstRecord
    ''' <summary>
    ''' chkType(I) stands for TypeBits(I), so the eight boxes and this array must stay in the same
    ''' order.
    ''' </summary>
    Private ReadOnly TypeBits() As Short = {LDF_TYPE_CONCEPT, LDF_TYPE_CALL, LDF_TYPE_DIRECTION, LDF_TYPE_FORMATION, _
        LDF_TYPE_IDENTIFIER, LDF_TYPE_PSEUDOCALL, LDF_TYPE_NUMERIC, LDF_TYPE_META_CONCEPT}

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = "List - Generalized Editor - " & ListName
            Dim WasNewRec As Boolean
            LdfData = ListDatabase.LdfFirstRecordRead(ListName, WasNewRec)
            txtDescription.Text = LdfData.Description
            LDFROUTX.ListFillComboLhSide(comboLhSide)
            ComboBoxSetListIndexByItemData(comboLhSide, LdfData.LhSide)
            ' Stored limits are clamped to 0 to 1000 before they reach the controls, so a stored
            ' MaxUse of 5000 shows as 1000 and is saved back as 1000.
            numMinUse.Value = Math.Max(0, Math.Min(1000, CInt(LdfData.MinUse)))
            numMaxUse.Value = Math.Max(0, Math.Min(1000, CInt(LdfData.MaxUse)))
            For I As Integer = 0 To 7
                chkType(I).Checked = (LdfData.TypeFlags And TypeBits(I)) <> 0
            Next I
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSaveDefinition()
        LdfData.ListName = ListName
        LdfData.Description = txtDescription.Text.Trim
        ' With no left-column selection, the value read at load is kept.
        If comboLhSide.SelectedIndex >= 0 Then LdfData.LhSide = ComboBoxGetSelectedItemId(comboLhSide)
        LdfData.MinUse = CShort(numMinUse.Value)
        LdfData.MaxUse = CShort(numMaxUse.Value)
        ' TypeFlags is rebuilt from the boxes alone, so any bit not in TypeBits is dropped on
        ' save.
        LdfData.TypeFlags = 0
        For I As Integer = 0 To 7
            If chkType(I).Checked Then LdfData.TypeFlags = LdfData.TypeFlags Or TypeBits(I)
        Next I
        LdfData.BinaryTlm = Now
        ListDatabase.LdfFirstRecordWrite(LdfData)
    End Sub

    Private Sub cmdLevels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLevels.Click
        ' The definition is written before the level selection opens, so the stored record matches
        ' the form while levels are chosen.
        MeSaveDefinition()
        LISTROUTX.ListSelectPrimaryLevels(ListName)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Try
            MeSaveDefinition()
            Dim LevelStatus() As Short = ListDatabase.LdfLevelStatusGet(LdfData.LdfId)
            Dim LdfDataRec As LdfDataRecord = LDFROUTX.LdfGetDataRecord(ListName)
            Dim UseCount() As Short = ListDatabase.UseCountArrayGet(ListName)
            For H As Integer = 1 To UseCount.Length - 1
                Dim DbIndex As Integer = ListDatabase.HandleToListDbRecIndex(H)
                ' Handles with no list database record keep their stored count unchanged.
                If DbIndex <= 0 Then Continue For
                ' Negative counts become 0 and the exclusion offset is stripped, then added back
                ' according to the definition. A stored USE_COUNT_THRESHOLD + 7 for an enabled
                ' call becomes 7, and a stored 7 for a disabled call becomes USE_COUNT_THRESHOLD +
                ' 7.
                Dim Count As Integer = Math.Max(CInt(UseCount(H)), 0)
                If Count >= USE_COUNT_THRESHOLD Then Count -= USE_COUNT_THRESHOLD
                If LDFROUTX.LdfEntryIsDisabled(DbIndex, LdfData, LdfDataRec, LevelStatus) Then Count += USE_COUNT_THRESHOLD
                UseCount(H) = CShort(Count)
            Next H
            ListDatabase.UseCountArrayPut(ListName, UseCount)
            ReturnValue = MsgBoxResult.Ok
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' The form closes even after an error. ReturnValue then stays Cancel, although
        ' MeSaveDefinition may already have written the definition.
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class

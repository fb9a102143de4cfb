' ===============================================================================================================
'   frmSnapViewRec - View the parameters that a snapshot record consists of
' ===============================================================================================================

Partial Friend Class frmSnapViewRec
    Inherits System.Windows.Forms.Form


#Region "Me.Inits"


#End Region

#Region "Me.Declarations - Constants"
    Private Enum IM
        EDIT_DATA
        EDIT_NAME
        FIND
        FIND_NEXT
        FIND_PREVIOUS
        FIND_ALL
        DANCERS
        GRID_TOGGLE
        FORMATION_BITMAP_BEF
        FORMATION_BITMAP_AFT
        CLONE
        DELETE
        FIND_BY_RECORD_NUMBER
        FIND_BY_MASTER_ID
        MINUS
        PLUS
        MIRROR
        FIRST
        PREVIOUS
        ''' <summary>
        ''' Brackets are required because Next is a keyword.
        ''' </summary>
        [NEXT]
        LAST
        HELP
        ''' <summary>
        ''' Values count up from 0, so dimension equals 22, the number of entries above it. It must
        ''' stay last.
        ''' </summary>
        dimension
    End Enum
#End Region

#Region "Me.Declarations - Variables"

#End Region

#Region "Me.Controls"
#End Region

#Region "Me.Methods"

    Private Sub MeValidateHandleList()
        '------------------------------------------------------------------------------------------------------------------
        ' Validate the handle list. If an error occurred, convert it to a string and display the results
        '------------------------------------------------------------------------------------------------------------------
        Try
            Dim FillErrors As New System.Text.StringBuilder
            ' Visual Basic bounds are inclusive, so this array holds 21 entries, indices 0 to 20.
            Dim HandleList(20) As Short
            Dim HandleListNhandle As Integer
            SnapRecExtractHandleList(MeSnapRec, HandleListNhandle, HandleList)
            Dim IsOk As Boolean
            SnapValidateSingleHandleList(FillErrors, MeRecIndex4, MeSnapRec.MasterUniqueId, HandleList, HandleListNhandle, IsOk)
            ' FillErrors is shown only on failure. A valid list gets a short confirmation instead.
            If IsOk Then
                Const MsgText As String = "Handle list is valid"
                MyMsgBox2NoReturn(MsgText, MsgBoxStyle.OkOnly, "Snapshot - Validate Handle List", MMB2.ME, 8384, 0, 0, "", "", "")
            Else
                MyTextViewer(0, 900, MMB2.ME, "Snapshot - Validate Handle List", "", FillErrors.ToString, "", 4611, 0, 8192)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub AfterFormationDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim StateData As StateDataRecord
        StateData = SnapRecToStateData(MeSnapRec, EnumBeforeAfter.AFTER)
        StateDataViewFormationData(StateData)
    End Sub

    Private Sub BeforeFormationDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim StateData As StateDataRecord
        StateData = SnapRecToStateData(MeSnapRec, EnumBeforeAfter.BEFORE)
        StateDataViewFormationData(StateData)
    End Sub

    Private Sub mnuValidateHandleList2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeValidateHandleList()
    End Sub

    Private Sub mnuValidateRecordAccess2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeValidateRecordAccess(False)
    End Sub

    Private Sub cmdHexAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim SnapData As SnapDataRecord = SnapRecToSnapData(MeSnapRec)
            Dim StateData As New StateDataRecord
            StateData.Initialize()
            SnapDataToStateData(SnapData, StateData, EnumBeforeAfter.AFTER)
            Dim IsDone As Boolean
            Dim HexListNhandle As Integer
            StateDataHexAdjust(StateData, IsDone, HexListNhandle, 0)
            ' Nothing is written unless the adjustment reports IsDone, so a cancelled adjustment
            ' leaves the record unchanged.
            If IsDone Then
                ' Only the After fields are copied back, for positions 1 to NPosition. The Before
                ' formation is never touched here.
                For J As Integer = 1 To SnapData.NPosition
                    SnapData.AftActive(J) = StateData.Active(J)
                    SnapData.AftFacing(J) = StateData.Facing(J)
                    SnapData.AftHexCcwRot(J) = StateData.HexCcwRot(J)
                    SnapData.AftRoll(J) = StateData.Roll(J)
                    SnapData.AftX(J) = StateData.X(J)
                    SnapData.AftY(J) = StateData.Y(J)
                Next J
                SnapRecInsertFields(MeSnapRec, SnapData)
                ' The record is written under the same index it was read from, and only after that
                ' is it re-read.
                SnapshotRecordWrite(MeRecIndex4, MeSnapRec, 0)
                MeRecordRead()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub lblMasterId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeFindByMasterId()
    End Sub

    Private Sub mnuValidateRecordAccessDebug2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeValidateRecordAccess(True)
    End Sub

    Private Sub mnuPopupHelpView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpDatabase.ShowUniqueId(856, 0)
    End Sub

    Private Sub mnuPopupHelpFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpDatabase.ShowUniqueId(65, 0)
    End Sub


    Private Sub Toolbar1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Toolbar1.MouseClick
        ' Adding the toolbar's Left and Top turns the toolbar-relative click into form
        ' coordinates.
        PopupLocation.X = e.Location.X + Toolbar1.Left
        PopupLocation.Y = e.Location.Y + Toolbar1.Top
    End Sub

    ''' <summary>
    ''' All three flag checkboxes share MeUpdateFlags, so any one change resends every flag.
    ''' </summary>
    Private Sub chkGetoutGenerated_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        MeUpdateFlags()
    End Sub

    Private Sub chkMirrorSame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        MeUpdateFlags()
    End Sub

    Private Sub chkSexDependent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        MeUpdateFlags()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' ContextMenuStrip.Show(Control, Point) takes a point in the control's client coordinates,
        ' which is why PopupLocation is kept form-relative.
        Me.ContextMenuHelp.Show(Me, PopupLocation)
    End Sub

    Private Sub mnuHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The fixed 250 pixels shift the popup to the right of the menu click.
        PopupLocation.X = 250 + e.Location.X + MainMenu1.Left
        PopupLocation.Y = e.Location.Y + MainMenu1.Top
    End Sub

    Private Sub mnuGlobalReplaceHandles_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SnapGlobalReplaceHandles()
        ' The record is re-read after a global replacement so the screen shows the handles as now
        ' stored.
        MeRecordRead()
    End Sub

    Private Sub mnuToolsValidateHandleList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MeValidateHandleList()
    End Sub

    Private Sub mnuToolsValidateRecordAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeValidateRecordAccess(False)
    End Sub

    Private Sub mnuToolsValidateRecordAccessWithDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeValidateRecordAccess(True)
    End Sub

#End Region

End Class

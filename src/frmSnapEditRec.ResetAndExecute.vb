Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmSnapEditRec
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Sets the selected dancer's facing and copies it to linked dancers: in hex mode the two
    ''' others sharing its spot, in symmetric mode its opposite. Setting the same facing again does
    ''' nothing.
    ''' </summary>
    Private Sub SetSelectedFacing(ByVal NewFacing As Short)
        Try

            If (DFacing(SelectedDancer) = NewFacing) Then Exit Sub

            DFacing(SelectedDancer) = NewFacing
            ' In hex mode the single-dancer redraw is skipped; DisplayBigNew at the end redraws
            ' the whole formation.
            If (HexFlag = True) Then

            Else
                DisplayBig(DisplayRec, SelectedDancer, SnapData.NPosition, XCoord, YCoord, SnapData.Couple, SnapData.Sex, DFacing, 0, 0)
            End If
            ModLittleFacing(SelectedDancer)
            If (HexFlag = True) Then
                Dim TheOther As Integer = HexOpposite(SelectedDancer, 1)
                DFacing(TheOther) = NewFacing
                ModLittleFacing(TheOther)
                TheOther = HexOpposite(SelectedDancer, 2)
                DFacing(TheOther) = NewFacing
                ModLittleFacing(TheOther)

            ElseIf (SymmetricFlag = True) Then
                Dim TheOther As Integer = Opposite(SelectedDancer)
                ' Facings 0 to 3 are turned half way for the opposite dancer, wrapping past 3: 3 +
                ' 2 = 5 becomes 1. Any other value is copied unchanged.
                If (NewFacing >= 0 And NewFacing <= 3) Then
                    DFacing(TheOther) = NewFacing + 2
                    If (DFacing(TheOther) > 3) Then
                        DFacing(TheOther) -= 4
                    End If
                Else
                    DFacing(TheOther) = NewFacing
                End If
                DisplayBig(DisplayRec, TheOther, SnapData.NPosition, XCoord, YCoord, SnapData.Couple, SnapData.Sex, DFacing, 0, 0)
                ModLittleFacing(TheOther)
            End If
            UpdateFacing()
            DisplayBigNew()


        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws the large formation picture from the current edit state, then repositions and
    ''' rezooms it.
    ''' </summary>
    Private Sub DisplayBigNew()

        Try

            Dim Style As Short
            If (DisplayRec.DisplayGridFlag = True) Then
                Style = &H7000S
            Else
                Style = &H5000S
            End If


            Dim W As New DatabaseCsdsX.StateDataRecord
            W.Initialize()
            MePopulateStateData(W)
            ' The circular flag is kept only when editing a snapshot.
            If (EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot) Then
                W.CircularFlag = False
            End If

            Dim DancerSize As Integer
            If (DisplayRec.NormalDisplayFlag = True) Then
                DancerSize = DisplayRec.LargeDancerSize
            Else
                DancerSize = DisplayRec.SmallDancerSize
            End If

            Dim SelectedIndex As Short
            If (EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot) Then
                SelectedIndex = 0
            Else
                SelectedIndex = 1
            End If
            PrinterDrawIconX.PictureDrawFormation(PictureLarge, W, DancerSize, 0, Style, SelectedIndex)


            RepositionPicture()

            UpdateZoom()

            If (EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot) Then
                DisplayLittle()
            End If

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Finds the dancer on the same before spot as DancerIndex whose hex rotation is OppVal steps
    ''' further on, wrapping within 0 to 2. Example: rotation 2 with OppVal 2 gives 4, wrapped to 1.
    ''' One subtraction covers OppVal of 1 or 2.
    ''' </summary>
    Private Function HexOpposite(ByVal DancerIndex As Integer, ByVal OppVal As Integer) As Integer

        Try

            Dim OppAbsolute As Integer
            Dim X As Integer
            Dim Y As Integer
            Dim CcwRot As Integer

            X = SaveSortedSnapData.BefX(DancerIndex)
            Y = SaveSortedSnapData.BefY(DancerIndex)
            CcwRot = SaveSortedSnapData.BefHexCcwRot(DancerIndex)

            CcwRot += OppVal
            If (CcwRot > 2) Then
                CcwRot -= 3
            End If

            For OppAbsolute = 1 To SaveSortedSnapData.NPosition
                If (SaveSortedSnapData.BefX(OppAbsolute) = X) Then
                    If (SaveSortedSnapData.BefY(OppAbsolute) = Y) Then
                        If (SaveSortedSnapData.BefHexCcwRot(OppAbsolute) = CcwRot) Then
                            Return OppAbsolute
                        End If
                    End If
                End If
            Next

            ' Not found, or an exception, both lead to -1.
            MsgBox("HexOpposite not found for DancerIndex = " & DancerIndex)

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

        Return -1

    End Function

    ''' <summary>
    ''' Centres GroupBox45 on DisplayRec.XCen, 4 pixels below the header, and lifts it so its bottom
    ''' stays 4 pixels inside the client area.
    ''' </summary>
    Private Sub UpdatePanelPosition()

        Try

            Dim X As Integer = DisplayRec.XCen - GroupBox45.Width \ 2
            Dim Y As Integer = lblBigHeader.Top + lblBigHeader.Height + 4
            If (Y + GroupBox45.Height + 4 > Me.ClientRectangle.Height) Then
                Y = Me.ClientRectangle.Height - 4 - GroupBox45.Height
            End If
            CenterRout.GroupBoxMove(GroupBox45, X, Y)

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reloads every control and the working data from the stored record, sorting dancers into
    ''' couple/sex order so that later index lookups (HexOpposite, Opposite, the toolbar) all share
    ''' that order.
    ''' </summary>
    Private Sub AllReset()
        Try

            Dim StackBuffer1(16) As Short
            Dim NewOrder(16) As Integer
            Dim NewIndex(16) As Integer
            Dim X(16) As Integer

            ' PopulateIpFlag makes txtTag_TextChanged and UpdateBeats ignore the change events
            ' these setters raise; it must be cleared again before the later steps.
            PopulateIpFlag = True

            ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPriority, OrigSnapRec.Priority)
            ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboMinNBeat, OrigSnapRec.MinNBeat)
            ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboMaxNBeat, OrigSnapRec.MaxNBeat)
            txtTag.Text = OrigSnapRec.Tag.Trim
            ' Each check box shows one bit of FlagMask, as the bit values here show.
            CheckBoxRoutX.CheckBoxSetValue(chkPrivate, ((OrigSnapRec.FlagMask And 8) <> 0))
            CheckBoxRoutX.CheckBoxSetValue(chkProtected, ((OrigSnapRec.FlagMask And 2048) <> 0))
            CheckBoxRoutX.CheckBoxSetValue(chkNonStandard, ((OrigSnapRec.FlagMask And 8192) <> 0))
            CheckBoxRoutX.CheckBoxSetValue(chkNoFuzzy, ((OrigSnapRec.FlagMask And 4096) <> 0))
            CheckBoxRoutX.CheckBoxSetValue(chkBefCircular, ((OrigSnapRec.FlagMask And 16384) <> 0))
            CheckBoxRoutX.CheckBoxSetValue(chkAftCircular, ((OrigSnapRec.FlagMask And 512) <> 0))
            chkMoverCircular.Checked = chkAftCircular.Checked

            PopulateIpFlag = False

            Dim OrigSelectedDancer As Integer = SelectedDancer
            ' SelectedDancer stays -1 while the dancer list is rebuilt and is restored once
            ' ComboDancer holds the new items.
            SelectedDancer = -1

            UpdateFacingIpFlag = False
            GroupBoxFacing.Visible = False
            GroupBoxRoll.Visible = False
            mnuDisplayGrid.Checked = DisplayRec.DisplayGridFlag
            mnuUsePopUp.Checked = CSDS1.FacingUsePopUpFlag

            CurrentDancerIsMovingFlag = False

            SnapData = XYZTOXYZX.SnapRecToSnapData(SnapEditingRec)

            Dim I As Integer
            For I = 1 To SnapData.NPosition
                ' Sort key is Couple * 100 + Sex, e.g. couple 3, sex 2 gives 302. Sex must stay
                ' below 100 or keys of different couples overlap. All arrays here are 1-based with
                ' room for 16, so NPosition must not exceed 16.
                StackBuffer1(I) = SnapData.Couple(I) * 100 + SnapData.Sex(I)
            Next I

            If (SnapData.NPosition <= 1) Then
                X(1) = 1
            Else
                Dim Index As Integer
                QISORTX.QISort(StackBuffer1, SnapData.NPosition, NewOrder, NewIndex)
                ' QISort returns a linked order: NewOrder(0) is the first index and NewOrder(i) is
                ' the index after i, so X(n) ends up as the source index of the n-th sorted
                ' dancer.
                Index = NewOrder(0)
                For I = 1 To SnapData.NPosition
                    X(I) = Index
                    Index = NewOrder(Index)
                Next I
            End If

            Dim ZefFacing(16) As Short
            Dim ZefRoll(16) As Short
            Dim ZefX(16) As Short
            Dim ZefY(16) As Short
            Dim ZefHexCcwRot(16) As Short
            Dim ZaftFacing(16) As Short
            Dim ZaftRoll(16) As Short
            Dim ZaftX(16) As Short
            Dim ZaftY(16) As Short
            Dim ZaftHexCcwRot(16) As Short
            Dim ZaftActive(16) As Boolean
            Dim ZCouple(16) As Short
            Dim ZSex(16) As Short

            ' Everything is copied out first because the permutation below reads slots that would
            ' already have been overwritten if done in place.
            For I = 1 To SnapData.NPosition
                ZefFacing(I) = SnapData.BefFacing(I)
                ZefRoll(I) = SnapData.BefRoll(I)
                ZefX(I) = SnapData.BefX(I)
                ZefY(I) = SnapData.BefY(I)
                ZefHexCcwRot(I) = SnapData.BefHexCcwRot(I)
                ZaftFacing(I) = SnapData.AftFacing(I)
                ZaftRoll(I) = SnapData.AftRoll(I)
                ZaftX(I) = SnapData.AftX(I)
                ZaftY(I) = SnapData.AftY(I)
                ZaftHexCcwRot(I) = SnapData.AftHexCcwRot(I)
                ZaftActive(I) = SnapData.AftActive(I)
                ZCouple(I) = SnapData.Couple(I)
                ZSex(I) = SnapData.Sex(I)
            Next I
            For I = 1 To SnapData.NPosition
                Dim Index As Integer = X(I)
                SnapData.BefFacing(I) = ZefFacing(Index)
                SnapData.BefRoll(I) = ZefRoll(Index)
                SnapData.BefX(I) = ZefX(Index)
                SnapData.BefY(I) = ZefY(Index)
                SnapData.BefHexCcwRot(I) = ZefHexCcwRot(Index)
                SnapData.AftFacing(I) = ZaftFacing(Index)
                SnapData.AftRoll(I) = ZaftRoll(Index)
                SnapData.AftX(I) = ZaftX(Index)
                SnapData.AftY(I) = ZaftY(Index)
                SnapData.AftHexCcwRot(I) = ZaftHexCcwRot(Index)
                SnapData.AftActive(I) = ZaftActive(Index)
                SnapData.Couple(I) = ZCouple(Index)
                SnapData.Sex(I) = ZSex(Index)
            Next I


            ' HexOpposite searches this copy, so it must be taken after sorting.
            SaveSortedSnapData = DatabaseCsdsX.CopyOfSnapDataRecord(SnapData)


            UpdateImageList2()

            ComboBoxRoutX.ComboBoxPopulateBegin(ComboDancer)
            For I = 1 To SnapData.NPosition
                ComboBoxRoutX.ComboBoxAddItem(ComboDancer, GetDancerIdStr(SnapData.Couple(I), SnapData.Sex(I), 2), I)
            Next I
            ComboBoxRoutX.ComboBoxPopulateEnd(ComboDancer)
            SelectedDancer = OrigSelectedDancer
            Dim FoundFlag As Boolean
            ComboBoxRoutX.ComboBoxSetListIndexByItemData(ComboDancer, SelectedDancer, FoundFlag, 1)

            For I = 1 To SnapData.NPosition
                With lblActive(I)
                    .Text = " " & GetDancerIdStr(SnapData.Couple(I), SnapData.Sex(I), 0)
                    .ForeColor = PdfTextColor(SnapData.Couple(I))
                    .BackColor = PdfFillColor(SnapData.Couple(I))
                    .Visible = True
                End With
                chkActive(I).Visible = True
            Next I
            ' Rows beyond NPosition are hidden, not removed; all 16 always exist.
            For I = SnapData.NPosition + 1 To 16
                lblActive(I).Visible = False
                chkActive(I).Visible = False
            Next I

            If (SymmetricFlag = True) Then
                ' Opposite pairs are worked out from the after positions.
                PRFROUT2X.GetOppositeArray(SnapData.AftX, SnapData.AftY, Opposite, SnapData.NPosition)
            End If

            Dim DxArray(0) As Integer
            ToolbarRoutX.TbInit(ToolbarSelect, ImageList2, DxArray)
            For I = 1 To SnapData.NPosition
                ' Button tags are zero-based; ToolbarSelect_ButtonClick adds 1 to get the dancer
                ' index.
                ToolbarRoutX.TbAddWithCaption(ToolbarSelect, DxArray(0), CShort(I - 1), GetDancerIdStr(SnapData.Couple(I), SnapData.Sex(I), 1), "F" & I)
            Next I
            ToolbarRoutX.TbMinimizeWidth(ToolbarSelect)
            MeResize()
            ToolbarSelect.Visible = True

            ' OrigSnapData holds the sorted order, not the order stored in the record.
            OrigSnapData = DatabaseCsdsX.CopyOfSnapDataRecord(SnapData)

            For I = 1 To SnapData.NPosition
                LastAftFacing(I) = SnapData.AftFacing(I)
                LastBefFacing(I) = SnapData.BefFacing(I)
            Next I

            ShowAfterFormationFlag = True

            mnuEditBefore.Enabled = ShowAfterFormationFlag
            mnuEditAfter.Enabled = Not ShowAfterFormationFlag

            With SnapEditingRec
                XYZTOXYZX.SnapRecExtractHandleList(SnapEditingRec, NHandl, Handl)
                SNAPVIEWX.DisplayCallNamesFromHandleList(lblHandleName, cmdDefinition, ToolTip1, Handl, NHandl)


                ' Bit 2 wins over bit 256 if both are set; neither gives rotation 0.
                If ((.FlagMask And 2) <> 0) Then
                    RotationValue = -1
                    opt45Minus.Checked = True
                ElseIf ((.FlagMask And 256) <> 0) Then
                    RotationValue = 1
                    opt45Plus.Checked = True
                Else
                    RotationValue = 0
                    opt45Zero.Checked = True
                End If
            End With
            OrigRotationValue = RotationValue
            Redisplay(0)

            UpdateActiveCheckboxes()
            For I = 1 To 16
                Image2(I).Enabled = False
            Next I

            GroupBoxFacing.Refresh() : GroupBoxRoll.Refresh()
            ' The corner menus work only with exactly 8 positions.
            Dim Flag16 As Boolean = (SnapData.NPosition = 8)
            mnuActiveHeadCorners.Enabled = Flag16
            mnuActiveSideCorners.Enabled = Flag16
            UpdateFacing()
            Me.Invalidate()
            GridUpdate()
            MakeSureSelected()

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

    End Sub
	
    Private Sub HiddenFocus()
        Misc.SetFocusTo(rtfHidden)
    End Sub
	
    Private Sub ToolbarSelect_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarSelect.ItemClicked
        SelectDancer(Val(eventArgs.ClickedItem.Tag) + 1)
    End Sub
	
    ''' <summary>
    ''' Only one execute-call window is kept; it is created and owned by this form only when absent
    ''' or disposed, otherwise the same window is shown again.
    ''' </summary>
    Private Sub MeExecuteCall()
        Try

            If (FormSnapEditExecuteCall Is Nothing OrElse FormSnapEditExecuteCall.IsDisposed = True) Then
                FormSnapEditExecuteCall = New frmSnapEditExecuteCall
                With FormSnapEditExecuteCall
                    .CallingForm = Me
                    .Show(Me)
                End With
            Else
                FormSnapEditExecuteCall.Show()
            End If
            FormSnapEditExecuteCall.Activate()

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try
    End Sub

    Public Sub MeExecuteCallReset()
        MeResetEverything()
        MeExecuteCall()
    End Sub

    ''' <summary>
    ''' Runs CallName on the formation being shown (before or after) and stores the result into
    ''' SnapData. Every exit path, including an empty name, a parse failure, a call not found or an
    ''' exception, reaches LBL_DONE and shows the execute-call window again.
    ''' </summary>
    Public Sub MeExecuteCallDoIt(ByVal CallingForm As System.Windows.Forms.Form, ByRef CallName As String)


        Try

            If (CallName.Trim().Length <= 0) Then
                GoTo LBL_DONE
            End If

            Dim CallParsedFlag As Boolean
            Dim ErrorString As String = String.Empty
            Dim X(50) As Short
            Dim NX As Integer
            Dim NewDancerLimit As Integer
            Dim PartsForSquares As Boolean
            PARSCNAMX.ParseCallName(CallName, NX, X, NewDancerLimit, CallParsedFlag, ErrorString, PartsForSquares, 9)
            If (CallParsedFlag = False) Then
GoTo LBL_DONE
            End If

            Dim TargetFormation As New DatabaseCsdsX.StateDataRecord
            TargetFormation.Initialize()
            Dim SourceFormation As New DatabaseCsdsX.StateDataRecord
            SourceFormation.Initialize()
            MePopulateStateData(TargetFormation)
            Dim I As Integer
            ' All dancers are made active so the call moves the whole formation.
            For I = 1 To TargetFormation.NDancer
                TargetFormation.Active(I) = True
            Next I
            TargetFormation.CircularFlag = CheckBoxRoutX.CheckBoxIsChecked(chkBefCircular)

            Dim FoundInfo As New ExecuteCall1X.FoundInfoRecord
            Dim ExecuteCallRecX1 As ExecuteCall1X.ExecuteCallRecord
            ExecuteCallRecX1 = ExecuteCall1X.ExecuteCallInit("frmSnapEditRec.MeExecuteCall")
            ExecuteCall1X.ExecuteCall(ExecuteCallRecX1, TargetFormation, SourceFormation, X, NX, FoundInfo, ExecuteCall1X.XEQ.NO_PROMPT)
            If (FoundInfo.FoundFlag = False) Then
                Dim OutString As String = "Unable to execute call" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & CallName
                Dim Answer As MsgBoxResult
                Answer = MyMsgBox2X.MyMsgBox2Owner(CallingForm, OutString, MsgBoxStyle.Exclamation, "Call Not Found")
                GoTo LBL_DONE
            End If
            For I = 1 To SourceFormation.NDancer
                XCoord(I) = SourceFormation.X(I)
                YCoord(I) = SourceFormation.Y(I)
                DFacing(I) = SourceFormation.Facing(I)
                HexCcwRot(I) = SourceFormation.HexCcwRot(I)
                ' Roll is taken from the result only for the after formation; in before mode DRoll
                ' keeps its current values and they are written back as is.
                If (ShowAfterFormationFlag = True) Then
                    DRoll(I) = SourceFormation.Roll(I)
                End If
            Next I
            If (ShowAfterFormationFlag = True) Then
                For I = 1 To SnapData.NPosition
                    SnapData.AftX(I) = XCoord(I)
                    SnapData.AftY(I) = YCoord(I)
                    SnapData.AftFacing(I) = DFacing(I)
                    SnapData.AftRoll(I) = DRoll(I)
                    SnapData.AftHexCcwRot(I) = HexCcwRot(I)
                    ' Active flags are stored only for the after formation.
                    SnapData.AftActive(I) = SourceFormation.Active(I)
                Next I
            Else
                For I = 1 To SnapData.NPosition
                    SnapData.BefX(I) = XCoord(I)
                    SnapData.BefY(I) = YCoord(I)
                    SnapData.BefFacing(I) = DFacing(I)
                    SnapData.BefRoll(I) = DRoll(I)
                    SnapData.BefHexCcwRot(I) = HexCcwRot(I)
                Next I
            End If

            ' The call's rotation adds to the current one. Only -1, 0 and 1 select an option button;
            ' any other sum leaves the buttons as they were.
            RotationValue += SourceFormation.RotationValue
            Redisplay(0)

            UpdateRoll()
            UpdateFacing()

            Select Case RotationValue
                Case -1 : opt45Minus.Checked = True
                Case 0 : opt45Zero.Checked = True
                Case 1 : opt45Plus.Checked = True
            End Select

            Me.Invalidate()

            UpdateActiveCheckboxes()

            ' CallName is ByRef; the caller's text is cleared only after a successful execution
            ' and stays as typed otherwise.
            CallName = ""

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

LBL_DONE:

        MeExecuteCall()

    End Sub

    Private Sub comboMaxNBeat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxNBeat.SelectedIndexChanged
        UpdateBeats()
    End Sub

    Private Sub comboMinNBeat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMinNBeat.SelectedIndexChanged
        UpdateBeats()
    End Sub

    Private Sub txtTag_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTag.TextChanged
        If (LoadIpFlag = True) Then Exit Sub
        If (InitIpFlag = True) Then Exit Sub
        If (PopulateIpFlag = True) Then Exit Sub
        SnapEditingRec.Tag = txtTag.Text.Trim
    End Sub

    ''' <summary>
    ''' Keeps the beat range consistent: either both values are 0, or both are nonzero with Min
    ''' &lt;= Max. The combo that has focus keeps its value and the other gives way. Examples: Min
    ''' set to 5 with Max 3 makes Max 5; Min set to 0 with Max 6 makes Max 0; Max set to 2 with Min
    ''' 0 makes Min 1.
    ''' </summary>
    Private Sub UpdateBeats()
        If (LoadIpFlag = True) Then Exit Sub
        If (InitIpFlag = True) Then Exit Sub
        If (PopulateIpFlag = True) Then Exit Sub

        ' Setting a combo below fires SelectedIndexChanged and would reenter this method; the
        ' static flag stops that. Exceptions are caught, so the reset at the end always runs.
        Static BusyFlag As Boolean = False
        If (BusyFlag = True) Then Exit Sub
        BusyFlag = True
        Try


            Dim Min As Integer = ComboBoxRoutX.ComboBoxGetSelectedItemId(Me.comboMinNBeat)
            Dim Max As Integer = ComboBoxRoutX.ComboBoxGetSelectedItemId(Me.comboMaxNBeat)

            Dim MinNeedsChange As Boolean = False
            Dim MaxNeedsChange As Boolean = False

            If (Min > Max) Then
                If (ActiveControl Is comboMinNBeat) Then
                    Max = Min
                    MaxNeedsChange = True
                Else
                    Min = Max
                    MinNeedsChange = True
                End If
            End If
            If ((Min = 0) And (Max <> 0)) Then
                If (ActiveControl Is comboMinNBeat) Then
                    Max = 0
                    MaxNeedsChange = True
                Else
                    Min = 1
                    MinNeedsChange = True
                End If
            End If
            If ((Max = 0) And (Min <> 0)) Then
                If (ActiveControl Is comboMinNBeat) Then
                    Min = 0
                    MinNeedsChange = True
                Else
                    Max = Min
                    MaxNeedsChange = True
                End If
            End If
            If (MinNeedsChange = True) Then
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(Me.comboMinNBeat, Min)
            End If
            If (MaxNeedsChange = True) Then
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(Me.comboMaxNBeat, Max)
            End If

            SnapEditRecX.SnapEditingRec.MinNBeat = Min
            SnapEditRecX.SnapEditingRec.MaxNBeat = Max

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

        BusyFlag = False

    End Sub

    ''' <summary>
    ''' Builds the controls that form arrays. Every array is indexed from 1; element 0 is never
    ''' filled.
    ''' </summary>
    Private Sub InitializeControlArrays()

        Try

            Me.SuspendLayout()

            ReDim lblHandleName(20)
            ReDim cmdDefinition(20)
            ReDim lblActive(16)
            ReDim chkActive(16)
            ReDim Image2(16)

            For I As Integer = 1 To 20
                lblHandleName(I) = New System.Windows.Forms.Label()
                With lblHandleName(I)
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular)
                    .AutoSize = True
                    .BackColor = System.Drawing.SystemColors.ActiveCaption
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ActiveCaptionText
                    .Location = New System.Drawing.Point(511, 56)
                    .Name = PREFIX_LBL_HANDLENAME & I
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(79, 13)
                    .Text = ""
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                    AddHandler .DoubleClick, AddressOf Me.ControlArrayLblHandleNameDoubleClick
                End With
                Me.Controls.Add(lblHandleName(I))

            Next I

            For I As Integer = 1 To 20
                cmdDefinition(I) = New Button()
                With cmdDefinition(I)
                    .Name = PREFIX_BUTTON_DEFINITION & I
                    .Location = New System.Drawing.Point(488, 56)
                    .Size = New System.Drawing.Size(25, 25)
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                    .UseVisualStyleBackColor = True
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    AddHandler .Click, AddressOf Me.ControlArrayCmdDefinitionClickEvent
                End With
                Me.Controls.Add(cmdDefinition(I))
            Next I

            For I As Integer = 1 To 16
                lblActive(I) = New System.Windows.Forms.Label()
                With lblActive(I)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.WindowText
                    .Location = New System.Drawing.Point(32, 24)
                    .Name = PREFIX_LBL_ACTIVE & I
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(57, 17)
                    .Text = "#1 Man"
                    AddHandler .Click, AddressOf Me.ControlArrayLblActiveClick
                End With
                Me.GroupBoxActive.Controls.Add(lblActive(I))
            Next I

            For I As Integer = 1 To 16
                chkActive(I) = New System.Windows.Forms.CheckBox()
                With chkActive(I)
                    .BackColor = System.Drawing.SystemColors.Control
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Location = New System.Drawing.Point(16, 24)
                    .Name = PREFIX_CHK_ACTIVE & I
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(17, 13)
                    .UseVisualStyleBackColor = False
                    AddHandler .CheckStateChanged, AddressOf Me.ControlArrayChkActiveCheckStateChanged
                End With
                Me.GroupBoxActive.Controls.Add(chkActive(I))

            Next I

            For I As Integer = 1 To 16
                Image2(I) = New System.Windows.Forms.PictureBox()
                With Image2(I)
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .Location = New System.Drawing.Point(328, 92)
                    .Name = PREFIX_IMAGE2 & I
                    .Size = New System.Drawing.Size(DisplayRec.LargeDancerSize, DisplayRec.LargeDancerSize)
                    .TabStop = False
                End With
                Me.Controls.Add(Image2(I))
            Next I

            For I As Integer = 1 To 16
                ' Rows are 16 pixels apart starting at 28, replacing the Top set above.
                Dim X As Integer = 12 + 16 * I
                chkActive(I).Top = X
                lblActive(I).Top = X
            Next I


            Me.ResumeLayout()

        Catch ex As Exception

            ExceptionMessage(ex)

        End Try

    End Sub


End Class

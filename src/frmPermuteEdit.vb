Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VS = Microsoft.VisualBasic.Strings
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

''' <summary>
''' Two-step editor for a permute call. Step 1 picks start spots on a 4x4 grid lettered A-P. Step 2
''' fills a table with a new spot and facing for each starting direction. Results are written to
''' PermuteSpot, PermuteNewPosition and PermuteNewFacing only when Done passes every check.
''' </summary>
Friend Class frmPermuteEdit
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Cancel, as set in Load, unless the Done path completes, so closing by Cancel or Escape
    ''' reports Cancel.
    ''' </summary>
    Public ReturnValue As MsgBoxResult
    Public CallName As String

    ''' <summary>
    ''' Shown for an empty movement cell. It is read back the same as a blank cell and stored as 0.
    ''' </summary>
    Private Const EMPTY_CELL As String = "--"

    Private Const SFIELDNAME_ROWID As String = "ID"
    Private Const SFIELDNAME_COL1 As String = "Col1"
    Private Const SFIELDNAME_COL2 As String = "Col2"
    Private Const SFIELDNAME_COL3 As String = "Col3"
    Private Const SFIELDNAME_COL4 As String = "Col4"

    Private Const FFIELDNAME_ROWID As String = "ID"
    Private Const FFIELDNAME_ROWCH As String = "Fac"
    Private Const FFIELDNAME_COL_U As String = "U"
    Private Const FFIELDNAME_COL_R As String = "R"
    Private Const FFIELDNAME_COL_D As String = "D"
    Private Const FFIELDNAME_COL_L As String = "L"

    Private ThisFormFtt As Boolean = True

    ''' <summary>
    ''' Index 0 is unused. Spots 1 to 16 are letters A to P, laid out four to a row.
    ''' </summary>
    Private SelFlag(16) As Boolean
    Private CurState As Integer

    Private SpotsGridInfo As clsGridDataInformation
    Private SpotsGridDataTable As DataTable

    Private AfterGridInfo As clsGridDataInformation
    Private AfterGridDataTable As DataTable
  
    ''' <summary>
    ''' Recolours all 16 spot buttons from SelFlag.
    ''' </summary>
    Private Sub UpdateAllButtons()

        Dim I As Integer

        For I = 1 To 16
            UpdateButton(I)
        Next I

    End Sub

    ''' <summary>
    ''' Selected spots take the caption colours, others the normal control colours.
    ''' </summary>
    Private Sub UpdateButton(ByVal I As Integer)

        Dim tempForeColor As System.Drawing.Color
        Dim tempBackColor As System.Drawing.Color

        Try

            If SelFlag(I) = True Then
                tempForeColor = System.Drawing.SystemColors.ActiveCaptionText
                tempBackColor = System.Drawing.SystemColors.ActiveCaption
            Else
                tempForeColor = System.Drawing.SystemColors.WindowText
                tempBackColor = System.Drawing.SystemColors.Control
            End If

            With cmdStartSpots(I)
                .ForeColor = tempForeColor
                .BackColor = tempBackColor
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Back is only visible in step 2, so this always returns to step 1.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBack.Click

        CurState -= 1
        UpdateState()

    End Sub

    Private Sub cmdCancelEdits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelEdits.Click

        Me.Close()

    End Sub

    Private Sub cmdClearAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearAll.Click

        Dim I As Integer

        For I = 1 To 16
            SelFlag(I) = False
            UpdateButton(I)
        Next I

    End Sub

    Private Sub cmdInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInvert.Click

        Dim I As Integer

        For I = 1 To 16
            SelFlag(I) = Not SelFlag(I)
            UpdateButton(I)
        Next I

    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click

        Call SelReset()

    End Sub

    ''' <summary>
    ''' In step 1 this checks the spots and moves to step 2. In step 2 it checks every table cell
    ''' and stores the call.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContinue.Click

        Dim Col As String = String.Empty
        Dim InStr As String = String.Empty
        Dim I As Integer, J As Integer
        Dim FoundCount As Integer
        Dim CallText As String = String.Empty
        Dim SelCount As Integer
        Dim IsSym As Boolean
        Dim RowCh As String
        Dim Char2 As String

        Try

            If txtCallName.Text.Trim.Length <= 0 Then
                CallText = "Call name not specified."
                MyMsgBox2NoReturn(CallText, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid Data", MMB2.ME, 0, 0, 0, "", "", "")
                Call SetFocusTo(txtCallName)
                Exit Sub
            End If

            'Count how many positions are picked...
            SelCount = 0
            For I = 1 To 16
                If SelFlag(I) = True Then SelCount += 1
            Next I
            'Midline permutes may have 4 spots selected; all others should have 8...
            If (SelCount <> 4) And (SelCount <> 8) Then
                CallText = "Number of spots must be 8."
                MyMsgBox2NoReturn(CallText, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid Data", MMB2.ME, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            'Is formation symmetrical?
            IsSym = True
            For I = 1 To 8
                If SelFlag(I) <> SelFlag(17 - I) Then IsSym = False
            Next I

            If IsSym = False Then
                CallText = "Formation is not symmetric."
                MyMsgBox2NoReturn(CallText, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid Data", MMB2.ME, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            ' The table is checked only from step 2. Step 1 stops here after the spot checks.
            If CurState = 1 Then
                CurState += 1
                UpdateState()
                Exit Sub
            End If

            ' IsSym is reused as "all cells valid" from here on.
            IsSym = True
            For I = 1 To 4

                For J = 1 To 4

                    Select Case J
                        Case 1 : Col = "U"
                        Case 2 : Col = "R"
                        Case 3 : Col = "D"
                        Case 4 : Col = "L"
                    End Select

                    ' Rows are found by ID 1 to 4, the same IDs UpdateState gave to the first four
                    ' selected spots.
                    InStr = clsDataTable.CellGetByUniqueId_String(AfterGridDataTable, I, Col, 0).Trim.ToUpper
                    If InStr = EMPTY_CELL Then InStr = ""

                    Select Case InStr.Length

                        Case 0 'Empty, nothing to evaluate.

                        ' A valid entry is a new spot letter A-P followed by a facing U, R, D or
                        ' L, e.g. "KD".
                        Case 2

                            RowCh = VB.Mid(InStr, 1, 1)
                            If (RowCh >= "A" And RowCh <= "P") Then Else IsSym = False

                            Char2 = VB.Mid(InStr, 2, 1)
                            Select Case Char2
                                Case "U", "D", "R", "L" 'Nothing to do, acceptable...
                                Case Else : IsSym = False
                            End Select

                        Case Else : IsSym = False
                    End Select

                    If IsSym = False Then
                        CallText = "Bad value (" & InStr & ") in cell ROW=" & I & " COL=" & Col
                        MyMsgBox2NoReturn(CallText, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid Data", MMB2.ME, 0, 0, 0, "", "", "")
                        Exit Sub
                    End If

                Next J

            Next I

            ' Nothing is stored until every cell has passed, so a rejected entry leaves the
            ' earlier stored call untouched.
            CallName = txtCallName.Text.Trim

            ' Selected spots are stored in ascending order, e.g. E to L stores 5..12 in slots
            ' 1..8.
            FoundCount = 0
            For I = 1 To 16
                If SelFlag(I) = True Then
                    FoundCount += 1
                    PermuteSpot(FoundCount) = CByte(I)
                End If
            Next I
            'Ensure all other spots are cleared...
            For I = FoundCount + 1 To 16
                ' 255 marks an unused slot. SelReset ignores anything outside 1 to 16 when it
                ' reloads.
                PermuteSpot(I) = 255
            Next I

            'New (movement) position of each element...
            With GridAfter

                I = 0
                FoundCount = 0
                ' This walk must match the one in UpdateState so that table row N is the Nth
                ' selected spot. Each pair has one member in 1..8. So with eight spots, the first
                ' four are exactly those in A-H. With four spots, all four are taken.
                Do While (I < 16) And (FoundCount < 4)

                    I += 1

                    If SelFlag(I) = True Then

                        FoundCount += 1

                        For J = 1 To 4

                            Select Case J
                                Case 1 : Col = "U"
                                Case 2 : Col = "R"
                                Case 3 : Col = "D"
                                Case 4 : Col = "L"
                            End Select

                            InStr = clsDataTable.CellGetByUniqueId_String(AfterGridDataTable, FoundCount, Col, 0).Trim.ToUpper

                            ' 0 in both arrays means no movement for that spot and direction.
                            ' UpdateState shows it as "--".
                            If InStr = EMPTY_CELL OrElse InStr = "" Then
                                PermuteNewPosition(FoundCount, J) = 0
                                PermuteNewFacing(FoundCount, J) = 0
                            Else

                                ' Letter to spot number, e.g. "C" is 67 + 1 - 65 = 3.
                                PermuteNewPosition(FoundCount, J) = CByte(VS.Asc(VB.Mid(InStr, 1, 1)) + 1 - 65)
                                Select Case VB.Mid(InStr, 2, 1)
                                    ' Facing codes 1 to 4 follow the same U, R, D, L order as the
                                    ' columns, so J and the code share a numbering.
                                    Case "U" : PermuteNewFacing(FoundCount, J) = 1
                                    Case "R" : PermuteNewFacing(FoundCount, J) = 2
                                    Case "D" : PermuteNewFacing(FoundCount, J) = 3
                                    Case "L" : PermuteNewFacing(FoundCount, J) = 4
                                    Case Else : VB.MsgBox("Permute - Bad Facing Char = " & VB.Mid(InStr, 2, 1))
                                End Select

                            End If

                        Next J

                    End If

                Loop

            End With

            ReturnValue = MsgBoxResult.Ok
            Me.Close()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdSetAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetAll.Click

        Dim I As Integer

        For I = 1 To 16
            SelFlag(I) = True
            UpdateButton(I)
        Next I

    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown

        ' Runs only on the first activation. Later activations keep the user's current selection
        ' instead of reloading it from PermuteSpot.
        If ThisFormFtt = True Then
            ThisFormFtt = False
            Call SelReset()
            Call SetFocusTo(txtCallName)
        End If

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim cTop As Integer, cLeft As Integer
        Dim I As Integer, Y As Integer
        Dim iTop As Integer, iVertDist As Integer, iHeight As Integer
        Dim tabIndex As Integer

        Try

            ThisFormFtt = True

            ReturnValue = MsgBoxResult.Cancel

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Call SelectAllOnEnterTextBox(txtCallName)

            Call UseMainIcon(Me)

            Call ButtonSetPicture(cmdSetAll, 73, 0)
            Call ButtonSetPicture(cmdClearAll, 75, 0)
            Call ButtonSetPicture(cmdInvert, 76, 0)
            Call ButtonSetPicture(cmdReset, 34, 0)
            Call ButtonSetPicture(cmdBack, 84, 0)

            Call InitializeControlArrays()

            tabIndex = cmdStartSpots(16).TabIndex
            For I = 1 To 15
                cmdStartSpots(I).TabIndex = tabIndex
                tabIndex += 1
            Next I

            cTop = 0
            cLeft = 0
            Y = 0
            ' Buttons go in rows of four, 32 pixels apart. A sits at (40, 32), D at (136, 32) and
            ' E starts the next row at (40, 64).
            For I = 1 To 16
                If Y = 0 Then
                    cLeft = 8
                    cTop += 32
                End If
                cLeft += 32
                With cmdStartSpots(I)
                    .Text = VS.Chr(65 + I - 1)
                    Call ButtonMove(cmdStartSpots(I), cLeft, cTop, -1)
                    .Visible = True
                End With
                Y += 1
                If Y >= 4 Then Y = 0
            Next I

            lblTableLeft(0).Text = "D"
            lblTableLeft(1).Text = "a"
            lblTableLeft(2).Text = "n"
            lblTableLeft(3).Text = "c"
            lblTableLeft(4).Text = "e"
            lblTableLeft(5).Text = "r"
            lblTableLeft(6).Text = "s"

            ' The seven labels spell "Dancers" down the left of the table. The block of 3.5 label
            ' heights is centred on the grid's middle.
            iTop = Me.GridAfter.Top + Me.GridAfter.Height \ 2
            iVertDist = 0
            iHeight = Me.lblTableLeft(0).Height
            cTop = CInt(iTop - (3.5 * iHeight) - (3 * iVertDist) - 2)
            For I = 0 To 6
                With lblTableLeft(I)
                    .BackColor = Color.Transparent
                    .Left = Me.GridAfter.Left - 2 - Me.lblTableLeft(0).Width
                    .Top = cTop
                    cTop = cTop + iHeight + iVertDist
                    .Visible = True
                End With
            Next I

            txtCallName.Text = CallName

            Call GridInit()

            CurState = 1

            Call UpdateState()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the selection from the stored PermuteSpot list. Out-of-range slots such as 255 are
    ''' skipped.
    ''' </summary>
    Private Sub SelReset()

        Dim I As Integer, X As Integer

        Try

            For I = 1 To 16
                SelFlag(I) = False
            Next I

            For I = 1 To 16
                X = PermuteSpot(I)
                If (X >= 1) And (X <= 16) Then SelFlag(X) = True
            Next I

            Call UpdateAllButtons()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the controls for CurState. Entering step 2 rebuilds the table rows from the stored
    ''' movement arrays.
    ''' </summary>
    Private Sub UpdateState()

        Dim X As String = String.Empty
        Dim rowNew As DataRow
        Dim FoundCount As Integer
        Dim I As Short
        Dim J As Integer

        Try

            Select Case CurState

                Case 1

                    Me.Text = "Permute - Edit Start Spots"

                    Me.GroupBoxStartSpots.Visible = True
                    Me.GroupBoxMovementTable.Visible = False


                    Me.cmdContinue.Text = " &Next"
                    Call ButtonSetPicture(cmdContinue, 85, 0)
                    Me.cmdBack.Visible = False

                Case 2

                    Me.Text = "Permute - Edit Movement Table"

                    Me.GroupBoxStartSpots.Visible = False
                    Me.GroupBoxMovementTable.Visible = True

                    Me.cmdContinue.Text = " Done"
                    Call ButtonSetPicture(cmdContinue, 107, 0)
                    Me.cmdBack.Visible = True

                    Call XtraGridPopulateBefore(GridAfter, AfterGridDataTable)

                    FoundCount = 0
                    J = 0
                    ' Takes at most four rows. See the matching walk in cmdContinue_Click.
                    Do While (J < 16) And (FoundCount < 4)

                        J += 1
                        If (SelFlag(J) = True) Then

                            FoundCount += 1

                            With AfterGridDataTable

                                rowNew = .NewRow

                                rowNew(SFIELDNAME_ROWID) = FoundCount
                                ' The row label is the start spot's letter, e.g. J = 3 gives "C".
                                rowNew(FFIELDNAME_ROWCH) = VS.Chr(64 + J)

                                For I = 1 To 4

                                    If PermuteNewPosition(FoundCount, I) = 0 Then
                                        X = EMPTY_CELL
                                    Else
                                        ' Spot number back to its letter plus the facing
                                        ' character, e.g. 11 with facing 3 gives "K" followed by
                                        ' that character.
                                        X = VS.Chr(65 + PermuteNewPosition(FoundCount, I) - 1) & PermuteGetFacingCh(PermuteNewFacing(FoundCount, I))
                                    End If

                                    Select Case I
                                        Case 1 : rowNew(FFIELDNAME_COL_U) = X
                                        Case 2 : rowNew(FFIELDNAME_COL_R) = X
                                        Case 3 : rowNew(FFIELDNAME_COL_D) = X
                                        Case 4 : rowNew(FFIELDNAME_COL_L) = X
                                    End Select

                                Next I

                                .Rows.Add(rowNew)

                            End With

                        End If

                    Loop

                    Call XtraGridPopulateAfter(GridAfter, AfterGridDataTable)
                    Call SetFocusTo(GridAfter)

            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    'Arrays...

    Private Const PREFIX_LBL_TABLE_LEFT As String = "lblTableLeft"
    Private lblTableLeft() As System.Windows.Forms.Label

    Private Const PREFIX_CMD_START_SPOTS As String = "cmdStartSpots"
    Private cmdStartSpots() As System.Windows.Forms.Button

    ''' <summary>
    ''' Builds the 7 side labels (indices 0 to 6) and the 16 spot buttons (index 0 unused) at run
    ''' time.
    ''' </summary>
    Private Sub InitializeControlArrays()

        Dim I As Integer
        Dim factX As Single, factY As Single
        Dim width As Integer, height As Integer

        Try

            Me.SuspendLayout()

            ReDim lblTableLeft(6)
            ReDim cmdStartSpots(16)

            'lblTableLeft

            For I = 0 To 6

                lblTableLeft(I) = New System.Windows.Forms.Label

                With lblTableLeft(I)
                    .AutoSize = True
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Location = New System.Drawing.Point(128, 56)
                    ' The index is kept in the name after the prefix. cmdStartSpotsClick passes
                    ' the same prefix to ControlArrayIndex.
                    .Name = PREFIX_LBL_TABLE_LEFT & CStr(I)
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(15, 13)
                    .Font = New Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
                    .Text = "D"
                    .TextAlign = System.Drawing.ContentAlignment.TopCenter
                End With

                Me.GroupBoxMovementTable.Controls.Add(lblTableLeft(I))

            Next I

            'cmdStartSpots

            Call DpiGetScaleFactorsByForm(Me, factX, factY)

            ' The 25-pixel button grows with the DPI factor, e.g. 1.5 gives 37.5, which CInt
            ' rounds to 38.
            width = CInt(25.0! * factX)
            height = CInt(25.0! * factY)

            For I = 1 To 16

                cmdStartSpots(I) = New System.Windows.Forms.Button

                With cmdStartSpots(I)
                    .BackColor = System.Drawing.SystemColors.ButtonFace
                    .Location = New System.Drawing.Point(199, 128)
                    .Name = PREFIX_CMD_START_SPOTS & CStr(I)
                    .Size = New System.Drawing.Size(width, height)
                    .UseVisualStyleBackColor = False
                    AddHandler .Click, AddressOf cmdStartSpotsClick
                End With

                Me.GroupBoxStartSpots.Controls.Add(cmdStartSpots(I))

            Next I

            Me.ResumeLayout()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Toggles a spot and gives its mirror 17-Index the same state, so clicks keep the selection
    ''' symmetric.
    ''' </summary>
    Private Sub cmdStartSpotsClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Integer
        Dim Index2 As Integer

        Try

            Index = ControlArrayIndex(eventSender, PREFIX_CMD_START_SPOTS)

            SelFlag(Index) = Not SelFlag(Index)
            UpdateButton(Index)

            Index2 = 17 - Index
            SelFlag(Index2) = SelFlag(Index)
            UpdateButton(Index2)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub GridInit()

        Dim rowNew As DataRow
        Dim imgList As New ImageList
        Dim Letter As Integer
        Dim afterView As GridView
        Dim Num As Integer

        Try

            SpotsGridInfo = New clsGridDataInformation
            With SpotsGridInfo
                .ColumnAdd(SFIELDNAME_ROWID, 0, -1, "", GridCellStyleEnum.NotSet_Number, "")
                .ColumnAdd(SFIELDNAME_COL1, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
                .ColumnAdd(SFIELDNAME_COL2, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
                .ColumnAdd(SFIELDNAME_COL3, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
                .ColumnAdd(SFIELDNAME_COL4, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
            End With

            Call XtraGridInitGridView(GridStartSpots, "", GridViewOptionsEnum.All, GridColumnAutoSizeMode.ColumnHeader)
            SpotsGridDataTable = XtraGridCreateFromGridInfo(GridStartSpots, SpotsGridInfo, imgList, SFIELDNAME_ROWID)
            Call XtraGridFontSizePut(GridStartSpots, 12)

            ' Fills the preview grid with A-P in rows of four, matching the button layout. Row 2
            ' holds E to H.
            Letter = 65 'Ascii code for A
            For Num = 1 To 4

                With SpotsGridDataTable

                    rowNew = .NewRow

                    rowNew(SFIELDNAME_ROWID) = Num
                    rowNew(SFIELDNAME_COL1) = VS.Chr(Letter)
                    rowNew(SFIELDNAME_COL2) = VS.Chr(Letter + 1)
                    rowNew(SFIELDNAME_COL3) = VS.Chr(Letter + 2)
                    rowNew(SFIELDNAME_COL4) = VS.Chr(Letter + 3)

                    .Rows.Add(rowNew)

                    Letter += 4
                End With

            Next Num

            Call XtraGridColumnHeadersVisiblePut(GridStartSpots, False)
            Call XtraGridSelectionStyleNone(GridStartSpots)

            AfterGridInfo = New clsGridDataInformation
            With AfterGridInfo
                .ColumnAdd(FFIELDNAME_ROWID, 0, -1, "", GridCellStyleEnum.NotSet_Number, "")
                .ColumnAdd(FFIELDNAME_ROWCH, 70, -1, "", GridCellStyleEnum.NotSet_String, " ")
                .ColumnAdd(FFIELDNAME_COL_U, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
                .ColumnAdd(FFIELDNAME_COL_R, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
                .ColumnAdd(FFIELDNAME_COL_D, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
                .ColumnAdd(FFIELDNAME_COL_L, 70, -1, "", GridCellStyleEnum.NotSet_String, "")
            End With

            Call XtraGridInitGridView(GridAfter, "", GridViewOptionsEnum.All, GridColumnAutoSizeMode.ColumnHeader)
            AfterGridDataTable = XtraGridCreateFromGridInfo(GridAfter, AfterGridInfo, imgList, FFIELDNAME_ROWID)
            Call XtraGridFontSizePut(GridAfter, 12)

            Call XtraGridColumnHeadersCenterAll(GridAfter)
            afterView = CType(GridAfter.MainView, GridView)
            With afterView
                With .OptionsSelection
                    .EnableAppearanceFocusedRow = False
                    .EnableAppearanceFocusedCell = True
                End With
                .FocusRectStyle = DrawFocusRectStyle.CellFocus
            End With

            ' Only the four direction columns can be edited. ID and the row label stay fixed.
            Call XtraGridColumnEditablePut(GridAfter, FFIELDNAME_COL_U, True)
            Call XtraGridColumnEditablePut(GridAfter, FFIELDNAME_COL_R, True)
            Call XtraGridColumnEditablePut(GridAfter, FFIELDNAME_COL_D, True)
            Call XtraGridColumnEditablePut(GridAfter, FFIELDNAME_COL_L, True)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmd2x4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd2x4.Click

        Dim I As Integer

        ' Selects E to L, the two middle rows. 17-5 = 12, so the pattern is symmetric.
        For I = 1 To 4
            SelFlag(I) = False
        Next I

        For I = 5 To 12
            SelFlag(I) = True
        Next I

        For I = 13 To 16
            SelFlag(I) = False
        Next I

        Call UpdateAllButtons()

    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        Dim Index As Integer

        Try

            ' Cell text to spot number. The numeric ID column gives values below 1, so the range
            ' check skips it.
            Index = Asc(e.CellValue.ToString) - 65 + 1

            If Index >= 1 And Index <= 16 Then

                If SelFlag(Index) = True Then
                    With e.Appearance
                        .ForeColor = Color.Blue
                        .Font = FontChangeBold(.Font, True)
                    End With
                End If

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Shared ReadOnly RowChFont As New Font("Tahoma", 8.25!, FontStyle.Bold)

    Private Sub GridView2_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles GridView2.CustomDrawCell

        Try

            Select Case e.Column.FieldName

                ' Styles the row label column like a header, apart from the editable cells.
                Case FFIELDNAME_ROWCH

                    With e.Appearance
                        .Font = RowChFont
                        .BackColor = System.Drawing.SystemColors.Control
                        .ForeColor = System.Drawing.SystemColors.ControlText
                    End With

            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

End Class

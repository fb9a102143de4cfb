#Region "Imports"

Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Constants
Imports System.Drawing.Imaging


#End Region

Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

#Region "Contra Calls"

    Private Sub cmdContraShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContraShow.Click
        Dim Index As Integer

        Try
            ' Index stays 0 unless the lookup sets it, and a value of zero or less shows nothing.
            Csds2X.ContraCallsDatabase.SelectByContraPermStr(GetContraPermStr, Index)
            ContraCallExecuteByIndex(Index)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub ContraCallExecuteByIndex(ByVal Index As Integer)
        Dim Message As String
        Dim ContraCallsRecord As clsContraCallsDatabase.ContraCallsRecord

        Try
            If Index <= 0 Then
                Exit Sub
            End If
            ContraCallsRecord = Csds2X.ContraCallsDatabase.IndexToData(Index)

            Message = "{" & ContraCallsRecord.DisplayText & "  (" & ContraCallsRecord.NumberOfBeats & "); " & ContraCallsRecord.ExecutionText & "}"
            ' New messages are put in front, so the latest call is at the top of the buffer.
            rtfEditBuffer.Text = Message & vbLf & rtfEditBuffer.Text
            MeGo()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    Private Function GetContraPermStr() As String

        Dim Message As New System.Text.StringBuilder
        Try
            Dim Temp(4) As Integer
            Dim Perm(4) As Integer
            Dim Index(4) As Integer
            Dim L1 As Integer
            Dim L2 As Integer
            For L1 = 1 To 4
                ' The key sorts by X first and then by Y only while Y stays between -49 and 49.
                ' For example, X = 1, Y = -1 gives 99, and X = -1, Y = 1 gives -99.
                Temp(L1) = StateData(1).X(L1) * 100 + StateData(1).Y(L1)
            Next L1

            Qi4Sort(Temp, 4, Perm, Index)

            ' Perm is walked as a chain: Perm(0) names the first dancer and Perm(n) names the one
            ' after dancer n. Four steps give one "X,Y,Facing,Sex;" entry per dancer.
            L1 = Perm(0)
            For L2 = 1 To 4
                Message.Append(StateData(1).X(L1).ToString & ",")
                Message.Append(StateData(1).Y(L1).ToString & ",")
                Message.Append(StateData(1).Facing(L1).ToString & ",")
                Message.Append(StateData(1).Sex(L1).ToString & ";")
                L1 = Perm(L1)
            Next L2
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' If an exception is raised part way, the string built so far is still returned and used
        ' as the lookup key.
        GetContraPermStr = Message.ToString

    End Function


    ''' <summary>
    ''' Moves dancers between neighbouring sets for the contra call Handle. It returns True only
    ''' after the new positions are copied back into StateData. A wrong sequence type or a formation
    ''' mismatch returns False and leaves StateData unchanged.
    ''' </summary>
    Private Function ContraMoveOn(ByVal Handle As Short) As Boolean
        Dim i As Integer
        Dim Z As Integer
        Dim ValidationCount As Integer
        Dim CIdx As Integer
        Dim DIdx As Integer
        Dim SIdx As Integer
        Dim Set1 As Integer
        Dim Message As String
        Dim Success As Boolean = False

        Try
            ' Only sequence types 10, 11 and 12 use contra move-on tables.
            Select Case PassedSeqType
                Case 10, 11, 12
                    Select Case Handle
                        Case 2115
                            ContraMoveInit(1, EnumPos.LowerRight, 2, EnumPos.UpperLeft, 0, EnumDeltaSet.None)
                            ContraMoveInit(2, EnumPos.UpperRight, 2, EnumPos.LowerLeft, 0, EnumDeltaSet.None)
                            ContraMoveInit(3, EnumPos.UpperLeft, 0, EnumPos.LowerRight, 2, EnumDeltaSet.Left)
                            ContraMoveInit(4, EnumPos.LowerLeft, 0, EnumPos.UpperRight, 2, EnumDeltaSet.Left)
                        Case 2116
                            ContraMoveInit(1, EnumPos.LowerRight, 1, EnumPos.UpperLeft, 3, EnumDeltaSet.Left)
                            ContraMoveInit(2, EnumPos.UpperRight, 3, EnumPos.UpperRight, 3, EnumDeltaSet.None)
                            ContraMoveInit(3, EnumPos.UpperLeft, 3, EnumPos.LowerRight, 1, EnumDeltaSet.Right)
                            ContraMoveInit(4, EnumPos.LowerLeft, 1, EnumPos.LowerLeft, 1, EnumDeltaSet.None)
                        Case 2117
                            ContraMoveInit(1, EnumPos.LowerRight, 1, EnumPos.UpperLeft, 3, EnumDeltaSet.Left)
                            ContraMoveInit(2, EnumPos.UpperRight, 3, EnumPos.LowerLeft, 1, EnumDeltaSet.Right)
                            ContraMoveInit(3, EnumPos.UpperLeft, 3, EnumPos.LowerRight, 1, EnumDeltaSet.Right)
                            ContraMoveInit(4, EnumPos.LowerLeft, 1, EnumPos.UpperRight, 3, EnumDeltaSet.Left)
                        Case 2118
                            ContraMoveInit(1, EnumPos.LowerRight, 1, EnumPos.UpperLeft, 3, EnumDeltaSet.Right)
                            ContraMoveInit(2, EnumPos.UpperRight, 3, EnumPos.UpperRight, 3, EnumDeltaSet.None)
                            ContraMoveInit(3, EnumPos.UpperLeft, 3, EnumPos.LowerRight, 1, EnumDeltaSet.Left)
                            ContraMoveInit(4, EnumPos.LowerLeft, 1, EnumPos.LowerLeft, 1, EnumDeltaSet.None)
                        Case 2119
                            ContraMoveInit(1, EnumPos.LowerRight, 1, EnumPos.UpperLeft, 3, EnumDeltaSet.Right)
                            ContraMoveInit(2, EnumPos.UpperRight, 3, EnumPos.LowerLeft, 1, EnumDeltaSet.Left)
                            ContraMoveInit(3, EnumPos.UpperLeft, 3, EnumPos.LowerRight, 1, EnumDeltaSet.Left)
                            ContraMoveInit(4, EnumPos.LowerLeft, 1, EnumPos.UpperRight, 3, EnumDeltaSet.Right)
                        Case 2120
                            ContraMoveInit(1, EnumPos.LowerRight, 1, EnumPos.LowerRight, 1, EnumDeltaSet.None)
                            ContraMoveInit(2, EnumPos.UpperRight, 3, EnumPos.UpperRight, 3, EnumDeltaSet.Left)
                            ContraMoveInit(3, EnumPos.UpperLeft, 3, EnumPos.UpperLeft, 3, EnumDeltaSet.Left)
                            ContraMoveInit(4, EnumPos.LowerLeft, 1, EnumPos.LowerLeft, 1, EnumDeltaSet.None)
                        Case 2121
                            ContraMoveInit(1, EnumPos.LowerRight, 1, EnumPos.LowerLeft, 0, EnumDeltaSet.None)
                            ContraMoveInit(2, EnumPos.UpperRight, 3, EnumPos.UpperLeft, 0, EnumDeltaSet.None)
                            ContraMoveInit(3, EnumPos.UpperLeft, 3, EnumPos.UpperRight, 2, EnumDeltaSet.Left)
                            ContraMoveInit(4, EnumPos.LowerLeft, 1, EnumPos.LowerRight, 2, EnumDeltaSet.Left)
                        Case 2122
                            ContraMoveInit(1, EnumPos.LowerRight, 2, EnumPos.LowerRight, 2, EnumDeltaSet.None)
                            ContraMoveInit(2, EnumPos.UpperRight, 2, EnumPos.UpperRight, 2, EnumDeltaSet.None)
                            ContraMoveInit(3, EnumPos.UpperLeft, 0, EnumPos.UpperLeft, 0, EnumDeltaSet.Right)
                            ContraMoveInit(4, EnumPos.LowerLeft, 0, EnumPos.LowerLeft, 0, EnumDeltaSet.Right)
                        Case 2123
                            ' This call uses coordinates outside the unit corners. After-values
                            ' copy the before-values, so dancers keep their spot and facing and
                            ' only change set.
                            With ContraMoveOnArray(1)
                                .BefX = -1
                                .BefY = 0
                                .BefFac = 1
                                .AftX = .BefX
                                .AftY = .BefY
                                .AftFac = .BefFac
                                .DeltaSet = EnumDeltaSet.Left
                            End With

                            With ContraMoveOnArray(2)
                                .BefX = 1
                                .BefY = 2
                                .BefFac = 1
                                .AftX = .BefX
                                .AftY = .BefY
                                .AftFac = .BefFac
                                .DeltaSet = EnumDeltaSet.None
                            End With

                            With ContraMoveOnArray(3)
                                .BefX = 1
                                .BefY = 0
                                .BefFac = 3
                                .AftX = .BefX
                                .AftY = .BefY
                                .AftFac = .BefFac
                                .DeltaSet = EnumDeltaSet.Right
                            End With

                            With ContraMoveOnArray(4)
                                .BefX = -1
                                .BefY = -2
                                .BefFac = 3
                                .AftX = .BefX
                                .AftY = .BefY
                                .AftFac = .BefFac
                                .DeltaSet = EnumDeltaSet.None
                            End With

                        Case 2124
                            ContraMoveInit(1, EnumPos.LowerRight, 0, EnumPos.LowerLeft, 0, EnumDeltaSet.None)
                            ContraMoveInit(2, EnumPos.UpperRight, 0, EnumPos.UpperLeft, 0, EnumDeltaSet.None)
                            ContraMoveInit(3, EnumPos.UpperLeft, 2, EnumPos.UpperRight, 2, EnumDeltaSet.Left)
                            ContraMoveInit(4, EnumPos.LowerLeft, 2, EnumPos.LowerRight, 2, EnumDeltaSet.Left)
                        Case Else
                            MsgBox("ContraMoveOn, unexpected handle = " & CInt(Handle))
                    End Select
                    ' Every dancer of set 1 is compared with every table slot, and the count must
                    ' equal NDancer exactly. Position and facing must both match. The slot loop
                    ' runs to NDancer, so NDancer must not exceed the four entries the table
                    ' fills.
                    ValidationCount = 0
                    For CIdx = 1 To NDancer
                        For SIdx = 1 To NDancer
                            If StateData(1).X(CIdx) = ContraMoveOnArray(SIdx).BefX AndAlso StateData(1).Y(CIdx) = ContraMoveOnArray(SIdx).BefY AndAlso StateData(1).Facing(CIdx) = ContraMoveOnArray(SIdx).BefFac Then
                                ValidationCount += 1
                            End If
                        Next SIdx
                    Next CIdx

                    If ValidationCount <> NDancer Then
                        Message = "ContraMoveOn, incorrect formation for handle = " & CInt(Handle) & vbNewLine & vbNewLine & Csds2X.ListDatabase.HandleToCallName(Handle)
                        ' On mismatch nothing has been written yet, so StateData keeps the old
                        ' formation.
                        MoveOnError(Message)
                        Exit Function
                    End If

                    ' Results go to a scratch array first so that a dancer moved into a set is not
                    ' overwritten or read again before that set's own dancers have been read.
                    Dim Temp(NSet, NDancer) As StructCsfxy
                    For Set1 = 1 To NSet
                        For DIdx = 1 To NDancer
                            SIdx = 0
                            For Z = 1 To 4
                                ' Only position is matched here, not facing; facing was checked
                                ' for set 1 alone, and the other sets are assumed to hold the same
                                ' formation.
                                If StateData(Set1).X(DIdx) = ContraMoveOnArray(Z).BefX AndAlso StateData(Set1).Y(DIdx) = ContraMoveOnArray(Z).BefY Then
                                    SIdx = Z
                                End If
                            Next Z
                            If SIdx <= 0 Then
                                MsgBox("ContraMoveOn, error")
                            Else
                                Select Case ContraMoveOnArray(SIdx).DeltaSet
                                    Case EnumDeltaSet.Left
                                        ' Sets wrap around. With NSet = 3, Left from set 1 goes to
                                        ' set 3 and Right from set 3 goes to set 1.
                                        i = Set1 - 1
                                        If i < 1 Then
                                            i += NSet
                                        End If
                                    Case EnumDeltaSet.None
                                        i = Set1
                                    Case EnumDeltaSet.Right
                                        i = Set1 + 1
                                        If i > NSet Then
                                            i -= NSet
                                        End If
                                End Select

                                ' The dancer lands at index SIdx in the target set, so after the
                                ' move each set's dancers are ordered by table slot rather than by
                                ' their old index.
                                With Temp(i, SIdx)
                                    .C = StateData(Set1).Couple(DIdx)
                                    .S = StateData(Set1).Sex(DIdx)
                                    .F = ContraMoveOnArray(SIdx).AftFac
                                    .X = ContraMoveOnArray(SIdx).AftX
                                    .Y = ContraMoveOnArray(SIdx).AftY
                                End With

                            End If

                        Next DIdx
                    Next Set1
                    For Set1 = 1 To NSet
                        For DIdx = 1 To NDancer
                            With StateData(Set1)
                                .Couple(DIdx) = Temp(Set1, DIdx).C
                                .Sex(DIdx) = Temp(Set1, DIdx).S
                                .Facing(DIdx) = Temp(Set1, DIdx).F
                                .X(DIdx) = Temp(Set1, DIdx).X
                                .Y(DIdx) = Temp(Set1, DIdx).Y
                            End With
                        Next DIdx
                    Next Set1
                Case Else
                    MsgBox("ContraMoveOn not applicable for PassedSeqType = " & PassedSeqType)
                    Exit Function
            End Select
            Success = True

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Success
    End Function


    Private Function TokenIsContraCall(ByVal Handle As Short) As Boolean
        Select Case Handle
            ' The range includes 2125 to 2127, which have no table in ContraMoveOn.
            Case 2115 To 2127
                Return True
        End Select
        Return False
    End Function


#End Region

#Region "Code for Kaleidoscope, Exploding"

    ''' <summary>
    ''' Fills one move-on slot. Corners map to X and Y of -1 or 1, with Upper meaning Y = -1. A
    ''' position outside the four cases leaves the slot's previous coordinates in place.
    ''' </summary>
    Private Sub ContraMoveInit(ByVal Index As Integer, ByVal BefPos As EnumPos, ByVal BefFac As Short, ByVal AftPos As EnumPos, ByVal AftFac As Short, ByVal DeltaSet As EnumDeltaSet)

        With ContraMoveOnArray(Index)
            Select Case BefPos
                Case EnumPos.UpperLeft
                    .BefX = -1
                    .BefY = -1
                Case EnumPos.UpperRight
                    .BefX = 1
                    .BefY = -1
                Case EnumPos.LowerLeft
                    .BefX = -1
                    .BefY = 1
                Case EnumPos.LowerRight
                    .BefX = 1
                    .BefY = 1
            End Select
            .BefFac = BefFac

            Select Case AftPos
                Case EnumPos.UpperLeft
                    .AftX = -1
                    .AftY = -1
                Case EnumPos.UpperRight
                    .AftX = 1
                    .AftY = -1
                Case EnumPos.LowerLeft
                    .AftX = -1
                    .AftY = 1
                Case EnumPos.LowerRight
                    .AftX = 1
                    .AftY = 1
            End Select
            .AftFac = AftFac
            .DeltaSet = DeltaSet
        End With

    End Sub

#End Region

#Region "View Bitmap"


    Private Sub mnuViewFormationBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewFormationBitmap.Click
        MeViewBitmap()
    End Sub


    ''' <summary>
    ''' Sequence type 16 uses the exploding layout and 6, 8 and 9 the kaleidoscope layout. Every
    ''' other type falls back to the plain formation bitmap.
    ''' </summary>
    Private Sub MeViewBitmap()
        Select Case PassedSeqType
            Case 16
                MeUpdateCompositeExploding()
            Case 6, 8, 9
                MeUpdateCompositeKaleidoscope()
            Case Else
                MeFormationBitmap()
        End Select

    End Sub


    Private Sub MeUpdateCompositeExploding()
        Dim x As Integer
        Dim y As Integer
        Dim LBitmap As Integer
        Dim TBitmap As Integer
        Dim RBitmap As Integer
        Dim BBitmap As Integer

        Try
            ' The bounds assume PictureBox4 is the top-left panel and PictureBox2 the bottom-right
            ' one. For example, with PictureBox4.Left = 10, PictureBox2.Left = 200 and Width =
            ' 100, the composite is 290 wide.
            LBitmap = PictureBox4.Left
            RBitmap = PictureBox2.Left + PictureBox2.Width
            TBitmap = PictureBox4.Top
            BBitmap = PictureBox2.Top + PictureBox2.Height

            With PictureComposite
                .BorderStyle = BorderStyle.None
                .Left = 48
                .Top = 48
                .Width = RBitmap - LBitmap
                .Height = BBitmap - TBitmap
                ' A width or height of zero or less makes New Bitmap throw, and the handler below
                ' reports it.
                If .Image IsNot Nothing Then .Image.Dispose()
                .Image = New Bitmap(.Width, .Height)
                ' A new Bitmap starts fully transparent, so it is filled white to keep gaps
                ' between panels from showing as transparent.
                PictureBoxFillRectangle(PictureComposite, 0, 0, .Width, .Height, Color.White)
            End With

            ' Each panel is drawn at its offset from the composite's top-left corner, which keeps
            ' the on-screen spacing.
            x = PictureBox1.Left - LBitmap
            y = PictureBox1.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox1)

            x = PictureBox2.Left - LBitmap
            y = PictureBox2.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox2)

            x = PictureBox3.Left - LBitmap
            y = PictureBox3.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox3)

            x = PictureBox4.Left - LBitmap
            y = PictureBox4.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox4)

            ' The inner panel's background is filled before PictureBox5 to PictureBox8 are drawn,
            ' so the images stay on top of it. Reversing the order would cover them.
            If PictureBox5.Visible Then
                x = PanelExplodingInner.Left - LBitmap
                y = PanelExplodingInner.Top - TBitmap
                PictureBoxFillRectangle(PictureComposite, x, y, PanelExplodingInner.Width, PanelExplodingInner.Height, ExplodingColorDisabled)
                x = PictureBox5.Left - LBitmap
                y = PictureBox5.Top - TBitmap
                PictureBoxInsertImage(PictureComposite, x, y, PictureBox5)

                x = PictureBox6.Left - LBitmap
                y = PictureBox6.Top - TBitmap
                PictureBoxInsertImage(PictureComposite, x, y, PictureBox6)

                x = PictureBox7.Left - LBitmap
                y = PictureBox7.Top - TBitmap
                PictureBoxInsertImage(PictureComposite, x, y, PictureBox7)

                x = PictureBox8.Left - LBitmap
                y = PictureBox8.Top - TBitmap
                PictureBoxInsertImage(PictureComposite, x, y, PictureBox8)

                ' PictureBox9 is drawn only when PictureBox5 is also visible.
                If PictureBox9.Visible Then
                    x = PictureBox9.Left - LBitmap
                    y = PictureBox9.Top - TBitmap
                    PictureBoxInsertImage(PictureComposite, x, y, PictureBox9)
                End If
            End If
            ImageView(Me, PictureComposite.Image, "Formation View", "", 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub MeUpdateCompositeKaleidoscope()
        Dim x As Integer
        Dim y As Integer
        Dim LBitmap As Integer
        Dim TBitmap As Integer
        Dim RBitmap As Integer
        Dim BBitmap As Integer

        Try
            ' Here the vertical extent runs from PictureBox3's top to PictureBox1's bottom, unlike
            ' the exploding layout.
            LBitmap = PictureBox4.Left
            RBitmap = PictureBox2.Left + PictureBox2.Width
            TBitmap = PictureBox3.Top
            BBitmap = PictureBox1.Top + PictureBox1.Height

            With PictureComposite
                .BorderStyle = BorderStyle.None
                .Left = 48
                .Top = 48
                .Width = RBitmap - LBitmap
                .Height = BBitmap - TBitmap
                If .Image IsNot Nothing Then .Image.Dispose()
                .Image = New Bitmap(.Width, .Height)
                PictureBoxFillRectangle(PictureComposite, 0, 0, .Width, .Height, Color.White)
            End With

            x = PictureBox1.Left - LBitmap
            y = PictureBox1.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox1)

            x = PictureBox2.Left - LBitmap
            y = PictureBox2.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox2)

            x = PictureBox3.Left - LBitmap
            y = PictureBox3.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox3)

            x = PictureBox4.Left - LBitmap
            y = PictureBox4.Top - TBitmap
            PictureBoxInsertImage(PictureComposite, x, y, PictureBox4)

            ImageView(Me, PictureComposite.Image, "Formation View", "", 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region


End Class

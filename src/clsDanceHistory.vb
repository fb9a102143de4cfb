Friend Class clsDanceHistory

    '#########################################################
    ' Share functions (or could be a module)
    '########################################################

    Const MAX_N_DANCE_HISTORY As Integer = 20
    Const REGISTRY_COUNT_STR As String = "NDanceHistory"
    Const REGISTRY_PREFIX_STR As String = "DanceHistory"

    Dim NDanceHistory As Integer
    ''' <summary>
    ''' Entries use 1 to NDanceHistory, with 1 the most recent; element 0 is unused.
    ''' </summary>
    Dim DanceHistory(MAX_N_DANCE_HISTORY) As String

    Public Function MaxNDanceHistory() As Integer
        Return MAX_N_DANCE_HISTORY
    End Function

    Public Function DanceNameFromIndex(ByVal Index As Integer) As String
        ' Valid indexes are 1 to NDanceHistory; anything else returns an empty string.
        If Index < 1 Or Index > NDanceHistory Then
            Return ""
        Else
            Return DanceHistory(Index)
        End If
    End Function

    Public Sub AddDanceName(ByVal PassedDanceName As String)

        Dim DanceName As String
        Dim IDanceHistory As Integer
        Dim I As Integer

        Try

            DanceName = PassedDanceName.Trim
            If DanceName.Length <= 0 Then Exit Sub

            '------------------------------------------
            ' Remove duplicate name from history list
            '------------------------------------------
            For IDanceHistory = 1 To NDanceHistory
                ' Case-insensitive match. Duplicates are only blanked here; the call below drops
                ' blank entries and closes the gaps.
                If StrComp(DanceHistory(IDanceHistory), DanceName, CompareMethod.Text) = 0 Then
                    DanceHistory(IDanceHistory) = ""
                End If
            Next

            ' Must run before the shift so NDanceHistory counts only non-blank entries.
            MeRemoveNonExistentDances()

            '-----------------------------------
            ' Move history down and insert name
            '-----------------------------------
            If DanceName <> "DANCEMPT" Then
                ' When the list is full, the count stays at 20 and the shift drops the oldest
                ' entry.
                If NDanceHistory >= MAX_N_DANCE_HISTORY Then
                    NDanceHistory = MAX_N_DANCE_HISTORY
                Else
                    NDanceHistory = NDanceHistory + 1
                End If
                ' Copies from the end downward so no entry is overwritten before it moves.
                For I = NDanceHistory To 2 Step -1
                    DanceHistory(I) = DanceHistory(I - 1)
                Next
                DanceHistory(1) = DanceName
            End If

            '-----------------------------
            ' update menus and registry
            '-----------------------------

            frmMain.DanceHistoryUpdateMenu()

            If Csds2X.DanceViewLoadedFlag Then
                Csds2X.FormDanceView.DanceHistoryUpdateMenu()
            End If

            RegistryWrite()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeRemoveNonExistentDances()

        '==========================================================================================
        ' remove deleted or renamed dances from the history list
        ' Should always be called just before any use of NDanceHistory
        '==========================================================================================

        Dim NHistoryRevised As Integer
        Dim IDanceHistory As Integer

        Try

            NHistoryRevised = 0
            ' Compacts in place and keeps order; the write index never passes the read index.
            ' Slots above the new count keep their old text.
            For IDanceHistory = 1 To NDanceHistory
                If DanceHistory(IDanceHistory).Length > 0 Then
                    If Not DanceSelectX.DanceExists(DanceHistory(IDanceHistory)) Then
                        DanceHistory(IDanceHistory) = ""
                    End If
                End If
                If DanceHistory(IDanceHistory).Length > 0 Then
                    NHistoryRevised = NHistoryRevised + 1
                    DanceHistory(NHistoryRevised) = DanceHistory(IDanceHistory)
                End If
            Next
            NDanceHistory = NHistoryRevised

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub UpdateMenu(ByRef mnuDanceHistory() As ToolStripMenuItem,
                          ByRef mnuDash As ToolStripSeparator)

        Dim StrPrefix As String
        Dim DanceHasBeenLoaded As Boolean
        Dim MnuMax As Integer
        Dim IMnuHi As Integer
        Dim IMnu As Integer
        Dim IDanceHistory As Integer

        Try

            '------------------------------------------
            ' First, remove non existant dances
            '------------------------------------------
            MeRemoveNonExistentDances()

            '-------------------------
            ' update menu for history
            '-------------------------
            DanceHasBeenLoaded = False
            ' Item 0 of the menu array is not used, and only as many entries as there are items
            ' are shown.
            MnuMax = mnuDanceHistory.Length - 1
            IMnuHi = NDanceHistory
            If IMnuHi > MnuMax Then
                IMnuHi = MnuMax
            End If
            For IDanceHistory = 1 To IMnuHi
                With mnuDanceHistory(IDanceHistory)
                    ' Items 1 to 9 get an access-key digit. "&1   " shows as four characters,
                    ' matching Space(4) for later items.
                    If IDanceHistory <= 9 Then
                        StrPrefix = "&" & IDanceHistory & "   "
                    Else
                        StrPrefix = Space(4)
                    End If
                    .Text = StrPrefix & AmpersandX.Ampersand(DanceRoutines.DanceDescriptionFromDanceName(DanceHistory(IDanceHistory))) & "  (" & DanceHistory(IDanceHistory) & ")"
                    .Visible = True
                    DanceHasBeenLoaded = True
                End With
            Next
            For IMnu = IMnuHi + 1 To MnuMax
                mnuDanceHistory(IMnu).Visible = False
            Next

            ' The separator shows only when at least one entry is listed.
            mnuDash.Visible = DanceHasBeenLoaded

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub RegistryRead()
        ' The count is clamped to 0..20, with 0 as the default.
        NDanceHistory = RegistryX.RegistryReadInt32WithRange(REGISTRY_COUNT_STR, 0, MAX_N_DANCE_HISTORY, 0)
        For I As Integer = 1 To MAX_N_DANCE_HISTORY
            DanceHistory(I) = RegistryX.RegistryReadString(REGISTRY_PREFIX_STR & I, "")
        Next
    End Sub

    Public Sub RegistryWrite()

        ' Nothing is written while MainAbortProgramFlag is set. Otherwise all 20 slots are saved,
        ' including those above the count.
        If CSDS1.MainAbortProgramFlag Then Exit Sub

        RegistryX.RegistryWriteInt32(REGISTRY_COUNT_STR, NDanceHistory)
        For I As Integer = 1 To MAX_N_DANCE_HISTORY
            RegistryX.RegistryWriteString(REGISTRY_PREFIX_STR & I, DanceHistory(I))
        Next
    End Sub

    Public Sub New()
        RegistryRead()
    End Sub

End Class

Imports csds2
Class clsToolbarColors
    Const REG_COLOR_BACKGROUND As String = "ToolbarColorBackground"
    Const REG_COLOR_FOREGROUND As String = "ToolbarColorForeground"

    Friend Shared Sub RegistryRead()
        'Read the stored settings from the Registry
        Try
            ' If the first read throws, the second is not attempted and the error is reported.
            ToolbarRoutX.ColorToolbarBackground = RegistryX.RegistryReadColor(REG_COLOR_BACKGROUND, ToolbarRoutX.DEFAULT_COLOR_TOOLBAR_BACKGROUND)
            ToolbarRoutX.ColorToolbarForeground = RegistryX.RegistryReadColor(REG_COLOR_FOREGROUND, ToolbarRoutX.DEFAULT_COLOR_TOOLBAR_FOREGROUND)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Friend Shared Sub RegistryWrite()
        Try
            'Write the selected settings to the Registry
            RegistryX.RegistryWriteColor(REG_COLOR_BACKGROUND, ToolbarRoutX.ColorToolbarBackground)
            ' These use the same keys that RegistryRead reads, so the colours survive a restart.
            RegistryX.RegistryWriteColor(REG_COLOR_FOREGROUND, ToolbarRoutX.ColorToolbarForeground)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Friend Shared Sub PromptUser()
        'Displays the form used to set system wide Toolbar Color settings.
        With New frmToolbarColors
            ' This is modal and returns only once the dialog closes.
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Only the two colour properties are set, so calling this repeatedly is harmless.
    ''' </summary>
    Friend Shared Sub ToolbarRefresh(ByVal ToolStrip1 As ToolStrip)
        'This routine should be called EACH TIME the Toolbar is made active.
        Try
            With ToolStrip1
                .BackColor = ToolbarRoutX.ColorToolbarBackground
                .ForeColor = ToolbarRoutX.ColorToolbarForeground
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Friend Shared Sub UpdateAllForms()
        'A request has been made via the Preferences Menu to update the Toolbar Colors on All Open Forms.

        Try
            'For each open Form...
            For Each frm As Form In Application.OpenForms
                ' Only forms whose handle exists and that belong to this thread are touched, so
                ' their controls can be changed directly without Invoke.
                If (frm.InvokeRequired = False) AndAlso (frm.IsHandleCreated = True) Then
                    For Each ctl As Control In frm.Controls
                        If ctl IsNot Nothing Then
                            If TypeOf ctl Is ToolStrip Then
                                Dim str_Name = ctl.Name
                                ' InStr returns 0 when the text is absent and CompareMethod.Text
                                ' ignores case, so any strip whose name contains "menu" or "mnu"
                                ' (e.g. "mnuMain") is skipped. MenuStrip derives from ToolStrip,
                                ' so this name test is what leaves menu bars alone.
                                If (InStr(str_Name, "menu", CompareMethod.Text) < 1) AndAlso (InStr(str_Name, "mnu", CompareMethod.Text) < 1) Then
                                    ToolbarRefresh(CType(ctl, ToolStrip))
                                End If
                            ElseIf TypeOf ctl Is TabControl Then
                                Dim ctlTabControl As TabControl = CType(ctl, TabControl)
                                ' TabPages holds every page, including those not currently shown.
                                For Each ctlTabPage As TabPage In ctlTabControl.TabPages
                                    UpdateAllFormsRecursion(ctlTabPage)
                                Next
                                ctlTabControl = Nothing
                            Else
                                If ctl.HasChildren Then
                                    UpdateAllFormsRecursion(ctl)
                                End If
                            End If
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Any exception ends this level quietly. Strips after the failing control at this level are
    ''' not updated, but the caller's loop carries on.
    ''' </summary>
    Private Shared Sub UpdateAllFormsRecursion(ByVal PassedControl As Control)
        ' Recursive routine used to update all Toolbar Colors on All Open Forms.
        Try
            'For each control...
            For Each ctl As Control In PassedControl.Controls

                If TypeOf ctl Is ToolStrip Then
                    Dim str_Name = ctl.Name
                    If (InStr(str_Name, "menu", CompareMethod.Text) < 1) AndAlso (InStr(str_Name, "mnu", CompareMethod.Text) < 1) Then
                        ToolbarRefresh(CType(ctl, ToolStrip))
                    End If
                ElseIf TypeOf ctl Is TabControl Then
                    Dim ctlTabControl As TabControl = CType(ctl, TabControl)
                    For Each ctlTabPage As TabPage In ctlTabControl.TabPages
                        UpdateAllFormsRecursion(ctlTabPage)
                    Next
                    ctlTabControl = Nothing
                Else
                    If ctl.HasChildren Then
                        UpdateAllFormsRecursion(ctl)
                    End If
                End If

            Next
        Catch
        End Try
    End Sub

End Class

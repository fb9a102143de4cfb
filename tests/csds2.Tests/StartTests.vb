Imports System.Windows.Forms
Imports csds2

' The program's start, run as frmMain's timerLoad runs it (CSDSINITX.CsdsInit), for a new user on a new
' data folder with no user key. A timer on the same thread answers the dialogs as a user would.
Public Class StartTests

    <Fact> Public Sub StartReachesTheLicenceCheckAndRefusesAnInvalidKey()
        Dim Seen As New List(Of String)
        Dim OkayFlag As Boolean = True
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Try
                    Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "csdsT" & Environment.TickCount Mod 100000)
                    IO.Directory.CreateDirectory(Folder)
                    RegistryX.RegistryWriteString(AppDataFolderX.REG_APP_DATA_FOLDER, Folder)
                    ' frmMain is made but not shown: shown, its timerLoad would run the same start and end
                    ' the program (CsdsAbort) when the key is refused.
                    Dim Main As frmMain = csds2.My.MyProject.Forms.frmMain
                    Dim Watch As New Timer With {.Interval = 100}
                    AddHandler Watch.Tick,
                        Sub()
                            For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If F Is Main Then Continue For
                                Seen.Add(F.Name)
                                Select Case F.Name
                                    Case "frmUserKeyEnter"
                                        CType(F, frmUserKeyEnter).MaskEdBox1.Text = "ABCD-EFGH-IJKL"
                                        CType(F, frmUserKeyEnter).cmdOK.PerformClick()
                                    Case "frmUserKeyInvalid"
                                        CType(F, frmUserKeyInvalid).cmdCancel.PerformClick()
                                    Case Else
                                        F.Close()
                                End Select
                            Next
                        End Sub
                    Watch.Start()
                    CSDSINITX.CsdsInit(OkayFlag)
                    Watch.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(120000), "the start did not return")
        Assert.Null(Failure)
        Assert.Contains("frmUserKeyEnter", Seen)
        Assert.Contains("frmUserKeyInvalid", Seen)
        Assert.DoesNotContain("frmAppFolder", Seen)
        Assert.False(OkayFlag)
        Assert.Equal("ABCD-EFGH-IJKL", USERROUTX.UserKey)
    End Sub
End Class

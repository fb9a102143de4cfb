''' <summary>
''' Tools of the System and Help menus: the registry viewer, the error log (ErrorLog.txt in the
''' data folder, written by ErrorLogAppend) and the icon files of the master image list.
''' </summary>
Module SystemToolsX
    Private Const ERROR_LOG_FILENAME As String = "ErrorLog.txt"

    ' A window with a list or a text and the buttons asked for (left to right); returns it unshown.
    Private Function MeToolForm(ByVal Caption As String, ByVal Body As Control, ByVal ButtonText() As String, ByVal Handler As EventHandler) As Form
        Dim F As New Form With {.Text = Caption, .Size = New Size(760, 520), .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False}
        Dim Bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        ' The bar flows right to left, so adding the buttons from the last one back puts them on
        ' screen in the order given, with the last one at the right edge.
        For I As Integer = ButtonText.Length - 1 To 0 Step -1
            Dim B As New Button With {.Text = ButtonText(I), .Width = 100, .Name = "cmd" & I}
            ' A button labelled Close closes the window and also answers Esc as the cancel button;
            ' every other button shares Handler, which tells them apart by the sender's text.
            If ButtonText(I) = "Close" Then
                F.CancelButton = B
                AddHandler B.Click, Sub() F.Close()
            Else
                AddHandler B.Click, Handler
            End If
            Bar.Controls.Add(B)
        Next
        ' Docking is laid out from the last-added control back, so adding Bar after Body gives the
        ' bar its bottom strip before Body fills the rest.
        Body.Dock = DockStyle.Fill
        F.Controls.Add(Body)
        F.Controls.Add(Bar)
        Return F
    End Function

    ''' <summary>
    ''' Lists the program's settings (name and value); Delete removes the selected ones.
    ''' </summary>
    Public Sub RegistryViewer(ByVal OwnerForm As Form)
        Try
            ' The key under HKEY_CURRENT_USER (the &H80000001 passed below) where Visual Basic's
            ' SaveSetting keeps this program's section; the caption shows the same path.
            Dim SubKey As String = "Software\VB and VBA Program Settings\" & RegistryX.RegistryAppName() & "\" & RegistryX.RegistrySection()
            Dim Lv As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .HideSelection = False}
            Lv.Columns.Add("Name", 260)
            Lv.Columns.Add("Value", 460)
            ' Rebuilds the list from the registry by reading value 0, 1, 2 and so on, until the
            ' reader answers "Not Found"; it runs before the window opens and after every button
            ' press.
            Dim Fill As Action = Sub()
                                     Lv.Items.Clear()
                                     Dim Name As String = String.Empty, Value As String = String.Empty
                                     Dim I As Integer = 0
                                     Do
                                         RegFuncX.ReadRegistryGetAll(&H80000001, SubKey, I, Name, Value)
                                         If Value = "Not Found" Then Exit Do
                                         Lv.Items.Add(Name).SubItems.Add(Value)
                                         I += 1
                                     Loop
                                 End Sub
            Dim F As Form = MeToolForm("Registry Viewer - HKEY_CURRENT_USER\" & SubKey, Lv, New String() {"Refresh", "Delete", "Close"}, _
                Sub(sender As Object, e As EventArgs)
                    ' Refresh only reaches the Fill below; Delete first asks, with No as the
                    ' default, and leaves the list as it was when the answer is not Yes.
                    If DirectCast(sender, Button).Text = "Delete" AndAlso Lv.SelectedItems.Count > 0 Then
                        If MyMsgBox2X.MyMsgBox2("Delete " & PluralX.Plural(Lv.SelectedItems.Count, "registry setting", 1) & "?", _
                            MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Registry Viewer", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
                        ' The list is not changed inside this loop, so SelectedItems stays the
                        ' same while each named value is deleted; Fill then shows what remains.
                        For Each Item As ListViewItem In Lv.SelectedItems
                            RegFuncX.RegistryDeleteValue(&H80000001, SubKey, Item.Text)
                        Next
                    End If
                    Fill()
                End Sub)
            Fill()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            F.ShowDialog(OwnerForm)
            F.Dispose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function ErrorLogPathname() As String
        ' The log goes in the program's data folder, or in the system temporary folder when that
        ' folder name is empty.
        Return FileRoutX.FolderAndFilename(If(AppDataFolderX.AppDataFolder.Length > 0, AppDataFolderX.AppDataFolder, IO.Path.GetTempPath), ERROR_LOG_FILENAME)
    End Function

    ''' <summary>
    ''' Adds one report (with the time) to the error log. A failure here is not reported.
    ''' </summary>
    Public Sub ErrorLogAppend(ByVal Text As String)
        Try
            ' Each report is a header line (time, two spaces, program version), the text, then a
            ' line of 80 dashes; any failure is swallowed, so logging never raises an error of its
            ' own.
            IO.File.AppendAllText(ErrorLogPathname(), Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & Misc.ProgramVersion(1) & vbCrLf & Text & vbCrLf & New String("-"c, 80) & vbCrLf)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows the error log; Clear empties it.
    ''' </summary>
    Public Sub ErrorLogView(ByVal OwnerForm As Form)
        Try
            Dim Pathname As String = ErrorLogPathname()
            ' A missing file and a zero-length file both give the empty message, and no window is
            ' opened.
            If Not NorleniaMisc.ExistFile(Pathname) OrElse New IO.FileInfo(Pathname).Length = 0 Then
                MyMsgBox2X.MyMsgBox2NoReturn("The error log is empty.", MsgBoxStyle.Information, "Error Log", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            Dim Txt As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, _
                .Font = New Font(FontFamily.GenericMonospace, 9), .Text = IO.File.ReadAllText(Pathname)}
            Dim F As Form = MeToolForm("Error Log - " & Pathname, Txt, New String() {"Clear", "Close"}, _
                Sub(sender As Object, e As EventArgs)
                    If MyMsgBox2X.MyMsgBox2("Clear the error log?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Error Log", _
                        MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
                    ' Clear empties the file and the text box but leaves the window open.
                    IO.File.WriteAllText(Pathname, "")
                    Txt.Text = ""
                End Sub)
            ' Puts the caret after the last report, the one appended most recently.
            Txt.SelectionStart = Txt.TextLength
            F.ShowDialog(OwnerForm)
            F.Dispose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes each image of the master image list as an icon file (Icon_NNN.ico, NNN its index) into
    ''' the folder Icons under the output folder.
    ''' </summary>
    Public Sub GenerateIcons()
        Try
            ' CreateDirectory does nothing when the folder already exists, so earlier icon files
            ' of the same names are overwritten.
            Dim Folder As String = FileRoutX.FolderAndFilename(OutputFolder, "Icons")
            IO.Directory.CreateDirectory(Folder)
            Dim Images As ImageList = MainX.MasterImageList
            For I As Integer = 0 To Images.Images.Count - 1
                Using Bmp As New Bitmap(Images.Images(I))
                    Using Ico As Icon = Icon.FromHandle(Bmp.GetHicon())
                        ' The index is padded to three digits, so image 7 is written as
                        ' Icon_007.ico; the Using blocks close the stream and release the bitmap
                        ' and icon for each image before the next one.
                        Using Fs As New IO.FileStream(FileRoutX.FolderAndFilename(Folder, "Icon_" & I.ToString("000") & ".ico"), IO.FileMode.Create)
                            Ico.Save(Fs)
                        End Using
                    End Using
                End Using
            Next
            ' Reports how many files were written and where.
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(Images.Images.Count, "icon file", 1) & " written to" & vbCrLf & vbCrLf & Folder, _
                MsgBoxStyle.Information, "Generate Icons", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

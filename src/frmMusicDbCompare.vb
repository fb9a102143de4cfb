Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Two-step form. Step 1 writes a listing of one folder's files; Step 2 compares two such listings
''' and reports the names found in only one of them.
''' </summary>
Friend Class frmMusicDbCompare
    Inherits System.Windows.Forms.Form

    '=========================================================
    '=========================================================

    Private ThisFormFtt As Boolean = True

    Private Sub cmdBrowseFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFile1.Click
        ' Each listing is one written by Step 1, with "#KEY=value" header lines followed by one
        ' file name per line.
        GetPathX.TxtBrowseInputPathname("Listing #1", txtFile1)
    End Sub

    Private Sub cmdBrowseFile2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFile2.Click
        GetPathX.TxtBrowseInputPathname("Listing #2", txtFile2)
    End Sub

    Private Sub cmdBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFolder.Click
        Call BrowseForFolderRout.TextBoxGetFolder(txtFolder, "Select Folder")
    End Sub

    Private Sub cmdBrowseOutputFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseOutputFile1.Click
        GetPathX.TxtBrowseOutputPathname("Output file", txtOutputFile1)
    End Sub

    Private Sub cmdBrowseOutputFile2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseOutputFile2.Click
        GetPathX.TxtBrowseOutputPathname("Output file", txtOutputFile2)
    End Sub

    Private Sub cmdCompareFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompareFiles.Click
        MeCompareFiles()
    End Sub

    ''' <summary>
    ''' Validates both listings and the output path before reading anything, so a bad entry stops
    ''' the comparison without creating a report.
    ''' </summary>
    Private Sub MeCompareFiles()
        Try

            Dim Cntr As Integer
            Dim CntrNew As Integer
            Dim CompareResult As Integer
            Dim ER As String
            Dim I As Integer
            Dim J As Integer
            Dim MoreNewToDo As Boolean
            Dim MoreOldToDo As Boolean
            Dim NoAnc As Boolean
            Dim S As String
            Dim Tw As System.IO.TextWriter
            Dim TotalNumber As Integer

            Dim SrcPathname1 As String
            Dim SrcPathname2 As String
            Dim TgtPathname As String
            SrcPathname1 = txtFile1.Text.Trim
            If SrcPathname1.Length <= 0 Then
                ER = "Listing #1 not specified."
                MyMsgBox2X.MyMsgBoxOk(ER)
                Exit Sub
            End If
            If NorleniaMisc.FileNotFound("", SrcPathname1, "File 1", 0) = True Then
                Exit Sub
            End If
            SrcPathname2 = txtFile2.Text.Trim
            If SrcPathname2.Length <= 0 Then
                ER = "Listing #2 not specified."
                MyMsgBox2X.MyMsgBoxOk(ER)
                Exit Sub
            End If
            If NorleniaMisc.FileNotFound("", SrcPathname2, "File 2", 0) = True Then
                Exit Sub
            End If
            TgtPathname = txtOutputFile2.Text.Trim
            If TgtPathname.Length <= 0 Then
                ER = "Output File not specified."
                MyMsgBox2X.MyMsgBoxOk(ER)
                Exit Sub
            End If
            If NorleniaMisc.OutputFileFound(Me.Text, TgtPathname, "Output File") = True Then
                Exit Sub
            End If

            Const LinesAlloc1 As Integer = 100
            Dim LinesTotal1 As Integer = LinesAlloc1
            Dim LinesUsed1 As Integer = 0
            ' The array is used from index 1, so index 0 stays empty. It starts with upper bound
            ' 100 and grows by 100 when full; the 101st line raises the bound to 200.
            Dim FileLines1(LinesTotal1) As String
            Using FileRead1 As New System.IO.StreamReader(SrcPathname1)

                Do Until FileRead1.EndOfStream = True
                    ' Lines are trimmed and blank lines dropped, so every stored entry has at
                    ' least one character and the Substring(0, 1) tests below cannot fail.
                    S = FileRead1.ReadLine.Trim
                    If S.Length > 0 Then
                        LinesUsed1 += 1
                        If LinesUsed1 > LinesTotal1 Then
                            LinesTotal1 += LinesAlloc1
                            ReDim Preserve FileLines1(LinesTotal1)
                        End If
                        FileLines1(LinesUsed1) = S
                    End If
                Loop
                FileRead1.Close()

            End Using

            Const LinesAlloc2 As Integer = 100
            Dim LinesTotal2 As Integer = LinesAlloc2
            Dim LinesUsed2 As Integer = 0
            Dim FileLines2(LinesTotal2) As String
            Using FileRead2 As New System.IO.StreamReader(SrcPathname2)

                Do Until FileRead2.EndOfStream = True
                    S = FileRead2.ReadLine.Trim
                    If S.Length > 0 Then
                        LinesUsed2 += 1
                        If LinesUsed2 > LinesTotal2 Then
                            LinesTotal2 += LinesAlloc2
                            ReDim Preserve FileLines2(LinesTotal2)
                        End If
                        FileLines2(LinesUsed2) = S
                    End If
                Loop
                FileRead2.Close()

            End Using

            Tw = TextWriterRout.TextWriterOpen(TgtPathname, NoAnc, 0)
            If NoAnc = True Then
                Exit Sub
            End If
            Cntr = 0
            Tw.WriteLine("LISTING #1")
            Tw.WriteLine("----------")
            For I = 1 To LinesUsed1
                ' Lines starting with "#" are the header lines written by MeCreateListing and are
                ' echoed rather than compared. InStr is 1-based: for "#FOLDER=C:\Music" it returns
                ' 8, and Mid from 9 gives "C:\Music". A header whose "=" is its last character is
                ' not echoed.
                If FileLines1(I).Substring(0, 1) = "#" Then
                    J = InStr(FileLines1(I), "=")
                    If J > 0 And J < FileLines1(I).Length Then
                        Tw.WriteLine("   " & Mid(FileLines1(I), J + 1))
                    End If
                Else
                    ' Counts file-name lines only, for the empty-listing check below; Cntr is
                    ' reset before it counts mismatches.
                    Cntr += 1
                End If
            Next I
            Tw.WriteLine()

            CntrNew = 0
            Tw.WriteLine("LISTING #2")
            Tw.WriteLine("----------")
            For I = 1 To LinesUsed2
                If FileLines2(I).Substring(0, 1) = "#" Then
                    J = InStr(FileLines2(I), "=")
                    If J > 0 And J < FileLines2(I).Length Then
                        Tw.WriteLine("   " & Mid(FileLines2(I), J + 1))
                    End If
                Else
                    CntrNew += 1
                End If
            Next I

            ' The empty checks run after the header sections are written, so the writer is closed
            ' before leaving to avoid holding the output file open.
            If Cntr <= 0 Then
                ER = "Listing #1 is empty."
                MyMsgBox2X.MyMsgBoxOk(ER)
                TextWriterRout.TextWriterClose(Tw)
                Exit Sub
            End If
            If CntrNew <= 0 Then
                ER = "Listing #2 is empty."
                MyMsgBox2X.MyMsgBoxOk(ER)
                TextWriterRout.TextWriterClose(Tw)
                Exit Sub
            End If

            Tw.WriteLine()
            Tw.WriteLine("In LISTING #1 but in not LISTING #2")
            Tw.WriteLine("-----------------------------------")
            Cntr = 0
            J = 1
            ' Merge-style walk: J only moves forward and is never reset per I, so matches are
            ' found only when both listings are in the same ascending order under a
            ' case-insensitive text comparison. Header lines in listing #2 are stepped over as J
            ' passes them.
            For I = 1 To LinesUsed1
                If FileLines1(I).Substring(0, 1) <> "#" Then
                    If J <= LinesUsed2 Then
                        MoreNewToDo = True
                        ' Moves J past header lines and past every name that sorts before the
                        ' current name, stopping at the first name equal to or after it, or at the
                        ' end of listing #2.
                        Do While MoreNewToDo = True
                            If FileLines2(J).Substring(0, 1) = "#" Then
                                J += 1
                            Else
                                ' CompareMethod.Text ignores case, so names differing only in case
                                ' count as the same file.
                                CompareResult = StrComp(FileLines1(I), FileLines2(J), CompareMethod.Text)
                                If CompareResult > 0 Then
                                    J += 1
                                Else
                                    MoreNewToDo = False
                                End If
                            End If
                            If J > LinesUsed2 Then
                                MoreNewToDo = False
                            End If
                        Loop
                        ' If J stopped on an equal name the entry is present. J is not advanced on
                        ' a match, so a name repeated in listing #1 matches the same single entry
                        ' in listing #2 and is never reported.
                        If J <= LinesUsed2 Then
                            CompareResult = StrComp(FileLines1(I), FileLines2(J), CompareMethod.Text)
                            If CompareResult <> 0 Then
                                ' In 1 but not in 2
                                Cntr += 1
                                Tw.WriteLine("   " & FileLines1(I))
                            End If
                        Else
                            ' In 1 but not in 2
                            Cntr += 1
                            Tw.WriteLine("   " & FileLines1(I))
                        End If
                    Else
                        ' After end of list 2
                        Cntr += 1
                        Tw.WriteLine("   " & FileLines1(I))
                    End If
                End If
            Next I

            Tw.WriteLine()
            Tw.WriteLine("In LISTING #2 but not in LISTING #1")
            Tw.WriteLine("-----------------------------------")
            CntrNew = 0
            J = 1
            ' Mirror of the pass above with the listings swapped, so a name missing from either
            ' side is reported once, in its own section.
            For I = 1 To LinesUsed2
                If FileLines2(I).Substring(0, 1) <> "#" Then
                    If J <= LinesUsed1 Then
                        MoreOldToDo = True
                        Do While MoreOldToDo = True
                            If FileLines1(J).Substring(0, 1) = "#" Then
                                J += 1
                            Else
                                CompareResult = StrComp(FileLines2(I), FileLines1(J), CompareMethod.Text)
                                If CompareResult > 0 Then
                                    J += 1
                                Else
                                    MoreOldToDo = False
                                End If
                            End If
                            If J > LinesUsed1 Then
                                MoreOldToDo = False
                            End If
                        Loop
                        If J <= LinesUsed1 Then
                            CompareResult = StrComp(FileLines2(I), FileLines1(J), CompareMethod.Text)
                            If CompareResult <> 0 Then
                                ' In 2 but not in 1
                                CntrNew += 1
                                Tw.WriteLine("   " & FileLines2(I))
                            End If
                        Else
                            CntrNew += 1
                            Tw.WriteLine("   " & FileLines2(I))
                        End If
                    Else
                        CntrNew += 1
                        Tw.WriteLine("   " & FileLines2(I))
                    End If
                End If
            Next I

            ' The total counts both directions; a file missing from each listing adds 2.
            TotalNumber = Cntr + CntrNew
            ER = PluralX.Plural(TotalNumber, "mismatch", 515) & "found."

            Tw.WriteLine()
            Tw.WriteLine()
            Tw.WriteLine(ER)

            TextWriterRout.TextWriterClose(Tw)

            OutputFileCreatedX.OutputFileCreated(ER, Me.Text, TgtPathname, 0)

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCreateListing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateListing.Click
        MeCreateListing()
    End Sub

    Private Sub MeCreateListing()
        Try

            Dim ComputerName As String
            Dim Extension As String
            Dim ER As String
            Dim FileNames As String()
            Dim Folder As String
            Dim I As Integer
            Dim Last As Integer
            Dim NoAnc As Boolean
            Dim Pathname As String
            Dim Tw As System.IO.TextWriter

            ComputerName = txtComputerName.Text.Trim
            If ComputerName.Length <= 0 Then
                ER = "Computer Name not specified."
                MyMsgBox2X.MyMsgBoxOk(ER)
                Exit Sub
            End If
            Folder = txtFolder.Text.Trim()
            If NorleniaMisc.FolderNotFound("", Folder, "Folder", 1, "") = True Then
                Exit Sub
            End If
            Extension = comboExtension.Text
            Pathname = txtOutputFile1.Text.Trim
            If Pathname.Length <= 0 Then
                ER = "Output File not specified."
                MyMsgBox2X.MyMsgBoxOk(ER)
                Exit Sub
            End If
            If NorleniaMisc.OutputFileFound(Me.Text, Pathname, "Output File") = True Then
                Exit Sub
            End If
            FileNames = FileListX.FileList(Folder, Extension, 9)
            ' Entries are used from index 1 to Last, so an array of length 1 or less counts as no
            ' files found.
            Last = FileNames.Length - 1
            If Last <= 0 Then
                MsgBox("Folder = " & Folder & vbCrLf & "Template = " & Extension & vbCrLf & vbCrLf & "No files found.")
                Exit Sub
            End If
            Tw = TextWriterRout.TextWriterOpen(Pathname, NoAnc, 0)
            If NoAnc = True Then
                Exit Sub
            End If
            ' The "#" prefix marks these header lines so MeCompareFiles echoes them instead of
            ' treating them as file names.
            Tw.WriteLine("#DATETIME=" & NorleniaMisc.GetTimeStampStr("dd-MMM-yy", 0))
            Tw.WriteLine("#COMPUTERNAME=" & ComputerName)
            Tw.WriteLine("#FOLDER=" & Folder)
            Tw.WriteLine("#EXTENSION=" & Extension)
            ' Names are written in the order FileList returns them; the comparison finds matches
            ' only if both listings share the same sorted order.
            For I = 1 To Last
                Tw.WriteLine(FileNames(I))
            Next I
            TextWriterRout.TextWriterClose(Tw)

            OutputFileCreatedX.OutputFileCreated(PluralX.Plural(Last, "file", 513) & "listed.", Me.Text, Pathname, 0)

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' ThisFormFtt limits the focus move to the first activation, so returning to the form
        ' later keeps the user's current field.
        If (ThisFormFtt = True) Then
            ThisFormFtt = False
            Misc.SetFocusTo(txtComputerName)
        End If
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Pathname As String = String.Empty
        Try
            ThisFormFtt = True

            Call ComboBoxRoutX.ComboBoxAddItem(comboExtension, "*.mp3", 0)
            Call ComboBoxRoutX.ComboBoxAddItem(comboExtension, "*.wav", 1)
            Call ComboBoxRoutX.ComboBoxAddItem(comboExtension, "*.*", 2)
            ' Index 0 is "*.mp3", the default file pattern.
            comboExtension.SelectedIndex = 0
            txtComputerName.Text = ""
            txtFolder.Text = CSDS1.Mp3Folder
            Call CsdsX.InitOutputPathname(Pathname, "CSDS file list.txt")
            txtOutputFile1.Text = Pathname
            txtFile1.Text = ""
            txtFile2.Text = ""
            Call CsdsX.InitOutputPathname(Pathname, "CSDS comparison results.txt")
            txtOutputFile2.Text = Pathname

            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtComputerName)
            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtFile1)
            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtFile2)
            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtFolder)
            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtOutputFile1)
            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtOutputFile2)
            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class

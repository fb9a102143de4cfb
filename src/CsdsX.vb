Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Windows.Forms

Module CsdsX

    ''' <summary>
    ''' Only .DB, .DAT and .MDB files are renamed, with the extension changed to .DBU, for example
    ''' X.DAT becomes X.DBU. Any other extension only shows a message and leaves the file alone.
    ''' </summary>
    Public Sub RenameDbOrDatAsDotBu(ByVal Pathname As String, ByVal OptionMask As Short)
        Try

            'when deleting an Access version of a database
            '    (Db, Dat, Mdb)
            'rename it as *.DBU instead of actually deleting the file
            '
            'OptionMask
            '   &H1 = set files to hidden

            Dim E As String = FileRoutX.GetFileExtension(Pathname, True)
            Select Case E

                Case ".DB", ".DAT", ".MDB"

                    Dim Pathname2 As String = Pathname
                    FileRoutX.RemoveFileExtension(Pathname2)
                    Pathname2 = Pathname2 & ".DBU"

                    Dim DestinationPathnameNotFoundFlag As Boolean

                    Dim OptionMask2 As Short = 0
                    ' Bit 1 of the caller's OptionMask becomes 8 in the mask passed to FileRename;
                    ' 16 is always passed.
                    If (OptionMask And 1) <> 0 Then
                        ' set to hidden if requested
                        OptionMask2 = OptionMask2 Or 8S
                    End If

                    Call FileRoutX.FileRename(Pathname, Pathname2, _
                        DestinationPathnameNotFoundFlag, _
                        16S Or _
                            OptionMask2)

                Case Else
                    Dim S As String = "RenameDbOrDatAsDotBu: unexpected file extension" & vbCrLf & vbCrLf & Pathname
                    MsgBox(S)

            End Select

        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try

    End Sub

    ''' <summary>
    ''' For example 3 minutes and 7 seconds gives " 3:07" if RightJustify pads to width 2; seconds
    ''' always show two digits.
    ''' </summary>
    Public Function FormatMinutesAndSeconds( _
        ByVal Minutes As Integer, _
        ByVal Seconds As Integer) As String

        Dim StrResult As String

        StrResult = JustifyRoutX.RightJustify(Minutes.ToString, 2) & ":" & _
            VB.Format(Seconds, "00")
        Return StrResult

    End Function

    Public Function FormatSeconds(ByVal PassedSeconds As Integer) As String

        Dim StrResult As String

        ' Integer division, for example 125 seconds gives 2 minutes and 5 seconds, shown as "
        ' 2:05".
        Dim Minutes As Integer = PassedSeconds \ 60
        Dim Seconds As Integer = PassedSeconds - (Minutes * 60)

        StrResult = JustifyRoutX.RightJustify(Minutes.ToString, 2) & ":" & _
            VB.Format(Seconds, "00")
        Return StrResult

    End Function

    ''' <summary>
    ''' Writes into CSDS1.OutputFolder itself, so a drive prefix added here or a folder created here
    ''' persists for later calls.
    ''' </summary>
    Public Sub InitOutputPathname(ByRef OutputPathname As String, _
        ByVal OutputFilename As String)

        Try
            ' take the Drive from the current directory
            Dim S, SDrive As String
            S = System.IO.Directory.GetCurrentDirectory()
            Dim V As Integer
            ' The drive comes from the colon of the current directory, for example C:\Work gives drive
            ' C; a folder with no drive (Linux) gives none.
            V = InStr(S, ":")
            SDrive = If(V > 0, Mid(S, 1, V - 1), "")

            If String.IsNullOrEmpty(CSDS1.OutputFolder) Then
                CSDS1.OutputFolder = SDrive & ":\"
            Else
                ' A folder starting with a single backslash gets the drive prefix, for example \Out
                ' becomes C:\Out; a path starting with two backslashes is left as it is.
                If (CSDS1.OutputFolder.Substring(0, 1) = "\") AndAlso Not CSDS1.OutputFolder.StartsWith("\\") Then
                    'if relative folder
                    '   prefix the Drive
                    CSDS1.OutputFolder = SDrive & ":" & CSDS1.OutputFolder
                End If
                If Not ExistFolder(CSDS1.OutputFolder) Then

                    Const MB_YN_Q As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question

                    Dim S1 As String = CSDS1.OutputFolder & vbCrLf & vbCrLf & _
                            "Default output folder specified in" & vbCrLf & _
                    "'CSDS | Preferences | Folders' not found." & _
                        vbCrLf & vbCrLf & "Do you want to create this folder?"
                    Dim MsgBoxResult1 As MsgBoxResult = MyMsgBox2(S1, MB_YN_Q, "Folder not found", MyMsgBox2X.MMB2.ME, 2, 0, 0, "", "", "")
                    Select Case MsgBoxResult1
                        ' Callers must treat an empty OutputPathname as cancel.
                        Case MsgBoxResult.No
                            OutputPathname = ""
                            Exit Sub

                        Case MsgBoxResult.Yes
                            Call FileRoutX.FolderCreate(CSDS1.OutputFolder)

                    End Select

                End If
            End If

            OutputPathname = FolderAndFilename(CSDS1.OutputFolder, OutputFilename)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub UseMainIcon(ByVal CurForm As System.Windows.Forms.Form)

        Try
            ' Icon.FromHandle does not take ownership of the handle, so the new icon depends on
            ' frmMain's icon staying alive.
            CurForm.Icon = System.Drawing.Icon.FromHandle(frmMain.Icon.Handle)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub MyKeyDown(ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        MusicX.MusicPlayerProcessKeyDown(eventArgs, False, False)
    End Sub

    Public Sub StartupDebug(ByVal Location As Integer)

        Try

            Dim S As String = "Position " & Location
            Dim DoNotShowMeAgainFlag As Boolean = False
            Dim MsgBoxResult1 As MsgBoxResult = _
                MyMsgBox2Checkbox(S, MsgBoxStyle.OkOnly, "CSDS - Startup Debug", _
                    "stop showing debug messages", DoNotShowMeAgainFlag, _
                    MyMsgBox2X.MMB2.ME, 19, 0, 0, "", "", "")
            ' Once the box is ticked, StartupDebugFlag stays False for the rest of the run.
            If DoNotShowMeAgainFlag Then
                StartupDebugFlag = False
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' Unlike VB Mod, the result is always 0, 1 or 2 for negative input too, for example 7 gives 1
    ''' and -1 gives 2. The loops run about |IVal|/3 times.
    ''' </summary>
    Public Function ZeroOneTwo(ByVal IVal As Integer) As Integer

        'Return Ival mod 3

        Dim RetVal As Integer

        RetVal = IVal

        Do While (RetVal > 2)
            RetVal = RetVal - 3
        Loop

        Do While (RetVal < 0)
            RetVal = RetVal + 3
        Loop

        Return RetVal

    End Function


    Public Sub FieldImageInit(ByRef FieldImage As System.Windows.Forms.PictureBox, _
        ByVal GifIndex As Integer, _
        ByVal Label1 As System.Windows.Forms.Control)

        Try
            Dim Label1Left, Label1Top As Integer
            Dim Label1Height As Integer
            Dim FieldBoxLeft, FieldBoxTop As Integer
            With Label1
                Label1Left = .Left
                Label1Top = .Top
                Label1Height = .Height
            End With

            With FieldImage
                .Image = MainX.GifImageList.Images.Item(GifIndex)

                ' Puts the image 4 pixels left of the label and centres it vertically, for example
                ' label top 100 and height 20 with image height 16 gives top 102.
                FieldBoxLeft = Label1Left - .Width - 4
                FieldBoxTop = (Label1Top + (Label1Height - .Height) \ 2)

                Call CenterRout.PictureBoxMove(FieldImage, FieldBoxLeft, FieldBoxTop)

                .Visible = True
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub CsdsMsgBoxSanityCheck(ByVal RoutineName As String, _
            ByVal IB As Integer, ByVal LenRec As Integer)
        Dim S As String = RoutineName & " - record length mismatch: " & _
            IB & "," & LenRec
        MyMsgBoxExclamation(S)
    End Sub

    Public Sub MeFaqDatabaseView()
        ' Admins also get bit 2.
        Dim OptionMask As Short = 1S
        If USERROUTX.UserIsAdmin() Then
            OptionMask = OptionMask Or 2S
        End If
        FaqDatabase.ItemShow(-1, OptionMask)
    End Sub

    Public Sub HelpUpdateUserDependent()

        Try

            Dim EditFlag As Boolean
            ' Only these two user ids get edit rights; call this again whenever CurrentUserId
            ' changes.
            Select Case CurrentUserId
                Case -21846, 79
                    EditFlag = True
                Case Else
                    EditFlag = False
            End Select
            HelpDatabase.AllowEdits = EditFlag

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub ContextMenuDateOpening( _
        ByRef GridControlDate As DevExpress.XtraGrid.GridControl, _
        ByRef mnuHiddenDateEditSingle As System.Windows.Forms.ToolStripMenuItem)

        Const Delimiter1 As String = " - "
        Try

            Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControlDate)
            With mnuHiddenDateEditSingle

                ' Ids of zero or less mean no usable row, so the item is disabled with plain text.
                If Id > 0 Then

                    Dim OurString As String = XtraGridRout1X.XtraGridGetRowDataDelimited( _
                        GridControlDate, XtraGridRout1X.XtraGridGetRowHandleOfOnlySelectedRow(GridControlDate), _
                        Delimiter1, 0)

                    ' Drops everything up to the first delimiter, for example "12 - Sat Dance"
                    ' becomes "Sat Dance".
                    Dim V As Integer = InStr(OurString, Delimiter1)
                    If V > 0 Then
                        OurString = Mid(OurString, V + Delimiter1.Length)
                    End If
                    .Text = "Edit date  (" & OurString & ")"

                    .Enabled = True
                Else
                    .Text = "Edit date"
                    .Enabled = False
                End If

            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub NorleniaUploadMdb(ByVal Filename As String)

        Try
            If Not GotInternetConnection("NorleniaUploadMdb", True) Then
                Exit Sub
            End If

            ' The file is taken from CSDS1.MdbFolder, not from the output folder.
            Dim Pathname As String = FolderAndFilename(CSDS1.MdbFolder, Filename)

            Dim SuccessFlag As Boolean
            Call UploadToEllavanDotNetCsds2(Pathname, SuccessFlag, 1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub MultipleCheckBoxCallBack(ByVal CheckValue() As Boolean)

        Exit Sub

    End Sub

    Public Sub CsdsFormResetFocus()

        Try
            ' Dance view comes first; the sequence view gets focus only when no live dance view
            ' exists. Errors are swallowed so focus handling never shows a message.
            If (Not FormDanceView Is Nothing) AndAlso (Not FormDanceView.IsDisposed) Then
                Call FormSetFocus(FormDanceView)
            Else
                If (Not FormSeqView Is Nothing) AndAlso (Not FormSeqView.IsDisposed) Then
                    Call FormSetFocus(FormSeqView)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

End Module

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmGetTwoPathnames
	Inherits System.Windows.Forms.Form
	'
	' Purpose:  To create and populate with data a form to
	'           enable entry or update of two pathnames.
	'
	'***************************************************************************************************************************

	Public FormCaption As String = ""
	Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Public ProsenameOne As String = ""
    Public PathnameOne As String = ""
    Public ExtensionOne As String = ""
    Public ExtensionProseNameOne As String = ""

    Public ProsenameTwo As String = ""
    Public PathnameTwo As String = ""
    Public ExtensionTwo As String = ""
    Public ExtensionProseNameTwo As String = ""

	Public OptionMask As Short = 0  'bit 0 ( 1) = Do not strip extension from output file;
	'                    bit 1 ( 2) = Remove extension2 from pathname2 file; 
	'					  bit 3 ( 8) = Display the filenames in a 10 point font
	'                    bit 6 (64) = Both inputFilesFlag bit
	'                    bit 7 (128) = Both outputFilesFlag bit
	'                    bit 9 (512) = OnUpdatePathnameTwoUseSameFolder bit
	Public RegHistoryListName As String = "GetTwoPathnames"

	Const MIN_WIDTH As Integer = 300
	Const MAX_WIDTH As Integer = 20000
	Const DEFAULT_WIDTH As Integer = 600

	Const DEFAULT_INPUT_FOLDER As String = ""

	Private AutoUpdateOutputFileFlag As Boolean
    Private BothAreInputFilesFlag As Boolean
	Private BothAreOutputFilesFlag As Boolean
	Private DoNotStripExtensionFromOutputFileFlag As Boolean
	Private LoadIpFlag As Boolean = True
	Private OnUpdatePathnameTwoUseSameFolderFlag As Boolean
	Private RemoveExtensionTwoFromPathnameTwoFlag As Boolean
    Private ThisFormFtt As Boolean = True

	Private HeightOne As Integer
	Private HeightTwo As Integer
	Private MaxWidth As Integer

    Private FormTitleOne As String
    Private FormTitleTwo As String

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		MeOk()
	End Sub
    Private Sub MeOk()
        Try

            Dim pathnameOneX = txtPathnameOne.Text.Trim
            Dim pathnameTwoX = txtPathnameTwo.Text.Trim

            ' Path one must exist unless both are output files; in that case OutputFileFound
            ' returning True stops acceptance.
            If Not BothAreOutputFilesFlag Then
                If NorleniaMisc.FileNotFound(FormCaption, pathnameOneX, FormTitleOne, 1) Then Exit Sub
            ElseIf NorleniaMisc.OutputFileFound(FormCaption, pathnameOneX, FormTitleOne) Then
                Exit Sub
            End If

            If BothAreInputFilesFlag Then
                If NorleniaMisc.FileNotFound(FormCaption, pathnameTwoX, FormTitleTwo, 1) Then Exit Sub
			ElseIf NorleniaMisc.OutputFileFound(FormCaption, pathnameTwoX, FormTitleTwo) Then 
				Exit Sub
			End If
            ' The public fields change only after both checks pass, so a cancelled or rejected
            ' dialog leaves the caller's values as they were.
            PathnameOne = pathnameOneX
            PathnameTwo = pathnameTwoX

            ReturnValue = MsgBoxResult.Ok
            Me.Close()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Saved on every close, including Cancel and Escape.
        RegistryX.RegistryWriteInt32(RegHistoryListName & "Width", Me.Width)

    End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' Reset on every load, so closing by any route other than OK reports Cancel.
		ReturnValue = MsgBoxResult.Cancel
		ThisFormFtt = True
		LoadIpFlag = True

		Try

			' This flag and OnUpdatePathnameTwoUseSameFolderFlag both read bit 9 (&H200).
			AutoUpdateOutputFileFlag = (OptionMask And &H200) <> 0
			BothAreInputFilesFlag = (OptionMask And &H40) <> 0
			BothAreOutputFilesFlag = (OptionMask And &H80) <> 0
			DoNotStripExtensionFromOutputFileFlag = (OptionMask And &H1) <> 0
			RemoveExtensionTwoFromPathnameTwoFlag = (OptionMask And &H2) <> 0
			OnUpdatePathnameTwoUseSameFolderFlag = (OptionMask And &H200) <> 0

            If ProsenameOne.Length <= 0 Then ProsenameOne = "Input File"
            If ProsenameTwo.Length <= 0 Then ProsenameTwo = "Output File"

            ToolTip1.SetToolTip(cmdBrowseOne, "Browse for " & ProsenameOne & "...")
            ToolTip1.SetToolTip(cmdBrowseTwo, "Browse for " & ProsenameTwo & "...")

            'set ampersand in the name, in order to use keyboard shortcut for label
            Dim labelOne As String = "&" & ProsenameOne
            Dim labelTwo As String = "&" & ProsenameTwo

            'form formTitle
            FormTitleOne = labelOne.Replace(vbCrLf, " - ")
            ' The ampersand added for the keyboard shortcut is stripped again for titles used in
            ' messages and browse dialogs, and line breaks become " - " so the title stays on one
            ' line.
            If FormTitleOne.StartsWith("&") Then FormTitleOne = FormTitleOne.Substring(1)

            FormTitleTwo = labelTwo.Replace(vbCrLf, " - ")
            If FormTitleTwo.StartsWith("&") Then FormTitleTwo = FormTitleTwo.Substring(1)


			Me.Text = FormCaption

			lblPathnameOne.Text = labelOne
			lblPathnameTwo.Text = labelTwo

            txtPathnameOne.Text = PathnameOne
            txtPathnameTwo.Text = PathnameTwo

            If (OptionMask And &H8) <> 0 Then
                With txtPathnameOne
                    .Font = FontChangeSize(.Font, 10)
                End With
                With txtPathnameTwo
                    .Font = FontChangeSize(.Font, 10)
                End With
            End If

			Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            'get max width of the labels
            Dim widthOne As Integer, widthTwo As Integer
            Call FontGetTextWidthAndHeight(lblPathnameOne.Font, labelOne, widthOne, HeightOne)
            Call FontGetTextWidthAndHeight(lblPathnameTwo.Font, labelTwo, widthTwo, HeightTwo)

            Me.MaxWidth = System.Math.Max(widthOne, widthTwo)

            'allow extra space for labels taller than one line
            Dim extraSpaceOne As Integer = HeightOne - 26
            Dim extraSpaceTwo As Integer = HeightTwo - 26
            If extraSpaceOne <= 0 Then extraSpaceOne = 0
            If extraSpaceTwo <= 0 Then extraSpaceTwo = 0


			'adjust vertical locations for all elements below label one
			If extraSpaceOne > 0 Then
				lblPathnameTwo.Top = lblPathnameTwo.Top + extraSpaceOne
				txtPathnameTwo.Top = txtPathnameTwo.Top + extraSpaceOne
				cmdBrowseTwo.Top = cmdBrowseTwo.Top + extraSpaceOne
				cmdOK.Top = cmdOK.Top + extraSpaceOne
				cmdCancel.Top = cmdCancel.Top + extraSpaceOne
			End If

			'adjust vertical locations for all elements below label two
			If extraSpaceTwo > 0 Then
				cmdOK.Top = cmdOK.Top + extraSpaceTwo
				cmdCancel.Top = cmdCancel.Top + extraSpaceTwo
            End If

            'resize the form larger
            Dim lDelta As Integer = extraSpaceOne + extraSpaceTwo

            ' The form grows by the extra space from both labels.
            Me.Height = Me.Height + lDelta

            ' The width is first set to the widest label plus 160; the remembered width is
            ' restored afterwards, so it is applied last.
            NetMisc.FormResizeWidthOnly(Me, MaxWidth + 160, MAX_WIDTH)

            Call RegistryRestoreWidth(Me, RegHistoryListName & "Width", MIN_WIDTH, MAX_WIDTH, DEFAULT_WIDTH)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

		' Cleared only after the text boxes are filled, so the TextChanged events raised during
		' Load do not overwrite a PathnameTwo the caller supplied.
		LoadIpFlag = False

        ' A second path is suggested at load only when the caller gave the first path and left the
        ' second empty.
        If PathnameOne.Length > 0 AndAlso PathnameTwo.Length <= 0 Then
            Call UpdatePathnameTwo()
        End If
    End Sub

	Private Sub cmdBrowseOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseOne.Click
		Try
			If Not BothAreOutputFilesFlag Then
                GetPathX.TxtBrowseInputPathnameWithExtension("", FormTitleOne, txtPathnameOne, Me.ExtensionOne, ExtensionProseNameOne)
            Else
                GetPathX.TxtBrowseOutputPathnameWithExtension(FormTitleOne, txtPathnameOne, Me.ExtensionOne, ExtensionProseNameOne)
            End If

            Call UpdatePathnameTwo()

        Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub cmdBrowseTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseTwo.Click
		Try

			If BothAreInputFilesFlag Then
                GetPathX.TxtBrowseInputPathnameWithExtension("", FormTitleTwo, txtPathnameTwo, ExtensionTwo, ExtensionProseNameTwo)
            Else
                Dim ft2 As String
                ' An extension with a leading dot, or with no dot at all, is used as given;
                ' otherwise only its extension part is passed to the browser.
                If ExtensionTwo.StartsWith(".") OrElse ExtensionTwo.Contains(".") = False Then
                    ft2 = ExtensionTwo
                Else
                    ft2 = FileRoutX.GetFileExtension(ExtensionTwo, True)
                End If
                GetPathX.TxtBrowseOutputPathnameWithExtension(FormTitleTwo, txtPathnameTwo, ft2, ExtensionProseNameTwo)
            End If

		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown

		' Runs only on the first activation, once Load has measured the labels into MaxWidth.
		If ThisFormFtt Then
			ThisFormFtt = False

			Call Me.MeResize()
			Call SetFocusTo(txtPathnameOne)
        End If
	End Sub

    Private Sub txtPathnameOne_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPathnameOne.TextChanged

        'update txtPathnameTwo to include same path as txtPathnameOne 
        UpdatePathnameTwo()
    End Sub

    Private Sub UpdatePathnameTwo()
        Try
            'initial load not subject to this test
            If LoadIpFlag Then Exit Sub

            'if BothAreInputFilesFlag Then pathnameOne is an input file, so a shorter pathnameTwo filename is okay, but we still dont want to force it
            If BothAreInputFilesFlag Then Exit Sub

            ' An empty first box leaves path two unchanged.
            If txtPathnameOne.Text.Length <= 0 Then Exit Sub

            Dim folderOne As String = FolderFromPathname(txtPathnameOne.Text.Trim, 0)
            Dim folderTwo As String = FolderFromPathname(txtPathnameTwo.Text.Trim, 0)
            ' An empty second box takes its folder from path one.
            If folderTwo.Length <= 0 Then folderTwo = folderOne


            Dim filenameOne = FilenameFromPathname(txtPathnameOne.Text.Trim)
            Dim filenameTwo As String
            If RemoveExtensionTwoFromPathnameTwoFlag Then
                ' The extension is removed wherever it occurs in the name; if nothing was removed,
                ' ".new" is appended so the name differs from path one, e.g. "data.txt" with
                ' ".csv" gives "data.txt.new".
                filenameTwo = filenameOne.Replace(Me.ExtensionTwo, "")
                If filenameTwo.Equals(filenameOne) Then filenameTwo = filenameTwo & ".new"

            ElseIf DoNotStripExtensionFromOutputFileFlag Then
                ' The extension is kept and ExtensionTwo appended, e.g. "data.csv" with ".out"
                ' gives "data.csv.out".
                filenameTwo = filenameOne & ExtensionTwo
            Else
                filenameTwo = RemoveFileExtension(filenameOne) & ExtensionTwo
            End If

            If OnUpdatePathnameTwoUseSameFolderFlag Then
                txtPathnameTwo.Text = FolderAndFilename(folderOne, filenameTwo)
            Else
                txtPathnameTwo.Text = FolderAndFilename(folderTwo, filenameTwo)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub txtPathnameTwo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPathnameTwo.TextChanged

		UpdateAfterChange()
	End Sub

    Private Sub UpdateAfterChange()
        Try
            Dim result = txtPathnameOne.Text.Trim.Length
            ' Lengths serve as booleans: zero is False, so OK is enabled only when both trimmed
            ' boxes are non-empty.
            If result Then
                result = txtPathnameTwo.Text.Trim.Length
            End If

            cmdOK.Enabled = result
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
		Call MeResize()
	End Sub

	Private Sub MeResize()

		Try

			' MaxWidth stays 0 until Load measures the labels, so resize events before then are
			' ignored.
			If MaxWidth <= 0 Then Exit Sub

			Dim spaceBetween As Integer
			Dim sideMargin As Integer

			Dim widthAvailable As Integer = Me.ClientRectangle.Width
			Dim lDpiX, lDpiY As Single
			Call DpiGetScaleFactorsByForm(Me, lDpiX, lDpiY)

			' Scaled by DPI, e.g. a factor of 1.5 gives a 24-pixel margin.
			sideMargin = 16 * lDpiX
            lblPathnameOne.SetBounds(0, 0, Me.MaxWidth, HeightOne, BoundsSpecified.Size)
            lblPathnameTwo.SetBounds(0, 0, Me.MaxWidth, HeightTwo, BoundsSpecified.Size)

            ' Text boxes start 8 pixels to the right of the widest label.
            spaceBetween = lblPathnameOne.Left + MaxWidth + 8

			txtPathnameOne.Left = spaceBetween
			txtPathnameTwo.Left = spaceBetween

			spaceBetween = widthAvailable - sideMargin - cmdBrowseOne.Width

			cmdBrowseOne.Left = spaceBetween
			cmdBrowseTwo.Left = spaceBetween

			' Text boxes end half a margin short of the browse buttons.
			spaceBetween -= (sideMargin \ 2) + txtPathnameOne.Left
			txtPathnameOne.SetBounds(0, 0, spaceBetween, 0, BoundsSpecified.Width)
			txtPathnameTwo.SetBounds(0, 0, spaceBetween, 0, BoundsSpecified.Width)

            Call ButtonConsistentSpacing(True, widthAvailable - sideMargin, cmdOK, cmdCancel, Nothing, Nothing)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try

	End Sub
End Class

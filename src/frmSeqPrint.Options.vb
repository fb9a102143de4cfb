Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Type
Partial Friend Class frmSeqPrint
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents optFormatOneTextFile As System.Windows.Forms.RadioButton
	Public WithEvents optFormatIndividualTextFiles As System.Windows.Forms.RadioButton
	Public WithEvents optFormatRtfToFiles As System.Windows.Forms.RadioButton
	Public WithEvents optFormatRtfToPrinter As System.Windows.Forms.RadioButton
	Public WithEvents optFormatNormal As System.Windows.Forms.RadioButton
	Public WithEvents chkRemoveFormatting As System.Windows.Forms.CheckBox
	Public WithEvents GroupBoxOptions As System.Windows.Forms.GroupBox
	Public WithEvents txtOutputFolder As System.Windows.Forms.TextBox
	Public WithEvents lblGlobalPrinterName As System.Windows.Forms.Label
	Public WithEvents optFormatOneRtfFile As System.Windows.Forms.RadioButton
    Public WithEvents chkRawText As System.Windows.Forms.CheckBox
#End Region 
	
	
	
	''' <summary>
	''' Bit 1 of OptionMask keeps the text box as typed; the list is still read and the item count
	''' still refreshed.
	''' </summary>
	Private Sub UpdatePrintList(ByVal OptionMask As Short)
		
		Dim Count As Integer
		Dim ListStr As String = String.Empty
		
		Try 
			' Count comes from the stored list, not from the text box, so the label always matches
			' the list.
			Csds2X.SeqPrintList.GetAllDataInStringFormat(ListStr, Count)
			' With bit 1 clear, the box is rewritten with the list plus each range's description.
			If (OptionMask And &H1s) = 0 Then
				SeqRout2X.SeqAddDescriptionToRangeStr(ListStr)
                txtPrintList.Text = ListStr
            End If
            lblNItem.Text = Plural(Count, "sequence", 0)
            RepositionNItem()
            txtPrintList.Refresh()
		Catch excep As System.Exception
            ExceptionMessage(excep, "")
        End Try
	End Sub
	
	
	'8/19/01
	
    Private Sub chkDoubleSpace_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkDoubleSpace.CheckStateChanged
        ' These handlers copy each checkbox into its flag on every change, so the flags always
        ' match the boxes without a separate save step.
        SeqPrintDoubleSpaceFlag = CheckBoxIsChecked(chkDoubleSpace)
    End Sub
	
    Private Sub chkRemoveFormatting_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkRemoveFormatting.CheckStateChanged
        SeqPrintRemoveFormattingFlag = CheckBoxIsChecked(chkRemoveFormatting)
    End Sub
	
    Private Sub chkOnlyProofed_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkOnlyProofed.CheckStateChanged
        SeqPrintOnlyProofFlag = CheckBoxIsChecked(chkOnlyProofed)
    End Sub
	
    Private Sub chkIncludeCommentHeader_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeCommentHeader.CheckStateChanged
        SeqPrintIncludeCommentHeaderFlag = CheckBoxIsChecked(chkIncludeCommentHeader)
    End Sub

    Private Sub chkRawText_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkRawText.CheckStateChanged
        SeqPrintRawtextFlag = CheckBoxIsChecked(chkRawText)
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        MeClose()
    End Sub
	
	
    ''' <summary>
    ''' This has no Handles clause, so it runs only for buttons attached to it with AddHandler.
    ''' </summary>
    Private Sub cmdFontClickEvent(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer
        Index = ControlArrayIndex(eventSender, PREFIX_CMD_FONT)
        Call SpFontModify(Index)
    End Sub
	
    Private Sub cmdOutputPathnameBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutputPathnameBrowse.Click
        Dim ShortTitle As String
        Dim AllDone As Boolean

        Try
            Dim Filter As String
            ' A SeqPrintType of 128 gets the RTF title and filter; any other value gets the
            ' text-file ones.
            If SeqPrintType = 128 Then
                ShortTitle = "Output RTF file"
                Filter = "Rich Text Format (*.rtf)|*.rtf"
            Else
                ShortTitle = "Output text file"
                Filter = "Text Files (*.txt)|*.txt"
            End If
            Dim OutputPathname As String = txtOutputPathname.Text
            GetOutputPathname(ShortTitle, OutputPathname, Filter,
                1, AllDone, 0)
            ' If the dialog isn't completed, AllDone stays false and the typed pathname is kept.
            If (AllDone) Then txtOutputPathname.Text = OutputPathname
            Call SetFocusTo(txtOutputPathname)
        Catch excep As System.Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub


    Private Sub cmdOutputPathnameDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutputPathnameDefault.Click
        OutputPathnameDefault()
        Call SetFocusTo(txtOutputPathname)
    End Sub
	
	
	
	''' <summary>
	''' The typed text is parsed back into the list; the box is rewritten only when that changed the
	''' list, with OptionMask passed through.
	''' </summary>
	Public Sub RefreshPrintList( ByVal OptionMask As Short)
		
		Dim ChangedFlag As Boolean
		
		Try 
            SeqListValidateThenReplaceFromStr(Csds2X.SeqPrintList, txtPrintList.Text, ChangedFlag, "", 0)
			If ChangedFlag Then UpdatePrintList(OptionMask)
		Catch excep As System.Exception
            ExceptionMessage(excep, "")
        End Try
	End Sub
	
	
	
	
    ''' <summary>
    ''' ThisFormFtt is cleared first so focus is moved only on the first activation, not every time
    ''' the form regains focus.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            ' The checks run in order and stop at the first checked format button.
            If RadioButtonIsChecked(optFormatNormal) Then SetFocusTo(optFormatNormal) : Exit Sub
            If RadioButtonIsChecked(optFormatRtfToPrinter) Then SetFocusTo(optFormatRtfToPrinter) : Exit Sub
            If RadioButtonIsChecked(optFormatRtfToFiles) Then SetFocusTo(optFormatRtfToFiles) : Exit Sub
            If RadioButtonIsChecked(optFormatIndividualTextFiles) Then SetFocusTo(optFormatIndividualTextFiles) : Exit Sub
            If RadioButtonIsChecked(optFormatOneTextFile) Then SetFocusTo(optFormatOneTextFile)
        End If
    End Sub

    Private Sub Me_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape's character code equals Keys.Escape, so the two compare directly. Escape closes
        ' only while mnuClose is enabled, and Handled stops the key going further.
        If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Escape AndAlso mnuClose.Enabled Then eventArgs.Handled = True : MeClose()
    End Sub

End Class

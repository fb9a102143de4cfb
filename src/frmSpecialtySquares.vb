<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container can be Nothing when the form owns no components that need disposal.
            ' Components are disposed only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdMoveOn As System.Windows.Forms.Button
    Friend WithEvents cmd13Trade As System.Windows.Forms.Button
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents lblEditBuffer As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmd24Trade As System.Windows.Forms.Button
    Friend WithEvents cmd1Trade As System.Windows.Forms.Button
    Friend WithEvents cmd2Trade As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxBackground As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLastSnapshotUsed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindGetout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdWaveCirc As System.Windows.Forms.Button
    Friend WithEvents PictureCanvas As System.Windows.Forms.PictureBox
    Friend WithEvents DisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormationSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpProgressiveSquares As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewALevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAsText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveToSequenceDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents rtfEditBuffer As System.Windows.Forms.RichTextBox
    Friend WithEvents mnuHelpSequenceTextSpecialCharacters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditInsertNewLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveAsRtf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowMeViaPrefixAndCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowMeViaSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdContraNew As System.Windows.Forms.Button
    Friend WithEvents cmdContraShow As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewFormationBitmap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuToolbarSaveAs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSaveAsText2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAsRtf2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeqDatabaseWriteNewSeq2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuText As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyTextToClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCurrentItem As System.Windows.Forms.Label
    Friend WithEvents mnuNumberOfBoxes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNumberOfRowsAndColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashNSet As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExtraColors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelExplodingInner As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveAsCopyTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashBefExtraColors As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExtraIdentifiers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureComposite As System.Windows.Forms.PictureBox
    Friend WithEvents mnuHelpExplodingSquares As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHexAdjust As System.Windows.Forms.Button
    Friend WithEvents PopupText As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupCopyProcessedTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuiuPopupCopyAllTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToDance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelKaleidoExtra As System.Windows.Forms.Panel
    Friend WithEvents cmd34 As System.Windows.Forms.Button
    Friend WithEvents cmd24 As System.Windows.Forms.Button
    Friend WithEvents cmd23 As System.Windows.Forms.Button
    Friend WithEvents cmd14 As System.Windows.Forms.Button
    Friend WithEvents cmd13 As System.Windows.Forms.Button
    Friend WithEvents cmd12 As System.Windows.Forms.Button

#End Region

    Friend PassedSeqType As Integer

#Region " Members "

    Public PassedSeqDbName As String = ""
    ''' <summary>
    ''' Starts at -1, which lies outside any zero-based index, alongside an empty database name.
    ''' </summary>
    Public PassedSeqIndex As Integer = -1

#Region " Constants "

    ''' <summary>
    ''' These strings are the lookup keys, not the constant names. The improper box count, for
    ''' example, uses a key containing "Normal". Changing a key's text means values kept under the
    ''' old text are no longer found.
    ''' </summary>
    Const REG_PROGSQR_NROW As String = "ProgSqNRow"
    Const REG_PROGSQR_NCOL As String = "ProgSqNCol"

    Const REG_PROGSQR_CONTRA_BECKET_NBOX As String = "ProgSqContraBecketNBox"
    Const REG_PROGSQR_CONTRA_IMPROPER_NBOX As String = "ProgSqContraNormalNBox"
    Const REG_PROGSQR_SICILIAN_NBOX As String = "ProgSqSicilianNBox"

    Const REG_PROGSQR_EXTRA_COLORS As String = "ProgSqExtraColors"
    Const REG_PROGSQR_EXTRA_IDENTIFIERS As String = "ProgSqExtraIdentifiers"

    Const REG_FONT_SIZE As String = "ProgSqFontSize"
    Const REG_FONT_NAME As String = "ProgSqFontName"

    Const REG_DANCER_SIZE As String = "ProgSqDancerSize"

    ''' <summary>
    ''' Opposite directions are negatives of each other, so negating a value reverses it. Horizontal
    ''' moves use magnitude 1 and vertical moves use magnitude 2, so the axis can be told from the
    ''' absolute value. Zero means no movement.
    ''' </summary>
    Const GO_LEFT As Integer = -1
    Const GO_RIGHT As Integer = 1
    Const GO_UP As Integer = -2
    Const GO_DOWN As Integer = 2
    Const GO_NONE As Integer = 0

    ''' <summary>
    ''' RichTextBox text separates lines with a bare line feed rather than CR LF, so text read back
    ''' from the rich text boxes is split on this.
    ''' </summary>
    Const RTF_LINE_DELIMITER As String = vbLf

#End Region

#Region " Forms Form State Variables "

    Private AllowGraphicsFlag As Boolean = True
    Private CanSearchForGetoutFlag As Boolean
    Private DataFtt As Boolean = True
    Private LoadedFlag As Boolean = False
    Private MeAbortFlag As Boolean = False
    Private ModifiedSinceLastSaveFlag As Boolean = False
    Private NavigateBackOkayFlag As Boolean
    Private NavigateForwardOkayFlag As Boolean
    Private ThisFormFtt As Boolean = True

    Private ExplodingState As EnumExplodingState = EnumExplodingState.NONE
    Private MoveOnType As EnumMoveOnType = EnumMoveOnType.NONE
    Private OffBy45Count As Integer = 0

    Private NDancer As Integer
    Private NSet As Integer

    Private GridHeight As Integer
    Private GridLeft As Integer
    Private GridTop As Integer
    Private GridWidth As Integer

    Private DancerSize As Integer
    Private LastSnapshotRecordIndex As Integer
    Private ScaleHeight As Integer
    Private ScaleWidth As Integer

    ''' <summary>
    ''' Starts at -1 with an empty level string, outside any zero-based index.
    ''' </summary>
    Private SsMaxLevelIndex As Integer = -1
    Private SsMaxLevelStr As String = String.Empty

    Private MeFontSize As Single
    Private MeFontName As String
    Private XCen As Integer
    Private YCen As Integer

    Private LastSavedText As String = String.Empty

    Private WhatStr As String = String.Empty

    Private ProgStateData(,) As DatabaseCsdsX.StateDataRecord
    Private StateData() As DatabaseCsdsX.StateDataRecord

    Const MAX_N_SEQ_TEXT_LINE As Integer = 500
    ''' <summary>
    ''' A VB array bound is the highest index, so this holds 501 entries, 0 to 500. NSeqTextLine
    ''' counts how many of them are in use.
    ''' </summary>
    Private SeqTextLine(MAX_N_SEQ_TEXT_LINE) As String
    Private NSeqTextLine As Integer = 0

    Private MouseDownToolbarLocation As Point

    Private NRow As Integer = 5
    Private NCol As Integer = 10

    ''' <summary>
    ''' Field initializers run in declaration order, so NRow and NCol above must stay declared
    ''' first. These four values are computed once, at construction, from the defaults of 5 rows and
    ''' 10 columns. They do not follow later changes to NRow or NCol.
    ''' </summary>
    Private PrimaryRow As Integer = NRow
    ''' <summary>
    ''' Integer division picks the middle column. For 10 columns, (10 + 1) \ 2 = 5; for 9 columns it
    ''' is also 5, the exact centre.
    ''' </summary>
    Private PrimaryCol As Integer = (NCol + 1) \ 2

    ''' <summary>
    ''' SecondaryRow starts at the top row, paired with the last column.
    ''' </summary>
    Private SecondaryRow As Integer = 1
    ''' <summary>
    ''' With the default NCol this is 10, the last column.
    ''' </summary>
    Private SecondaryCol As Integer = NCol

    Private ExtraDisplayFlag As Boolean
    Private ExtraColorsFlag As Boolean = False
    Private ExtraIdentifiersFlag As Boolean = False

    ''' <summary>
    ''' This is a fixed light grey, RGB 239, 239, 239.
    ''' </summary>
    Private ExplodingColorDisabled As Color = Color.FromArgb(239, 239, 239)

#End Region

#Region " Contra "

    Const FIELDNAME_LINE_NUMBER As String = "ID"
    Const FIELDNAME_TEXT As String = "Text"

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable

    ''' <summary>
    ''' Bound 4 gives five elements, indexes 0 to 4.
    ''' </summary>
    Private ContraMoveOnArray(4) As StructContraMoveOn

#End Region

#Region " Useful Collections "

    Const PREFIX_PROG_PICTURE As String = "ProgPicture"
    Private ProgPicture(,) As PictureBox

    Const PREFIX_CONTRA_PICTURE As String = "ContraPicture"
    Private ContraPicture() As PictureBox

    ''' <summary>
    ''' Bounds 8 and 10 give 9 and 11 elements, indexes starting at 0.
    ''' </summary>
    Private TB(8) As Integer
    Private TBB(10) As Integer

#End Region

#End Region

End Class

Option Strict Off
Option Explicit On
Imports System.Windows.Forms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSeqView
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields declared WithEvents connect their Handles clauses whenever a new object is assigned
    ''' and disconnect from the old one. Every control field here is Nothing until
    ''' InitializeComponent runs, so no code should reach them before the constructor does.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuChangeDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashB As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIQOP As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinThisDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenMoveToWithin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParse2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofread2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentSequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator

#Region "Constants"
    Private Const REG_FIND As String = "SeqViewFind"
    Private Const REG_SHOW_MUSIC_CONTROL As String = "SeqViewShowMusicControl"
    Private Const MAX_HISTORY As Integer = 20

#End Region
#Region "Public Variables"

    Public SeqViewDatabaseName As String 'The name of the database in persistant memory to load from
    Public SeqViewSeqIndex As Integer 'The index number of the sequence to load
#End Region
#Region "Private Variables"

    ''' <summary>
    ''' Field initializers run after the implicit base constructor call and before
    ''' InitializeComponent in New. This object therefore already exists when any designer-raised
    ''' event handler fires during control setup.
    ''' </summary>
    Private LocalSeqDatabase As csds2.clsSeqDatabase = New csds2.clsSeqDatabase
    Private DatesUpdatedFlag As Boolean   'updated dates. flag that an update is needed
    Private FindTextIpFlag As Boolean   'flag that FindText is in progress
    Private HistoryIpFlag As Boolean   'flag that History is in progress
    ''' <summary>
    ''' The only flag that starts True. The other Boolean flags here start False by default until
    ''' code sets them.
    ''' </summary>
    Private ThisFormFtt As Boolean = True   'this form is 'first time through'
    Private UpdateDisplayIpFlag As Boolean   ' flag that UpdateDisplay is in progress
    'index of current button
    Private CurButtonIndex As Integer
    Private ScaleHeight As Integer
    Private ScaleWidth As Integer
    ''' <summary>
    ''' Starts at -1 rather than the Integer default of 0, so it differs from a value of 0 until
    ''' something assigns it.
    ''' </summary>
    Private ChoreoDbRecId As Integer = -1
    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so comparisons and Length work before any
    ''' sequence id is stored.
    ''' </summary>
    Private MeSeqIdStr As String = String.Empty
    Private MouseDownX As Single
    Private MouseDownY As Single
    Private SeqViewDisplay As CSDS1.SeqViewDisplayType = New CSDS1.SeqViewDisplayType
    Private SeqViewFirstRec As DatabaseCsdsX.SeqFirstRecord
    ''' <summary>
    ''' Created at construction like LocalSeqDatabase, so it is never Nothing. SeqViewFirstRec just
    ''' above has no initializer and gets only its type's default value.
    ''' </summary>
    Private SeqViewSeqRec As DatabaseCsdsX.SeqRecord = New DatabaseCsdsX.SeqRecord()
    Private SeqViewDbHistory As clsHistory ' database/sequence history

    Private FormFileSearch As frmFileSearch   'form to search for files
    Private FormDanceViewFind As frmDanceViewFind   'form to find text
    'holds all the info for all grid, system, and column properties
    Private DateGridInfo As csds2.clsGridDataInformation
    Private DateGridDataTable As System.Data.DataTable   'for setting up the needed columns
#End Region
#Region " Primary Spacing Constants "
    ''' <summary>
    ''' Entry i holds i * 25, so the 13 entries run from 0 to 300 (entry 4 is 100). Any code that
    ''' indexes this by menu position relies on that order, so insert new values in sequence rather
    ''' than appending them.
    ''' </summary>
    Private PrimarySpacingArray() As Integer = {0, 25, 50, 75, 100, 125, 150, 175, 200, 225, 250, 275, 300}
#End Region
#Region " History Navigation Arrays "
    Private Const PREFIX_CMD_HISTORY As String = "cmdHistory"
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until code assigns an array. Indexing it or
    ''' reading its Length before then throws a NullReferenceException.
    ''' </summary>
    Private cmdHistory() As System.Windows.Forms.Button
#End Region
    Private Const PREFIX_MNU_PRIMARY_SPACING As String = "mnuPrimarySpacing"
    ''' <summary>
    ''' Same rule as cmdHistory: Nothing until an array is assigned. It needs no more than one item
    ''' per PrimarySpacingArray entry if each menu item maps to one spacing value by index.
    ''' </summary>
    Private mnuPrimarySpacing() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Visual Basic array bound is the highest index, not the count, so this allocates 29
    ''' integers (indices 0 to 28), all starting at 0.
    ''' </summary>
    Private TB(28) As Integer

    ''' <summary>
    ''' InitializeComponent must stay the first call in New. Anything added before it would see
    ''' every control field as Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when the finalizer calls this, and managed objects must not be
        ' touched then. components stays Nothing when the designer added no components, so both
        ' checks are needed to avoid a NullReferenceException.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If so that it runs on both paths and the form's window
        ' handle is always released.
        MyBase.Dispose(Disposing)
    End Sub

End Class

Imports System
Imports WMPLib
Imports csds2.modMain
Imports csds2.modMusicClasses
Imports csds2.modUserRightsClass
Imports csds2.modWinamp
Imports System.Drawing.Drawing2D
Imports csds2.clsStaticRoutines
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Window variables"
    ''' <summary>
    ''' Timer, ToolTip and ImageList can be constructed with this container so they are disposed
    ''' along with it. Controls are owned through the Controls collection instead.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Without WithEvents, no Handles clause can bind to ToolTip1's events. Being Public, it lets
    ''' other code set tips on this form's controls.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeqFindSequencesNotAtLevelOfDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewCallerlabList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCheckerMover As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeqRedoFormationPictures As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeqToolsOptimizeDatabases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeqEditGraphicsQuick As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeqEditTextQuick As System.Windows.Forms.ToolStripMenuItem

#End Region
#Region "Declarations"

    Dim TimerLoadWaitedTime As Integer
    ''' <summary>
    ''' Arrays cannot be declared WithEvents, so menu items kept here cannot use Handles clauses and
    ''' need AddHandler for their Click events. The array is Nothing until it is assigned or
    ''' ReDim'd. Because it is Public, code outside the form can replace it, so read its bounds
    ''' where they are used instead of caching them.
    ''' </summary>
    Public mnuDanceHistory() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Const is replaced by its value wherever it is used, so the string, not the constant's
    ''' name, identifies the stored setting. If the text changes, any value saved under the old text
    ''' is no longer read.
    ''' </summary>
    Private Const REG_SIZEMODE As String = "MainSizeMode"

#End Region
End Class

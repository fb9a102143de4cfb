Option Strict Off
Option Explicit On
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPreferences
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code"
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Public gives no wider reach than Friend here, because the class itself is Friend. It is
	''' not declared WithEvents, so no Handles clause can bind to its events; handlers for it
	''' need AddHandler.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
	Friend WithEvents PanelSectionHeader As System.Windows.Forms.Panel
	Friend WithEvents PanelOuter As System.Windows.Forms.Panel
	Friend WithEvents cmdHelp As Button
	Friend WithEvents cmdHelpHowToUpgrade As Button
	Friend WithEvents NumericUpDownSmall As NumericUpDown
	Friend WithEvents NumericUpDownNormal As NumericUpDown
	Friend WithEvents cmdDocumentFolderBrowse As Button
	Friend WithEvents cmdFolderUndoDefaultAll As Button
	Friend WithEvents cmdColorValue7 As Button
	Friend WithEvents cmdChangeMusicHistorySeconds As Button
	''' <summary>
	''' TabPage19 is declared apart from TabPage1 to TabPage18. The order of declaration does
	''' not set a page's index in TabControl1; the order in which pages are added to its
	''' TabPages does.
	''' </summary>
	Friend WithEvents TabPage19 As TabPage
	Friend WithEvents GroupBoxMusicCueSheets As GroupBoxEx
	Friend WithEvents GroupBoxEx1 As GroupBoxEx
	Friend WithEvents GroupBoxEx2 As GroupBoxEx
	Friend WithEvents cmdMusicPreviewFont As Button
#End Region

	''' <summary>
	''' Any caller holding the form can set this. An Integer field starts at 0, so if a caller
	''' never sets it, the value is index 0, which is TAB_COLORS1.
	''' </summary>
	Public DesiredTabToShow As Integer

	''' <summary>
	''' The text, not the constant's name, identifies the stored value. If this text changes, a
	''' value saved under the old text is no longer read back under the new one.
	''' </summary>
	Private Const REG_TAB_TO_SHOW As String = "SettingsTabToShow"
	Private Const KEY_PREFIX As String = "key"
	''' <summary>
	''' Both defaults, 40 and 24, must stay within MIN_SIZE_DANCER and MAX_SIZE_DANCER (12 to
	''' 100). Keep that true when changing any of these four values.
	''' </summary>
	Private Const DEFAULT_SIZE_DANCER_LARGE As Integer = 40
	Private Const DEFAULT_SIZE_DANCER_SMALL As Integer = 24
	Private Const MIN_SIZE_DANCER As Integer = 12
	Private Const MAX_SIZE_DANCER As Integer = 100
	''' <summary>
	''' These are tab page indexes, listed by section name rather than by index. Together they
	''' use every value from 0 to 18 exactly once, giving 19 sections. If two names shared an
	''' index, both sections would show the same page. The music sections do not follow page
	''' order: TAB_MUSIC2 is 3, TAB_MUSIC4 is 5, TAB_MUSIC1 is 10 and TAB_MUSIC3 is 18.
	''' </summary>
	Private Const TAB_CALL_EXECUTION As Integer = 2
	Private Const TAB_CALL_FROM_SCREEN As Integer = 15
	Private Const TAB_COLORS1 As Integer = 0
	Private Const TAB_COLORS2 As Integer = 9
	Private Const TAB_DANCERS As Integer = 14
	Private Const TAB_DATES As Integer = 8
	Private Const TAB_DISPLAY As Integer = 7
	Private Const TAB_FOLDERS As Integer = 16
	Private Const TAB_FONTS As Integer = 1
	Private Const TAB_MUSIC1 As Integer = 10
	Private Const TAB_MUSIC2 As Integer = 3
	Private Const TAB_MUSIC3 As Integer = 18
	Private Const TAB_MUSIC4 As Integer = 5
	Private Const TAB_SD As Integer = 12
	Private Const TAB_SEQUENCES As Integer = 13
	Private Const TAB_TIMER As Integer = 4
	Private Const TAB_WEB As Integer = 17
	Private Const TAB_MISCELLANEOUS As Integer = 11
	Private Const TAB_PROGRAM_UPDATES As Integer = 6
	''' <summary>
	''' This equals the highest index above, which is TAB_MUSIC3 at 18. A section added at index
	''' 19 needs this raised to 19 as well.
	''' </summary>
	Private Const LAST_TAB As Integer = 18
	Private Const OUTER_WIDTH As Integer = 561
	Private Const OUTER_HEIGHT As Integer = 360

	Private OrigMusicUseGenreProseNamesFlag As Boolean
	Private OrigMusicRatingNumericOnlyFlag As Boolean
	Private OrigRunFromPortableDriveFlag As Boolean
	Private HelpId As Integer
	''' <summary>
	''' Each Color field starts as Color.Empty, which is not equal to Color.Black even though
	''' both have zero RGB parts. Each field holds its own copy, so after one is assigned to a
	''' control, changing the field does not change the control.
	''' </summary>
	Private ColorHtmlListBack As System.Drawing.Color
	Private ColorTextHighlight As System.Drawing.Color
	''' <summary>
	''' There are eight values: one foreground and one background for each of Stop, Play, Pause
	''' and Fade. They match the eight cmdCmp...Fore and cmdCmp...Back buttons, so a new state
	''' needs both a Fore and a Back field.
	''' </summary>
	Private ColorCmpStopFore As System.Drawing.Color
	Private ColorCmpStopBack As System.Drawing.Color
	Private ColorCmpPlayFore As System.Drawing.Color
	Private ColorCmpPlayBack As System.Drawing.Color
	Private ColorCmpPauseFore As System.Drawing.Color
	Private ColorCmpPauseBack As System.Drawing.Color
	Private ColorCmpFadeFore As System.Drawing.Color
	Private ColorCmpFadeBack As System.Drawing.Color
End Class

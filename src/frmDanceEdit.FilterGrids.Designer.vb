Partial Class frmDanceEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridCallFilter As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdSkipCheckDup As System.Windows.Forms.Button
    Friend WithEvents cmdSkipDateFilter As System.Windows.Forms.Button
    Friend WithEvents cmdSightCallHelp As System.Windows.Forms.Button
    Friend WithEvents cmdListAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveFromDance As System.Windows.Forms.Button
    Friend WithEvents cmdCallFilterStart As System.Windows.Forms.Button
    Friend WithEvents cmdDateImport As System.Windows.Forms.Button
    Friend WithEvents cmdDateInvert As System.Windows.Forms.Button
    Friend WithEvents cmdDateReset As System.Windows.Forms.Button
    Friend WithEvents cmdDateEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDateClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdDateSetAll As System.Windows.Forms.Button
    Friend WithEvents cmdSaveAsDefault As System.Windows.Forms.Button
    Friend WithEvents cmdProblemClear As System.Windows.Forms.Button
    Friend WithEvents cmdProblemSet As System.Windows.Forms.Button
    Friend WithEvents UpDownMinutesTip As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownSecondsTip As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownMinutesBreak As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownSecondsBreak As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownDateNew As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem11 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem10 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem9 As System.Windows.Forms.Button
    Friend WithEvents GridDateFilter As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents InProgressControl1 As InProgressControl
    Public WithEvents ToolbarCallFilter As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuHowToCreateADance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolbarDateFilter As System.Windows.Forms.ToolStrip
    Public WithEvents lblDateGridNSelected As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents PictureGetout As System.Windows.Forms.PictureBox
    Public WithEvents lblNYears As System.Windows.Forms.Label
    Public WithEvents lblDateHelp As System.Windows.Forms.Label
    Friend WithEvents mnuConvertTemplateFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelNotUsed As System.Windows.Forms.Panel
    Friend WithEvents lblScrollTopLeft As System.Windows.Forms.Label
    Friend WithEvents cmdScrollBottom As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem14 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem13 As System.Windows.Forms.Button
End Class

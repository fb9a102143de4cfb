<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSnapFindRec
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' The base form must be built before InitializeComponent runs, and until then every control
    ''' field is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer, and then the managed components must
        ' not be touched, so they are released only on an explicit Dispose.
        If Disposing Then
            ' The container may never have been created, so it is checked before being disposed.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths so the base form always frees its own window resources, whatever
        ' Disposing says.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 is not declared WithEvents, so no Handles clause can attach to it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this control; assigning a new control to the field
    ''' moves those handlers from the old control to the new one.
    ''' </summary>
    Public WithEvents txtTagSearchStr As System.Windows.Forms.TextBox
    Public WithEvents txtPartialSearchStr As System.Windows.Forms.TextBox
    Public WithEvents txtPartialHandleList As System.Windows.Forms.TextBox
    Public WithEvents txtExactSearchStr As System.Windows.Forms.TextBox
    Public WithEvents chkSearchOnExactCall As System.Windows.Forms.CheckBox
    Public WithEvents chkSearchOnPartialCallTxt As System.Windows.Forms.CheckBox
    Public WithEvents chkSearchOnTag As System.Windows.Forms.CheckBox
    Public WithEvents chkSearchOnPartialCallHdl As System.Windows.Forms.CheckBox
    Public WithEvents lblF2 As System.Windows.Forms.Label
    Public WithEvents lblF3 As System.Windows.Forms.Label
    Public WithEvents lblF4 As System.Windows.Forms.Label
    Public WithEvents lblF1 As System.Windows.Forms.Label
    Public WithEvents GroupBoxText As System.Windows.Forms.GroupBox
    Public WithEvents optAsymmetricNo As System.Windows.Forms.RadioButton
    Public WithEvents optAsymmetricYes As System.Windows.Forms.RadioButton
    Public WithEvents chkSearchOnAsymmetric As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Radio buttons exclude each other only within the same parent container, so each Yes/No pair
    ''' needs its own panel to be chosen apart from the other flags.
    ''' </summary>
    Public WithEvents PanelFlagAsymmetric As System.Windows.Forms.Panel
    Public WithEvents optDeletedYes As System.Windows.Forms.RadioButton
    Public WithEvents optDeletedNo As System.Windows.Forms.RadioButton
    Public WithEvents chkSearchOnDeleted As System.Windows.Forms.CheckBox
    Public WithEvents panelNBeat As System.Windows.Forms.Panel
    Public WithEvents chkSearchOnTlm As System.Windows.Forms.CheckBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents panelTLM As System.Windows.Forms.Panel
    Public WithEvents chkSearchOnLevel As System.Windows.Forms.CheckBox
    Public WithEvents comboLevelBegin As System.Windows.Forms.ComboBox
    Public WithEvents comboLevelEnd As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents panelLevel As System.Windows.Forms.Panel
    Public WithEvents GroupBoxOtherFields As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum, and nothing here stops
    ''' the minimum from being set above the maximum.
    ''' </summary>
    Public WithEvents UpDownMaxNDan As System.Windows.Forms.NumericUpDown
    Public WithEvents UpDownMinNDan As System.Windows.Forms.NumericUpDown
    Public WithEvents UpDownMaxNBeat As System.Windows.Forms.NumericUpDown
    Public WithEvents UpDownMinNBeat As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' DateTimePicker.Value carries a time of day as well as a date, so a range taken from these
    ''' two pickers can drop records on the end date unless the time is cut off.
    ''' </summary>
    Public WithEvents dtDateEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents dtDateBegin As System.Windows.Forms.DateTimePicker
    Public WithEvents PanelFlagAftCircular As System.Windows.Forms.Panel
    Public WithEvents optAftCircularNo As System.Windows.Forms.RadioButton
    Public WithEvents optAftCircularYes As System.Windows.Forms.RadioButton
    Public WithEvents chkSearchOnAftCircular As System.Windows.Forms.CheckBox
    Public WithEvents PanelFlagBefCircular As System.Windows.Forms.Panel
    Public WithEvents optBefCircularNo As System.Windows.Forms.RadioButton
    Public WithEvents optBefCircularYes As System.Windows.Forms.RadioButton
    Public WithEvents chkSearchOnBefCircular As System.Windows.Forms.CheckBox
#End Region 
    ''' <summary>
    ''' Until the form sets it, this holds 0, which matches no MsgBoxResult member, so a caller
    ''' testing only for Cancel would treat an unset result as confirmed.
    ''' </summary>
    Public ReturnValue As Microsoft.VisualBasic.MsgBoxResult
    ''' <summary>
    ''' This defaults to False until something sets it.
    ''' </summary>
    Public FindAllFlag As Boolean
    ''' <summary>
    ''' A class-level Dim is Private, unlike the Public fields above, and this starts as True for
    ''' every new instance of the form.
    ''' </summary>
    Dim ThisFormFtt As Boolean = True
End Class

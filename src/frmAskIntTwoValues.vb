''' <summary>
''' Asks for two whole numbers, each within its range (AskIntTwoValuesX); an optional check box
''' below them. OkayFlag is True after OK with valid values.
''' </summary>
Friend Class frmAskIntTwoValues
    Inherits System.Windows.Forms.Form

    Public FormCaption As String = ""
    Public Header1 As String = ""
    Public Header2 As String = ""
    ''' <summary>
    ''' Both ranges are inclusive, and Value1 and Value2 serve as the numbers shown at start and as
    ''' the results after OK.
    ''' </summary>
    Public MinVal1, MaxVal1, Value1 As Integer
    Public MinVal2, MaxVal2, Value2 As Integer
    Public OptionMask As Short
    Public CaptionIconId As AskIntTwoValuesX.AskTwoValuesIconIndex
    Public CheckBoxVisibleFlag As Boolean
    Public CheckBoxCaption As String = ""
    Public CheckBoxValue As Boolean
    ''' <summary>
    ''' Load resets this to False, so it stays False if the form is closed by Cancel, Esc or the
    ''' title bar.
    ''' </summary>
    Public OkayFlag As Boolean

    ''' <summary>
    ''' The controls sit at fixed pixel positions inside the 328 by 130 client area set in the
    ''' constructor.
    ''' </summary>
    Private lblHeader1 As New Label With {.Location = New Point(12, 12), .Size = New Size(220, 18)}
    Private txtValue1 As New TextBox With {.Location = New Point(236, 10), .Size = New Size(80, 20)}
    Private lblHeader2 As New Label With {.Location = New Point(12, 40), .Size = New Size(220, 18)}
    Private txtValue2 As New TextBox With {.Location = New Point(236, 38), .Size = New Size(80, 20)}
    Private chkOption As New CheckBox With {.Location = New Point(12, 66), .Size = New Size(304, 20)}
    Private WithEvents cmdOK As New Button With {.Text = "OK", .Location = New Point(150, 94), .Size = New Size(80, 26)}
    Private WithEvents cmdCancel As New Button With {.Text = "Cancel", .Location = New Point(236, 94), .Size = New Size(80, 26)}

    Public Sub New()
        Me.ClientSize = New Size(328, 130)
        Me.Controls.AddRange(New Control() {lblHeader1, txtValue1, lblHeader2, txtValue2, chkOption, cmdOK, cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Enter triggers cmdOK and Esc triggers cmdCancel.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = FormCaption
        ' The range is added to each header, so Header1 "Width" with 1 and 100 shows "Width
        ' (1-100)".
        lblHeader1.Text = Header1 & " (" & CStr(MinVal1) & "-" & CStr(MaxVal1) & ")"
        lblHeader2.Text = Header2 & " (" & CStr(MinVal2) & "-" & CStr(MaxVal2) & ")"
        txtValue1.Text = CStr(Value1)
        txtValue2.Text = CStr(Value2)
        chkOption.Visible = CheckBoxVisibleFlag
        chkOption.Text = CheckBoxCaption
        chkOption.Checked = CheckBoxValue
        OkayFlag = False
    End Sub

    ''' <summary>
    ''' Parses the trimmed text and writes Value only when it is within MinVal to MaxVal; otherwise
    ''' it warns, focuses and selects the box, and returns False. With 1 to 10, " 7 " gives 7, while
    ''' "11" or "abc" fails.
    ''' </summary>
    Private Function MeRead(ByVal T As TextBox, ByVal MinVal As Integer, ByVal MaxVal As Integer, ByRef Value As Integer) As Boolean
        Dim V As Integer
        If Integer.TryParse(T.Text.Trim, V) AndAlso V >= MinVal AndAlso V <= MaxVal Then Value = V : Return True
        MyMsgBox2X.MyMsgBoxExclamation("Enter a number from " & CStr(MinVal) & " to " & CStr(MaxVal) & ".")
        T.Focus()
        T.SelectAll()
        Return False
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim V1, V2 As Integer
        ' The second box is checked only after the first passes, so at most one warning appears
        ' per click.
        If Not MeRead(txtValue1, MinVal1, MaxVal1, V1) Then Exit Sub
        If Not MeRead(txtValue2, MinVal2, MaxVal2, V2) Then Exit Sub
        ' The public values change only once both boxes are valid.
        Value1 = V1 : Value2 = V2
        CheckBoxValue = chkOption.Checked
        OkayFlag = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' OkayFlag and the values are left untouched here, so the caller sees the dialog as
        ' cancelled.
        Me.Close()
    End Sub

End Class

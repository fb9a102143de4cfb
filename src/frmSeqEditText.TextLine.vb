Partial Friend Class frmSeqEditText 'RichTextBox1 code
    Inherits System.Windows.Forms.Form

    Public WithEvents GroupBoxlSeqAttributes As System.Windows.Forms.GroupBox
    Public WithEvents chkPrintList As System.Windows.Forms.CheckBox
    Public WithEvents chkStar As System.Windows.Forms.CheckBox
    Public WithEvents comboDifficulty As System.Windows.Forms.ComboBox
    Public WithEvents comboRating As System.Windows.Forms.ComboBox
    Public WithEvents lblDifficulty As System.Windows.Forms.Label
    Public WithEvents lblRating As System.Windows.Forms.Label
    Public WithEvents ToolbarList2 As System.Windows.Forms.ToolStrip

    ''' <summary>
    ''' Updates the line being edited in RichTextBox1 after a key press, passing KeyCode on to the
    ''' shared RTF line handler.
    ''' </summary>
    Private Sub ChangeTextLine(ByVal KeyCode As Integer)
        Try
            ' While an abbreviation is being expanded, the line is left alone so the expansion is
            ' not reworked mid-edit.
            If Csds2X.AbbreviationDatabase.ExpandIpFlag Then Exit Sub 'do nothing if somewhere in abbreviation code
            ' With an empty box there is no line to change, so nothing is done and
            ' ChangeTextLineIp is left untouched.
            If RichTextBox1.Text.Length > 0 Then ' make sure text in box
                ' ChangeTextLineIp stays above zero only while the line handler runs. Nested calls
                ' raise it again, so it counts depth rather than acting as a plain flag.
                ChangeTextLineIp += 1
                CsdsMiscX.CsdsRtfChangeTextLine(RichTextBox1, KeyCode, MaxLevelIndex, SdFormatFlag)
                ChangeTextLineIp -= 1
            End If
        Catch ex As Exception
            ' Errors are reported here instead of being passed back to the key event that called
            ' this.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub


End Class

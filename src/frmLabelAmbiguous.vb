Option Strict Off
Option Explicit On
Friend Class frmLabelAmbiguous
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Callers set LabelName and Pathname before showing the dialog and read SelectedLabelId after
	''' it closes; 0 means no label was chosen.
	''' </summary>
	Public LabelName As String
	Public Pathname As String
	Public SelectedLabelId As Integer
	
	Private Const MAX_COUNT As Integer = 10
	''' <summary>
	''' These arrays and optLabel are used from index 1 to MAX_COUNT; index 0 is never filled.
	''' </summary>
	Private AmbiguousLabelId(MAX_COUNT) As Short
	Private AmbiguousLabelName(MAX_COUNT) As String
	Private AmbiguousCount As Integer
	Private FormLoadIpFlag As Boolean = True
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		Try 
			If optSelect.Checked Then
				SelectedLabelId = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboLabelList)
			Else
				SelectedLabelId = 0
				Dim LabelIndex As Integer
				
				' All radio buttons share GroupBoxSelect, so at most one is checked. If none is
				' checked, the result stays 0.
				For LabelIndex = 1 To AmbiguousCount
					If optLabel(LabelIndex).Checked Then
						SelectedLabelId = AmbiguousLabelId(LabelIndex)
					End If
				Next 
			End If
			
			Me.Close()
            Exit Sub
		Catch excep As Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub Me_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		' Setting TopMost on and then off again brings the dialog to the front without leaving it
		' always on top.
		Me.TopMost = True
		Me.TopMost = False
	End Sub
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormLoadIpFlag = True
		Try 
			
			FormSetIcon(Me, 23)
			ButtonSetPicture(cmdHelp, 30, 0)
			
			lblTop.Text = "Label '" & Ampersand(LabelName) & "' is ambiguous"
			lblFilename.Text = Ampersand(FilenameFromPathname(Pathname))
			BlueOrBlackInitRadioButton((optSelect), 1)
			ComboBoxAutoIncrementEnable((comboLabelList))
			
			GroupBoxSelect.BackColor = System.Drawing.Color.Transparent
			
			' This must run before optLabel(MAX_COUNT) is read below. The candidate rows are laid
			' out from its position, which is 24,24.
			InitializeControlArrays()
			
			MusicLabels.GetAmbiguousInfo(LabelName, MAX_COUNT, AmbiguousCount, AmbiguousLabelId, AmbiguousLabelName)
			MusicLabels.ComboPopulate(comboLabelList, 1)
			comboLabelList.SelectedIndex = 0
			
			Dim LabelLeft As Integer = optLabel(MAX_COUNT).Left
			Dim LabelTop As Integer = optLabel(MAX_COUNT).Top
			' Only MAX_COUNT candidate buttons exist.
			If AmbiguousCount > MAX_COUNT Then
				AmbiguousCount = MAX_COUNT
			End If
			
			Dim LabelIndex As Integer
            For LabelIndex = 1 To AmbiguousCount
                With optLabel(LabelIndex)
                    .Visible = True
                    .Enabled = True
                    .Text = Ampersand(AmbiguousLabelName(LabelIndex))
                    RadioButtonMove((optLabel(LabelIndex)), LabelLeft, LabelTop)
                    ' Rows are 24 pixels apart. With 3 candidates, the rows sit at 24, 48 and 72,
                    ' optSelect at 96, the combo at 120 and the buttons at 152.
                    LabelTop = LabelTop + 24
                End With
            Next
			
			For LabelIndex = AmbiguousCount + 1 To MAX_COUNT
                With optLabel(LabelIndex)
                    .Visible = False
                    .Enabled = False
                End With
            Next
			
			' Checking this unchecks optSelect, so the first candidate is selected by default.
			optLabel(1).Checked = True
            RadioButtonMove((optSelect), LabelLeft, LabelTop)
			LabelTop = LabelTop + 24
			
			comboLabelList.Top = LabelTop
			LabelTop = LabelTop + 32
			
			' This centres both buttons with a 16-pixel gap. For example, (375 - 108 - 108 - 16) \
			' 2 = 71.
			LabelLeft = (GroupBoxSelect.Width - cmdOK.Width - cmdNone.Width - 16) \ 2
			ButtonMove(cmdOK, LabelLeft, LabelTop, -1)
			LabelLeft = LabelLeft + cmdOK.Width + 16
			ButtonMove(cmdNone, LabelLeft, LabelTop, -1)
			
			GroupBoxSelect.Height = LabelTop + cmdOK.Height + 16
			
			lblFuture.Top = GroupBoxSelect.Top + GroupBoxSelect.Height + 16
			cmdHelp.Top = lblFuture.Top + cmdHelp.Height + 16
			
			' Height minus ClientRectangle.Height gives the size of the border and title bar. This
			' sizes the client area to end 16 pixels below cmdHelp.
			Me.Height = Me.Height - Me.ClientRectangle.Height + cmdHelp.Top + cmdHelp.Height + 16
			lblFuture.Text = "To avoid future occurrences of this message, please name your music files to properly reflect the record label."
			
		Catch excep As Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
		
		FormLoadIpFlag = False
		' This makes the combo's enabled state match the initial selection.
		MeUpdateColor()
	End Sub
	
	Private Sub MeUpdateColor()
		comboLabelList.Enabled = optSelect.Checked
    End Sub

    Private Sub optSelect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSelect.CheckedChanged
        MeUpdateColor()
    End Sub
	
	Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
		Call FaqDatabase.ItemShow(46, 0)
	End Sub
	
	Private Const PREFIX_OPT_LABEL As String = "optLabel"
	Private optLabel() As System.Windows.Forms.RadioButton
	
	Private Sub InitializeControlArrays()
		Try 
			Me.SuspendLayout()
			
			ReDim optLabel(MAX_COUNT)
			Dim LabelIndex As Integer
            For LabelIndex = 1 To MAX_COUNT
                optLabel(LabelIndex) = New System.Windows.Forms.RadioButton
                With optLabel(LabelIndex)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Location = New System.Drawing.Point(24, 24)
                    .Name = PREFIX_OPT_LABEL & LabelIndex
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(233, 17)
                    .TabStop = True
                    .Text = PREFIX_OPT_LABEL
                    .UseVisualStyleBackColor = False
                End With
                BlueOrBlackInitRadioButton((optLabel(LabelIndex)), 1)
                Me.GroupBoxSelect.Controls.Add(optLabel(LabelIndex))
            Next

            Me.ResumeLayout()
		Catch excep As Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
		SelectedLabelId = 0
		Me.Close()
	End Sub
End Class

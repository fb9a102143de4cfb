Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMusicItemEdit
	Inherits System.Windows.Forms.Form

    Public WithEvents PanelPreview As System.Windows.Forms.Panel
    Public WithEvents txtPreviewText As System.Windows.Forms.TextBox
    Public WithEvents lblPreviewText As System.Windows.Forms.Label
	
    Private Sub chkUseBalancePreset_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseBalancePreset.CheckStateChanged
		UpdateBalancePreset()
	End Sub
	
	''' <summary>
	''' Shows or hides the balance preset controls to match the check box and marks the track as
	''' changed. UpdateVolumePreset follows the same pattern, so keep the two in step.
	''' </summary>
	Private Sub UpdateBalancePreset()
		Dim Value As Boolean
		
		Try
			Value = CheckBoxRoutX.CheckBoxIsChecked(chkUseBalancePreset)
			
			' This is set before any control is touched, so the track counts as changed even if a
			' later line throws. Every check-state change lands here, including ones made from
			' code, not only user clicks.
			UpdateLocalModifiedFlag(True)
			
			' Visible and Enabled both follow the check box, so a hidden preset value cannot be
			' changed.
			NumericUpDownBalancePreset.Visible = Value
			NumericUpDownBalancePreset.Enabled = Value
			lblHelpBalancePreset.Visible = Value
			cmdBalancePresetLeft.Visible = Value
			cmdBalancePresetMid.Visible = Value
			cmdBalancePresetRight.Visible = Value
		Catch ex As Exception
			' The error is shown and swallowed. The check box keeps its new state while the preset
			' controls may be left partly updated.
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
    Private Sub chkUseVolumePreset_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseVolumePreset.CheckStateChanged
        UpdateVolumePreset()
    End Sub
	
	Private Sub UpdateVolumePreset()
		Dim Value As Boolean
		
		Try
			Value = CheckBoxRoutX.CheckBoxIsChecked(chkUseVolumePreset)
			
			' The order matches the balance preset, with the flag set first and the controls
			' after. The volume preset has only min and max buttons, with no middle one.
			UpdateLocalModifiedFlag(True)
			NumericUpDownVolumePreset.Visible = Value
			NumericUpDownVolumePreset.Enabled = Value
			lblHelpVolumePreset.Visible = Value
			cmdVolumePresetMin.Visible = Value
			cmdVolumePresetMax.Visible = Value
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
End Class

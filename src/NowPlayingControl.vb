Option Strict Off
Option Explicit On
Partial Friend Class NowPlayingControl
	
	''' <summary>
	''' Gap in pixels left after the left part, and again before the time box.
	''' </summary>
	Private Const DELTA As Integer = 8
	
	Private ShowTimeFlag As Boolean
	Private PartOneWidth As Integer
	Private PartTwoWidth As Integer
	
	Private PrevRsColor As System.Drawing.Color
	Private PrevRsStr As String
	
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' Must follow InitializeComponent, since it clears the labels the designer created and
		' hides the time box.
		UserControl_Initialize()
	End Sub
	
	Private Sub lblTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblTitle.Click
		MeShowPlayer()
	End Sub

	Private Sub lblIdStr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblIdStr.Click
		MeShowPlayer()
	End Sub

	Private Sub lblStatus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblStatus.Click
		MeShowPlayer()
	End Sub
	
	Private Sub UserControl_Initialize()
		
		Me.Height = Me.GroupBoxNowPlaying.Height
		Me.Width = Me.GroupBoxNowPlaying.Width
		
		Me.lblTitle.Text = ""
		Me.lblIdStr.Text = ""
		Me.lblCurTime.Text = ""
		
		Me.GroupBoxTime.Visible = False
		
		PartTwoWidth = 0
		ShowTimeFlag = True
		PrevRsStr = ""
		
	End Sub
	
	Public Property TimeIsVisible() As Boolean
		
		Get
			Return ShowTimeFlag
		End Get
		
		Set(ByVal NewValue As Boolean)
			If ShowTimeFlag = NewValue Then Exit Property
			ShowTimeFlag = NewValue
			MeUpdateWidth()
		End Set
		
	End Property
	
	Public Sub UpdateRightSide(ByVal RsStr As String, ByVal RsColor As System.Drawing.Color)
		
		Dim NewColor As System.Drawing.Color
		
		Try
			
			RsStr = RsStr.Trim()
			
			' Only the trimmed text is compared, so a colour change with the same text is not
			' applied.
			If RsStr = PrevRsStr Then Return
			
			' One space is added on each side, so "1:23" shows as " 1:23 ".
			Me.lblCurTime.Text = " " & RsStr & " "
			
			If RsColor = System.Drawing.Color.Transparent Then
				NewColor = Me.Parent.BackColor
			Else
				NewColor = RsColor
			End If
			
			Me.GroupBoxTime.BackColor = NewColor
			Me.BackColor = NewColor
			
			' MeUpdateWidth reads PrevRsStr, so it is set before that call; same-length text with
			' the same colour skips the resize.
			If PrevRsStr.Length <> RsStr.Length Or PrevRsColor <> RsColor Then
				PrevRsStr = RsStr
				PrevRsColor = RsColor
				MeUpdateWidth()
			Else
				PrevRsStr = RsStr
			End If
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Public Sub UpdateState(ByVal StateStr As String, ByVal MusicTitleStr As String, ByVal MusicIdStr As String, ByVal BackColor As System.Drawing.Color, ByVal ForeColor As System.Drawing.Color, ByVal OptionMask As Short)
		
		Dim NewX As Integer
		
		Try
			
			With Me.lblStatus
				.Left = 8
				.Text = StateStr
				' Layout runs left to right: a status width of 96 gives NewX 104, plus 8 when a
				' title or ID follows.
				NewX = 8 + .Width
			End With
			
			Dim HasTitleOrId As Boolean = MusicTitleStr.Length > 0 Or MusicIdStr.Length > 0
			If HasTitleOrId Then NewX = NewX + 8

			
			With Me.lblTitle
				.Text = AmpersandX.Ampersand(MusicTitleStr)
				.Left = NewX
				' An empty title leaves NewX unchanged, so the ID starts where the title would.
				If MusicTitleStr.Length > 0 Then NewX = .Left + .Width
			End With
			
			With Me.lblIdStr
				.Text = AmpersandX.Ampersand(AmpersandX.RemoveAmpersand(MusicIdStr))
				.Left = NewX
				If MusicIdStr.Length > 0 Then NewX = .Left + .Width
			End With
			
			' MeUpdateWidth reads this, so it must be set before the call below.
			PartOneWidth = NewX
			
			With Me.GroupBoxNowPlaying
				.BackColor = BackColor
				.ForeColor = ForeColor
			End With
			
			Me.lblStatus.ForeColor = ForeColor
			Me.lblTitle.ForeColor = ForeColor
			Me.lblIdStr.ForeColor = ForeColor
			
			MeUpdateWidth()
			
			' Bit 1 clears the time while the player is not loaded, loading or has no file.
			If OptionMask And 1 Then
				Select Case CSDS1.MusicPlayerState
					
					Case CSDS1.EnumMusicPlayerState.NOT_LOADED, CSDS1.EnumMusicPlayerState.LOADING, CSDS1.EnumMusicPlayerState.NO_FILE
						Me.UpdateRightSide("", System.Drawing.Color.Transparent)
						
					Case Else
				End Select
			End If
			
			Me.Visible = True
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Private Sub MeUpdateWidth()
		
		Dim NewWidth As Integer
		Dim CurTimeWidth As Integer
		
		Try
			
			' A PartOneWidth of 169 gives 177; a 72-pixel time label then starts at 185 and makes
			' the total 257.
			NewWidth = PartOneWidth + DELTA
			Me.GroupBoxNowPlaying.Width = NewWidth
			
			Dim TimeVisible As Boolean = Me.ShowTimeFlag And Me.PrevRsStr.Length > 0
			Me.GroupBoxTime.Visible = TimeVisible
			
			If TimeVisible Then
				CurTimeWidth = Me.lblCurTime.Width
				NewWidth = NewWidth + DELTA
				' Height 0 is ignored because BoundsSpecified leaves Height out.
				Me.GroupBoxTime.SetBounds(NewWidth, Me.GroupBoxTime.Top, CurTimeWidth, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width)
				NewWidth = NewWidth + CurTimeWidth
			End If
			
			With Me
				.Width = NewWidth
				.Refresh()
			End With
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Private Sub MeShowPlayer()
		
		' The static flag drops clicks that arrive while MusicPlayerSetFocus is still running.
		Static Inside As Boolean = False
		
		If Inside Then Return
		
		Inside = True
		
		MusicX.MusicPlayerSetFocus()
		
		Inside = False
		
	End Sub
	
End Class

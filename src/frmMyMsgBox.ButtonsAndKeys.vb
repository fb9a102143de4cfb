#Region "Imports"
Imports System.ComponentModel
Imports System.IO ' File
Imports System.Drawing
Imports system.Text
Imports Microsoft.VisualBasic
#End Region
Partial Friend Class frmMyMsgBox
  Inherits System.Windows.Forms.Form

  Public WithEvents mnuFileProperties As ToolStripMenuItem
  Public WithEvents mnuClose As ToolStripMenuItem
  Public WithEvents mnuEdit As ToolStripMenuItem
  Public WithEvents mnuEditSource As ToolStripMenuItem
  Public WithEvents mnuOpenWith As ToolStripMenuItem
  Public WithEvents mnuDashEditSource As ToolStripSeparator
  Public WithEvents mnuEditCopy As ToolStripMenuItem
  Public WithEvents mnuDashQQQ As ToolStripSeparator
  Public WithEvents mnuEditSelectAll As ToolStripMenuItem
  Public WithEvents mnuEditSelectNone As ToolStripMenuItem
  Public WithEvents cmdNewDance As Button


  ''' <summary>
  ''' Records when the left button goes down on the title bar, then passes the message on.
  ''' </summary>
  Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    Select Case m.Msg
      Case WM_NCLBUTTONDOWN ' The left mouse button is pressed while the pointer is in the title bar area of the window.
        TitlebarDownTime = Now
    End Select
    ' Must always run so the default handling (dragging, title bar buttons) still happens.
    MyBase.WndProc(m)
  End Sub


#Region "Events"



  Private Sub cmdAbort_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAbort.Click
    SelectButton(MyMsgboxResponseEnum.ABORT)
  End Sub


  Private Sub cmdCallFromScreen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCallFromScreen.Click
    SelectButton(MyMsgboxResponseEnum.CFS)
  End Sub


  ''' <summary>
  ''' Escape on the Close button answers YES, the same as clicking it.
  ''' </summary>
  Private Sub cmdClose_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdClose.KeyDown
    If eventArgs.KeyCode = Keys.Escape Then
      eventArgs.Handled = True
      SelectButton(MyMsgboxResponseEnum.YES)
    End If
  End Sub


  ''' <summary>
  ''' Debug Off reports NO, like the No button.
  ''' </summary>
  Private Sub cmdDebugOff_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDebugOff.Click
    SelectButton(MyMsgboxResponseEnum.NO)
  End Sub


  Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
    SelectButton(MyMsgboxResponseEnum.YES)
  End Sub


  Private Sub cmdNo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNo.Click
    SelectButton(MyMsgboxResponseEnum.NO)
  End Sub


  Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
    SelectButton(MyMsgboxResponseEnum.YES)
  End Sub


  Private Sub cmdReEdit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdReEdit.Click
    SelectButton(MyMsgboxResponseEnum.RE_EDIT)
  End Sub


  Private Sub cmdYes_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdYes.Click
    SelectButton(MyMsgboxResponseEnum.YES)
  End Sub


  Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated, Me.Shown
    Try
      ' Captured before ThisFormFtt is cleared so the focus block further down still knows this is
      ' the first activation.
      Dim DoFirsttimeStuffFlag As Boolean = ThisFormFtt
      If ThisFormFtt Then
        ThisFormFtt = False
        InitializeLineNumbers()
        ImageListForMsgBoxInitialize()
        FormSetIconFromImageList(Me, ImageListForMsgBox, CaptionIconId, 1)

        ' Option bits are tested with And. Any nonzero result counts as True.
        If OptionMaskOne And 16384 Then
          mnuFont.Enabled = False
          TbButtonEnable(Toolbar1, TB(3), False)
          With RichTextBox1
            .DetectUrls = True
            .BackColor = Color.White
          End With
        End If
        If UserCanEditContentsFlag Then
          RichTextBox1.ReadOnly = False
        Else
          mnuReplace.Visible = False
          mnuDashBeforeReplace.Visible = False
          TbButtonSetVisible(Toolbar1, TB(9), False)
          ' Also hides the toolbar item just before TB(9).
          TbButtonSetVisible(Toolbar1, TB(9) - 1, False)

          mnuEditUndo.Visible = False
          mnuEditRedo.Visible = False
          mnuDashAfterRedo.Visible = False
          mnuEditCut.Visible = False
          mnuEditPaste.Visible = False
          mnuEditDelete.Visible = False

        End If
        ' Find Next/Previous stay disabled until a search string exists.
        Dim searchstrExists As Boolean = MyMsgBoxSearchStr.Length > 0
        mnuFindPrevious.Enabled = searchstrExists
        mnuFindNext.Enabled = searchstrExists
        TbButtonEnable(Toolbar1, TB(7), searchstrExists)
        TbButtonEnable(Toolbar1, TB(8), searchstrExists)


        If OptionMaskOne And 8 Then MinimizeBox = False
        If OptionMaskTwo And 16384 Then
          ShowInTaskbar = True
        End If

        SetFocusTo(cmdHidden)
      End If ' firsttime


      ' Focus errors are swallowed here so the selection, toolbar and layout updates below still
      ' run on every activation.
      Try
        DoEvents()
        ' Focus goes to the text first. On the first activation, the choices below override it,
        ' and the last SetFocusTo wins. OptionMaskThree bit 16 beats OptionMaskTwo bit 32, which
        ' beats the per-button choice.
        SetFocusTo(RichTextBox1)
        DoEvents()
        If DoFirsttimeStuffFlag Then
          ' Clearing this flag enables the key handlers. Keystrokes are ignored until the first
          ' activation reaches here.
          InitIpFlag = False
          If Not UserCanEditContentsFlag Then SetFocusTo(RichTextBox1)
          ' With one button, it focuses the first visible one in the order Yes, No, Debug Off,
          ' Abort. With more buttons, only OK is tried.
          If ButtonCount = 1 Then
            If cmdYes.Visible Then
              SetFocusTo(cmdYes)
            ElseIf cmdNo.Visible Then
              SetFocusTo(cmdNo)
            ElseIf cmdDebugOff.Visible Then
              SetFocusTo(cmdDebugOff)
            ElseIf cmdAbort.Visible Then
              SetFocusTo(cmdAbort)
            End If
          Else
            If cmdOK.Visible Then SetFocusTo(cmdOK)
          End If


          If OptionMaskTwo And 32 Then
            SetFocusTo(cmdClose)
          End If
          If OptionMaskThree And 16 Then
            SetFocusTo(cmdYes)
          End If
        End If

      Catch ex As Exception
      End Try
      MeSelectionChanged()
      TbMinimizeWidth(Toolbar1, False)
      UpdateButtons()
      MeResize()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    If InitIpFlag Then
      Exit Sub
    End If

    Try
      Dim KeyCode As Keys = eventArgs.KeyCode '


      Select Case KeyCode
        Case Keys.Escape
          ' Escape closes only when there is at most one button or Close is visible. Otherwise it
          ' is ignored and not marked handled.
          If ButtonCount <= 1 Or cmdClose.Visible Then
            ' With this option, OkayToCloseWindow can veto the close. The key is then left
            ' unhandled.
            If OptionMaskTwo And 1024 Then
              Dim okay As Boolean = OkayToCloseWindow()
              If okay = False Then
                Exit Sub
              End If
            End If
            eventArgs.Handled = True
            SelectButton(MyMsgboxResponseEnum.YES)
          End If

        Case Else
          ' Zoom shortcuts are checked before CatchKeystrokesFlag, so they never reach MyKeyDown.
          If eventArgs.Control Then
            Select Case eventArgs.KeyCode
              Case Keys.Subtract, Keys.OemMinus
                eventArgs.Handled = True
                MeZoomOut()
                Exit Sub

              Case Keys.Add, Keys.Oemplus
                eventArgs.Handled = True
                MeZoomIn()
                Exit Sub

              ' Ctrl+0 on either keyboard row, or Ctrl+Insert, resets zoom to 100%.
              Case Keys.NumPad0, Keys.D0, Keys.Insert
                eventArgs.Handled = True
                MeZoom100()
                Exit Sub

            End Select
          End If

          If CatchKeystrokesFlag Then
            MyKeyDown(eventArgs)
          End If

      End Select

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub


  Private Sub Me_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    If InitIpFlag Then
      Exit Sub
    End If

    ' Only uppercase letters match (Asc("A") = 65, "a" = 97). Letter shortcuts need Shift or Caps
    ' Lock. A letter whose button is hidden is not marked handled.
    Select Case Asc(eventArgs.KeyChar)
      Case Asc("A")
        If cmdAbort.Visible Then
          eventArgs.Handled = True
          SelectButton(MyMsgboxResponseEnum.ABORT)
        End If

      ' D maps to NO, matching the Debug Off button.
      Case Asc("D")
        If cmdDebugOff.Visible Then
          eventArgs.Handled = True
          SelectButton(MyMsgboxResponseEnum.NO)
        End If

      Case Asc("N")
        If cmdNo.Visible Then
          eventArgs.Handled = True
          SelectButton(MyMsgboxResponseEnum.NO)
        End If

      Case Asc("O")
        If cmdOK.Visible Then
          eventArgs.Handled = True
          SelectButton(MyMsgboxResponseEnum.YES)
        End If

      Case Asc("Y")
        If cmdYes.Visible Then
          eventArgs.Handled = True
          SelectButton(MyMsgboxResponseEnum.YES)
        End If

    End Select

  End Sub


#End Region

End Class

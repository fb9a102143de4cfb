Module WebBrowserX

  ''' <summary>
  ''' Creates the browser form and shows it modeless or modal according to OptionMask4. Any
  ''' exception is reported with the address and the mask.
  ''' </summary>
  Public Sub MyWebBrowser(ByVal Mmb2IconId As MyMsgBox2X.MMB2, _
                          ByVal Url As String, _
                          ByVal FormCaption As String, _
                          ByVal RegistrySizeHeader As String, _
                          ByVal RegistryLocationHeader As String, _
                          ByVal PassedCssFilename As String, _
                          ByVal PassedStyleSheet As String, _
                          ByVal OptionMask4 As Integer)

    ' When the 1 bit of OptionMask4 is clear the form is modal. When the 2 bit is set, a failed
    ' modeless Show falls back to modal.
    Dim DoModal As Boolean = ((OptionMask4 And 1) = 0)
    Dim Frm As frmMyWebBrowser
    Dim ExtraInfo As String

    Try

      Frm = New frmMyWebBrowser()
      With Frm

        .Url = Url
        .FormCaption = FormCaption
        .CaptionIconId = Mmb2IconId
        .OptionMask4 = OptionMask4
        .RegistrySizeHeader = RegistrySizeHeader
        .RegistryLocationHeader = RegistryLocationHeader
        .PassedCssFilename = PassedCssFilename
        .PassedStyleSheet = PassedStyleSheet


        If Not DoModal Then
          Try
            .Show()
          Catch ex As System.Exception
            ' Without the 2 bit, a failed Show ends here with no message and no window.
            If ((OptionMask4 And 2) <> 0) Then DoModal = True

          End Try
        End If

        If DoModal Then

          .ShowDialog()
          .Close()
          Frm = Nothing

        End If

      End With

    Catch ex As System.Exception
      ' The mask is written in octal, so a mask of 10 reads "&O12".
      ExtraInfo = "URL = " & Url & vbCrLf & vbCrLf & "OptionMask4 = &O" & Oct(OptionMask4)
      csds2.ExceptionRout.ExceptionMessage(ex, ExtraInfo)

    End Try
  End Sub

  ''' <summary>
  ''' Same as MyWebBrowser, except the form is made a child of MdiParent.
  ''' </summary>
  Public Sub MyWebBrowserMdiChild(ByVal MdiParent As System.Windows.Forms.Form, _
                                  ByVal Mmb2IconId As MyMsgBox2X.MMB2, _
                                  ByVal Url As String, _
                                  ByVal FormCaption As String, _
                                  ByVal RegistrySizeHeader As String, _
                                  ByVal RegistryLocationHeader As String, _
                                  ByVal PassedCssFilename As String, _
                                  ByVal PassedStyleSheet As String, _
                                  ByVal OptionMask4 As Integer)

    Dim DoModal As Boolean = ((OptionMask4 And 1) = 0)
    Dim ExtraInfo As String


    Try
      With New frmMyWebBrowser()
        .MdiParent = MdiParent

        .Url = Url
        .FormCaption = FormCaption
        .CaptionIconId = Mmb2IconId
        .OptionMask4 = OptionMask4
        .RegistrySizeHeader = RegistrySizeHeader
        .RegistryLocationHeader = RegistryLocationHeader
        .PassedCssFilename = PassedCssFilename
        .PassedStyleSheet = PassedStyleSheet


        If Not DoModal Then
          Try
            .Show()
            ' Going through Normal makes the maximized state apply again after the child is shown.
            If .WindowState = FormWindowState.Maximized Then
              .WindowState = FormWindowState.Normal
              .WindowState = FormWindowState.Maximized
            End If

          Catch ex As System.Exception
            ' Same fallback rule as in MyWebBrowser.
            If ((OptionMask4 And 2) <> 0) Then DoModal = True

          End Try
        End If

        If DoModal Then

          .MdiParent = Nothing
          .ShowDialog()
          .Close()

        End If


      End With


    Catch ex As System.Exception
      ExtraInfo = "URL = " & Url & vbCrLf & vbCrLf & "OptionMask4 = &O" & Oct(OptionMask4)
      csds2.ExceptionRout.ExceptionMessage(ex, ExtraInfo)

    End Try
  End Sub

End Module

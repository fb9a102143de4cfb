Option Explicit On

Imports System.Runtime.InteropServices

Module NetMisc

    Public Const SB_XY = Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y

    Public Const SB_XY_AND_WIDTH = Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width
    Public Const SB_XY_AND_HEIGHT = Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Height

    Public Delegate Sub NoArgDelegate()

    Public Sub InitializeVbNetStyle()
        System.Windows.Forms.Application.EnableVisualStyles()
    End Sub


    ' Extract collection index from control prefix name
    ' ------------------------------------------------------------------------
    Public Function ControlArrayIndex(ByVal eventSender As Object, ByVal PrefixStr As String) As Integer
        Try
            Dim ctlIndexString As String = CType(eventSender, Windows.Forms.Control).Name.Substring(PrefixStr.Length)
            Return ValInt32(ctlIndexString)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1                       ' Default to error return
    End Function


    ' Extract collection index from timer name
    ' ------------------------------------------------------------------------
    Public Function ControlArrayIndexTimer(ByVal eventSender As Object, ByVal PrefixStr As String) As Integer
        Try
            Dim Timer1 As Windows.Forms.Timer = CType(eventSender, Windows.Forms.Timer)
            Dim ctlIndexString As String = Convert.ToString(Timer1.Tag).Substring(PrefixStr.Length)
            Return ValInt32(ctlIndexString)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1                       ' Default to error return
    End Function


    Sub OwnerFormBringToFront(ByVal OwnerForm As Windows.Forms.Form)
        Try
            ' Pending messages run before the checks, so a form closed by one of them is seen as
            ' disposed and skipped.
            DoEvents()

            If (OwnerForm Is Nothing) Then
                Exit Sub
            End If

            If (OwnerForm.IsDisposed) Then
                Exit Sub
            End If

            OwnerForm.BringToFront()
            Misc.SetFocusTo(OwnerForm)
        Catch ex As Exception
            Debug.Assert(False)
        End Try
    End Sub


    Sub DoEvents()
        Try
            Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Debug.Assert(False)
        End Try
    End Sub


    ''' <summary>
    ''' Null or empty input gives 0.
    ''' </summary>
    Function ValSingle(ByVal PassedStr As String) As Single
        If (Not String.IsNullOrEmpty(PassedStr)) Then
            Dim PassedStrCopy As String
            Try
                PassedStrCopy = PassedStr
                Dim nfi As New System.Globalization.NumberFormatInfo
                Dim sep As String = nfi.NumberDecimalSeparator

                If (sep = ".") Then
                    ' Val only accepts "." as the decimal point, so "1,5" becomes "1.5" and reads
                    ' as 1.5. Val stops at the first character it cannot use, so "12abc" gives 12.
                    PassedStrCopy = PassedStrCopy.Replace(",", ".")
                ElseIf (sep = ",") Then
                    PassedStrCopy = PassedStrCopy.Replace(".", ",")
                End If

                Return CType(Val(PassedStrCopy), Single)

            Catch ex As Exception
                Dim msg As String = "Input = '" & PassedStr & "' -- Len=" & Len(PassedStr)
                Debug.Assert(False)
                ExceptionMessage(ex, msg)
                Return 0.0
            End Try
        End If
        Return 0.0
    End Function


    Function ValDouble(ByVal PassedStr As String) As Double
        If (Not String.IsNullOrEmpty(PassedStr)) Then
            Dim PassedStrCopy As String
            Try
                PassedStrCopy = PassedStr
                Dim nfi As New System.Globalization.NumberFormatInfo
                Dim sep As String = nfi.NumberDecimalSeparator

                If (sep = ".") Then
                    PassedStrCopy = PassedStrCopy.Replace(",", ".")
                ElseIf (sep = ",") Then
                    PassedStrCopy = PassedStrCopy.Replace(".", ",")
                End If

                Return CType(Val(PassedStrCopy), Double)

            Catch ex As Exception
                Debug.Assert(False)
                ExceptionMessage(ex, "")
                Return 0.0
            End Try
        End If
        Return 0.0
    End Function


    ''' <summary>
    ''' Val returns a Double, so it is clamped before conversion to avoid an OverflowException.
    ''' Example: "99999999999" gives 2147483647. The conversion rounds half to even, so "2.5" gives
    ''' 2 and "3.5" gives 4. The sized variants below follow the same pattern.
    ''' </summary>
    Function ValInt32(ByVal PassedStr As String) As Int32
        Try
            If (Not String.IsNullOrEmpty(PassedStr)) Then
                Dim DblVal As Double = Val(PassedStr)
                If (DblVal > Int32.MaxValue) Then Return Int32.MaxValue
                If (DblVal < Int32.MinValue) Then Return Int32.MinValue
                Return CType(DblVal, Int32)
            End If
        Catch ex As Exception
            Dim msg As String = "Input = '" & PassedStr & "' -- Len=" & Len(PassedStr)
            ExceptionMessage(ex, msg)
        End Try
        Return 0
    End Function


    Function ValUInt32(ByVal PassedStr As String) As UInt32
        Try
            If (Not String.IsNullOrEmpty(PassedStr)) Then
                Dim DblVal As Double = Val(PassedStr)
                If (DblVal > UInt32.MaxValue) Then Return UInt32.MaxValue
                If (DblVal < UInt32.MinValue) Then Return UInt32.MinValue
                Return CType(DblVal, UInt32)
            End If
        Catch ex As Exception
            Dim msg As String = "Input = '" & PassedStr & "' -- Len=" & Len(PassedStr)
            ExceptionMessage(ex, msg)
        End Try
        Return 0
    End Function


    Function ValInt16(ByVal PassedStr As String) As Int16
        Try
            If (Not String.IsNullOrEmpty(PassedStr)) Then
                Dim DblVal As Double = Val(PassedStr)
                If (DblVal > Int16.MaxValue) Then Return Int16.MaxValue
                If (DblVal < Int16.MinValue) Then Return Int16.MinValue
                Return CType(DblVal, Int16)
            End If
        Catch ex As Exception
            Dim msg As String = "Input = '" & PassedStr & "' -- Len=" & Len(PassedStr)
            ExceptionMessage(ex, msg)
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' Negative input clamps to 0 and "300" clamps to 255.
    ''' </summary>
    Function ValByte(ByVal PassedStr As String) As Byte
        Try
            If (Not String.IsNullOrEmpty(PassedStr)) Then
                Dim DblVal As Double = Val(PassedStr)
                If (DblVal > Byte.MaxValue) Then Return Byte.MaxValue
                If (DblVal < Byte.MinValue) Then Return Byte.MinValue
                Return CType(DblVal, Byte)
            End If
        Catch ex As Exception
            Dim msg As String = "Input = '" & PassedStr & "' -- Len=" & Len(PassedStr)
            ExceptionMessage(ex, msg)
        End Try
        Return 0
    End Function


    Function ValInt64(ByVal PassedStr As String) As Int64
        Try
            If (Not String.IsNullOrEmpty(PassedStr)) Then
                Dim DblVal As Double = Val(PassedStr)
                If (DblVal >= Int64.MaxValue) Then Return Int64.MaxValue
                If (DblVal < Int64.MinValue) Then Return Int64.MinValue
                Return CType(DblVal, Int64)
            End If
        Catch ex As Exception
            Dim msg As String = "Input = '" & PassedStr & "' -- Len=" & Len(PassedStr)
            ExceptionMessage(ex, msg)
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' MinWidth is taken as a client width, so the border width is added to it, while MaxWidth is
    ''' used as the outer width. The height is locked by giving the minimum and maximum the same
    ''' current outer height.
    ''' </summary>
    Sub FormResizeWidthOnly(ByVal PassedForm As Windows.Forms.Form, ByVal MinWidth As Integer, ByVal MaxWidth As Integer)
        Try
            With PassedForm
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable     ' Setting MinimumSize and MaximumSize restricts .Width
                .SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show

                ' Measured after the border style is set, so the difference reflects the sizable
                ' border. Example: Width 416 with client width 400 gives 16, and MinWidth 300
                ' gives a minimum outer width of 316.
                Dim LeftRightBorderAdd As Integer = .Width - .ClientRectangle.Width     ' Determine added width due to borders
                Dim TopBottomBorderAdd As Integer = .Height                             ' Determine added height due to borders

                .MinimumSize = New System.Drawing.Size(MinWidth + LeftRightBorderAdd, TopBottomBorderAdd)
                .MaximumSize = New System.Drawing.Size(MaxWidth, TopBottomBorderAdd)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' MinHeight is taken as a client height, so the border height is added to it, while MaxHeight
    ''' is used as the outer height. The width is locked at its current outer value.
    ''' </summary>
    Sub FormResizeHeightOnly(ByVal PassedForm As Windows.Forms.Form, ByVal MinHeight As Integer, ByVal MaxHeight As Integer)
        Try
            With PassedForm
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable     ' Setting MinimumSize and MaximumSize restricts .Height
                .SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show

                Dim TopBottomBorderAdd As Integer = .Height - .ClientRectangle.Height   ' Determine added height due to borders
                Dim LeftRightBorderAdd As Integer = .Width                              ' Determine added width due to borders

                .MinimumSize = New System.Drawing.Size(LeftRightBorderAdd, MinHeight + TopBottomBorderAdd)
                .MaximumSize = New System.Drawing.Size(LeftRightBorderAdd, MaxHeight)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Both minimums are client sizes plus borders, while both maximums are outer sizes.
    ''' </summary>
    Sub FormResizeWidthAndHeight(ByVal PassedForm As Windows.Forms.Form, ByVal MinWidth As Integer, ByVal MaxWidth As Integer,
                                                                         ByVal MinHeight As Integer, ByVal MaxHeight As Integer)
        Try
            With PassedForm
                ' Only a sizable border lets the user drag the edges within these limits.
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                .SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show

                Dim LeftRightBorderAdd As Integer = .Width - .ClientRectangle.Width     ' Determine added width due to borders
                Dim TopBottomBorderAdd As Integer = .Height - .ClientRectangle.Height   ' Determine added height due to borders

                .MinimumSize = New System.Drawing.Size(MinWidth + LeftRightBorderAdd, MinHeight + TopBottomBorderAdd)
                .MaximumSize = New System.Drawing.Size(MaxWidth, MaxHeight)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' If any open form is topmost, the passed form is made topmost too so it is not hidden behind
    ''' it. Forms owned by another thread or without a handle are skipped.
    ''' </summary>
    Sub FormSetToTopmostIfNecessary(ByVal PassedForm As Windows.Forms.Form)
        Try
            For Each frm As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                If (Not frm.InvokeRequired AndAlso frm.IsHandleCreated AndAlso frm.TopMost) Then
                    PassedForm.TopMost = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Bit 1 of OptionMask sets focus back to the application. It is outside the Try, so it runs
    ''' even when there is no splash screen or closing it fails.
    ''' </summary>
    Sub SplashScreenClose(Optional ByVal OptionMask As Short = 0)
        Try
            With My.Application
                If (Not (.SplashScreen Is Nothing)) Then
                    With .SplashScreen
                        If (.IsHandleCreated) Then
                            If (.InvokeRequired) Then
                                ' Close must run on the thread that owns the splash screen.
                                .Invoke(New MethodInvoker(AddressOf .Close))        ' Allow closing on another thread
                            Else
                                .Close()
                            End If
                        End If
                    End With
                End If
            End With
        Catch ex As Exception
        End Try

        If ((OptionMask And 1) <> 0) Then
            ApplicationSetFocus("")
        End If
    End Sub


    ''' <summary>
    ''' IRec is the record number in the file opened under FileUnit. A failed read is reported and
    ''' not rethrown.
    ''' </summary>
    Public Sub WrapperFileGet(ByVal FileUnit As Integer, _
                         ByRef ByteArray() As Byte, ByVal IRec As Long)
        Try
            FileGet(FileUnit, ByteArray, IRec)                              'Read the Byte array from the file
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Sub FormSetIconToParent(ByVal ChildForm As Windows.Forms.Form, ByVal ParentForm As Windows.Forms.Form)
        If (ChildForm Is Nothing) Then Exit Sub
        If (ChildForm.IsDisposed) Then Exit Sub

        Dim ReturnOK As Boolean = False

        Try
            If (ParentForm Is Nothing) Then Exit Try
            If (ParentForm.IsDisposed) Then Exit Try

            Try
                ChildForm.Icon = ParentForm.Icon
                ReturnOK = True
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Try
            ' The icon is shown only when it was copied, so with no parent or a disposed parent
            ' the title bar shows no icon at all.
            ChildForm.ShowIcon = ReturnOK
        Catch ex As Exception
        End Try
    End Sub

End Module

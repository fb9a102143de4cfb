Imports csds2
Module PreviewRout

    ''' <summary>
    ''' Places the preview panel inside the bottom-right corner of the grid, clear of the scroll
    ''' bar, and positions the close and open buttons.
    ''' </summary>
    Public Sub PreviewResize(ByVal GridControl As DevExpress.XtraGrid.GridControl, ByVal PanelContainer As System.Windows.Forms.Panel, ByVal InnerControl As System.Windows.Forms.Control, ByVal cmdPreviewClose As System.Windows.Forms.Button, ByVal cmdPreviewOpen As System.Windows.Forms.Button, ByVal UpdateInnerControlFlag As Boolean)
        Try
            Dim MyXGridLeft, MyXGridTop, MyXGridWidth, MyXGridHeight As Integer
            Dim NewLeft As Integer
            Dim NewTop As Integer
            Dim MyPreviewHeight As Integer
            Dim MyPreviewWidth As Integer

            Dim FormParentName As String = "?"
            If PanelContainer.Parent IsNot Nothing Then
                FormParentName = PanelContainer.Parent.Name
            End If
            ' A parent mismatch only shows a message. Layout continues with the same numbers.
            If cmdPreviewClose.Parent IsNot Nothing AndAlso cmdPreviewClose.Parent.Name <> FormParentName Then
                MyMsgBox2NoReturn("PreviewResize: cmdPreviewClose.Parent must be " + FormParentName, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If
            If cmdPreviewOpen.Parent IsNot Nothing AndAlso cmdPreviewOpen.Parent.Name <> FormParentName Then
                MyMsgBox2NoReturn("PreviewResize: cmdPreviewOpen.Parent must be " + FormParentName, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If

            With GridControl
                MyXGridLeft = .Left
                MyXGridTop = .Top
                MyXGridWidth = .Width
                MyXGridHeight = .Height
            End With

            Dim TopMargin As Integer = 0
            ' 32 pixels lifts everything above the filter panel text when it shows.
            If XtraGridFilterPanelTextIsVisible(GridControl) Then
                TopMargin = 32
            End If

            ' Twice the frame size plus 4, e.g. a frame of 4 gives 12.
            Dim BorderWidth As Integer = SystemMetricsX.SystemMetric(SystemMetricsX.SM.XSIZEFRAME) * 2 + 4
            Dim ScrollWidth As Integer = SystemMetricsX.SystemMetric(SystemMetricsX.SM.XVSCROLL)

            With PanelContainer
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                MyPreviewHeight = .Height
                MyPreviewWidth = .Width
                ' The panel is never smaller than 55 by 35.
                If MyPreviewWidth < 55 Then
                    MyPreviewWidth = 55
                End If
                If MyPreviewHeight < 35 Then
                    MyPreviewHeight = 35
                End If

                ' Example: grid left 0 and width 600, panel 200, scroll 17 give left 383.
                NewLeft = MyXGridLeft + MyXGridWidth - MyPreviewWidth - ScrollWidth
                NewTop = MyXGridTop + MyXGridHeight - MyPreviewHeight - ScrollWidth - TopMargin

                .SetBounds(NewLeft, NewTop, MyPreviewWidth, MyPreviewHeight)
            End With

            If UpdateInnerControlFlag Then
                Dim InnerWidth As Integer = ZeroOrGreaterInt32(MyPreviewWidth - BorderWidth)
                Dim InnerHeight As Integer = ZeroOrGreaterInt32(MyPreviewHeight - BorderWidth)

                ' The inner control sits at the panel's origin, sized to the panel less the
                ' border.
                InnerControl.SetBounds(0, 0, InnerWidth, InnerHeight)
            End If

            With cmdPreviewClose
                ' The close button is measured from the panel's new left, 6 pixels in from the
                ' top.
                NewLeft = NewLeft + MyPreviewWidth - .Width - ScrollWidth - 6 - BorderWidth
                NewTop = NewTop + 6
                ButtonMove(cmdPreviewClose, NewLeft, NewTop, -1)
                ' The buttons are brought to the front so the panel does not cover them.
                .BringToFront()
            End With

            With cmdPreviewOpen
                ' The open button is placed from the grid's corner, whatever the panel's position.
                NewLeft = MyXGridLeft + MyXGridWidth - .Width - ScrollWidth - 6
                NewTop = MyXGridTop + MyXGridHeight - .Height - ScrollWidth - 6 - TopMargin
                ButtonMove(cmdPreviewOpen, NewLeft, NewTop, -1)
                .BringToFront()
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

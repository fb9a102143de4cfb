Imports System.Drawing.Printing

Module PrintPreviewRout

    ''' <summary>
    ''' These fields hold the dialog and document only while a preview is open. They are set to
    ''' Nothing once the dialog closes.
    ''' </summary>
    Dim dlgPrintPreview As CoolPrintPreviewDialog
    Dim PrintDocument1 As PrintDocument

    ''' <summary>
    ''' Shows the document modally and returns only after the preview closes. An empty or Nothing
    ''' FormCaption falls back to "Print Preview".
    ''' </summary>
    Public Sub PrintPreviewWithPageSetup(ByVal PassedPrintDocument As PrintDocument, Optional ByVal FormCaption As String = "")

        'FormCaption: Added 4/4/2013

        Dim sb As New Text.StringBuilder
        Dim PreviewForm As Form
        Dim tstrip As ToolStrip
        Dim MyImageList As ImageList

        Try

            PrintDocument1 = PassedPrintDocument
            dlgPrintPreview = New CoolPrintPreviewDialog

            ' Controls(1) is taken as the toolstrip, and Items(1) and Items(11) as the Page Setup
            ' and Page Margins buttons, by position only. A different control or item order would
            ' decorate other items or throw.
            tstrip = dlgPrintPreview.Controls(1)
            PreviewForm = dlgPrintPreview

            'PLANJANA 90x90 BLUEBOTTOM.ICO set as Page Setup item's icon
            sb.Remove(0, sb.Length)
            sb.Append("AAEAAAD/////AQAAAAAAAAAMAgAAAFFTeXN0ZW0uRHJhd2luZywgVmVyc2lvbj0yLjAuMC4wLCBDdWx0")
            sb.Append("dXJlPW5ldXRyYWwsIFB1YmxpY0tleVRva2VuPWIwM2Y1ZjdmMTFkNTBhM2EFAQAAABVTeXN0ZW0uRHJh")
            sb.Append("d2luZy5CaXRtYXABAAAABERhdGEHAgIAAAAJAwAAAA8DAAAA7QAAAAKJUE5HDQoaCgAAAA1JSERSAAAA")
            sb.Append("EAAAABAIBgAAAB/z/2EAAAABc1JHQgCuzhzpAAAABGdBTUEAALGPC/xhBQAAAAlwSFlzAAAOwwAADsMB")
            sb.Append("x2+oZAAAAIJJREFUOE+djwEOwCAIA326P98CG+aUKssuMWKhVduBC+sXV+/dl9WPVMNhmqhRn5hufHeH")
            sb.Append("WtTeWJhMxno2TgHGaIRZhEizickc8IwXDE39N7EJda38uwplgOEHDka9CYuVUMMr0mikryjwgoQHxADD")
            sb.Append("qEXtDQGbHKJG/cinGysKc2s3ZV+SKXeTtFkAAAAASUVORK5CYIIL")
            ' sb is emptied before each image, so no text carries over into the next one.
            ' Malformed Base64 throws here, and then the dialog is never shown.
            tstrip.Items(1).Image = DeSerializeImage(Convert.FromBase64String(sb.ToString))


            'GENESYS 90x90 BLUEBOTTOM.ICO set as Page Margins item's icon
            sb.Remove(0, sb.Length)
            sb.Append("AAEAAAD/////AQAAAAAAAAAMAgAAAFFTeXN0ZW0uRHJhd2luZywgVmVyc2lvbj0yLjAuMC4wLCBDdWx0")
            sb.Append("dXJlPW5ldXRyYWwsIFB1YmxpY0tleVRva2VuPWIwM2Y1ZjdmMTFkNTBhM2EFAQAAABVTeXN0ZW0uRHJh")
            sb.Append("d2luZy5CaXRtYXABAAAABERhdGEHAgIAAAAJAwAAAA8DAAAAzgAAAAKJUE5HDQoaCgAAAA1JSERSAAAA")
            sb.Append("EAAAABAIBgAAAB/z/2EAAAABc1JHQgCuzhzpAAAABGdBTUEAALGPC/xhBQAAAAlwSFlzAAAOwwAADsMB")
            sb.Append("x2+oZAAAAGNJREFUOE/djtsKwDAIQ/10/7ybwQ6RuAz6tgOht3ioFZaIBEVGvkmWO5fEHRoCCJgkzmgI")
            sb.Append("HkGXxB4NwZ8EsY9s8iw5+gFKXUBy47lyuqARwzszg6AOf5BkCO+DlWNBYfq22QWg6NpHIS0wJQAAAABJ")
            sb.Append("RU5ErkJgggs=")
            tstrip.Items(11).Image = DeSerializeImage(Convert.FromBase64String(sb.ToString))


            'It's strange.  Seems the control command items from the toolstrip in the preview form
            'simply have no text until you first click on them.  It's this way after the click too.
            With tstrip.Items(0)
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End With

            With tstrip.Items(1)
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End With

            If String.IsNullOrEmpty(FormCaption) Then
                PreviewForm.Text = "Print Preview"
            Else
                PreviewForm.Text = FormCaption
            End If

            PreviewForm.StartPosition = FormStartPosition.CenterScreen

            'TANDRA 20 BLUEBOTTOM.ICO as the form icon
            sb.Remove(0, sb.Length)
            sb.Append("AAEAAAD/////AQAAAAAAAAAMAgAAAFFTeXN0ZW0uRHJhd2luZywgVmVyc2lvbj0yLjAuMC4wLCBDdWx0")
            sb.Append("dXJlPW5ldXRyYWwsIFB1YmxpY0tleVRva2VuPWIwM2Y1ZjdmMTFkNTBhM2EFAQAAABVTeXN0ZW0uRHJh")
            sb.Append("d2luZy5CaXRtYXABAAAABERhdGEHAgIAAAAJAwAAAA8DAAAA8AAAAAKJUE5HDQoaCgAAAA1JSERSAAAA")
            sb.Append("EAAAABAIBgAAAB/z/2EAAAABc1JHQgCuzhzpAAAABGdBTUEAALGPC/xhBQAAAAlwSFlzAAAOwwAADsMB")
            sb.Append("x2+oZAAAAIVJREFUOE+djQEOgCAMA306P0e6ytykQ+MlhbK04yjoH1TS30CGUU0MJYV5iYV2IMOoJoaS")
            sb.Append("innCQjuQYXS5faMQilE2B+7nQDAK/Bn2yi1LfNNDopyXmPFjpSjbbZ7vgZvMCMkyDQ56GqGibHdeANLj")
            sb.Append("RpdbazKPodD8MZbn+zdx6W9Q7v0EHCch8MNzZXkAAAAASUVORK5CYIIL")

            MyImageList = New ImageList()
            MyImageList.Images.Add(DeSerializeImage(Convert.FromBase64String(sb.ToString)))
            ' The list holds just this one image, so index 0 is passed for both arguments.
            FormSetIconFromImageList(PreviewForm, MyImageList, 0, 0)

            ' This is added before ShowDialog so the keys work while the modal dialog is up. It is
            ' removed after ShowDialog returns.
            Call HandlerAddCloseFormOnEscapeOrControlQ(dlgPrintPreview)

            With dlgPrintPreview
                .ShowIcon = True
                .ClientSize = New Size(900, 800)
                ' StartPosition is CenterScreen, so the form is centered when shown and this
                ' Location does not decide where it opens.
                .Location = New Point(29, 29)
                .MinimumSize = New Size(375, 250)
                .Document = PrintDocument1
                ._preview.Zoom = 1
                .ShowDialog()
            End With

            Call HandlerRemoveCloseFormOnEscapeOrControlQ(dlgPrintPreview, 0)

            dlgPrintPreview.Dispose()
            MyImageList.Dispose()
            dlgPrintPreview = Nothing
            PrintDocument1 = Nothing

        Catch ex As Exception

            ' Errors anywhere in setup or display are reported here and not rethrown. The caller
            ' cannot tell whether the preview appeared.
            Call ExceptionMessage(ex, "")

        End Try

    End Sub

End Module

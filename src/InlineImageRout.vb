Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Module InlineImageRout
    Public Const TEMP_IMAGE_PREFIX As String = "tempimage_"
    Public Const REG_USE_INLINE_IMAGES As String = "WebUseInlineImagesFlag"
    Public TempImageFileCounter As Integer = 0
    Public WebUseInlineImagesFlag As Boolean = True

    Public Function InlineImageFromPictureBox(ByRef PBox As PictureBox) As String
        Try
            If WebUseInlineImagesFlag = True Then
                Return "<IMG SRC=""" & HtmlRout3.ImageToHtmlImageSrc(PBox.Image, "jpeg") & """>"
            Else
                ' The counter is bumped before naming, so the first file is tempimage_1.jpeg and
                ' each later call gets a new number.
                TempImageFileCounter = TempImageFileCounter + 1
                Dim TempFilename As String = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, TEMP_IMAGE_PREFIX & TempImageFileCounter.ToString & ".jpeg")

                Return "<IMG SRC=""" & HtmlRout3.ImageToHtmlImageSrcToFile(PBox.Image, "jpeg", TempFilename) & """>"
            End If
        Catch ex As Exception
            ' On failure an empty string is returned, so the page gets no image tag.
            ExceptionMessage(ex, "")
            Return String.Empty
        End Try
    End Function

    Private Function InlineImageFromByteArray(ByRef ByteArray() As Byte, ByVal MimeType As String) As String
        Try
            If WebUseInlineImagesFlag = True Then
                ' Unlike the PictureBox version, this returns only the source value, without an
                ' IMG tag.
                Return HtmlRout3.ByteArrayToHtmlImageSrc(ByteArray, MimeType)
            Else
                TempImageFileCounter = TempImageFileCounter + 1
                ' MimeType becomes the file extension as given, e.g. "png" with counter 3 gives
                ' tempimage_3.png.
                Dim TempFilename As String = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, TEMP_IMAGE_PREFIX & TempImageFileCounter.ToString & "." & MimeType)

                Return HtmlRout3.ByteArrayToHtmlImageSrcToFile(ByteArray, TempFilename)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return String.Empty
        End Try
    End Function

End Module

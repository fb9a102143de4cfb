Option Explicit On
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Each function here returns an img src string, or String.Empty once an exception has been passed
''' to ExceptionMessage.
''' </summary>
Module HtmlRout3

    ''' <summary>
    ''' These are the subtypes placed after "image/" in a data URI, so MIMETYPE_ICON gives
    ''' "image/x-icon". MimeType must equal one of them exactly to choose a save format.
    ''' </summary>
    Private Const MIMETYPE_JPEG As String = "jpeg"
    Private Const MIMETYPE_PNG As String = "png"
    Private Const MIMETYPE_GIF As String = "gif"
    Private Const MIMETYPE_BMP As String = "bmp"
    Private Const MIMETYPE_ICON As String = "x-icon"

    ''' <summary>
    ''' Writes PassedImage to MS as a single-entry icon file holding PNG-compressed image data.
    ''' </summary>
    Private Sub SaveAsIcon(ByVal PassedImage As Image, ByVal MS As MemoryStream)
        Using PngStream As MemoryStream = New MemoryStream
            PassedImage.Save(PngStream, ImageFormat.Png)
            Dim PngBytes() As Byte = PngStream.ToArray()
            Dim BW As BinaryWriter = New BinaryWriter(MS)
            BW.Write(CShort(0))
            BW.Write(CShort(1))
            BW.Write(CShort(1))
            BW.Write(CByte(If(PassedImage.Width >= 256, 0, PassedImage.Width)))
            BW.Write(CByte(If(PassedImage.Height >= 256, 0, PassedImage.Height)))
            BW.Write(CByte(0))
            BW.Write(CByte(0))
            BW.Write(CShort(1))
            BW.Write(CShort(32))
            BW.Write(PngBytes.Length)
            BW.Write(22)
            BW.Write(PngBytes)
            BW.Flush()
        End Using
    End Sub

    Public Function ImageToHtmlImageSrc(ByVal PassedImage As Image, ByVal MimeType As String) As String

        Try
            Dim ByteArray() As Byte
            Using MS As MemoryStream = New MemoryStream
                Select Case MimeType

                    Case Is = MIMETYPE_JPEG
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case Is = MIMETYPE_PNG
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Png)
                    Case Is = MIMETYPE_GIF
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Gif)
                    Case Is = MIMETYPE_BMP
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Bmp)
                    Case Is = MIMETYPE_ICON
                        SaveAsIcon(PassedImage, MS)
                    Case Else
                        ' An unlisted MimeType shows a message box and returns empty without
                        ' saving or encoding anything.
                        MsgBox("ImageToHtmlImageSrc, MimeType=" & MimeType)
                        Return String.Empty
                End Select
                ' Base64 text is 4 characters for every 3 bytes, rounded up, so 10 bytes become 16
                ' characters.
                ByteArray = MS.ToArray()
            End Using

            'formatted thusly: <img src="data:image/gif;base64,R0lGODlhDAAMAIQAAP//9th/zumVRqqwtX+Btnp8qOXm5nd5ng4OC11leLKztPL19ZOUqpudruLk5Obt7v79/T9DT6rG."/>
            Return "data:image/" & MimeType & ";base64," & Convert.ToBase64String(ByteArray)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' MimeType is not checked here: any text goes into the URI and the bytes are encoded as given.
    ''' A Nothing array throws inside Convert and comes back as String.Empty.
    ''' </summary>
    Public Function ByteArrayToHtmlImageSrc(ByRef ByteArray() As Byte, ByVal MimeType As String) As String

        Try

            'formatted thusly: <img src="data:image/gif;base64,R0lGODlhDAAMAIQAAP//9th/zumVRqqwtX+Btnp8qOXm5nd5ng4OC11leLKztPL19ZOUqpudruLk5Obt7v79/T9DT6rG."/>
            Return "data:image/" & MimeType & ";base64," & Convert.ToBase64String(ByteArray)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' The file gets the format chosen by MimeType, whatever extension OutputPathname has.
    ''' </summary>
    Public Function ImageToHtmlImageSrcToFile(ByVal PassedImage As Image, ByVal MimeType As String, ByVal OutputPathname As String) As String

        Try
            Dim ByteArray() As Byte
            Using MS As MemoryStream = New MemoryStream
                Select Case MimeType

                    Case Is = MIMETYPE_JPEG
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case Is = MIMETYPE_PNG
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Png)
                    Case Is = MIMETYPE_GIF
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Gif)
                    Case Is = MIMETYPE_BMP
                        PassedImage.Save(MS, System.Drawing.Imaging.ImageFormat.Bmp)
                    Case Is = MIMETYPE_ICON
                        SaveAsIcon(PassedImage, MS)
                    Case Else
                        MsgBox("ImageToHtmlImageSrcToFile, MimeType=" & MimeType)
                        Return String.Empty
                End Select
                ByteArray = MS.ToArray()
            End Using

            '<img alt="Red dot" src="file:///C:/tmp/abc123.gif" />
            ByteArrayFileRoutX.ByteArrayToFile(ByteArray, OutputPathname, -1)
            Return "file://" & OutputPathname

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Bytes are written unchanged, and no format or MIME type is involved.
    ''' </summary>
    Public Function ByteArrayToHtmlImageSrcToFile(ByRef ByteArray() As Byte, ByVal OutputPathname As String) As String

        Try

            '<img alt="Red dot" src="file:///C:/tmp/abc123.gif" />
            ByteArrayFileRoutX.ByteArrayToFile(ByteArray, OutputPathname, -1)
            Return "file://" & OutputPathname

        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

End Module

' Stands in for Shell32 (Microsoft Shell Controls and Automation, ProgId "Shell.Application"):
' the late-bound chain MusicDurationX.vb uses, Shell.NameSpace(0).ParseName(path).ExtendedProperty
' (key). Only the media duration property (key ...},3, in 100-nanosecond units) is known; it is
' read from the file (see Media/MediaClock.vb). Any other property gives Nothing.

Namespace Shell32

    <Runtime.InteropServices.ProgId("Shell.Application")>
    Public Class Shell
        Public Function [NameSpace](ByVal vDir As Object) As Folder
            Return New Folder
        End Function
    End Class

    Public Class Folder
        ''' <summary>
        ''' The item for a file pathname, or Nothing when there is no such file.
        ''' </summary>
        Public Function ParseName(ByVal bName As String) As FolderItem
            If String.IsNullOrEmpty(bName) OrElse Not IO.File.Exists(bName) Then Return Nothing
            Return New FolderItem With {.Path = bName}
        End Function
    End Class

    Public Class FolderItem
        Public Property Path As String

        Public Function ExtendedProperty(ByVal sPropName As String) As Object
            If sPropName Is Nothing OrElse Not sPropName.ToUpperInvariant.EndsWith("},3") Then Return Nothing
            If Not sPropName.StartsWith("{64440490-4C8B-11D1-8B70-080036B11A03}", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Dim Seconds As Double = MediaClock.FileDuration(Path)
            If Seconds <= 0 Then Return Nothing
            Return CULng(Seconds * 10000000.0)
        End Function
    End Class

End Namespace

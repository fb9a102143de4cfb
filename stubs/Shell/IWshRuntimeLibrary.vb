' Stands in for IWshRuntimeLibrary, the Windows Script Host object model (wshom.ocx): the
' WshShellClass.CreateShortcut and IWshShortcut members CreateShortcutX.vb calls. Save writes the
' shortcut as a small text file of "Name=Value" lines (an [InternetShortcut]-like layout) at the
' given pathname, since Windows .lnk files cannot be made here.

Namespace IWshRuntimeLibrary

    Public Interface IWshShortcut
        ReadOnly Property FullName As String
        Property TargetPath As String
        Property Arguments As String
        Property Description As String
        Property WorkingDirectory As String
        Property IconLocation As String
        Property WindowStyle As Integer
        Sub Save()
    End Interface

    Public Class WshShellClass
        ''' <summary>
        ''' A shortcut for Pathname, read from the file when one is there; nothing is written
        ''' until Save.
        ''' </summary>
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Friend Class WshShortcut
        Implements IWshShortcut
        Private ReadOnly Pathname As String
        Public Property TargetPath As String = "" Implements IWshShortcut.TargetPath
        Public Property Arguments As String = "" Implements IWshShortcut.Arguments
        Public Property Description As String = "" Implements IWshShortcut.Description
        Public Property WorkingDirectory As String = "" Implements IWshShortcut.WorkingDirectory
        Public Property IconLocation As String = "" Implements IWshShortcut.IconLocation
        Public Property WindowStyle As Integer = 1 Implements IWshShortcut.WindowStyle

        Public Sub New(ByVal PathLink As String)
            Pathname = PathLink
            If Not IO.File.Exists(PathLink) Then Exit Sub
            For Each Line As String In IO.File.ReadAllLines(PathLink)
                Dim Eq As Integer = Line.IndexOf("="c)
                If Eq <= 0 Then Continue For
                Dim Value As String = Line.Substring(Eq + 1)
                Select Case Line.Substring(0, Eq)
                    Case "TargetPath" : TargetPath = Value
                    Case "Arguments" : Arguments = Value
                    Case "Description" : Description = Value
                    Case "WorkingDirectory" : WorkingDirectory = Value
                    Case "IconLocation" : IconLocation = Value
                    Case "WindowStyle" : WindowStyle = CInt(Val(Value))
                End Select
            Next
        End Sub

        Public ReadOnly Property FullName As String Implements IWshShortcut.FullName
            Get
                Return Pathname
            End Get
        End Property

        Public Sub Save() Implements IWshShortcut.Save
            Dim Folder As String = IO.Path.GetDirectoryName(Pathname)
            If Not String.IsNullOrEmpty(Folder) AndAlso Not IO.Directory.Exists(Folder) Then Throw New IO.DirectoryNotFoundException(Folder)
            IO.File.WriteAllLines(Pathname, {"[Shortcut]", "TargetPath=" & TargetPath, "Arguments=" & Arguments, "Description=" & Description,
                                             "WorkingDirectory=" & WorkingDirectory, "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle})
        End Sub
    End Class

End Namespace

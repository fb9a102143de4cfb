' Stands in for IWshRuntimeLibrary, the Windows Script Host object model (wshom.ocx): the
' WshShellClass.CreateShortcut and IWshShortcut members CreateShortcutX.vb calls. Save writes the
' shortcut as a freedesktop.org launcher ([Desktop Entry] lines) at the given pathname, since
' Windows .lnk files cannot be made here.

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
                    Case "X-TargetPath" : TargetPath = Value
                    Case "X-Arguments" : Arguments = Value
                    Case "Comment" : Description = Value
                    Case "Path" : WorkingDirectory = Value
                    Case "Icon" : IconLocation = Value
                    Case "X-WindowStyle" : WindowStyle = CInt(Val(Value))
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
            ' A freedesktop.org launcher: Exec runs the target (a .exe under mono); the X- keys keep what Exec joins.
            Dim ExecStr As String = """" & TargetPath & """" & If(Arguments.Length > 0, " " & Arguments, "")
            If TargetPath.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then ExecStr = "mono " & ExecStr
            IO.File.WriteAllLines(Pathname, {"[Desktop Entry]", "Type=Application", "Name=" & IO.Path.GetFileNameWithoutExtension(Pathname),
                                             "Comment=" & Description, "Exec=" & ExecStr, "Path=" & WorkingDirectory, "Icon=" & IconLocation,
                                             "X-TargetPath=" & TargetPath, "X-Arguments=" & Arguments, "X-WindowStyle=" & WindowStyle})
        End Sub
    End Class

End Namespace

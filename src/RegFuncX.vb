Imports Microsoft.Win32

''' <summary>
''' Registry export, import and value access for RegistryExtrasX and the registry viewer. The
''' export file is a registry script (.reg text): a [key] line, then one "name"="value" line per
''' value, which Import reads back.
''' </summary>
Module RegFuncX
    Private Const REG_HEADER As String = "Windows Registry Editor Version 5.00"

    Private Function MeRoot(ByVal Hive As Integer) As RegistryKey
        Select Case Hive
            Case REGISTRY_HIVES.HKEY_LOCAL_MACHINE : Return Registry.LocalMachine
            Case &H80000000 : Return Registry.ClassesRoot
            Case &H80000003 : Return Registry.Users
            Case Else : Return Registry.CurrentUser
        End Select
    End Function

    Private Function MeQuote(ByVal S As String) As String
        Return """" & S.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Function MeUnquote(ByVal S As String) As String
        S = S.Trim
        If S.Length >= 2 AndAlso S.StartsWith("""") AndAlso S.EndsWith("""") Then S = S.Substring(1, S.Length - 2)
        Return S.Replace("\""", """").Replace("\\", "\")
    End Function

    ''' <summary>
    ''' Writes every value of the program's settings key to Pathname. NValues returns the count.
    ''' </summary>
    Public Sub RegistryExport(ByVal AppName As String, ByVal Section As String, ByVal Pathname As String, ByRef NValues As Integer)
        NValues = 0
        Dim SubKey As String = "Software\VB and VBA Program Settings\" & AppName & "\" & Section
        Using Tw As New IO.StreamWriter(Pathname, False, System.Text.Encoding.Unicode)
            Tw.WriteLine(REG_HEADER)
            Tw.WriteLine()
            Tw.WriteLine("[" & Registry.CurrentUser.Name & "\" & SubKey & "]")
            Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(SubKey, False)
                If Key IsNot Nothing Then
                    Dim Names() As String = Key.GetValueNames
                    Array.Sort(Names, StringComparer.OrdinalIgnoreCase)
                    For Each Name As String In Names
                        Tw.WriteLine(MeQuote(Name) & "=" & MeQuote(CStr(Key.GetValue(Name, ""))))
                        NValues += 1
                    Next
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Reads a file written by RegistryExport and stores its values under the key each [key] line
    ''' names (HKEY_CURRENT_USER only). NChanges counts the values that were new or different.
    ''' AppName and Section, when given, replace those parts of the key.
    ''' </summary>
    Public Sub RegistryImport(ByVal Pathname As String, ByRef NChanges As Integer, ByVal AppName As String, ByVal Section As String)
        NChanges = 0
        Dim Key As RegistryKey = Nothing
        Try
            Dim Prefix As String = Registry.CurrentUser.Name & "\"
            For Each Line As String In IO.File.ReadAllLines(Pathname)
                Line = Line.Trim
                If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                    If Key IsNot Nothing Then Key.Close() : Key = Nothing
                    Dim SubKey As String = Line.Substring(1, Line.Length - 2)
                    If Not SubKey.StartsWith(Prefix, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim Parts() As String = SubKey.Substring(Prefix.Length).Split("\"c)
                    If Parts.Length >= 2 Then
                        If AppName.Length > 0 Then Parts(Parts.Length - 2) = AppName
                        If Section.Length > 0 Then Parts(Parts.Length - 1) = Section
                    End If
                    Key = Registry.CurrentUser.CreateSubKey(String.Join("\", Parts))
                ElseIf Key IsNot Nothing AndAlso Line.StartsWith("""") Then
                    Dim Eq As Integer = Line.IndexOf("""=""", StringComparison.Ordinal)
                    If Eq < 0 Then Continue For
                    Dim Name As String = MeUnquote(Line.Substring(0, Eq + 1))
                    Dim Value As String = MeUnquote(Line.Substring(Eq + 2))
                    Dim Old As Object = Key.GetValue(Name, Nothing)
                    If Old Is Nothing OrElse CStr(Old) <> Value Then
                        Key.SetValue(Name, Value, RegistryValueKind.String)
                        NChanges += 1
                    End If
                End If
            Next
        Finally
            If Key IsNot Nothing Then Key.Close()
        End Try
    End Sub

    Public Sub RegistryDeleteValue(ByVal Hive As Integer, ByVal SubKey As String, ByVal ValueName As String)
        Using Key As RegistryKey = MeRoot(Hive).OpenSubKey(SubKey, True)
            If Key IsNot Nothing Then Key.DeleteValue(ValueName, False)
        End Using
    End Sub

    ''' <summary>
    ''' The Index-th value (from 0, in name order) of SubKey; Value is "Not Found" past the last.
    ''' </summary>
    Public Sub ReadRegistryGetAll(ByVal Hive As Integer, ByVal SubKey As String, ByVal Index As Integer, ByRef ValueName As String, ByRef Value As String)
        ValueName = String.Empty
        Value = "Not Found"
        Using Key As RegistryKey = MeRoot(Hive).OpenSubKey(SubKey, False)
            If Key Is Nothing Then Exit Sub
            Dim Names() As String = Key.GetValueNames
            Array.Sort(Names, StringComparer.OrdinalIgnoreCase)
            If Index < 0 OrElse Index >= Names.Length Then Exit Sub
            ValueName = Names(Index)
            Value = CStr(Key.GetValue(ValueName, ""))
        End Using
    End Sub

    ''' <summary>
    ''' One value as text; empty when the key or value does not exist.
    ''' </summary>
    Public Function ReadRegistryGetValue(ByVal Hive As Integer, ByVal SubKey As String, ByVal ValueName As String) As String
        Using Key As RegistryKey = MeRoot(Hive).OpenSubKey(SubKey, False)
            If Key Is Nothing Then Return String.Empty
            Return CStr(Key.GetValue(ValueName, ""))
        End Using
    End Function
End Module

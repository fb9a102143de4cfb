Imports System.Reflection
Imports System.Runtime.InteropServices

Module CreateObjectX
    ' There is no COM here: CreateObject makes the class of the program or of an assembly it uses
    ' whose ProgId attribute, or else whose full name, is ProgId (case is ignored). This name hides
    ' the run-time library's CreateObject for the program's own calls.

    Public Function CreateObject(ByVal ProgId As String) As Object
        Dim Found As Type = Nothing
        For Each Asm As Assembly In MeAssemblies()
            Dim Types() As Type
            Try
                Types = Asm.GetTypes()
            Catch ex As ReflectionTypeLoadException
                Types = ex.Types
            End Try
            For Each T As Type In Types
                If T Is Nothing OrElse Not T.IsClass OrElse T.IsAbstract Then Continue For
                Dim Attr As ProgIdAttribute = DirectCast(Attribute.GetCustomAttribute(T, GetType(ProgIdAttribute)), ProgIdAttribute)
                If Attr IsNot Nothing AndAlso String.Equals(Attr.Value, ProgId, StringComparison.OrdinalIgnoreCase) Then
                    Return Activator.CreateInstance(T)
                End If
                If Found Is Nothing AndAlso String.Equals(T.FullName, ProgId, StringComparison.OrdinalIgnoreCase) Then Found = T
            Next
        Next
        If Found IsNot Nothing Then Return Activator.CreateInstance(Found)
        Throw New Exception("Cannot create ActiveX component.")
    End Function

    ' The program's assembly, the assemblies it refers to or has loaded, and those beside it,
    ' other than the framework's.
    Private Function MeAssemblies() As List(Of Assembly)
        Dim Result As New List(Of Assembly)
        Dim Main As Assembly = Assembly.GetExecutingAssembly()
        Result.Add(Main)
        For Each Name As AssemblyName In Main.GetReferencedAssemblies()
            If MeIsFramework(Name.Name) Then Continue For
            Try
                Result.Add(Assembly.Load(Name))
            Catch ex As Exception
            End Try
        Next
        For Each Asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If Not MeIsFramework(Asm.GetName.Name) AndAlso Not Result.Contains(Asm) Then Result.Add(Asm)
        Next
        For Each Dll As String In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll")
            If MeIsFramework(IO.Path.GetFileNameWithoutExtension(Dll)) Then Continue For
            Try
                Dim Asm As Assembly = Assembly.LoadFrom(Dll)
                If Not Result.Contains(Asm) Then Result.Add(Asm)
            Catch ex As Exception
            End Try
        Next
        Return Result
    End Function

    Private Function MeIsFramework(ByVal Name As String) As Boolean
        Return Name = "mscorlib" OrElse Name = "System" OrElse Name.StartsWith("System.") OrElse Name.StartsWith("Microsoft.") OrElse Name.StartsWith("Mono.")
    End Function

End Module

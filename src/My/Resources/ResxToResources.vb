' Build tool, not part of csds2.exe: csds2.vbproj compiles it and runs it under Mono before the
' program is compiled. Arguments: pairs of "in.resx" "out.resources". Serialised entries
' (binary.base64, the ImageListStreamers) are copied as they stand; resgen would re-serialise
' them, and Mono then loses the image list masks.
Imports System.Collections
Imports System.Resources
Imports System.Xml

Module ResxToResources
    Sub Main(ByVal Args() As String)
        For I As Integer = 0 To Args.Length - 2 Step 2
            Dim Raw As New Hashtable
            Dim Doc As New XmlDocument
            Doc.Load(Args(I))
            For Each D As XmlElement In Doc.SelectNodes("/root/data")
                If D.GetAttribute("mimetype") = "application/x-microsoft.net.object.binary.base64" Then
                    Raw(D.GetAttribute("name")) = Convert.FromBase64String(D.SelectSingleNode("value").InnerText)
                End If
            Next
            Using W As New ResourceWriter(Args(I + 1)), R As New ResXResourceReader(Args(I))
                For Each E As DictionaryEntry In R
                    Dim B As Byte() = TryCast(Raw(E.Key), Byte())
                    If B Is Nothing Then
                        W.AddResource(CStr(E.Key), E.Value)
                    Else
                        W.AddResourceData(CStr(E.Key), E.Value.GetType().AssemblyQualifiedName, B)
                    End If
                Next
            End Using
        Next
    End Sub
End Module

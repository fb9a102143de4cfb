''' <summary>
''' Registry root keys, numbered as the Windows HKEY_ handles.
''' </summary>
Public Enum REGISTRY_HIVES As Integer
    HKEY_LOCAL_MACHINE = &H80000002
End Enum

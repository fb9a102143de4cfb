Imports System.Globalization
Imports Microsoft.Win32

''' <summary>
''' Keeps the program's settings as string values under one HKEY_CURRENT_USER key and turns them to
''' and from typed values. Each writer formats its value as text in the invariant culture, and the
''' matching reader parses that exact text back. A reader returns DefaultValue when the value is
''' missing, cannot be read, does not parse or is out of range. The range and type checks build in
''' layers, for example Int16 on Int32 and Int32 on Double. The key is created by the first write,
''' so no call has to come first.
''' </summary>
Module RegistryX
    ' Settings live where VB's SaveSetting keeps them: HKEY_CURRENT_USER\Software\VB and VBA
    ' Program Settings\<RegistryAppName>\<RegistrySection>, one string value per setting
    ' (RegistryExtrasX exports, imports and clears the same key).
    Private Const REG_APP_NAME As String = "CSDS2"
    Private Const REG_SECTION As String = "Settings"

    Public Function RegistryAppName() As String
        Return REG_APP_NAME
    End Function

    Public Function RegistrySection() As String
        Return REG_SECTION
    End Function

    ''' <summary>
    ''' This has the same form as the path RegistryExport builds from AppName and Section, so
    ''' passing RegistryAppName and RegistrySection exports exactly these values.
    ''' </summary>
    Private Function MeKeyPath() As String
        Return "Software\VB and VBA Program Settings\" & RegistryAppName() & "\" & RegistrySection()
    End Function

    ' Returns Nothing when the value does not exist (or the registry cannot be read).
    Private Function MeRead(ByVal ValueName As String) As String
        Try
            ' The key is opened read-only, so reading never creates it.
            Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(MeKeyPath(), False)
                If Key Is Nothing Then Return Nothing
                ' GetValue without a default gives Nothing for a missing value, and CStr turns
                ' other registry kinds, such as a DWORD, into text.
                Dim V As Object = Key.GetValue(ValueName)
                If V Is Nothing Then Return Nothing
                Return CStr(V)
            End Using
        Catch ex As Exception
            ' Any failure, such as denied access, counts as a missing value, so every reader falls
            ' back to its default.
            Return Nothing
        End Try
    End Function

    Private Sub MeWrite(ByVal ValueName As String, ByVal ValueStr As String)
        Try
            Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(MeKeyPath())
                ' A Nothing value is stored as an empty string. After that, RegistryHasKey is True
                ' and RegistryReadString returns "" instead of its default.
                Key.SetValue(ValueName, If(ValueStr, ""), RegistryValueKind.String)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Registry value = " & ValueName)
        End Try
    End Sub

    Private Function MeReadDouble(ByVal ValueName As String, ByVal DefaultValue As Double) As Double
        Dim S As String = MeRead(ValueName)
        Dim D As Double
        ' Float style with the invariant culture accepts "1.5" and "1e3" under any user locale,
        ' but "1,5" fails and gives DefaultValue.
        If S IsNot Nothing AndAlso Double.TryParse(S.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, D) Then Return D
        Return DefaultValue
    End Function

    ' True when a value is stored under ValueName.
    Public Function RegistryHasKey(ByVal ValueName As String) As Boolean
        Return MeRead(ValueName) IsNot Nothing
    End Function

    Public Function RegistryReadString(ByVal ValueName As String, ByVal DefaultValue As String) As String
        Dim S As String = MeRead(ValueName)
        If S Is Nothing Then Return DefaultValue
        Return S
    End Function

    Public Sub RegistryWriteString(ByVal ValueName As String, ByVal Value As String)
        MeWrite(ValueName, Value)
    End Sub

    Public Function RegistryReadBoolean(ByVal ValueName As String, ByVal DefaultValue As Boolean) As Boolean
        Dim S As String = MeRead(ValueName)
        If S Is Nothing Then Return DefaultValue
        ' Only these spellings are accepted; "-1" is how VB writes True as a number. Any other
        ' text, such as "yes", gives DefaultValue.
        Select Case S.Trim.ToUpperInvariant
            Case "TRUE", "-1", "1" : Return True
            Case "FALSE", "0" : Return False
        End Select
        Return DefaultValue
    End Function

    Public Sub RegistryWriteBoolean(ByVal ValueName As String, ByVal Value As Boolean)
        MeWrite(ValueName, If(Value, "True", "False"))
    End Sub

    Public Function RegistryReadInt32(ByVal ValueName As String, ByVal DefaultValue As Integer) As Integer
        ' Reading through Double lets "12.0" load as an integer. CInt rounds halves to even, so
        ' "2.5" gives 2 and "3.5" gives 4.
        Dim D As Double = MeReadDouble(ValueName, DefaultValue)
        ' Rejecting values beyond the Int32 limits keeps CInt from overflowing. For example, "3e9"
        ' gives DefaultValue.
        If D < Integer.MinValue OrElse D > Integer.MaxValue Then Return DefaultValue
        Return CInt(D)
    End Function

    ' A stored value outside MinValue..MaxValue gives DefaultValue.
    Public Function RegistryReadInt32WithRange(ByVal ValueName As String, ByVal MinValue As Integer, ByVal MaxValue As Integer, ByVal DefaultValue As Integer) As Integer
        Dim V As Integer = RegistryReadInt32(ValueName, DefaultValue)
        ' An out-of-range value is replaced, not clamped. With 1..10, a stored 15 gives
        ' DefaultValue, not 10.
        If V < MinValue OrElse V > MaxValue Then Return DefaultValue
        Return V
    End Function

    Public Sub RegistryWriteInt32(ByVal ValueName As String, ByVal Value As Integer)
        MeWrite(ValueName, Value.ToString(CultureInfo.InvariantCulture))
    End Sub

    Public Function RegistryReadInt16(ByVal ValueName As String, ByVal DefaultValue As Short) As Short
        ' A value that fits Int32 but not Int16, such as 40000, gives DefaultValue here before
        ' CShort could overflow.
        Dim V As Integer = RegistryReadInt32(ValueName, DefaultValue)
        If V < Short.MinValue OrElse V > Short.MaxValue Then Return DefaultValue
        Return CShort(V)
    End Function

    Public Function RegistryReadInt16WithRange(ByVal ValueName As String, ByVal MinValue As Short, ByVal MaxValue As Short, ByVal DefaultValue As Short) As Short
        Dim V As Short = RegistryReadInt16(ValueName, DefaultValue)
        If V < MinValue OrElse V > MaxValue Then Return DefaultValue
        Return V
    End Function

    Public Sub RegistryWriteInt16(ByVal ValueName As String, ByVal Value As Short)
        MeWrite(ValueName, Value.ToString(CultureInfo.InvariantCulture))
    End Sub

    Public Function RegistryReadSingle(ByVal ValueName As String, ByVal DefaultValue As Single) As Single
        ' The double is narrowed to Single, so digits beyond Single precision are lost.
        Return CSng(MeReadDouble(ValueName, DefaultValue))
    End Function

    Public Function RegistryReadSingleWithRange(ByVal ValueName As String, ByVal MinValue As Single, ByVal MaxValue As Single, ByVal DefaultValue As Single) As Single
        Dim V As Single = RegistryReadSingle(ValueName, DefaultValue)
        If V < MinValue OrElse V > MaxValue Then Return DefaultValue
        Return V
    End Function

    Public Sub RegistryWriteSingle(ByVal ValueName As String, ByVal Value As Single)
        ' The "R" round-trip format writes enough digits that RegistryReadSingle gets back the
        ' same Single.
        MeWrite(ValueName, Value.ToString("R", CultureInfo.InvariantCulture))
    End Sub

    ' A font size outside 4..100 points gives DefaultValue.
    Public Function RegistryReadFontsize(ByVal ValueName As String, ByVal DefaultValue As Single) As Single
        Return RegistryReadSingleWithRange(ValueName, 4.0!, 100.0!, DefaultValue)
    End Function

    ' Colors are kept as their ARGB value.
    Public Function RegistryReadColor(ByVal ValueName As String, ByVal DefaultValue As Color) As Color
        Dim S As String = MeRead(ValueName)
        Dim Argb As Integer
        ' Colors are kept as signed decimal text, so opaque white is stored as -1. Hex text does
        ' not parse and gives DefaultValue. The result is an unnamed ARGB color, even when a named
        ' color was saved.
        If S IsNot Nothing AndAlso Integer.TryParse(S.Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, Argb) Then Return Color.FromArgb(Argb)
        Return DefaultValue
    End Function

    Public Sub RegistryWriteColor(ByVal ValueName As String, ByVal Value As Color)
        MeWrite(ValueName, Value.ToArgb.ToString(CultureInfo.InvariantCulture))
    End Sub

    Public Function RegistryReadDate(ByVal ValueName As String, ByVal DefaultValue As DateTime) As DateTime
        Dim S As String = MeRead(ValueName)
        Dim D As DateTime
        ' The format must match RegistryWriteDate exactly. Seconds are the finest unit kept, and
        ' the parsed date has Kind Unspecified.
        If S IsNot Nothing AndAlso DateTime.TryParseExact(S.Trim, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, D) Then Return D
        Return DefaultValue
    End Function

    Public Sub RegistryWriteDate(ByVal ValueName As String, ByVal Value As DateTime)
        MeWrite(ValueName, Value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
    End Sub

    Public Function RegistryReadWindowState(ByVal ValueName As String, ByVal DefaultValue As FormWindowState) As FormWindowState
        Dim V As Integer = RegistryReadInt32(ValueName, CInt(DefaultValue))
        ' A stored number that is not a FormWindowState member, such as 7, gives DefaultValue.
        If [Enum].IsDefined(GetType(FormWindowState), V) Then Return CType(V, FormWindowState)
        Return DefaultValue
    End Function

    Public Sub RegistryWriteWindowState(ByVal ValueName As String, ByVal Value As FormWindowState)
        RegistryWriteInt32(ValueName, CInt(Value))
    End Sub

    ' Sets the form's width to the one saved under ValueName (the form writes it when it closes).
    Public Sub RegistryRestoreWidth(ByVal PassedForm As Form, ByVal ValueName As String, ByVal MinWidth As Integer, ByVal MaxWidth As Integer, ByVal DefaultWidth As Integer)
        Try
            ' Because of the range check, a saved width outside MinWidth..MaxWidth restores
            ' DefaultWidth. An exception from setting Width is passed to
            ' ExceptionRout.ExceptionMessage.
            PassedForm.Width = RegistryReadInt32WithRange(ValueName, MinWidth, MaxWidth, DefaultWidth)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

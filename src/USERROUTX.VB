Imports System.IO


Module USERROUTX
    Private Const REG_REV_COUNT As String = "RevCount"
    '
    '====================================================================================================
    '   Database value definitions
    '
    Private Const USER_DATABASE_VERSION As Integer = 1
    '
    ' Table #5: UserTable (User Information)
    '
    Private Const TABLE_USER As String = "UserTable"
    '
    ' fields in this table
    '
    Private Const USER_UNIQUE_ID As String = "UniqueId"
    Private Const USER_DATABLOB As String = "DataBlob"
    Private Const USER_CHECKSUM As String = "Checksum"
    '
    Public Const REG_USERKEY As String = "UserKey"
    Public Const REG_REVISION As String = "Revision"
    '
    Public Const LM_CSDS As Short = 1
    Public Const LM_SQROT As Short = 2
    Public Const LM_BOTH As Short = 3
    '
    '====================================================================================================
    '
    Public NUserName As Integer '               // # of user names
    '
    Friend Enum UKRES
        CANCEL = -1 '             // Cancel
        RETRY = 1 '             // Retry
        DOWNLOAD_FROM_WEB = 2 '             // Download from web
    End Enum
    '
    Public Structure UserInfoRecord
        Public Id As Short '             // User Id
        Public FirstName As String '       // First name
        Public LastName As String '        // Last name
        Public FullName As String '        // full name = <firstname>   <lastname>
        Public UserKey As String '         // User key (14 characters)
        Public LicenseMask As Short '    // License Mask = LM_CSDS | LM_SQROT
    End Structure
    Public UserInfoRec() As UserInfoRecord
    '
    Public LicensedUserId As Short '     // User Id (id in message)
    Public LicensedUserName As String = String.Empty '            // User name (I.e. "<firstname> ; <lastname>")
    Public CurrentUserId As Short '   // CSDS current user Id
    Public CurrentUserName As String = String.Empty '              // CSDS current user name
    Public UserKey As String '           // Security key
    '
    '====================================================================================================
    '
    Public Sub UserFindInfo(ByVal UserId As Short, ByRef ArrayIndex As Integer, ByVal OptionMask As Short)
        '
        '    SUBROUTINE TO FIND ARRAY ENTRY FOR GIVEN USER
        '
        ' OptionMask =    1       Skip index 0, return (-1) if not found
        '
        Try

            If OptionMask And 1 Then
                ArrayIndex = 0
            Else
                ArrayIndex = -1
            End If
            Dim TryingFlag As Boolean = True
            Do While TryingFlag
                ArrayIndex = ArrayIndex + 1
                If ArrayIndex > NUserName Then
                    TryingFlag = False
                    If OptionMask And 1 Then
                        ArrayIndex = -1
                    End If
                Else
                    Try
                        If UserId = UserInfoRec(ArrayIndex).Id Then
                            TryingFlag = False
                        End If
                    Catch
                        ArrayIndex = -1
                        TryingFlag = False
                    End Try
                End If
            Loop
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '====================================================================================================
    '
    Public Function UserNameFromUserId(ByVal UserId As Short, ByVal OptionMask As Short) As String
        '
        Dim NameStr As String = String.Empty
        Try

            '
            Dim ArrayIndex As Integer
            If UserId = Enums.CSDS_USERID_NONEOFTHEABOVE Then
                NameStr = "<none of the above>"
            Else
                UserFindInfo(UserId, ArrayIndex, OptionMask)
                '
                If (ArrayIndex >= 0) And (ArrayIndex <= NUserName) Then
                    NameStr = UserNameFromIndex(ArrayIndex)
                ElseIf ((OptionMask And 1) <> 0) Then
                    If UserIsAdmin() Then
                        NameStr = "Unknown [" & Oct(UserId) & "]"
                    Else
                        NameStr = "unknown user"
                    End If
                Else
                    NameStr = ""
                End If
            End If
            '
            If String.IsNullOrEmpty(NameStr) Then Return NameStr
            If NameStr.Length > 1 Then
                If NameStr.Substring(0, 1) = "2" Then
                    NameStr = Mid(NameStr, 2)
                End If
            End If
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return NameStr
    End Function
    '
    '====================================================================================================
    '
    Private Function UserFormatStr(ByVal UserIndex As Short) As String
        '
        Try

            If UserIndex >= 0 And UserIndex <= NUserName Then
                Return UserNameFromIndex(UserIndex).TrimEnd & " [" & Oct(UserInfoRec(UserIndex).Id) & "]"
            Else
                Return "**UNKNOWN**"
            End If
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function
    '
    '====================================================================================================
    '
    Public Sub UserFillComboBox(ByRef ComboBox1 As ComboBox, ByVal OptionMask As Short)
        '
        ' OptionMask =      1   Omit program names SQPROOF and CSDS
        '                   2   Sort names by (lastname, firstname)
        '                   4   Omit names not = me or programs (unless admin)
        '                   8   Add "<none of the above>"
        '                  16   Set listindex to current user
        '                  32   Add "<all>"
        '                  64   Display user names as (lastname, firstname)
        '                 128   Surround names in <> if program only
        '                 256   Omit Computer, Tablet, Phone
        '
        Dim NameStr As String
        Dim K, IEvery, NameSpaceIndex, StringIndex As Integer
        '
        Dim AddSQPROOFandCSDSFlag As Boolean = ((OptionMask And 1) <> 0) '    ! Omit "SQPROOF" and "CSDS"
        Dim DisplayUserNameFlag As Boolean = ((OptionMask And 2) <> 0) '      ! TRUE to sort user names
        Dim OnlyIncludeActualUserNameFlag As Boolean = ((OptionMask And 4) <> 0)
        Try

            Dim SortIndex(), InvSortIndex() As Integer
            Dim SortString() As String
            If DisplayUserNameFlag Then
                ReDim SortIndex(NUserName), InvSortIndex(NUserName), SortString(NUserName)
                For K = 1 To NUserName
                    '
                    If (OptionMask And 2) <> 0 Then
                        SortString(K) = UserNameFromIndex(K, True)
                    Else
                        Dim S1 As String = UserNameFromIndex(K)
                        NameSpaceIndex = InStr(S1, " ", CompareMethod.Binary)
                        If NameSpaceIndex <= 0 Then
                            NameSpaceIndex = 1
                            NameStr = ""
                        Else
                            NameStr = Mid(S1, 1, NameSpaceIndex)
                        End If
                        SortString(K) = (Mid(S1, NameSpaceIndex).Trim() & " " & NameStr).ToUpper()
                    End If
                    '
                    ' handle these
                    '
                    Select Case UserInfoRec(K).Id
                        Case -28087, -22738, -28014, -22739, -22784
                            SortString(K) = " " & SortString(K)
                        Case Enums.CSDS_USERID_ADMIN
                            SortString(K) = "!" & SortString(K)
                    End Select
                Next
                Dim N As Integer = NUserName
                QSSORTX.QSSort(SortString, N, SortIndex, InvSortIndex, False)
                IEvery = SortIndex(0)
            Else
                ReDim SortIndex(0)
            End If
            '
            ' add items to ComboBox
            '
            ComboBoxPopulateBegin(ComboBox1)
            If (OptionMask And 32) <> 0 Then
                ComboBoxAddItem(ComboBox1, "<all>", -1)
            End If
            Dim IEveryAddFlag As Boolean
            For K = 1 To NUserName
                IEveryAddFlag = True
                '
                If Not DisplayUserNameFlag Then
                    IEvery = K
                End If
                NameStr = UserNameFromIndex(IEvery)
                '
                If AddSQPROOFandCSDSFlag Then
                    Select Case NameStr
                        Case "SQPROOF", "CSDS", "CSDS2"
                            '
                            ' do not add these
                            '
                            IEveryAddFlag = False
                        Case Else
                            If UserInfoRec(IEvery).Id = -28087 Then IEveryAddFlag = False
                    End Select
                End If
                '
                ' Check for admin
                '
                If OnlyIncludeActualUserNameFlag AndAlso Not UserIsAdmin() Then
                    Select Case UserInfoRec(IEvery).Id
                        Case LicensedUserId, CurrentUserId, -28087, -22738, -28014, -22739, -22784
                        Case Else
                            IEveryAddFlag = False
                    End Select
                End If
                '
                If OptionMask And 256 Then
                    Select Case UserInfoRec(IEvery).Id
                        Case -28087, -22738, -28014, -22739, -22784
                            IEveryAddFlag = False
                    End Select
                End If
                '
                If IEveryAddFlag Then
                    If UserInfoRec(IEvery).Id = UserInfoRec(0).Id Then
                        ' test for myself
                        NameStr = UserNameFromIndex(0)
                    End If

                    If OptionMask And 64 Then ' display names as lastname, firstname
                        Select Case UserInfoRec(IEvery).Id
                            Case -28087, -22738, -22739, -22784
                                'nop
                            Case -28014
                                NameStr = "Web Choreo Db"
                            Case Else
                                NameSpaceIndex = InStr(NameStr, " ", CompareMethod.Binary)
                                If NameSpaceIndex > 0 Then
                                    StringIndex = NameSpaceIndex
                                    Do While StringIndex > 0
                                        StringIndex = InStr(NameSpaceIndex + 1, NameStr, " ", CompareMethod.Binary)
                                        If StringIndex > 0 Then
                                            NameSpaceIndex = StringIndex
                                        End If
                                    Loop

                                    NameStr = Mid(NameStr, NameSpaceIndex).Trim() & ", " & Mid(NameStr, 1, NameSpaceIndex).Trim()
                                End If
                        End Select
                    End If

                    If OptionMask And 128 Then 'surround programs with <>
                        Select Case UserInfoRec(IEvery).Id
                            Case -28087, -22738, -28014, -22739, -22784
                                NameStr = "<" & NameStr & ">"
                        End Select
                    End If

                    ComboBoxAddItem(ComboBox1, NameStr, UserInfoRec(IEvery).Id)
                End If

                If DisplayUserNameFlag Then IEvery = SortIndex(IEvery)
            Next

            If OptionMask And 8 Then
                ComboBoxAddItem(ComboBox1, "<none of the above>", Enums.CSDS_USERID_NONEOFTHEABOVE)
            End If
            ComboBoxPopulateEnd(ComboBox1)
            '
            ' set to current user
            '
            Dim IERPROGRAMNAME As Boolean
            If (OptionMask And 16) <> 0 Then
                ComboBoxSetListIndexByItemData(ComboBox1, CInt(CurrentUserId), IERPROGRAMNAME, 0)
            End If
            '
            ' de-allocate memory
            '
            If DisplayUserNameFlag Then
                ReDim SortIndex(0), InvSortIndex(0), SortString(0)
            End If
            Exit Sub
            '
        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '====================================================================================================
    '
    Public Sub UserGetLicensedUser(ByVal ProgramMask As Short, ByVal ProgramVersionChangedFlag As Boolean, ByRef OkayFlag As Boolean, ByVal OptionMask As Short)
        '
        Dim FoundFlag, WriteRegistryFlag, NeedToPromptForUserKeyFlag As Boolean
        '
        OkayFlag = True
        Try

            WriteRegistryFlag = False
            UserKey = RegistryX.RegistryReadString(REG_USERKEY, "")
            NeedToPromptForUserKeyFlag = False
            If UserKey.Length <> 14 Then
                NeedToPromptForUserKeyFlag = True
            ElseIf ProgramVersionChangedFlag Then
                MeFindAccessKey(FoundFlag, OptionMask)
                Select Case CurrentUserId
                    Case -22738, -22739, -22784
                        UserKey = ""
                        NeedToPromptForUserKeyFlag = True
                End Select
            End If
            '
            If NeedToPromptForUserKeyFlag Then
                WriteRegistryFlag = True
                PromptForUserKey()
            End If
            '
            FoundFlag = False
            Do While Not FoundFlag
                MeFindAccessKey(FoundFlag, OptionMask)
                If Not FoundFlag Then
                    Dim UserKeyResponse = MeInvalidUserKeyResponse(UserKey)
                    Select Case UserKeyResponse
                        Case UKRES.CANCEL
                            OkayFlag = False
                            Exit Sub
                        Case UKRES.DOWNLOAD_FROM_WEB
                            '
                            ' handle webcontext
                            '
                            UserInfoDownloadFile(1)
                            UserInfoRead(ProgramMask)
                        Case UKRES.RETRY
                            '
                            ' just try again
                            '
                            WriteRegistryFlag = True
                            UserInfoRead(ProgramMask)
                            PromptForUserKey()
                    End Select
                End If
            Loop
            If WriteRegistryFlag Then
                RegistryX.RegistryWriteString(REG_USERKEY, UserKey)
            End If
            Exit Sub
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '====================================================================================================
    '       Check if user is none of the above
    '
    Public Function UserNoneOfTheAbove(ByVal PassedUserId As Short) As Boolean
        Dim FoundFlag As Boolean = False
        Try
            Dim I As Integer = -1
            FoundFlag = False
            Do While (I < NUserName) And (Not FoundFlag)
                I += 1
                If PassedUserId = UserInfoRec(I).Id Then
                    FoundFlag = True
                End If
            Loop
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return (Not FoundFlag)
    End Function
    '
    '====================================================================================================
    '       READ USER INFO FILE AND STORE IN DATABASE
    '       ProgramMask is a bit mask:
    '           &H1 = CSDS
    '           &H2 = SQROT
    '
    Public Sub UserInfoRead(ByVal ProgramMask As Short)
        '
        Dim UserInfoPathname As String
        Dim TempStr As String = ""
        Dim N As Integer
        '
        Dim db As dao.Database
        Dim rs As dao.Recordset
        Dim ErrorFlag As Boolean = False
        Dim UniqueId As Integer
        Try

            UserInfoPathname = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, "userinfo.mdb")
            NUserName = 0
            ReDim UserInfoRec(NUserName + 1)
            If NorleniaMisc.ExistFile(UserInfoPathname) = False Then
                '
                ' User Info file not found
                '
                TempStr = "File not found"
            Else
                '
                ' user info file found
                '
                Try
                    db = DatabaseRout2X.MdbDatabaseOpenReadonly(UserInfoPathname, ErrorFlag)
                    If ErrorFlag Then
                        '
                        TempStr = "Database open error"
                    Else
                        '
                        ' open database
                        '
                        Dim OpenSQL As String = "SELECT * FROM " & TABLE_USER & " ORDER BY " & USER_UNIQUE_ID
                        rs = DatabaseRout2X.RecordsetOpenSql(db, OpenSQL, ErrorFlag, 0)
                        If ErrorFlag Then
                            TempStr = "Recordset open error"
                        Else
                            '
                            ' read the top record -- get database version
                            '
                            Dim HeaderFlag As Boolean = True
                            Dim SaveDatabaseVersion As String = "oink"
                            N = 0
                            With rs
                                If .RecordCount <= 0 Then
                                    TempStr = "Recordset empty"
                                    GoTo FoundCorruptFile
                                Else
                                    NUserName = .RecordCount - 1
                                    ReDim UserInfoRec(NUserName + 1)
                                    .MoveFirst()
                                    Do While Not (.EOF)
                                        '
                                        ' get blob
                                        '
                                        Dim DataBlob As String = RsGet_TextOrEmpty(rs, USER_DATABLOB)
                                        Dim Checksum As Short = RsGet_Int16OrZero(rs, USER_CHECKSUM)
                                        UniqueId = RsGet_Int32OrNegOne(rs, USER_UNIQUE_ID)
                                        If HeaderFlag Then
                                            '
                                            ' header record
                                            '
                                            HeaderFlag = False
                                            DataBlob = EncodeDecode.DecodeString(DataBlob, "database", "")
                                            If (1 = 0) And (ChecksumRoutX.Checksum2FromString(DataBlob) <> Checksum) Then
                                                TempStr = "checksum header mismatch"
                                                GoTo FoundCorruptFile
                                            End If
                                            SaveDatabaseVersion = Mid(DataBlob, 1, 13)
                                        Else
                                            '
                                            ' normal data record
                                            '
                                            DataBlob = EncodeDecode.DecodeString(DataBlob, SaveDatabaseVersion, "")
                                            If (1 = 0) And (ChecksumRoutX.Checksum2FromString(DataBlob) <> Checksum) Then
                                                TempStr = "data checksum mismatch"
                                                GoTo FoundCorruptFile
                                            End If
                                            Dim FieldStr() As String = FindTok3X.FindTok3(DataBlob, ";", 1)
                                            If UBound(FieldStr) <> 7 Then
                                                TempStr = "Ubound <> 7"
                                                GoTo FoundCorruptFile
                                            End If
                                            If Not (FieldStr(1) = FieldStr(6)) Then
                                                TempStr = "Data wrong"
                                                GoTo FoundCorruptFile
                                            End If
                                            If Not (FieldStr(7) = "#END#") Then
                                                TempStr = "Can't find #END#"
                                                GoTo FoundCorruptFile
                                            End If
                                            Dim UserInfoMask As Short = ValInt16(FieldStr(5))
                                            If (UserInfoMask And ProgramMask) <> 0 Then
                                                '
                                                N = N + 1
                                                With UserInfoRec(N)
                                                    .Id = ValInt16(FieldStr(1))
                                                    .FirstName = FieldStr(2)
                                                    .LastName = FieldStr(4)
                                                    .FullName = (FieldStr(2) & " " & FieldStr(4)).Trim
                                                    .UserKey = FieldStr(3)
                                                    .LicenseMask = UserInfoMask
                                                End With
                                            End If
                                            '
                                            ' move to next record, or EOF
                                            '
                                        End If
                                        .MoveNext()
                                    Loop
                                    '
                                    ' finished - close database
                                    '
                                End If

                                '
                            End With
                            DatabaseRout2X.RecordsetClose(rs)
                            DatabaseRout2X.MdbDatabaseClose(db)
                            NUserName = N
                            ReDim Preserve UserInfoRec(NUserName + 1)
                        End If
                    End If

                    '
                Catch


                End Try

            End If
FoundCorruptFile:
            '
            ' check if tempstr empty - report corrupt error
            '
            If TempStr.Length > 0 Then
                TempStr = TempStr & vbCrLf & vbCrLf & "Fie = " & UserInfoPathname
                MyMsgBox2X.MyMsgBox2NoReturn(TempStr, MsgBoxStyle.Exclamation, "UserInfoRead Error", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If
            '
            ' add unknown user to the end (user index NUserName + 1)
            '
            With UserInfoRec(NUserName + 1)
                .Id = -1
                .UserKey = ""
                .FullName = "Unknown"
                .FirstName = ""
                .LastName = "Unknown"
                .LicenseMask = 0
            End With
            ' user info rec(0) = current user = set in other modules
            With UserInfoRec(0)
                .Id = CurrentUserId
                .UserKey = "???"
                .FullName = CurrentUserName
                .FirstName = "???"
                .LastName = "???"
                .LicenseMask = 0
            End With
            Exit Sub
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    '
    '====================================================================================================
    '   Set current user (password needed for special users)
    '
    Public Sub UserSetCurrentUserId(ByVal UserId As Short, ByRef IER As Short)
        IER = 0
        Dim TryingFlag As Boolean
        Dim Copy As String
        Dim ArrayIndex As Integer
        Dim OkToSetFlag As Boolean
        Dim SuppliedPassword As String
        Try

            If UserId = Enums.CSDS_USERID_NONEOFTHEABOVE Then
                ' Do nothing
            Else
                UserFindInfo(UserId, ArrayIndex, 0)
                If ((ArrayIndex < 0) Or (ArrayIndex > (NUserName + 1))) Then
                    IER = -2
                Else
                    OkToSetFlag = True

                    If LicensedUserId <> Enums.CSDS_USERID_ADMIN Then
                        If (UserId = Enums.CSDS_USERID_ADMIN) Or (UserId = -28087) Then
                            '
                            ' do not show new user name unless the password is known.
                            '
                            OkToSetFlag = False
                            TryingFlag = True
                            Do While TryingFlag
                                TryingFlag = False
                                SuppliedPassword = PasswordX.PasswordPrompt(0)
                                If SuppliedPassword.Length > 0 Then
                                    If SuppliedPassword.Length = 6 Then
                                        If Mid(SuppliedPassword, 1, 3) = "XXX" Then
                                            If Mid(SuppliedPassword, 4, 3) = "YYY" Then
                                                OkToSetFlag = True
                                            End If
                                        End If
                                    End If
                                    If Not OkToSetFlag Then
                                        Copy = "Incorrect password, try again."
                                        MyMsgbox2X.MyMsgboxExclamation(Copy)
                                        TryingFlag = True
                                    End If
                                End If
                            Loop
                        End If
                    End If
                    '
                    ' set new user
                    '
                    If OkToSetFlag Then
                        CurrentUserId = UserInfoRec(ArrayIndex).Id
                        UserInfoRec(0).Id = CurrentUserId
                        UserInfoRec(0).FullName = UserInfoRec(ArrayIndex).FullName
                        CurrentUserName = UserNameFromIndex(0)
                    Else
                        '
                        ' password error
                        '
                        IER = -1
                    End If
                End If
            End If
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '====================================================================================================
    '
    Public Sub UserChangeId()
        '
        Try

            Dim MyUserChangeId As New frmUserChangeId()
            MyUserChangeId.ShowDialog()
            MyUserChangeId = Nothing
            CurrentUserName = UserNameFromUserId(CurrentUserId, 0)
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '====================================================================================================
    '
    Private Sub MeFindAccessKey(ByRef FoundFlag As Boolean, ByVal OptionMask As Short)
        '
        Dim I As Integer
        Dim IYear, NMonth, NDay As Integer
        Dim ETemp As String = String.Empty
        '
        FoundFlag = False
        Try
            If UserKey.Length <> 14 Then Exit Sub
            '
            If Not FoundFlag Then
                If (Mid(UserKey, 1, 4) = "XXXX") AndAlso (Mid(UserKey, 6, 4) = "YYYY") AndAlso (Mid(UserKey, 11, 4) = "ZZZZ") Then
                    FoundFlag = True
                    LicensedUserId = 115
                End If
                '
                ' check licensed user name
                '
                If FoundFlag Then
                    FoundFlag = False
                    I = 0
                    Do While I < NUserName
                        I = I + 1
                        If UserInfoRec(I).Id = LicensedUserId Then
                            FoundFlag = True
                            LicensedUserId = UserInfoRec(I).Id
                            LicensedUserName = UserInfoRec(I).FullName
                            CurrentUserId = LicensedUserId
                            CurrentUserName = LicensedUserName.Trim
                            I = NUserName
                        End If
                    Loop
                End If
            End If
            ' TOM I:
            If Not FoundFlag Then
                I = 0
                Do While (I < NUserName)
                    I = I + 1
                    If UserInfoRec(I).UserKey = UserKey Then
                        FoundFlag = True
                        LicensedUserId = UserInfoRec(I).Id
                        LicensedUserName = UserInfoRec(I).FullName
                        CurrentUserId = LicensedUserId
                        CurrentUserName = LicensedUserName.Trim
                        I = NUserName
                    End If
                Loop
            End If
            '
            ' TOM II:
            '
            Select Case CurrentUserId
                Case -22738
                    If (OptionMask And 1) Then

                        FoundFlag = False
                        Dim Copy As String = "DEMO key not applicable for this version of the program"
                        MyMsgBoxExclamation(Copy)
                        Exit Sub
                    End If
                Case 173, 213, 200, 1041
                    FoundFlag = False
                    Exit Sub
                Case -22739, -22784
                    Select Case CurrentUserId
                        Case -22739
                            IYear = 2010
                            NMonth = 3
                            NDay = 9
                            ETemp = "1.31.03"
                        Case -22784
                            IYear = 2010
                            NMonth = 8
                            NDay = 12
                            ETemp = "1.31.11"
                    End Select
                    '
                    If Today.Year > IYear Then FoundFlag = False
                    If Today.Month < NMonth Then FoundFlag = False
                    If Today.Month > NDay Then FoundFlag = False
                    '
                    ' test if revision is after end of demo
                    '
                    Dim RegistryRevision As String = ProgramVersion(5)
                    If InStr(RegistryRevision, IYear.ToString()) <= 0 Then FoundFlag = False
                    I = InStr(RegistryRevision, " ")
                    If I > 1 Then
                        RegistryRevision = RegistryRevision.Substring(0, I - 1)
                    End If
                    If RegistryRevision > ETemp Then FoundFlag = False
                    '
                    ' check if greater than max rev counts
                    '
                    Dim RevCount As Integer
                    RevCount = RegistryX.RegistryReadInt16(REG_REV_COUNT, 1)
                    If RevCount > 300 Then FoundFlag = False
                    RevCount = RevCount + 1
                    RegistryX.RegistryWriteInt32(REG_REV_COUNT, RevCount)
            End Select
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '====================================================================================================
    '
    Public Sub UserPromptForKey(ByVal ProgramMask As Short, ByVal OptionMask As Short)
        '
        Try

            Dim SaveUserKey As String = UserKey
            Dim SaveLicensedUserId As Short = LicensedUserId
            Dim SaveLicensedUserName As String = LicensedUserName
            Dim SaveCurrentUserId As Short = CurrentUserId
            Dim SaveCurrentUserName As String = CurrentUserName
            UserKey = ""
            Dim FoundFlag As Boolean = False
            PromptForUserKey()
            Do While Not FoundFlag
                MeFindAccessKey(FoundFlag, OptionMask)
                '
                ' If user key error, try again
                '
                If Not FoundFlag Then
                    Dim InvalidUserKeyResponse As UKRES
                    If UserKey = "____-____-____" Then
                        InvalidUserKeyResponse = UKRES.CANCEL
                    ElseIf UserKey = "    -    -    " Then
                        InvalidUserKeyResponse = UKRES.CANCEL
                    ElseIf UserKey = "-    -" Then
                        InvalidUserKeyResponse = UKRES.CANCEL
                    ElseIf UserKey.Trim.Length <= 0 Then
                        InvalidUserKeyResponse = UKRES.CANCEL
                    Else
                        InvalidUserKeyResponse = MeInvalidUserKeyResponse(UserKey)
                    End If
                    '
                    Select Case InvalidUserKeyResponse
                        Case UKRES.CANCEL
                            FoundFlag = True
                            UserKey = SaveUserKey
                            LicensedUserId = SaveLicensedUserId
                            LicensedUserName = SaveLicensedUserName
                            CurrentUserId = SaveCurrentUserId
                            CurrentUserName = SaveCurrentUserName
                        Case UKRES.DOWNLOAD_FROM_WEB
                            ' handle webcontext
                            '
                            UserInfoDownloadFile(1)
                            UserInfoRead(ProgramMask)
                        Case UKRES.RETRY
                            UserInfoRead(ProgramMask)
                            PromptForUserKey()
                        Case Else
                            MsgBox("UKRES (Response) = " & InvalidUserKeyResponse.ToString)
                    End Select
                End If
            Loop
            If UserKey <> SaveUserKey Then
                RegistryX.RegistryWriteString(REG_USERKEY, UserKey)
            End If
            Exit Sub
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    ' PASSED User Key is wrong or absent
    '
    Private Function MeInvalidUserKeyResponse(ByRef UserKey As String) As UKRES
        Dim ProgramId As Integer = 0
        Dim ProgramName As String = ""
        Dim MainStr As String
        Dim MyResponse As UKRES = UKRES.CANCEL
        Try

            MainStr = ""
            Dim AppName As String = RegistryX.RegistryAppName()
            Select Case AppName
                Case "CSDS", "CSDS2"
                    ProgramId = 1
                    ProgramName = "Ellavan Square Dance System (CSDS)"
                    MainStr = "To receive a User Key, you must have purchased the CSDS program.  If you have misplaced your User Key, please contact Alex or Sam Porter."
                Case "SQROT", "SQROT2"
                    ProgramId = 2
                    ProgramName = "Square Rotation Program (SQROT)"
                    MainStr = "To receive a User Key, you must have purchased the SQROT program.  If you have misplaced your User Key, please contact Alex or Sam Porter."
                Case Else
                    MsgBox("Invalid user key response - unknown program: " & RegistryX.RegistryAppName())
            End Select
            '
            ' prompt for new user key or web download
            '
            Dim UserKeyInvalidForm As New frmUserKeyInvalid
            UserKeyInvalidForm.ProgramId = ProgramId
            UserKeyInvalidForm.ProgramName = ProgramName
            UserKeyInvalidForm.HeaderStr = "Invalid User Key:  " & UserKey
            UserKeyInvalidForm.MainStr = MainStr
            UserKeyInvalidForm.ShowDialog()
            MyResponse = UserKeyInvalidForm.Action
            UserKeyInvalidForm = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return MyResponse
    End Function

    Private Sub PromptForUserKey()

        ' prompt for new key - may be yes or no            '
        Dim ProgramName As String
        ProgramName = ""
        Dim ProgramNameTemplate As String = "CSDS"
        Select Case ProgramNameTemplate
            Case "CSDS"
                ProgramName = "Ellavan Square Dance System (CSDS)"
            Case "SQROT"
                ProgramName = "Square Rotation Program (SQROT)"
            Case Else
        End Select
        '
        Dim UserKeyEnterForm As New frmUserKeyEnter
        UserKeyEnterForm.CallingForm = frmMain
        UserKeyEnterForm.ProgramName = ProgramName
        UserKeyEnterForm.UserKey = UserKey
        UserKeyEnterForm.ShowDialog()
        '
        If UserKeyEnterForm.ModifiedFlag Then
            UserKey = UserKeyEnterForm.UserKey
        End If
        '
        UserKeyEnterForm = Nothing

    End Sub
    '
    '====================================================================================================
    '
    Public Sub UserInfoGetPathname(ByRef NotExistFlag As Boolean, ByVal OptionMask As Short)
        '
        Dim UserInfoPathname, DesktopFilename As String
        Dim TempStr As String = String.Empty
        Dim WhereStr As String
        Try

            UserInfoPathname = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, "userinfo.mdb")
            NotExistFlag = (NorleniaMisc.ExistFile(UserInfoPathname) = False)
            If NotExistFlag Then
                ' File userinfo.mdb Is Not found In Folder 'AppDataFolder'
                ' Either (1) the application data folder is incorrect; or (2) The file 'userinfo.mdb Is inadvertantly deleted; or (3) The program needs To be re-installed.
                DesktopFilename = (FileRoutX.FolderAndFilename(My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName & ".exe"))
                If InStr(1, DesktopFilename, "\desktop", CompareMethod.Text) > 0 Then

                    WhereStr = "on the Desktop"
                    TempStr = RegistryX.RegistryAppName() & " is incorrectly installed." & vbCrLf & vbCrLf
                    TempStr = TempStr & "Program file = " & DesktopFilename & vbCrLf & vbCrLf
                    TempStr = TempStr & "The program file (" & RegistryX.RegistryAppName() & ".EXE) should not reside " & WhereStr
                    MyMsgBox2X.MyMsgBox2NoReturn(TempStr, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.ME, 1, 0, 0, "", "", "")
                Else
                    '
                    TempStr = "File """ & FileRoutX.FilenameFromPathname(UserInfoPathname) & """ not found in folder """ & FileRoutX.FolderFromPathname(UserInfoPathname, 0) & """" & _
                    vbCrLf & vbCrLf & _
                    "Either" & vbCrLf & _
                    Space(5) & "1)  the application data folder is incorrect;" & vbCrLf & _
                    "or" & vbCrLf & _
                    Space(5) & "2)  the file """ & FileRoutX.FilenameFromPathname(UserInfoPathname) & """ was inadvertently deleted;" & vbCrLf & _
                    "or" & vbCrLf & _
                    Space(5) & "3)  the program needs to be re-installed."
                    Dim Copy As String = TempStr
                    If OptionMask And 1 Then
                        'nop
                    Else
                        MyMsgbox2X.MyMsgbox2NoReturn(Copy, MsgBoxStyle.Exclamation, "", MyMsgbox2X.MMB2.ME, 1, 0, 0, "", "", "")
                        '
                        ' user info file not found
                        '
                    End If
                End If
            End If
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '   Get user name from Index
    '
    Public Function UserNameFromIndex(ByVal Index As Integer, Optional ByVal LastNameThenFirstNameFlag As Boolean = False) As String
        Dim retUserNameFromIndex As String = String.Empty
        Try
            '
            If LastNameThenFirstNameFlag Then
                retUserNameFromIndex = UserInfoRec(Index).LastName
                If UserInfoRec(Index).FirstName.Length > 0 Then
                    retUserNameFromIndex = retUserNameFromIndex & ", " & UserInfoRec(Index).FirstName
                End If
            Else
                retUserNameFromIndex = UserInfoRec(Index).FullName
                If retUserNameFromIndex.Length > 1 Then
                    If retUserNameFromIndex.Substring(0, 1) = "2" Then
                        retUserNameFromIndex = Mid(retUserNameFromIndex, 2)
                    End If
                End If
            End If
        Catch ex As Exception
            Dim StackTrace As String = "Index = " & CStr(Index)
            ExceptionRout.ExceptionMessage(ex, StackTrace)
            retUserNameFromIndex = "Bad User Index = " & CStr(Index)
        End Try
        Return retUserNameFromIndex
    End Function
    '
    '====================================================================================================
    '
    Public Sub UserInfoDownloadFile(ByVal OptionMask As Short)
        '
        Dim NotExistFlag As Boolean = True
        Dim Response As MsgBoxResult
        Dim TempStr As String = String.Empty
        Dim MyData() As Byte
        Dim ErrorFlag As Boolean = True
        '
        Try
            If (OptionMask And 1) = 0 Then
                TempStr = "Download the latest ""userinfo.mdb"" file from downloads.example?"
                Response = MyMsgBox2X.MyMsgBox2(TempStr, MsgBoxStyle.YesNo, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                If Response <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
            '
            MousePointerX.MousePushOld()
            MyData = WebMiscRout.GetUrlContentsByteArray("https://downloads.example/csdsupload/userinfo.mdb", ErrorFlag)
            If Not ErrorFlag Then
                TempStr = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, "userinfo.mdb")
                IO.File.WriteAllBytes(TempStr, MyData)
            End If
            MousePointerX.MousePopOld()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        If (Not ErrorFlag) Then
            TempStr = "File successfully downloaded" & vbCrLf & vbCrLf & TempStr & vbCrLf & FormatNumber.FormatThreeCommas(FileLen(TempStr)) & " bytes"
            MyMsgBox2X.MyMsgBox2NoReturn(TempStr, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            UserInfoGetPathname(NotExistFlag, 0)
        End If
    End Sub
    '
    '====================================================================================================
    '   Return true if the current user is an administrator
    '
    Public Function UserIsAdmin() As Boolean
        Return (CurrentUserId = Enums.CSDS_USERID_ADMIN)
    End Function
    '
End Module

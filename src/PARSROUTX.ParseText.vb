Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid

Partial Module PARSROUTX

    Public Sub ParseTextString(ByRef StrToParse As String, _
                               ByRef UnknownTokensStr As String, _
                               ByRef NHandl As Integer, _
                               ByRef HandleArray() As Short, _
                               ByVal OptionMask As Short)

        '**** Routine to parse a Clindoc or Seqdoc text string.
        '****  No errors reported.  NHandl = 0 if not parsed or  error

        '**** Unknown portions of the orders are in UnknownTokensStr

        Try

            Dim DebugFlag As Boolean = False

            '**** Set working string
            Dim WorkingString As String = StrToParse

            '**** Check for attempted parsing of sq formation
            If (OptionMask And 1) = 0 Then
                ' Returns with no handles, and HandleArray is left untouched.
                If SeqRout2X.SdFormationText(WorkingString) Then
                    NHandl = 0
                    UnknownTokensStr = String.Empty
                    Exit Sub
                End If
            End If

            '**** Expand abbreviations, if required
            If (OptionMask And 2) <> 0 Then
                ' Only runs when option bit 2 is set. Bit 1 skips the formation check, and bit 4
                ' leaves StrToParse unchanged.
                Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(WorkingString, 0, 1)
            End If

            '**** Text string needs to cleaned up before parsing.  xx was none,xx
            ParseCleanStr(WorkingString, 1)

            '**** WorkingString contains the cleaned up string that is parsed
            Call ParseStringToHandleArray(WorkingString, UnknownTokensStr, NHandl, HandleArray)

            '**** Additional check to check if UnknownTokens is just a marker
            If UnknownTokensStr.Length > 0 Then
                Dim TempStr As String
                ' The replaces work on substrings, so leftover text made only of these fragments
                ' and spaces counts as nothing unknown.
                TempStr = UnknownTokensStr.ToUpper.Replace("YOU", "").Replace("AND", "").Replace("+", "").Trim
                If TempStr.Length <= 0 Then
                    UnknownTokensStr = String.Empty
                End If
            End If

            '**** Make sure that each '[' finds a matching ']' and vice versa
            Dim BracketLevelVar, N As Integer
            BracketLevelVar = 0
            ' HandleArray is 1-based, and only its first NHandl entries are read.
            For N = 1 To NHandl
                Select Case HandleArray(N)
                    Case 32350  '*** [
                        BracketLevelVar += 1
                    Case 32351  '*** ]
                        If BracketLevelVar > 0 Then
                            BracketLevelVar -= 1
                        Else
                            ' Pushes the level far below zero, so a ']' with no open '[' still
                            ' reports even when later brackets balance, in any list shorter than
                            ' 5000 handles.
                            BracketLevelVar = -5000     '*** Force error
                        End If
                End Select
            Next
            ' This replaces any unknown-token text already found with the bracket message.
            If BracketLevelVar <> 0 Then
                UnknownTokensStr = "Unmatched brackets '[' and ']'"
            End If

            '**** Diagnostic
            If DebugFlag Then
                Dim T As String
                T = "After ParseTextString" & vbCrLf & vbCrLf & _
                    "BEF = " & StrToParse & vbCrLf & _
                    "MID - " & WorkingString & vbCrLf & _
                    "AFT = " & HandleListToCallName(HandleArray, NHandl) & vbCrLf & vbCrLf & _
                    "UnknownTokens = " & UnknownTokensStr
                Call HandleListFormattedToMsgBox(T, HandleArray, NHandl)
            End If

            '**** Stuff WorkingString into Strtoparse
            If (OptionMask And 4) = 0 Then
                StrToParse = WorkingString
            End If

        Catch ex As Exception
            ' Errors are reported and not rethrown, so NHandl and HandleArray may be only partly
            ' set.
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the highest level index among the counted handles, or 0 for an empty list or after
    ''' an error.
    ''' </summary>
    Public Function HandleListToLevelIndex(ByRef HandleArray() As Short, _
                                           ByRef NHandl As Integer) As Integer

        '******** Routine to return the current Level Index for this orderstr
        '********  This is pretty minimal for now

        '******* This would seem useful with the 'P  CREATED
        Dim BestLevelIndex As Integer = 0

        Try

            Dim N, X As Integer

            Dim PassedHandle, PreviousHandle As Short
            Dim Include As Boolean

            ' Starts at -1 so that the first handle never counts as following a partner.
            PreviousHandle = -1
            For N = 1 To NHandl
                '******* Set TRUE
                Include = True
                PassedHandle = HandleArray(N)
                Select Case PassedHandle
                    Case 679
                        '***** Skip the and marker
                        ' If the following Handle changes level, then
                        '    the level will reset here, causing a bug
                        '    simply don't allow that following handle
                        '    to change the level
                        Include = False

                    Case 630
                        '***** Skip the , marker

                    Case 802
                        ' A handle directly after its paired partner is not counted toward the
                        ' level.
                        If PreviousHandle = 803 Then
                            Include = False
                        End If

                    Case 464
                        If PreviousHandle = 465 Then
                            Include = False
                        End If

                    Case 837
                        If PreviousHandle = 836 Then
                            Include = False
                        End If

                    Case 845, 847
                        If PreviousHandle = 847 Or PreviousHandle = 846 Then
                            Include = False
                        End If

                    Case 848, 850
                        If PreviousHandle = 850 Or PreviousHandle = 849 Then
                            Include = False
                        End If

                    Case 970, 972
                        If PreviousHandle = 972 Or PreviousHandle = 971 Then
                            Include = False
                        End If

                    Case 885, 887
                        If PreviousHandle = 887 Or PreviousHandle = 886 Then
                            Include = False
                        End If

                End Select

                '*** Continue if Include is TRUE
                If Include Then
                    X = Csds2X.ListDatabase.HandleToLevelIndex(PassedHandle)
                    If X > BestLevelIndex Then
                        BestLevelIndex = X
                    End If
                End If
                ' Updated even for excluded handles, so pair checks always look at the handle just
                ' before.
                PreviousHandle = PassedHandle
            Next

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        '**** Return the best value
        Return BestLevelIndex

    End Function

    Public Function HandleHasListFlagSet(ByVal PassedHandle As Short, _
                                         ByVal LISTS_QQCH As Short) As Boolean

        ' Routine checks each handle for LISTS_QQCH flag
        '  Sept 2003

        Return (Csds2X.ListDatabase.HandleToFlagMask(PassedHandle) And LISTS_QQCH) <> 0

    End Function

#Region "Standardized Parsing"

    Public Const LEN_PARSE_RECORD As Integer = 72

    Private ParseDatabaseFile As Integer
    Private ParseDatabaseNRec As Integer

    Private ParseDebugFlag As Boolean

    Public Sub ParseDatabaseOpen(ByVal OptionMask As Short)

        Try

            ParseDebugFlag = (OptionMask And 1) <> 0

            Dim DFileSpec As String
            DFileSpec = FileRoutX.FolderAndFilename(CSDS1.ParseFolder, "SQPARSE.DAT")

            '**** A new data folder gets the plainest parse database (see ParseDatabaseCreate)
            ParseDatabaseCreate(DFileSpec)

            '**** Check that it's downloaded and updated
            Dim DownloadOptionMask As Short
            Dim CompletionCode As DownloadIfRequiredX.EnumDlir
            DownloadOptionMask = 1
            If (OptionMask And 2) <> 0 Then
                ' Adds bits 2 and 32 to the base bit, giving a download mask of 35.
                DownloadOptionMask = DownloadOptionMask Or 34S
            End If
            DownloadIfRequiredX.DownloadIfRequired("Parse Database", String.Empty, DFileSpec, "SQPARSE.DAT", CompletionCode, DownloadOptionMask)

            '**** Aborted or did not download?
            If CompletionCode < 0 Then Exit Sub

            '**** Check upgrade file against parse file
            Call ParseDatabaseUpgrade()

            '*** Open the Parse DataBase
            Dim FileErrorFlag As Boolean
            Call FileRoutX.OpenFile(DFileSpec, ParseDatabaseFile, 1, LEN_PARSE_RECORD, FileErrorFlag, 0)

            If FileErrorFlag Then Exit Sub

            ' Integer division drops any trailing partial record, e.g. 7300 bytes gives 101
            ' records of 72 bytes.
            ParseDatabaseNRec = CInt(LOF(ParseDatabaseFile) \ LEN_PARSE_RECORD)
            ' The tree needs at least SIZE_OF_TT records, otherwise the whole program is flagged
            ' to abort.
            If ParseDatabaseNRec < SIZE_OF_TT Then
                Dim T As String
                T = "Parse database is too small." & vbCrLf & vbCrLf & DFileSpec
                MyMsgBox2X.MyMsgBox2NoReturn(T, MsgBoxStyle.Exclamation, "File Error", MyMsgBox2X.MMB2.ME, 1, 0, 0, "", "", "")
                CSDS1.MainAbortProgramFlag = True
                Exit Sub
            End If

            '*** Establish 'and' pointers and 'BefAfter' pointers
            TTMid(1) = (1 + ParseDatabaseNRec) \ 2
            TTMid(2) = (1 + TTMid(1)) \ 2
            TTMid(3) = (TTMid(1) + ParseDatabaseNRec) \ 2
            TTMid(4) = (1 + TTMid(2)) \ 2
            TTMid(5) = (TTMid(2) + TTMid(1)) \ 2
            TTMid(6) = (TTMid(1) + TTMid(3)) \ 2
            TTMid(7) = (TTMid(3) + ParseDatabaseNRec) \ 2
            TTMid(8) = (1 + TTMid(4)) \ 2
            TTMid(9) = (TTMid(4) + TTMid(2)) \ 2
            TTMid(10) = (TTMid(2) + TTMid(5)) \ 2
            TTMid(11) = (TTMid(5) + TTMid(1)) \ 2
            TTMid(12) = (TTMid(1) + TTMid(6)) \ 2
            TTMid(13) = (TTMid(6) + TTMid(3)) \ 2
            TTMid(14) = (TTMid(3) + TTMid(7)) \ 2
            TTMid(15) = (TTMid(7) + ParseDatabaseNRec) \ 2

            '*** Establish 'BeFore AFTer pointers
            TTBef(1) = 2 : TTAft(1) = 3
            TTBef(2) = 4 : TTAft(2) = 5
            TTBef(3) = 6 : TTAft(3) = 7
            TTBef(4) = 8 : TTAft(4) = 9
            TTBef(5) = 10 : TTAft(5) = 11
            TTBef(6) = 12 : TTAft(6) = 13
            TTBef(7) = 14 : TTAft(7) = 15
            Dim Nx As Integer
            ' Nodes 8 to 15 are leaves, so -1 marks that no child node follows.
            For Nx = 8 To 15
                TTBef(Nx) = -1 : TTAft(Nx) = -1
            Next

            ' Each tree node holds a copy of the record at its midpoint, so a search can compare
            ' against the first levels without reading the file.
            For Nx = 1 To SIZE_OF_TT
                TT(Nx) = ParseRecordReadByFileUnitAndRecIndex(ParseDatabaseFile, TTMid(Nx))
            Next

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region

#Region "Variables"

    Private Const SIZE_OF_TT As Integer = 15

    Private TTMid(SIZE_OF_TT) As Integer
    Private TT(SIZE_OF_TT) As ParseRecord
    Private TTAft(SIZE_OF_TT) As Integer
    Private TTBef(SIZE_OF_TT) As Integer

#End Region

End Module

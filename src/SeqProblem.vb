Module SeqProblem
    ''' <summary>
    ''' Each flag is a distinct power of two so that a sequence's problems combine in one
    ''' ProblemTypeMask; for example 1 + 4 = 5 means too long and does not resolve.
    ''' </summary>
    Private Const PT_TOO_LONG As Short = 1
    Private Const PT_TOO_SHORT As Short = 2
    Private Const PT_DOES_NOT_RESOLVE As Short = 4
    Private Const PT_ILLEGAL_CHOREOGRAPHY As Short = 8
    Public Const PT_AWKWARD_FLOW As Short = 16
    Private Const PT_DANCERS_DO_NOT_LIKE As Short = 32
    Private Const PT_USES_HEADS_SIDES As Short = 64
    Private Const PT_SAME_HAND_TWICE As Short = 128

    Private Const PT_OVERFLOW As Short = 256      'This is only used in SeqToText
    Private Const PT_USER_DEFINED1 As Short = 512
    Private Const PT_USER_DEFINED2 As Short = 1024
    Private Const PT_USER_DEFINED3 As Short = 2048
    Private Const PT_USER_DEFINED4 As Short = 4096
    Private Const PT_USER_DEFINED5 As Short = 8192
    ''' <summary>
    ''' 16384 is the highest single bit a Short can hold as a positive value; another flag would
    ''' need 32768, which overflows Short.
    ''' </summary>
    Private Const PT_USER_DEFINED6 As Short = 16384

    Private Const REG_TEXT As String = "SeqProblemText"

    Private Const N_USER_DEFINED As Integer = 6
    ''' <summary>
    ''' Declared with upper bound N_USER_DEFINED, so slots 0 to 6 exist; only 1 to 6 are used,
    ''' matching the names "User-defined #1" to "User-defined #6".
    ''' </summary>
    Private SeqProblemTextUserDefined(N_USER_DEFINED) As String
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Function SeqProblemNFlag() As Short
        'Returns the number of flags defined. Used by program code when looping through the flags
        SeqProblemNFlag = 15
    End Function
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Function SeqProblemFlagValue(ByVal FlagIndex As Integer) As Short
        'Returns the nth flag value. Used by program code in a "For FlagIndex = 1 To SeqProblemNFlag() Step 1" loop
        'Each loop iteration provides a flag value to be acted upon.
        'IMPORTANT NOTE: Changing the associations of SeqProblemText or SeqProblemFlagValue MAY require changing gl_PROBLEM_TYPE_MENU in DatabaseCsds.bas
        Select Case FlagIndex
            ' The case order sets the order in which SeqRecToProblemStr lists problems, and
            ' SeqProblemNFlag must equal the last case number, 15.
            Case 1
                SeqProblemFlagValue = PT_TOO_LONG
            Case 2
                SeqProblemFlagValue = PT_TOO_SHORT
            Case 3
                SeqProblemFlagValue = PT_DOES_NOT_RESOLVE
            Case 4
                SeqProblemFlagValue = PT_ILLEGAL_CHOREOGRAPHY
            Case 5
                SeqProblemFlagValue = PT_AWKWARD_FLOW
            Case 6
                SeqProblemFlagValue = PT_OVERFLOW   'This is only used in SeqToText
            Case 7
                SeqProblemFlagValue = PT_DANCERS_DO_NOT_LIKE
            Case 8
                SeqProblemFlagValue = PT_USES_HEADS_SIDES
            Case 9
                SeqProblemFlagValue = PT_SAME_HAND_TWICE
            Case 10
                SeqProblemFlagValue = PT_USER_DEFINED1
            Case 11
                SeqProblemFlagValue = PT_USER_DEFINED2
            Case 12
                SeqProblemFlagValue = PT_USER_DEFINED3
            Case 13
                SeqProblemFlagValue = PT_USER_DEFINED4
            Case 14
                SeqProblemFlagValue = PT_USER_DEFINED5
            Case 15
                SeqProblemFlagValue = PT_USER_DEFINED6
            Case Else
                MsgBox("SeqProblemFlagValue FlagIndex=" & FlagIndex)
                SeqProblemFlagValue = -1
        End Select
    End Function
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Function SeqProblemText(ByVal FlagValue As Short) As String
        'Purpose: Provides text associated with a problem flag
        Select Case FlagValue
            Case PT_TOO_LONG
                SeqProblemText = "Too long"
            Case PT_TOO_SHORT
                SeqProblemText = "Too short"
            Case PT_DOES_NOT_RESOLVE
                SeqProblemText = "Does not resolve"
            Case PT_ILLEGAL_CHOREOGRAPHY
                SeqProblemText = "Illegal choreography"
            Case PT_AWKWARD_FLOW
                SeqProblemText = "Awkward flow"
            Case PT_OVERFLOW
                SeqProblemText = "Overflow"
            Case PT_DANCERS_DO_NOT_LIKE
                SeqProblemText = "Not liked by dancers"
            Case PT_USES_HEADS_SIDES
                SeqProblemText = "Heads/Sides after first line"
            Case PT_SAME_HAND_TWICE
                SeqProblemText = "Same hand twice in a row"
            Case PT_USER_DEFINED1
                SeqProblemText = SeqProblemTextUserDefined(1)
            Case PT_USER_DEFINED2
                SeqProblemText = SeqProblemTextUserDefined(2)
            Case PT_USER_DEFINED3
                SeqProblemText = SeqProblemTextUserDefined(3)
            Case PT_USER_DEFINED4
                SeqProblemText = SeqProblemTextUserDefined(4)
            Case PT_USER_DEFINED5
                SeqProblemText = SeqProblemTextUserDefined(5)
            Case PT_USER_DEFINED6
                SeqProblemText = SeqProblemTextUserDefined(6)
            Case Else
                SeqProblemText = "*** Undefined ***"
        End Select
    End Function
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Sub SeqProblemEditDescription(ByVal PtVal As Short, ByRef SuccessFlag As Boolean)
        'Purpose: Supports user-defined error names
        'Called by: DatabaseForm
        'Operation:
        '   1. Get index of PtVal
        '   2. Get initial error name from error name list.
        '   3. Edit error name. If it is blank, build a default one.
        '   4. Save edited error name in registry
        Dim Ind As Integer, Ans As String
        Try
            Select Case PtVal
                Case PT_USER_DEFINED1
                    Ind = 1
                Case PT_USER_DEFINED2
                    Ind = 2
                Case PT_USER_DEFINED3
                    Ind = 3
                Case PT_USER_DEFINED4
                    Ind = 4
                Case PT_USER_DEFINED5
                    Ind = 5
                Case PT_USER_DEFINED6
                    Ind = 6
                Case Else
                    ' Built-in flags cannot be renamed; the routine returns without editing, and
                    ' SuccessFlag keeps the value passed in.
                    Exit Sub
            End Select
            Ans = SeqProblemTextUserDefined(Ind)
            EditTextX.EditText("Edit name of problem", "Enter a name for the problem:", Ans, -1, SuccessFlag, EditTextX.EnumEditTextIconIndex.NONE, "", 10)
            If Not SuccessFlag Then Exit Sub
            ' A blank name falls back to the same default that SeqProblemInit uses, so the
            ' registry never holds an empty name.
            If String.IsNullOrEmpty(Ans) Then
                Ans = "User-defined #" & Ind
            End If
            SeqProblemTextUserDefined(Ind) = Ans
            ' The key is REG_TEXT plus the index, e.g. "SeqProblemText3", which is the key
            ' SeqProblemInit reads back.
            RegistryX.RegistryWriteString(REG_TEXT & Ind, Ans)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Sub SeqProblemInit()
        'Purpose: Initialize problem list
        'Calls to: Registry routines
        Dim Ind As Integer
        For Ind = 1 To N_USER_DEFINED
            ' Must run before SeqProblemText is asked for a user-defined flag; until then those
            ' slots hold Nothing.
            SeqProblemTextUserDefined(Ind) = RegistryX.RegistryReadString(REG_TEXT & Ind, "User-defined #" & Ind)
        Next Ind
    End Sub
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Function SeqRecToProblemStr(ByRef SeqRec As DatabaseCsdsX.SeqRecord) As String
        'Purpose: Returns problem types
        'Calls from: SeqToText
        'Note: There are "problem flags"(e.g., PT_TOO_LONG),  "problem index values"(1, 2, 3, ...) and "problem text"(e.g. "Too long")
        Dim Rslt As String, PrbInd As Integer
        Try
            ' Problem types are listed only when value 4 is set in FlagMask; otherwise the result
            ' is empty even if ProblemTypeMask has bits set.
            If (SeqRec.FlagMask And 4) = 0 Then
                'No problem flag
                SeqRecToProblemStr = ""
                Exit Function
            End If
            Rslt = String.Empty
            For PrbInd = 1 To SeqProblemNFlag()
                ' The And gives a nonzero value when the flag's bit is in the mask, and a nonzero
                ' value converts to True.
                If SeqRec.ProblemTypeMask And SeqProblemFlagValue(PrbInd) Then
                    If Rslt.Length > 0 Then
                        ' Names are joined by a comma and two spaces, e.g. "Too long,  Does not
                        ' resolve".
                        Rslt = Rslt & ",  "
                    End If
                    Rslt = Rslt & SeqProblemText(SeqProblemFlagValue(PrbInd))
                End If
            Next PrbInd
            SeqRecToProblemStr = Rslt
            Exit Function
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Reached only after an exception has been shown; the caller then gets "ERROR" instead of
        ' a partial list.
        SeqRecToProblemStr = "ERROR"
    End Function
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Function SeqRecToOutOfRangeStr(ByRef SeqRec As DatabaseCsdsX.SeqRecord, ByVal DbLevelIndex As Integer, ByVal LevelIndex As Integer) As String
        'Purpose: Check for calls with level higher than database level
        'Calls from : SeqToText. 
        Dim Rslt As String, CallLevelInd As Integer, HandleList() As Short, CallInd As Integer, Ok As Boolean, Ind As Integer
        Try
            Rslt = String.Empty
            ' When the sequence level is not above the database level, the check is skipped and
            ' the result is empty.
            If LevelIndex > DbLevelIndex Then
                'Sequence level is higher than database level. See if any calls cause problem
                ReDim HandleList(1)
                For CallInd = 1 To SeqRec.NHandl
                    HandleList(1) = SeqRec.Handl(CallInd)
                    CallLevelInd = PARSROUTX.HandleListToLevelIndex(HandleList, 1)
                    If CallLevelInd > DbLevelIndex Then
                        'Call has high level
                        Ok = True
                        ' A call that repeats in the sequence is reported only at its first
                        ' occurrence.
                        For Ind = 1 To CallInd - 1
                            If SeqRec.Handl(Ind) = SeqRec.Handl(CallInd) Then
                                Ok = False
                            End If
                        Next Ind
                        If Ok Then
                            If Rslt.Length > 0 Then
                                Rslt = Rslt & ",  "
                            End If
                            ' Each entry reads as the trimmed level name, then " - ", then the
                            ' call name.
                            Rslt = Rslt & LEVROUTX.LevelIndToLevelStr(Csds2X.ListDatabase.HandleToLevelIndex(HandleList(1)), 0).Trim & " - " & Csds2X.ListDatabase.HandleToCallName(HandleList(1))
                        End If
                    End If
                Next CallInd
            End If
            SeqRecToOutOfRangeStr = Rslt
            Exit Function
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Reached only after an exception has been shown; the caller then gets "ERROR" instead of
        ' a partial list.
        SeqRecToOutOfRangeStr = "ERROR"
    End Function
End Module

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module WebChoreoDatabaseRout
    ''' <summary>
    ''' These codes are shared with the web database, and UpdateWebSeqDatabases sends 5, 10, 95 and
    ''' 115 in its requests. SeqUpload never picks 30, 140 to 165 or 190.
    ''' </summary>
    Public Const CHOREODB_SEQTYPE_SS_TO_RESOLVE As Integer = 5
    Public Const CHOREODB_SEQTYPE_SINGING_CORNER As Integer = 10
    Public Const CHOREODB_SEQTYPE_SINGING_RH_LADY As Integer = 20
    Public Const CHOREODB_SEQTYPE_SINGING_BREAK As Integer = 30
    Public Const CHOREODB_SEQTYPE_STIR_THE_BUCKET As Integer = 40
    Public Const CHOREODB_SEQTYPE_SS_TO_ZL As Integer = 80
    Public Const CHOREODB_SEQTYPE_SS_TO_ZB As Integer = 90
    Public Const CHOREODB_SEQTYPE_ZL_TO_RESOLVE As Integer = 95
    Public Const CHOREODB_SEQTYPE_ZL_TO_ZL As Integer = 100
    Public Const CHOREODB_SEQTYPE_ZL_TO_ZB As Integer = 110
    Public Const CHOREODB_SEQTYPE_ZB_TO_RESOLVE As Integer = 115
    Public Const CHOREODB_SEQTYPE_ZB_TO_ZL As Integer = 120
    Public Const CHOREODB_SEQTYPE_ZB_TO_ZB As Integer = 130
    Public Const CHOREODB_SEQTYPE_ZERO_FACING_LINES As Integer = 160
    Public Const CHOREODB_SEQTYPE_ZERO_8CT As Integer = 150
    Public Const CHOREODB_SEQTYPE_ZERO_WAVES As Integer = 140
    Public Const CHOREODB_SEQTYPE_ZERO_FACING_COUPLES As Integer = 165
    Public Const CHOREODB_SEQTYPE_SIX_COUPLE_RECTANGLE As Integer = 170
    Public Const CHOREODB_SEQTYPE_HEX As Integer = 180
    Public Const CHOREODB_SEQTYPE_TWO_COUPLE As Integer = 190

    ''' <summary>
    ''' Difficulty codes on the web side; SeqUpload maps the local 1 to 3 scale onto them.
    ''' </summary>
    Public Const CHOREODB_DIFFICULTY_EASY As Integer = 10
    Public Const CHOREODB_DIFFICULTY_MEDIUM As Integer = 20
    Public Const CHOREODB_DIFFICULTY_HARD As Integer = 30

    ''' <summary>
    ''' A code without a name comes back as its number: 25 gives "25".
    ''' </summary>
    Public Function ChoreoDbDifficultyIndToStr(ByVal ChoreodDbDifficultyInd As Integer) As String
        Select Case ChoreodDbDifficultyInd
            Case CHOREODB_DIFFICULTY_EASY : Return "Easy"
            Case CHOREODB_DIFFICULTY_MEDIUM : Return "Medium"
            Case CHOREODB_DIFFICULTY_HARD : Return "Hard"
            Case Else : Return ChoreodDbDifficultyInd.ToString
        End Select
    End Function

    ''' <summary>
    ''' Same fallback for types: an unknown code such as 999 returns "999".
    ''' </summary>
    Public Function ChoreoDbSeqTypeIndToStr(ByVal ChoreoDbSeqType As Integer) As String
        Select Case ChoreoDbSeqType
            Case CHOREODB_SEQTYPE_SS_TO_RESOLVE : Return "SS to Resolve"
            Case CHOREODB_SEQTYPE_SINGING_CORNER : Return "Singer (corner)"
            Case CHOREODB_SEQTYPE_SINGING_RH_LADY : Return "Singer (r-h lady)"
            Case CHOREODB_SEQTYPE_SINGING_BREAK : Return "Singer Break"
            Case CHOREODB_SEQTYPE_STIR_THE_BUCKET : Return "Stir the Bucket"
            Case CHOREODB_SEQTYPE_SS_TO_ZL : Return "SS to ZL"
            Case CHOREODB_SEQTYPE_SS_TO_ZB : Return "SS to ZB"
            Case CHOREODB_SEQTYPE_ZL_TO_RESOLVE : Return "ZL to Resolve"
            Case CHOREODB_SEQTYPE_ZL_TO_ZL : Return "ZL to ZL"
            Case CHOREODB_SEQTYPE_ZL_TO_ZB : Return "ZL to ZB"
            Case CHOREODB_SEQTYPE_ZB_TO_RESOLVE : Return "ZB to Resolve"
            Case CHOREODB_SEQTYPE_ZB_TO_ZL : Return "ZB to ZL"
            Case CHOREODB_SEQTYPE_ZB_TO_ZB : Return "ZB to ZB"
            Case CHOREODB_SEQTYPE_ZERO_FACING_LINES : Return "Zero (Facing Lines)"
            Case CHOREODB_SEQTYPE_ZERO_8CT : Return "Zero (Eight Chain Thru)"
            Case CHOREODB_SEQTYPE_ZERO_WAVES : Return "Zero (Parallel Waves)"
            Case CHOREODB_SEQTYPE_ZERO_FACING_COUPLES : Return "Zero (Facing Couples)"
            Case CHOREODB_SEQTYPE_SIX_COUPLE_RECTANGLE : Return "Six Couple"
            Case CHOREODB_SEQTYPE_HEX : Return "Hex"
            Case CHOREODB_SEQTYPE_TWO_COUPLE : Return "Two Couple"
            Case Else : Return ChoreoDbSeqType.ToString
        End Select
    End Function

    Public Sub SeqUpload(ByVal SeqDb As String, _
                        ByVal SeqIndex As Integer, _
                        ByRef SuccessFlag As Boolean, _
                        ByVal OptionMask As Int16)

        Dim Response As MsgBoxResult
        Dim InsertIndex As Integer
        Dim ChoreoDbSeqType As Int16
        Dim ChoreoDbDifficulty As Int16
        Dim LevelInd As Integer
        Dim AnonymousFlag As Boolean
        Dim SeqId As String
        Dim SeqDbFirstRec As DatabaseCsdsX.SeqFirstRecord
        Dim ErrorInd As SeqIoRoutX.EnumSeqIoError
        Dim SeqDbDataRec As DatabaseCsdsX.SeqRecord
        Dim SeqTextArray() As String
        Dim LastRowNum As Integer
        Dim Sequence As String
        Dim MsgStr As String
        Dim ErrorFlag As Boolean
        Dim OkayFlag As Boolean
        Dim PromptFlag As Boolean

        Try
            ' When bit 0 of OptionMask is set, the unsupported-type message and the success prompt
            ' are suppressed. Both upload forms are shown either way.
            PromptFlag = (OptionMask And 1) = 0

            ' Cleared first, so an early Exit Sub, an unsupported type or a cancelled dialog all
            ' report failure.
            SuccessFlag = False
            SeqDbDataRec = SeqIoRoutX.SeqDbDataRecGet(SeqDb, SeqIndex, 0, ErrorInd)
            If ErrorInd <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

            ' SeqId joins the database name and the index: "ABC" and 5 give "ABC-5".
            SeqId = SeqDb & "-" & SeqIndex
            SeqDbFirstRec = SeqDatabaseList.FirstRecGet(SeqDb, ErrorInd)
            If ErrorInd <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

            SeqTextArray = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqDbDataRec, 0)
            LastRowNum = SeqTextArray.Length - 1
            Sequence = SeqRout2X.SequenceTextFromArray(LastRowNum, SeqTextArray, 0)

            SEQLINE1X.SeqLineRemoveFormatting(Sequence)
            ' Local difficulty 1 maps to Easy (10) and 3 to Hard (30). Every other value, 0 and 2
            ' included, becomes Medium (20).
            Select Case SeqDbDataRec.Difficulty
                Case 1 'easy
                    ChoreoDbDifficulty = CHOREODB_DIFFICULTY_EASY
                Case 3 'hard
                    ChoreoDbDifficulty = CHOREODB_DIFFICULTY_HARD
                Case Else
                    ChoreoDbDifficulty = CHOREODB_DIFFICULTY_MEDIUM
            End Select

            ErrorFlag = False
            ' Any combination not listed sets ErrorFlag. The message is shown only when prompting,
            ' and nothing is uploaded.
            Select Case SeqDbFirstRec.SeqType
                Case 0, 1
                    ' Only 8 or 12 dancers are accepted. For 12, HexFlag chooses between hex and
                    ' six-couple rectangle.
                    Select Case SeqDbFirstRec.NDancer
                        Case 8
                            ChoreoDbSeqType = CHOREODB_SEQTYPE_SS_TO_RESOLVE
                        Case 12
                            If SeqDbFirstRec.HexFlag Then
                                ChoreoDbSeqType = CHOREODB_SEQTYPE_HEX
                            Else
                                ChoreoDbSeqType = CHOREODB_SEQTYPE_SIX_COUPLE_RECTANGLE
                            End If
                        Case Else : ErrorFlag = True
                    End Select
                Case 2 'singer
                    If SeqDbFirstRec.NDancer = 8 Then
                        ChoreoDbSeqType = CHOREODB_SEQTYPE_SINGING_CORNER
                    Else
                        ErrorFlag = True
                    End If
                Case 3 'stir the bucket
                    If SeqDbFirstRec.NDancer = 8 Then
                        ChoreoDbSeqType = CHOREODB_SEQTYPE_STIR_THE_BUCKET
                    Else
                        ErrorFlag = True
                    End If
                ' Module codes are: ModuleFrom 3 square set, 1 zero beau, 2 zero lady; ModuleTo 1
                ' zero beau, 2 zero lady, 4 resolve. UpdateWebSeqDatabases writes these same codes
                ' into its database headers.
                Case 4 'modules
                    Select Case SeqDbFirstRec.ModuleFrom
                        ' A square-set start only reaches ZB or ZL; ModuleTo 4 here takes the
                        ' error path.
                        Case 3 'square set
                            Select Case SeqDbFirstRec.ModuleTo
                                Case 1 'zero beau
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_SS_TO_ZB
                                Case 2 'zero lady
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_SS_TO_ZL
                                Case Else : ErrorFlag = True
                            End Select
                        Case 1 'zero beau
                            Select Case SeqDbFirstRec.ModuleTo
                                Case 4 'resolve
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_ZB_TO_RESOLVE
                                Case 1 'zero beau
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_ZB_TO_ZB
                                Case 2 'zero lady
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_ZB_TO_ZL
                                Case Else : ErrorFlag = True
                            End Select
                        Case 2 'zero lady
                            Select Case SeqDbFirstRec.ModuleTo
                                Case 4 'resolve
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_ZL_TO_RESOLVE
                                Case 1 'zero beau
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_ZL_TO_ZB
                                Case 2 'zero lady
                                    ChoreoDbSeqType = CHOREODB_SEQTYPE_ZL_TO_ZL
                                Case Else : ErrorFlag = True
                            End Select
                        Case Else : ErrorFlag = True
                    End Select
                Case 5 'singer break
                    If SeqDbFirstRec.NDancer = 8 Then
                        ChoreoDbSeqType = CHOREODB_SEQTYPE_SINGING_RH_LADY
                    Else
                        ErrorFlag = True
                    End If
                Case Else : ErrorFlag = True
            End Select
            If ErrorFlag Then
                If PromptFlag Then
                    MsgStr = "ellavan.example Choreography Database does not support" & vbCrLf & vbCrLf _
                    & "     NDancer = " & SeqNumDancersToStr(SeqDbFirstRec.NDancer) & vbCrLf _
                    & "     Type = " & SeqTypeToStr(SeqDbFirstRec.SeqType)
                    MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.OkOnly, "Upload Sequence", MMB2.ME, 0, 0, 0, "", "", "")
                End If
                Exit Sub
            End If

            LevelInd = WebLevelIndFromWebLevelStr(SeqDbFirstRec.MaxLevel, 1)

            ' The first form may change difficulty, level and anonymity. The sequence type is not
            ' read back, so the mapped value is what gets uploaded.
            Dim SeqUploadDataForm As New frmSeqUploadData
            With SeqUploadDataForm
                .SeqIdStr = SeqId
                .SeqTextStr = Sequence
                .SeqTypeInd = ChoreoDbSeqType
                .DifficultyInd = ChoreoDbDifficulty
                .LevelInd = LevelInd
                .ShowDialog()
                OkayFlag = .OkayFlag
                ChoreoDbDifficulty = .DifficultyInd
                LevelInd = .LevelInd
                AnonymousFlag = .AnonymousFlag
            End With
            SeqUploadDataForm.Dispose()
            SeqUploadDataForm = Nothing

            ' Leaving the first form without OK uploads nothing and leaves SuccessFlag False.
            If Not OkayFlag Then Exit Sub

            Dim SeqUploadForm As New frmSeqUpload
            With SeqUploadForm
                .SeqIdStr = SeqId
                .SeqTextStr = Sequence
                .SeqTypeInd = ChoreoDbSeqType
                .DifficultyInd = ChoreoDbDifficulty
                .LevelInd = LevelInd
                .AnonymousFlag = AnonymousFlag
                .ShowDialog()
                SuccessFlag = .SuccessFlag

                ' Web record id of the new upload, shown in the success message and used to open
                ' it on the web.
                InsertIndex = .RecordId
            End With
            SeqUploadForm.Dispose()
            SeqUploadForm = Nothing

            ' Only a confirmed upload marks the local record in FlagMask and writes it back,
            ' whether or not prompts are shown.
            If SuccessFlag Then
                FlagUpdate(SeqDbDataRec.FlagMask, 512, True)
                SeqIoRoutX.SeqDbDataRecPut(SeqDb, SeqIndex, SeqDbDataRec)

                If PromptFlag Then
                    MsgStr = "Record ID = " & InsertIndex & "   (Choreography Database)" & vbCrLf & vbCrLf & SeqId & vbCrLf & vbCrLf & Sequence
                    ' DefaultButton2 makes Close the default, so pressing Enter dismisses the box
                    ' without opening the web page.
                    Response = MyMsgBox2(MsgStr, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Sequence Successfully Uploaded", _
                        MMB2.NONE, 514, 0, 0, "View Sequence on Web", "Close", "")
                    If Response = MsgBoxResult.Yes Then ViewWebChoreoId(InsertIndex)
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module

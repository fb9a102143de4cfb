Option Strict Off
Option Explicit On

Module EllavanChestDefX
    'database record frame
    Structure EllavanChestRecord
        Dim EllavanChestId As Integer        'cederchest database record id
        Dim CallName As String
        Dim PhpFilename As String
        Dim HandleArray() As Short         'holds the 10 norlenia handles
        Dim Def2Id As Integer              'defines from ... to
        Dim EnglishText As String          'for the standard language
        Dim ChineseFlag As Boolean
        Dim ChineseText As String
        Dim CzechFlag As Boolean
        Dim CzechText As String
        Dim DanishFlag As Boolean
        Dim DanishText As String
        Dim GermanFlag As Boolean
        Dim GermanText As String
        Dim JapaneseFlag As Boolean
        Dim JapaneseText As String
        Dim SwedishFlag As Boolean
        Dim SwedishText As String
        Public Sub Initialize()
            ' ReDim (10) gives indices 0 to 10. Only slots 1 to 10 are read, so slot 0 is unused.
            ' CallName and PhpFilename are left as Nothing.
            ReDim HandleArray(10)
            EnglishText = String.Empty
            ChineseText = String.Empty
            CzechText = String.Empty
            DanishText = String.Empty
            GermanText = String.Empty
            JapaneseText = String.Empty
            SwedishText = String.Empty
        End Sub
    End Structure

    ''' <summary>
    ''' Set to True at the start of the build, so the bit array is built at most once per run, even
    ''' if that build fails part way.
    ''' </summary>
    Private EllavanChestDefBitArrayInitializedFlag As Boolean
    Private EllavanChestDefBitArray As clsBitArray
    Public Const CC_LANGUAGE_NOT_SPECIFIED As Integer = -1        'saved for possible future language usage!
    Public Const CC_LANGUAGE_ENGLISH As Integer = 1               'saved for possible future language usage!
    Public Const CC_LANGUAGE_JAPANESE As Integer = 2              'saved for possible future language usage!
    Public Const CC_LANGUAGE_GERMAN As Integer = 3                'saved for possible future language usage!
    Public Const CC_LANGUAGE_SWEDISH As Integer = 4               'saved for possible future language usage!
    Public Const CC_LANGUAGE_DANISH As Integer = 5                'saved for possible future language usage!
    Public Const CC_LANGUAGE_CZECH As Integer = 6                 'saved for possible future language usage!
    Public Const CC_LANGUAGE_CHINESE As Integer = 7               'saved for possible future language usage!
    ''' <summary>
    ''' Opens the definition form for a handle. A re-entrant call made while this one is still
    ''' running returns at once and does nothing.
    ''' </summary>
    Sub EllavanChestDefNewWindow(Optional ByVal DesiredHandle As Short = -1, Optional ByVal OptionMask As Short = 0)
        'this routine is called by special requests to jump to the cederchest definitions screen.
        '   for example:
        '       on the graphic analyser when the user presses the 'definition' button for any of the norlenia's
        '       and always in the main definition screens (2,3, and 4)
        'OptionMask
        '   &H1  called from a definition form: show a message if no definition exists for the handle

        Static SkipComeInLogicFlag As Boolean = False

        'this compiler workaround is required to bypass the annoying VB non active window modal bug
        '   on the next call it will show the form properly
        If SkipComeInLogicFlag = True Then Exit Sub
        ' Set before the Try and cleared after End Try, so the Exit Try path and any caught
        ' exception both clear the guard again.
        SkipComeInLogicFlag = True

        Try
            ' &H1& is a Long; under Option Strict Off any nonzero result counts as True.
            If (OptionMask And &H1&) Then   'take call
                If EllavanChestDefExistsForHandle(DesiredHandle) = False Then
                    'show message and exit
                    Dim CallName As String = Csds2X.ListDatabase.HandleToCallName(DesiredHandle)
                    Dim Msg As String = CallName & "  [" & CStr(DesiredHandle) & "]" & ControlChars.NewLine & ControlChars.NewLine & "Definition not found for this handle."
                    MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly, "Definition Not Found", MyMsgBox2X.MMB2.DEFINITIONS, 2)
                    ' Leaves without creating the form, but still falls through to the guard reset
                    ' below.
                    Exit Try
                End If
            End If   'If (OptionMask and &H1&) Then  'take call

            'create instance of form
            Dim BackgroundFormUsed As Boolean = False
            Dim MyForm As New frmEllavanChestDefinitions
            With MyForm
                .DesiredHandle = DesiredHandle
                ' BackgroundFormUsed always starts False here, so a modeless Show is always tried
                ' first.
                If BackgroundFormUsed = False Then
                    Try
                        .Show()
                    Catch excpt As Exception
                        ' If a modeless Show throws, the form is shown modal instead. Close runs
                        ' only after the dialog returns.
                        BackgroundFormUsed = True  'show it modal instead
                    End Try
                End If
                If BackgroundFormUsed Then
                    .ShowDialog()
                    .Close()
                    MyForm = Nothing
                End If
            End With

        Catch excpt As Exception
            ExceptionRout.ExceptionMessage(excpt)
        End Try

        'this compiler workaround is required to bypass the annoying VB non active window modal bug
        SkipComeInLogicFlag = False
    End Sub   ' EllavanChestDefNewWindow()

    'the following bit array contains a list of those handles which have a definition in the cederchest database file
    Public Function EllavanChestDefExistsForHandle(ByVal PassedHandle As Short) As Boolean
        ' Any exception, including one from the build, makes the result False rather than
        ' propagating.
        Try
            If EllavanChestDefBitArrayInitializedFlag = False Then
                ' The bit array is built on the first query, not at load time.
                EllavanChestDefInitBitArray()
            End If
            Dim TempHndl As Short = PassedHandle
            Select Case TempHndl
                Case 32375   '2to1/2 (cc)
                    TempHndl = &H2CF  '719   '2 - 1/2 (T)
            End Select
            ' Handles outside 1..MaxBitIndex return False instead of indexing out of range.
            If TempHndl >= 1 AndAlso TempHndl <= EllavanChestDefBitArray.MaxBitIndex Then
                Return EllavanChestDefBitArray.BitIsSet(TempHndl)
            End If
        Catch excpt As Exception
            ExceptionRout.ExceptionMessage(excpt)
        End Try
        Return False
    End Function

    'this creates a bit array of 'status' bits (one for each handle) of the cederchest file
    'and should be called once (typically at startup)
    Private Sub EllavanChestDefInitBitArray()
        ' Paired with MousePopOld below, which sits outside the Try so the pointer is restored
        ' even after an exception.
        MousePointerX.MousePushOld()    'show the hourglass
        Try

            Dim LastNorleniaHandle As Short = Csds2X.ListDatabase.LastNorleniaHandle
            EllavanChestDefBitArrayInitializedFlag = True
            EllavanChestDefBitArray = New clsBitArray
            With EllavanChestDefBitArray
                .MinBitIndex = 1
                .MaxBitIndex = LastNorleniaHandle
                .ClearAll()
            End With
            Dim CcDb As New clsEllavanChestDatabase
            Dim RecSet As dao.Recordset
            RecSet = CcDb.GetAllRecords()
            ' DAO MoveFirst raises an error on an empty recordset, so it is guarded by the record
            ' count.
            If RecSet.RecordCount > 0 Then
                RecSet.MoveFirst()
                Do Until RecSet.EOF
                    Dim CcRec As EllavanChestRecord = CcDb.EllavanChestRecFromRecordset(RecSet)
                    ' Only slots 1 to 10 are read. Handles outside 1..LastNorleniaHandle are dropped
                    ' silently. A handle listed by several records just sets the same bit again.
                    For J As Integer = 1 To 10
                        Dim ThisHandle As Short = CcRec.HandleArray(J)
                        If ThisHandle >= 1 AndAlso ThisHandle <= LastNorleniaHandle Then
                            EllavanChestDefBitArray.BitSet(ThisHandle)
                        End If
                    Next J
                    RecSet.MoveNext()
                Loop
            End If
            RecordsetClose(RecSet)
            CcDb.MyDispose()
            CcDb = Nothing

        Catch excpt As Exception
            ExceptionRout.ExceptionMessage(excpt)
        End Try
        MousePointerX.MousePopOld()
    End Sub

    ''' <summary>
    ''' Record layout for a def2 entry: up to three authors, seven handles, three levels, and a
    ''' flag, translator and sub-definition text per language.
    ''' </summary>
    Structure Def2Record
        Dim Def2Id As Integer
        Dim PhpFilename As String
        Dim CallName As String
        Dim AuthorId1 As Integer
        Dim AuthorId2 As Integer
        Dim AuthorId3 As Integer
        Dim YearWritten As String
        Dim Handle1 As Short
        Dim Handle2 As Short
        Dim Handle3 As Short
        Dim Handle4 As Short
        Dim Handle5 As Short
        Dim Handle6 As Short
        Dim Handle7 As Short
        Dim LevelInd1 As Integer
        Dim LevelInd2 As Integer
        Dim LevelInd3 As Integer
        Dim JapaneseFlag As Boolean
        Dim GermanFlag As Boolean
        Dim SwedishFlag As Boolean
        Dim DanishFlag As Boolean
        Dim CzechFlag As Boolean
        Dim ChineseFlag As Boolean
        Dim JapaneseTranslatorId As Integer
        Dim GermanTranslatorId As Integer
        Dim SwedishTranslatorId As Integer
        Dim DanishTranslatorId As Integer
        Dim CzechTranslatorId As Integer
        Dim ChineseTranslatorId As Integer
        Dim EnglishSubDefText As String
        Dim JpSubDefText As String
        Dim DeSubDefText As String
        Dim SeSubDefText As String
        Dim DkSubDefText As String
        Dim CzSubDefText As String
        Dim CnSubDefText As String
        Dim AnimateLink As Integer
    End Structure


    ''' <summary>
    ''' One text item of a def2 entry in one language, ordered by SpotInd.
    ''' </summary>
    Structure Def2ItemRecord
        Dim Def2ItemId As Integer
        Dim Def2Id As Integer
        Dim LangId As Integer
        Dim SpotInd As Integer                  'order within def2 specific to this language
        Dim ItemTranslatorId As Integer
        Dim Text As String
        Dim TLM As String
        Dim TZZ As String
    End Structure
    Structure Def2PictureRecord
        Dim Def2PictureId As Integer
        Dim PictureUrl As String
        Dim ObjectCode As String
    End Structure
    Sub Def2Show()
        Try
            Dim MyForm As New frmDef2
            ' The form stays open modelessly. Clearing MyForm only drops the local reference and
            ' does not close the form.
            MyForm.Show()
            MyForm = Nothing
        Catch excpt As Exception
            ExceptionRout.ExceptionMessage(excpt)
        End Try
    End Sub
    Sub Def2ItemShow()
        Try
            Dim MyForm As New frmDef2Item
            MyForm.Show()
            MyForm = Nothing
        Catch excpt As Exception
            ExceptionRout.ExceptionMessage(excpt)
        End Try
    End Sub
    Sub Def2PictureShow()
        Try
            Dim MyForm As New frmDef2Picture
            MyForm.Show()
            MyForm = Nothing
        Catch excpt As Exception
            ExceptionRout.ExceptionMessage(excpt)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each &lt;CSDS&gt;...&lt;/CSDS&gt; section of TextStr with an inline image drawn
    ''' from the N, D, L, T and option lines inside it. TextStr is changed in place.
    ''' </summary>
    Public Sub ReplaceCsdsTagsWithInLineImages(ByRef TextStr As String, ByVal PassedCallName As String, ByVal ColorPictureBackground As Color)
        Const DFORMSPACING = 25   'standard point to point spacing for formations
        'search for html tags and replace with compatible(ish) html tags
        'there may be multiple tags and multiple lines per tag 
        Try
            Dim StartPos As Integer = 1
            Dim CurStartPos As Integer = 1
            ' The loop ends when no complete <CSDS> / </CSDS> pair remains after StartPos. The
            ' wrapper tags are kept until the loop ends, because sections are found by them, and
            ' are then turned into SPAN tags.
            Do While CurStartPos > 0
                CurStartPos = 0
                ' InStr is 1-based, and CompareMethod.Text makes the tag search case-insensitive.
                Dim CallPos1 As Integer = InStr(StartPos, TextStr, "<CSDS>", CompareMethod.Text)
                If CallPos1 > 0 Then
                    Dim CallPos2 As Integer = InStr(CallPos1, TextStr, "</CSDS>", CompareMethod.Text)
                    If CallPos2 > 0 Then
                        ' StartPos is the first character after "<CSDS>" and CurStartPos is the
                        ' last character before "</CSDS>". For "ab<CSDS>xy</CSDS>": CallPos1=3,
                        ' StartPos=9, CallPos2=11, CurStartPos=10, so the section is "xy".
                        StartPos = CallPos1 + 6
                        CurStartPos = (CallPos2 - 1)
                        Dim FieldName As String   'what command are we hinting at
                        Dim CurLine As String     'current line
                        Dim L1Count As Integer = 0
                        Dim Ind(4) As String     'lines of l1 command
                        Dim T1Count As Integer = 0
                        Dim Tee(8) As String     'lines of t1 command
                        Dim ShowNumberFlag As Boolean = True
                        Dim MyPictureBox As PictureBox
                        ' A fresh picture record and fresh Cur* values for every section, so
                        ' nothing carries over from one tag to the next.
                        Dim NewDef2Picture As New DatabaseCsdsX.StateDataRecord
                        NewDef2Picture.Initialize()
                        Dim AddX As Integer
                        Dim AddY As Integer
                        Dim CurDancerIndex As Integer
                        Dim CurCoupleValue As Integer
                        Dim CurSexValue As Integer
                        Dim CurFacingValue As Integer
                        Dim CurNValue As Short
                        Dim CurRValue As Single
                        Dim CurDrawitValue As Short
                        'extract commands to determine which lines are real fields
                        Dim SectionText As String = Mid(TextStr, StartPos, CurStartPos - StartPos + 1).Replace(ControlChars.CrLf, ControlChars.Lf)
                        Dim LineParts() As String = Split(SectionText, ControlChars.Lf)
                        For LineIndex As Integer = 0 To LineParts.Length - 1
                            CurLine = LineParts(LineIndex).Trim
                            If CurLine.Length > 0 Then
                                ' Field names are upper-cased, so the NAME attribute is matched
                                ' case-insensitively. Values keep their case.
                                FieldName = HtmlRoutX.HtmlFieldNameToValueStr(CurLine, "NAME").ToUpper  'display as upper case
                                Dim LineValue As String = HtmlRoutX.HtmlFieldNameToValueStr(CurLine, "VALUE")
                                Select Case FieldName
                                    Case "N"
                                        CurNValue = NetMisc.ValInt16(LineValue)
                                        NewDef2Picture.OrigNDancer = CurNValue
                                        NewDef2Picture.NDancer = CurNValue
                                        ' N marks dancers 1..N as unset with 12345 and resets
                                        ' rotation and offset. It must come before the D, ROTATION
                                        ' and DEGREESOFFSET lines, or it wipes them.
                                        For CurDancerIndex = 1 To CurNValue
                                            NewDef2Picture.Sex(CurDancerIndex) = 12345
                                        Next CurDancerIndex
                                        CurRValue = 0
                                        NewDef2Picture.RotationValue = 0
                                    Case "D1", "D2", "D3", "D4", "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15", "D16"
                                        CurDancerIndex = NetMisc.ValInt32(Mid(FieldName, 2))
                                        Dim Pieces() As String = Split(LineValue, ",")
                                        ' A D line with any other number of comma-separated pieces
                                        ' is ignored without a message.
                                        If Pieces.Length - 1 = 2 Then   'through 2 commas
                                            'Pieces(0) cp integer  note "A"=-10 and "B"=-11 for archive use
                                            If Pieces(0).Length <= 0 Then Pieces(0) = " "
                                            Select Case Pieces(0).Substring(0, 1)
                                                Case "A"
                                                    CurCoupleValue = -10
                                                Case "B"
                                                    CurCoupleValue = -11
                                                Case Else
                                                    CurCoupleValue = NetMisc.ValInt32(Pieces(0))
                                                    If CurCoupleValue >= 7 Then   'generic couple
                                                        CurCoupleValue = -CurCoupleValue
                                                    End If
                                            End Select 'Select Case Pieces(0)
                                            AddX = NetMisc.ValInt32(Pieces(1))
                                            AddY = NetMisc.ValInt32(Pieces(2))

                                            ' Keeps the last two characters. For example "3LU"
                                            ' becomes "LU", giving sex 1 and facing 1. A
                                            ' one-character piece makes Mid start at 0, which
                                            ' throws and ends the whole conversion through the
                                            ' outer Catch.
                                            Pieces(0) = Mid(Pieces(0), Pieces(0).Length - 1)   'currently limited to 2 characters
                                            Dim MF As String = Mid(Pieces(0), 1, 1)
                                            Dim RU As String = Mid(Pieces(0), 2, 1)

                                            Select Case MF
                                                Case "M", "B"
                                                    CurSexValue = 0
                                                Case "L", "G"
                                                    CurSexValue = 1
                                                Case "P"
                                                    CurSexValue = -1
                                                Case "D"
                                                    CurSexValue = -2
                                                ' After the message the dancer still gets a sex
                                                ' value: the one left by the previous D line in this
                                                ' section, or 0.
                                                Case Else
                                                    Dim Msg As String = "Table Def2Picture" & ControlChars.NewLine & "Unexpected S value = " & MF & ControlChars.NewLine & "CurLine = " & CurLine
                                                    MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.Exclamation, "HTML error - " & PassedCallName, MyMsgBox2X.MMB2.NONE)
                                            End Select
                                            Select Case RU
                                                Case "R"
                                                    CurFacingValue = 0
                                                Case "U"
                                                    CurFacingValue = 1
                                                Case "L"
                                                    CurFacingValue = 2
                                                Case "D"
                                                    CurFacingValue = 3
                                                Case "H"
                                                    CurFacingValue = 254
                                                Case "V"
                                                    CurFacingValue = 253
                                                Case "N"
                                                    CurFacingValue = 128
                                                Case "X"
                                                    CurFacingValue = 255
                                                Case Else
                                                    Dim Msg As String = "Table Def2Picture" & ControlChars.NewLine & "Unexpected F value = " & RU & ControlChars.NewLine & "CurLine = " & CurLine
                                                    MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.Exclamation, "HTML error - " & PassedCallName, MyMsgBox2X.MMB2.NONE)
                                            End Select
                                            NewDef2Picture.Couple(CurDancerIndex) = CurCoupleValue
                                            NewDef2Picture.Sex(CurDancerIndex) = CurSexValue
                                            NewDef2Picture.Facing(CurDancerIndex) = CurFacingValue
                                            NewDef2Picture.X(CurDancerIndex) = AddX
                                            NewDef2Picture.Y(CurDancerIndex) = AddY

                                        End If   'If Pieces.Length - 1 = 2 Then   'through 2 commas
                                    ' Ind holds entries 1 to 4 and the count rises per valid line,
                                    ' not per name. A fifth valid L line runs past the array and
                                    ' ends the conversion through the outer Catch.
                                    Case "L1", "L2", "L3", "L4"
                                        Dim V() As String = Split(LineValue, ",")
                                        If V.Length - 1 <> 4 Then   'through 4 commas (x1,y1,x2,y2,flags)
                                            MsgBox("Error 'ELL': " & CurLine & ControlChars.NewLine & "ValueStr=" & LineValue)
                                        Else
                                            L1Count += 1
                                            Ind(L1Count) = LineValue
                                        End If
                                    Case "T1", "T2", "T3", "T4", "T5", "T6", "T7", "T8"   'possibly up to T8
                                        Dim V() As String = Split(LineValue, ",")
                                        ' Exactly three pieces are required, so label text cannot
                                        ' contain a comma. A ninth valid T line overflows Tee the
                                        ' same way Ind overflows.
                                        If V.Length - 1 <> 2 Then   'through 2 commas (x1,y1,"text")
                                            MsgBox("Error 'TEE': " & CurLine)
                                        Else
                                            T1Count += 1
                                            Tee(T1Count) = LineValue
                                        End If
                                    Case "NUMBER"
                                        Select Case LineValue.Trim.ToUpper
                                            Case "N", "NO"
                                                ShowNumberFlag = False
                                            Case Else
                                                'currently accept any other value as 'ON'
                                        End Select
                                    ' PAD and BACKCOLOR are accepted only so they raise no
                                    ' "unexpected field" message. Their values are not used.
                                    Case "PAD"
                                    Case "BACKCOLOR"
                                    Case "ROTATION"
                                        NewDef2Picture.RotationValue = NetMisc.ValInt16(LineValue)
                                    Case "DEGREESOFFSET"
                                        CurRValue = NetMisc.ValSingle(LineValue)
                                    Case "DRAWIT"
                                        'set couple for bogus dancers based on reverse of appropriate first dancer
                                        'first define all needed dancer couple, sex, facing, x, and y positions
                                        For CurDancerIndex = 1 To CurNValue
                                            ' Each unset dancer i copies its mirror dancer N+1-i:
                                            ' same sex, opposite facing, and X and Y negated. With
                                            ' N=8, dancer 6 mirrors dancer 3.
                                            If NewDef2Picture.Sex(CurDancerIndex) = 12345 Then  'this indicates that the dancer was NOT in the original save list
                                                Dim FirstDancerIndex As Integer = CurNValue + 1 - CurDancerIndex
                                                CurCoupleValue = NewDef2Picture.Couple(FirstDancerIndex) + 2
                                                ' Shifts the couple by two within 1..4: couple 1
                                                ' gives 3, and couple 3 gives 5, which wraps to 1.
                                                ' Negative archive or generic couples are never
                                                ' wrapped.
                                                If CurCoupleValue > 4 Then CurCoupleValue -= 4
                                                NewDef2Picture.Couple(CurDancerIndex) = CurCoupleValue
                                                NewDef2Picture.Sex(CurDancerIndex) = NewDef2Picture.Sex(FirstDancerIndex)
                                                NewDef2Picture.Facing(CurDancerIndex) = CsdsMiscX.FacingGetOpposite(NewDef2Picture.Facing(FirstDancerIndex))
                                                NewDef2Picture.X(CurDancerIndex) = -NewDef2Picture.X(FirstDancerIndex)
                                                NewDef2Picture.Y(CurDancerIndex) = -NewDef2Picture.Y(FirstDancerIndex)
                                            End If
                                        Next CurDancerIndex
                                        MyPictureBox = New PictureBox
                                        ' The background colour is fixed here, whatever BACKCOLOR
                                        ' says.
                                        MyPictureBox.BackColor = Color.FromArgb(&HFF, &HFF, &HF3)
                                        CurDrawitValue = 0
                                        ' Bit &H1 of the draw flags hides the dancer numbers when
                                        ' NUMBER is N or NO.
                                        If ShowNumberFlag = False Then CurDrawitValue = CurDrawitValue Or &H1
                                        PrinterDrawIconX.PictureDrawFormation(MyPictureBox, NewDef2Picture, DFORMSPACING, CurRValue, CurDrawitValue, 8, 0, 1)
                                        'add all vertical and horizontal lines to the picture box
                                        If L1Count > 0 Then
                                            For J As Integer = 1 To L1Count
                                                Dim L1Pieces() As String = Split(Ind(J), ",")
                                                Dim SpotX1 As Integer = NetMisc.ValInt32(L1Pieces(0))  'space x1
                                                Dim SpotY1 As Integer = NetMisc.ValInt32(L1Pieces(1))  'space y1
                                                Dim SpotX2 As Integer = NetMisc.ValInt32(L1Pieces(2))  'space x2
                                                Dim SpotY2 As Integer = NetMisc.ValInt32(L1Pieces(3))  'space y2
                                                Dim MaskFlg As Integer = NetMisc.ValInt32(L1Pieces(4))  'handle flags
                                                ' The midpoint is read after PictureDrawFormation,
                                                ' so it reflects whatever size the box has after the
                                                ' formation is drawn.
                                                Dim MidWid As Integer = MyPictureBox.Width \ 2
                                                Dim MidHgt As Integer = MyPictureBox.Height \ 2
                                                ' Multiplication binds tighter than \, so a spot
                                                ' unit is half of DFORMSPACING. For SpotX1=2:
                                                ' 2*25=50, 50\2=25 pixels right of centre. For
                                                ' SpotX1=1 the offset is 12.
                                                Dim SpaceX1 As Integer = MidWid + SpotX1 * DFORMSPACING \ 2
                                                Dim SpaceY1 As Integer = MidHgt + SpotY1 * DFORMSPACING \ 2
                                                Dim SpaceX2 As Integer = MidWid + SpotX2 * DFORMSPACING \ 2
                                                Dim SpaceY2 As Integer = MidHgt + SpotY2 * DFORMSPACING \ 2
                                                PictureBoxRout.PictureBoxDrawLine(MyPictureBox, Color.Black, SpaceX1, SpaceY1, SpaceX2, SpaceY2, 0)
                                            Next J
                                        End If
                                        If T1Count > 0 Then
                                            Using FontUsed As New Font("Arial", 9, FontStyle.Bold)
                                            For J As Integer = 1 To T1Count
                                                Dim T1Pieces() As String = Split(Tee(J), ",")
                                                Dim SpotX1 As Integer = NetMisc.ValInt32(T1Pieces(0))  'space x1
                                                Dim SpotY1 As Integer = NetMisc.ValInt32(T1Pieces(1))  'space y1
                                                Dim DisplayText As String = T1Pieces(2)
                                                Dim MidWid As Integer = MyPictureBox.Width \ 2
                                                Dim MidHgt As Integer = MyPictureBox.Height \ 2
                                                Dim SpaceX1 As Integer = MidWid + SpotX1 * DFORMSPACING \ 2
                                                Dim SpaceY1 As Integer = MidHgt + SpotY1 * DFORMSPACING \ 2
                                                PictureBoxRout.PictureBoxDrawText(MyPictureBox, DisplayText, SpaceX1, SpaceY1, FontUsed, Color.Black, 3)
                                            Next J
                                            End Using
                                        End If
                                        ' Keeps TextStr through StartPos (the tag plus the first
                                        ' inner character) and from CurStartPos (the last inner
                                        ' character plus "</CSDS>"). The image replaces everything
                                        ' in between.
                                        TextStr = Mid(TextStr, 1, StartPos) & InlineImageRout.InlineImageFromPictureBox(MyPictureBox) & Mid(TextStr, CurStartPos)
                                    Case Else
                                        Dim Msg As String = "Line = " & (LineIndex + 1) & ControlChars.NewLine & "Unexpected FIELDNAME = " & FieldName & ControlChars.NewLine & "CurLine = " & CurLine
                                        MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.Exclamation, "HTML error - " & PassedCallName, MyMsgBox2X.MMB2.NONE)
                                End Select
                            End If 'If CurLine.Length > 0 Then
                        Next 'LineIndex
                    End If   'If CallPos2 > 0 Then
                End If   'If CallPos1 > 0 Then
            Loop
            'now replace with acceptable html tags
            ReplaceSubstring(TextStr, "<CSDS>", "<SPAN STYLE=""vertical-align:middle;"">", 2)
            ReplaceSubstring(TextStr, "</CSDS>", "</SPAN>", 2)
        Catch excpt As Exception
            ' Changes made to TextStr before the exception stay in place, and the final SPAN
            ' replacement is skipped.
            ExceptionRout.ExceptionMessage(excpt)
        End Try
    End Sub

End Module

Imports DAO

Imports Csds2.Csds2X
Imports Csds2.SeqRout2X
Imports Csds2.CueSheetsX
Imports Csds2.DatabaseCsdsX
Imports Csds2.PARSROUTX
Imports Csds2.HtmlRoutX
Imports Csds2.DatabaseRout2X

''' <summary>
''' Builds a tree of the phrase groups in the figure or OMC sections of every cue sheet. Each node's
''' key is the dotted path of handles from the root, and its Tag holds, as a string, how many times
''' that path was seen.
''' </summary>
Public Class frmCueSheetTreeView

    '  Purpose:  Display a TreeView of the list choices
    '  in the entire database.

    Public FiguresFlag As Boolean   '  True if working with a show of figures.

    ''' <summary>
    ''' Starts True so the tree is built only on the first activation. Later activations, such as
    ''' returning from another window, leave it alone.
    ''' </summary>
    Private ThisFormFtt As Boolean = True
    Private DesiredIRec As Integer = 1

    Private FormCaptionStr As String

    ''' <summary>
    ''' The tree is built here rather than in Load so that this form is already shown when the modal
    ''' progress form opens over it.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            Call MeDoIt(DesiredIRec)
        End If
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            Call FormSetIcon(Me, 154)

            ' FiguresFlag must be set before the form loads. It picks the caption here and, in
            ' MeDoIt, whether sections are tested with CsIsFigure or CsIsOMC.
            If FiguresFlag Then
                FormCaptionStr = "Treeview of Figures"
            Else
                FormCaptionStr = "Treeview of OMCs"
            End If

            Me.Text = FormCaptionStr

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The tree fills the client area below its fixed top, which leaves room for the menu strip and
    ''' the Export button on the same row.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        '  Set the controls sizes upon resize.
        Me.TreeView1.Height = Me.ClientRectangle.Height - Me.TreeView1.Top
        Me.TreeView1.Width = Me.ClientRectangle.Width
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuDumpContentsToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDumpContentsToFile.Click
        Call TreeViewDump(Me.TreeView1, "", Me.FormCaptionStr, 1)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from scratch. If the user cancels, the partial tree built so far is
    ''' still closed off, expanded and shown.
    ''' </summary>
    Private Sub MeDoIt(ByVal NthItem As Integer)

        '  Purpose:  Does the actual refresh the programmer may want anytime.

        Dim NhAnd As Integer
        ' The parsed handles are used from index 1 to ThisHandl. Index 0 is not read.
        Dim ParsedItems(100) As Int16
        Dim ParsedString As String
        Dim ThisHandl As Integer
        Dim CueSheetRecordT As CueSheetRecord
        Dim ThisNode As TreeNode

        Dim AssignableItem As Boolean
        Dim GoesWithFigure As Boolean
        Dim IsAnInstrument As Boolean

        Dim TextSs As String
        Dim IsFigureFollowClefColon As Boolean
        Dim XJJ As Boolean
        Dim IsKey As Boolean
        Dim IsOmcNumber As Boolean
        Dim IsRainbowNumber As Boolean
        Dim IsScale As Boolean
        Dim IsSuppression As Boolean
        Dim IsTempo As Boolean
        Dim IsTimeSignature As Boolean
        Dim IsIrregularMeter As Boolean
        Dim IsVariant As Boolean
        Dim IsUnison As Boolean
        Dim AddChildF As Boolean

        Dim LineNumber As Integer
        Dim PeriodsStr As String

        Dim NJj As Integer
        Dim NGenres As Integer
        Dim NLines As Integer
        Dim NwTb As String
        Dim NP As Integer
        Dim NLnh As Integer
        Dim NStart As Integer
        Dim KnLine As Integer
        Dim ParsedItem As Int16
        Dim DisplayString As String
        Dim GenreSa() As Short
        Dim IpasRec As Integer
        Dim ParsedItemsS As String
        Dim TitleS As String
        Dim OmcLabelIdL As Integer
        Dim OmcNumberS As String
        Dim OmcLabelTitleS As String
        Dim LineTextSa() As String
        Dim KeepE As Integer
        Dim InProgressO As clsInProgress
        Dim RecordsetO As Recordset
        Dim KvItemIx As Integer
        Dim HltSi As String = String.Empty
        Dim SectionHeadSa As String() = New String(0) {}
        Dim SectionBodySa As String() = New String(0) {}
        ' These words are deleted from every display string, wherever they appear inside it.
        Dim Remove() As String = {"Anything", "Basic"}
        Dim NodeFoundNz As TreeNode()
        Dim CurrentNodeZ As TreeNode
        Dim NlnItemInt As Integer

        Try

            '  Init the treenodes.
            Call TreeViewClear(Me.TreeView1)

            '  Set the font.
            Me.TreeView1.Font = FontChangeSize(Me.TreeView1.Font, 10)

            '  Sort the list.
            Me.TreeView1.Sorted = True

            ' Repainting stays suspended while the nodes are added, until the EndUpdate near the
            ' end.
            Me.TreeView1.BeginUpdate()

            RecordsetO = Csds2X.CueSheetDatabase.GetAllRecords(1)

            NhAnd = RecordsetO.RecordCount
            KvItemIx = 0

            InProgressO = New clsInProgress

            With InProgressO
                .SetCallingForm(Me)
                .FormCaption = Me.Text
                .ShowInTaskbar = True
                .IpMessage = "Generating TreeView..."
                .ParentHourglassCursor = True
                .CancelButtonVisible = True
                .GaugeMaxValue = NhAnd
                .MakeModal = True
                .GaugeVisible = True
                .BeginForm()
            End With

            ' Guards MoveFirst, which DAO rejects on an empty recordset.
            If NhAnd > 0 Then

                Call RecordsetO.MoveFirst()

                ' The loop stops at whichever comes first: the counted records, a cancel, or EOF.
                While KvItemIx < NhAnd AndAlso Not InProgressO.IsCancelled AndAlso Not RecordsetO.EOF

                    ' Lets the progress form's Cancel button be handled while the loop runs.
                    Call InProgressO.TryDoEvents()

                    KvItemIx = KvItemIx + 1

                    CueSheetRecordT = Csds2X.CueSheetDatabase.CueSheetRecFromRecordset(RecordsetO, 0)

                    With CueSheetRecordT

                        InProgressO.LowerText = HtmlEntitiesRemove(.Title.Trim) & "    ID: " & .WebRecordId

                        TextSs = .Text.Trim()
                        OmcLabelIdL = .LabelId
                        OmcNumberS = .LabelNumber.Trim()
                        TitleS = .Title.Trim()

                    End With

                    OmcLabelTitleS = HtmlEntitiesRemove(TitleS & "  --  " & MusicLabels.IdToLabelName(OmcLabelIdL, 4) & "-" & OmcNumberS)

                    '  Split the text into its sections.
                    Call CueSheetExtractSections(TextSs, NLines, SectionHeadSa, SectionBodySa)

                    '  Extract all the line items.

                    For KnLine = 1 To NLines

                        Call InProgressO.TryDoEvents()

                        AssignableItem = False

                        ' Only sections whose heading matches the chosen kind contribute to the
                        ' tree.
                        If FiguresFlag Then
                            AssignableItem = CsIsFigure(SectionHeadSa(KnLine))
                        Else
                            AssignableItem = CsIsOMC(SectionHeadSa(KnLine))
                        End If

                        If AssignableItem Then

                            ParsedItemsS = CTagsAltContentOnly(SectionBodySa(KnLine), OmcLabelTitleS)

                            LineTextSa = ExtractTextLines(ParsedItemsS, 0)

                            ' Element 0 of the line array is skipped, and lines are read from
                            ' index 1. A one-element array yields no lines.
                            NlnItemInt = LineTextSa.Length - 1
                            ' PeriodsStr and XJJ are reset once per section, not per line. Only
                            ' the first group of a section's first line goes to the root. Every
                            ' later group, including those on later lines of the same section,
                            ' becomes a child of the group before it.
                            PeriodsStr = ""

                            XJJ = True
                            ThisNode = Nothing

                            For LineNumber = 1 To NlnItemInt

                                '  Strip out froufrou text.
                                ParsedString = CueSheetParsingCleanUp(LineTextSa(LineNumber))
                                Call ParseTextString(ParsedString, HltSi, ThisHandl, ParsedItems, 5)

                                '  Trim out suppressed items.
                                For NP = ThisHandl To 1 Step -1
                                    ' Walking backward lets a removal shift later items left
                                    ' without skipping any item not yet checked.
                                    ParsedItem = ParsedItems(NP)

                                    If ParsedItem = 32350 _
                                      OrElse ParsedItem = 32351 _
                                      Then

                                        '  This alters the parsed string, but that doesn't matter here.

                                        '  Remove these items when parsing the string.
                                        For NJj = NP To ThisHandl - 1
                                            ParsedItems(NJj) = ParsedItems(NJj + 1)
                                        Next NJj
                                        '  Reduce the item count by one.
                                        ThisHandl = ThisHandl - 1
                                    ElseIf ParsedItem = 2105 Then
                                        ' This remap happens before grouping, so these items then
                                        ' follow the 1429 rules below.
                                        ParsedItems(NP) = 1429
                                    End If
                                Next NP

                                '  Check for the last item in the last line being a #.
                                '  This is fixed elsewhere, but often the old files may have this problem.
                                If LineNumber = NlnItemInt _
                                  AndAlso ThisHandl > 0 _
                                  AndAlso ParsedItems(ThisHandl) = 782 _
                                  Then
                                    '  This replaces a # at the end of the line with ***
                                    ParsedItems(ThisHandl) = 1430 '  '***'
                                End If

                                ' Each pass of the outer loop takes one group, from NStart to NP.
                                ' Every advance is guarded so that NP never passes ThisHandl.
                                NP = 0
                                While NP < ThisHandl
                                    NP = NP + 1
                                    NStart = NP
                                    ' The key is the parent path plus only the group's last
                                    ' handle. It is rebuilt after every advance, so it always ends
                                    ' with the item at NP. For example, with PeriodsStr ".1503", a
                                    ' group ending in 782 gets the key ".1503.782".
                                    NwTb = PeriodsStr & "." & ParsedItems(NP).ToString

                                    '  Advance beyond the notes.

                                    While NP < ThisHandl _
                                      And Csds2X.ListDatabase.HandleToCallType(ParsedItems(NP)) <> "N"
                                        ' Items whose call type is not "N" are pulled into the
                                        ' group until an "N" item is reached or the items run out.
                                        NP = NP + 1
                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString

                                        Select Case ParsedItems(NP)
                                            Case 1460 '  In relation to
                                                ' A 1460 item also pulls in the item after it, when
                                                ' one remains.
                                                If NP < ThisHandl Then
                                                    NP = NP + 1
                                                    NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End If
                                        End Select

                                    End While

                                    '  Handle the following relationship items.

                                    If NP < ThisHandl Then
                                        '  Check the next item.
                                        Select Case ParsedItems(NP + 1)
                                            Case 1249, 1497 '  Arranged by, Orchestrated by
                                                NP = NP + 1
                                                NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                        End Select
                                    End If

                                    ' A group that already ends at the last item takes no
                                    ' followers.
                                    If NP < ThisHandl Then

                                        '  These are compound items.
                                        IsKey = False
                                        IsFigureFollowClefColon = False
                                        IsIrregularMeter = False
                                        IsOmcNumber = False
                                        IsRainbowNumber = False
                                        IsScale = False
                                        IsSuppression = False
                                        IsTempo = False
                                        IsTimeSignature = False
                                        IsVariant = False
                                        GoesWithFigure = False
                                        IsAnInstrument = False
                                        IsUnison = False

                                        ' The flags are cleared for each group. One handle may set
                                        ' several of them; 782, for example, sets three.
                                        Select Case ParsedItems(NP)

                                            Case 473
                                                IsKey = True

                                            Case 922, 1058, 1728, 1851, 1971, 2003, 2063, 2064
                                                '  Variant.
                                                IsVariant = True

                                            Case 782
                                                IsOmcNumber = True
                                                IsVariant = True
                                                GoesWithFigure = True

                                            Case 121
                                                IsVariant = True

                                            Case 1503, 1461, 1474 '  Composed by, Arranged by...
                                                IsFigureFollowClefColon = True
                                                IsVariant = True
                                                IsRainbowNumber = True

                                            Case 1379 '  Arrangement by
                                                IsVariant = True
                                                IsRainbowNumber = True

                                            Case 222, 1261, 626, 82, 891
                                                IsFigureFollowClefColon = True

                                            Case 1110, 1703, 1462, 622, 937
                                                IsRainbowNumber = True

                                            Case 1463 'performed_on
                                                IsScale = True
                                            Case 354
                                                IsTimeSignature = True
                                            Case 428
                                                IsIrregularMeter = True
                                            Case 1726
                                                IsSuppression = True
                                            Case 1429
                                                IsAnInstrument = True
                                                IsIrregularMeter = True
                                            Case 1724
                                                IsUnison = True
                                            Case 1470
                                                IsTempo = True

                                        End Select

                                        ' These checks run in this fixed order, and each one looks
                                        ' at the item after the current NP. A group can therefore
                                        ' take several followers in turn. For example, 782 can
                                        ' take a 1612, then a "Z" item, then a 1729.
                                        If IsKey Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1470, 1471, 1472, 1473
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If IsFigureFollowClefColon Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1472, 1473 'key-like items.
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If IsOmcNumber Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1612, 1613
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If IsVariant Then
                                            If NP < ThisHandl Then
                                                If Csds2X.ListDatabase.HandleToCallType(ParsedItems(NP + 1)) = "Z" Then
                                                    '  Advance beyond the parenthetical text
                                                    NP = NP + 1
                                                    NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End If
                                            End If
                                        End If

                                        If IsRainbowNumber Then

                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)

                                                    Case 1487, 1488, 1489, 1670
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString

                                                End Select
                                            End If
                                        End If

                                        If IsScale Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1699, 1700
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If IsTimeSignature Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1782
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If IsIrregularMeter Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1828
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        ' After a 1851 or 922 follower, one more "Z" item may also
                                        ' be taken.
                                        If IsSuppression Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1851, 922
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                        If NP < ThisHandl Then
                                                            If Csds2X.ListDatabase.HandleToCallType(ParsedItems(NP + 1)) = "Z" Then
                                                                '  Advance beyond the parenthetical text.
                                                                NP = NP + 1
                                                                NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                            End If
                                                        End If
                                                End Select
                                            End If
                                        End If

                                        If IsTempo Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 548
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If GoesWithFigure Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1729
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select

                                            End If
                                        End If

                                        If IsAnInstrument Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1452
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                        If IsUnison Then
                                            If NP < ThisHandl Then
                                                Select Case ParsedItems(NP + 1)
                                                    Case 1699, 1700, 1701, 1702
                                                        NP = NP + 1
                                                        NwTb = PeriodsStr & "." & ParsedItems(NP).ToString
                                                End Select
                                            End If
                                        End If

                                    End If

                                    '  Make a substring.
                                    NLnh = NP - NStart + 1
                                    ' GenreSa is filled from index 1. For example, NStart = 3 and
                                    ' NP = 5 give NLnh = 3, which holds items 3 to 5.
                                    ReDim GenreSa(NLnh)
                                    For NGenres = 1 To NLnh
                                        GenreSa(NGenres) = ParsedItems(NStart + NGenres - 1)
                                    Next NGenres
                                    ' "(s)" becomes "s" before the Remove words are deleted and
                                    ' repeated spaces are collapsed.
                                    DisplayString = HandleListToCallName(GenreSa, NLnh).Replace("(s)", "s")
                                    For IpasRec = 0 To Remove.Length - 1
                                        DisplayString = DisplayString.Replace(Remove(IpasRec), "")
                                    Next IpasRec
                                    DisplayString = RemoveExtraSpaces(DisplayString, 0).Trim

                                    ' An empty result still gets a node, so that the group stays
                                    ' visible and countable.
                                    If DisplayString.Length <= 0 Then
                                        '  Put in an obvious 'this one needs help' mnemonic.
                                        DisplayString = "NHandl = " & ThisHandl & " First = " & CInt(ParsedItems(NP))
                                    End If

                                    ' XJJ is True only for the first group of a section. That
                                    ' group is placed at the root, and every other group is a
                                    ' child of the previous key.
                                    If XJJ Then
                                        XJJ = False
                                        ' The search covers the whole tree. Because a key holds
                                        ' the full path, a hit means the same path was seen
                                        ' before. Groups that end in the same handle under the
                                        ' same parent share one node and one count, and the node
                                        ' keeps the text of the first such group.
                                        NodeFoundNz = Me.TreeView1.Nodes.Find(NwTb, True)
                                        If NodeFoundNz.Length <= 0 Then
                                            ' A new node starts at a count of 1. On a repeat, the
                                            ' count in the Tag is read and increased.
                                            KeepE = 1
                                            Call TreeViewAddToRoot(Me.TreeView1, NwTb, DisplayString, -1, KeepE)
                                            NodeFoundNz = Me.TreeView1.Nodes.Find(NwTb, True)
                                            If NodeFoundNz.Length > 0 Then
                                                ThisNode = NodeFoundNz(0)
                                            End If
                                        Else
                                            CurrentNodeZ = NodeFoundNz(0)
                                            KeepE = ValInt32(CurrentNodeZ.Tag.ToString) + 1
                                            CurrentNodeZ.Tag = KeepE.ToString
                                            ThisNode = CurrentNodeZ
                                        End If

                                    Else

                                        Call InProgressO.TryDoEvents()

                                        NodeFoundNz = Me.TreeView1.Nodes.Find(NwTb, True)
                                        If NodeFoundNz.Length <= 0 Then

                                            KeepE = 1
                                            Call TreeViewAddChild(Me.TreeView1, PeriodsStr, NwTb, DisplayString, -1, AddChildF, KeepE, 0)
                                            NodeFoundNz = Me.TreeView1.Nodes.Find(NwTb, True)
                                            If NodeFoundNz.Length > 0 Then
                                                ThisNode = NodeFoundNz(0)
                                            End If

                                        Else

                                            '  Duplicated item.
                                            '  Increment a counter.
                                            CurrentNodeZ = NodeFoundNz(0)
                                            KeepE = ValInt32(CurrentNodeZ.Tag.ToString) + 1
                                            CurrentNodeZ.Tag = KeepE.ToString
                                            ThisNode = CurrentNodeZ

                                        End If

                                    End If

                                    ' Shows the count of the node just added or updated.
                                    InProgressO.CounterValue = KeepE

                                    '  Increment key.

                                    PeriodsStr = NwTb

                                End While

                            Next LineNumber

                        End If

                    Next KnLine

                    ' The gauge advances once per cue sheet, matching GaugeMaxValue = NhAnd.
                    InProgressO.GaugeValue = KvItemIx

                    Call RecordsetO.MoveNext()

                End While
            End If

            ' Also reached after a cancel, so the recordset is closed either way.
            Call DatabaseRout2X.RecordsetClose(RecordsetO)

            Call InProgressO.EndForm()

            InProgressO = Nothing

            Me.TreeView1.EndUpdate()

            ' Expanding happens after EndUpdate, so the full tree is laid out once.
            Me.TreeView1.ExpandAll()

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Appends each descendant's count, in parentheses, to its text. Every descendant must have a
    ''' Tag, because ToString is called on it. Running this twice appends the counts twice. The node
    ''' passed in is not changed itself.
    ''' </summary>
    Private Sub MeRecursive(ByVal n As TreeNode)
        '  This procedure recursively looks through each node.
        Dim node As TreeNode

        For Each node In n.Nodes
            node.Text = node.Text & "  (" & node.Tag.ToString & ")"
            Call MeRecursive(node)
        Next
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim R As MyMsgBoxResponseEnum
        ' The text returned by TreeViewExport is shown as the message body, using the form caption
        ' as the title.
        Call MyMsgBox(-1, -1, MyMsgBox2X.MMB2.NONE, Me.Text, "", TreeViewExport(Me.TreeView1), "", R, 4099, 0, 0)
    End Sub

End Class

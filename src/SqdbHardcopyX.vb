Option Strict Off
Option Explicit On
Module SqdbHardcopyX

    Private HcOutputPathname As String
    Private HcNewLineBetweenPermsFlag As Boolean
    Private HcPrimaryTitleStr As String
    Private HcSecondaryTitleStr As String
    Private HcMaxLpp As Integer
    Private HcFirstTimeThru As Boolean
    Private HcIndent As Integer

    Private HcLpp As Integer
    Private HcNPage As Integer
    Private HcCol As Integer
    Private HcLastUsedPerm4 As Integer

    Private Writer As System.IO.TextWriter

    Public Sub SqdbHardcopyInit(ByVal FormCaption As String, ByVal SuggestedPathname As String, ByVal SuggestedTitleStr As String, ByRef OkayFlag As Boolean)

        Dim e As Exception
        Dim f As frmSqdbHardcopyInit

        Try

            f = New frmSqdbHardcopyInit()
            f.FormCaption = FormCaption
            f.TitleStr = SuggestedTitleStr
            f.OutputPathname = SuggestedPathname
            f.NewLineBetweenPermsFlag = HcNewLineBetweenPermsFlag
            f.ShowDialog()
            OkayFlag = (f.ReturnValue = MsgBoxResult.Ok)

            If OkayFlag Then

                HcOutputPathname = f.OutputPathname

                HcPrimaryTitleStr = f.TitleStr

                If f.NoPageBreaksFlag = True Then
                    ' -1 turns off all page-break checks; 60 is the lines per page.
                    HcMaxLpp = -1
                Else
                    HcMaxLpp = 60
                End If

                HcNewLineBetweenPermsFlag = f.NewLineBetweenPermsFlag

            End If

            f = Nothing
            ' Makes the next output open the file and print the first header.
            HcFirstTimeThru = True
            HcSecondaryTitleStr = ""


        Catch ex As Exception
            e = ex
            ExceptionMessage(e, "")

        End Try


    End Sub

    ''' <summary>
    ''' Skips the dialog; page breaks are always on.
    ''' </summary>
    Public Sub SqdbHardcopyInit2(ByVal OutputPathname As String, ByVal NewLineBetweenPermsFlag As Boolean, ByVal PrimaryTitleStr As String, ByVal SecondaryTitleStr As String)

        Dim e As Exception

        Try

            HcOutputPathname = OutputPathname

            HcNewLineBetweenPermsFlag = NewLineBetweenPermsFlag

            HcMaxLpp = 60

            HcFirstTimeThru = True

            HcPrimaryTitleStr = PrimaryTitleStr
            HcSecondaryTitleStr = SecondaryTitleStr

        Catch ex As Exception
            e = ex
            ExceptionMessage(e, "")

        End Try


    End Sub

    ''' <summary>
    ''' Writes one record as a single report line, wrapping its text pieces onto continuation lines
    ''' past column 132. Page breaks are checked only before the record, so a wrapped record can run
    ''' past the page limit.
    ''' </summary>
    Public Sub SqdbHardcopyOutputRec(ByRef SqdbRec As DatabaseCsdsX.SquaredbRecord, ByVal IRec4 As Integer, ByVal OptionMask As Short)

        Dim e As Exception
        Dim Levelstr As String
        Dim OutStr As String
        Dim L1 As Integer
        Dim TextArray() As String
        Dim Itext As Integer

        Try

            HcIndent = 0
            If (OptionMask And 1) Then HcIndent = 3

            SqdbHardcopyUpdateHeader(0)
            If Writer Is Nothing Then Exit Sub

            If HcNewLineBetweenPermsFlag Then
                ' HcLastUsedPerm4 is set only here and carries over between reports.
                If SqdbRec.Perm <> HcLastUsedPerm4 Then
                    HcLastUsedPerm4 = SqdbRec.Perm
                    Writer.WriteLine()
                    HcLpp = HcLpp + 1
                End If
            End If

            Levelstr = SqdbRec.LevelStr
            If Levelstr.Trim().Length <= 0 Then
                Levelstr = "tbd "
            End If

            If HcIndent > 0 Then
                Writer.Write(Space(HcIndent))
            End If

            Writer.Write(SQDBROUTX.PermNumberToPermStr(SqdbRec.Perm) & "   " + Levelstr + " ")

            Writer.Write(RightJustify(IRec4.ToString(), 6))

            ' Bit 4 fills the PRF column and bit 2 the PRI column, in heading order.
            If (SqdbRec.FlagMask And 4) Then
                Writer.Write("  YES  ")
            Else
                Writer.Write("   NO  ")
            End If

            If SqdbRec.FlagMask And 2 Then
                Writer.Write("YES ")
            Else
                Writer.Write(" NO ")
            End If

            Writer.Write(RightJustify(SqdbRec.UseCount.ToString(), 4))

            Writer.Write(" ")

            TextArray = SQDBROUTX.SqdbTextArrayFromSqdbRec(SqdbRec, 0)
            HcCol = 47 + HcIndent

            ' Element 0 of the text array is never printed.
            For Itext = 1 To TextArray.Length - 1

                OutStr = TextArray(Itext).TrimEnd()
                L1 = OutStr.Length

                ' Blank pieces are skipped without a separator.
                If L1 > 0 Then

                    ' The 4 reserves room for the " .. " separator, even for the first piece.
                    ' Example: indent 0 and a 30-character piece at column 47 gives 47+30+4 = 81,
                    ' which fits.
                    If (HcCol + L1 + 4) <= 132 Then

                        If Itext = 1 Then
                            Writer.Write(" " + OutStr)
                            HcCol = HcCol + L1 + 1
                        Else
                            Writer.Write(" .. " + OutStr)
                            HcCol = HcCol + L1 + 4
                        End If

                    Else
                        Writer.WriteLine()
                        HcLpp = HcLpp + 1
                        ' The 46+indent spaces plus "  .. " start the wrapped text just past
                        ' column 47+indent, and HcCol counts from there.
                        Writer.Write(Space(46 + HcIndent) + "  .. " + OutStr)

                        HcCol = 47 + HcIndent + L1 + 4

                    End If
                End If

            Next Itext

            Writer.WriteLine()
            HcLpp = HcLpp + 1

        Catch ex As Exception
            e = ex
            ExceptionMessage(e, "")

        End Try


    End Sub

    Public Sub SqdbHardcopyOutputString(ByVal OutStr As String, ByVal OptionMask As Short)

        HcIndent = 0
        ' The indent affects only a header printed here; OutStr is written as given.
        If OptionMask And 1 Then HcIndent = 3

        SqdbHardcopyUpdateHeader(2)
        If Writer Is Nothing Then Exit Sub

        Writer.WriteLine(OutStr)
        HcLpp = HcLpp + 1

    End Sub

    Public Sub SqdbHardcopyResetTitle(ByVal PrimaryTitleStr As String, ByVal SecondaryTitleStr As String)

        HcPrimaryTitleStr = PrimaryTitleStr
        HcSecondaryTitleStr = SecondaryTitleStr

    End Sub

    Public Sub SqdbHardcopyTerm()

        If HcFirstTimeThru = False Then
            SqdbHardcopyClose()
            ' Reported only if some output was written.
            Dim OutputStr As String = CStr(HcNPage) + " page(s) of output created."
            Call OutputFileCreated(OutputStr, "", HcOutputPathname, 0)
        End If

    End Sub

    Public Sub SqdbHardcopyClose()

        TextWriterRout.TextWriterClose(Writer)

    End Sub

    Private Sub SqdbHardcopyUpdateHeader(ByVal FromWhere As Integer)

        Dim e As Exception
        Dim SavePageBreakFlag As Boolean
        Dim ExitFlag As Boolean
        Dim FileTypeStr As String
        Dim SpaceCount As Integer

        Try

            If HcFirstTimeThru Then
                Writer = TextWriterRout.TextWriterOpen(HcOutputPathname, ExitFlag, 0)
                ' HcFirstTimeThru stays True here, so SqdbHardcopyTerm neither closes nor reports.
                If ExitFlag = True Then Exit Sub
                ' Pushes the line count past any limit; when HcMaxLpp is -1 this is 999.
                HcLpp = HcMaxLpp + 1000
                HcNPage = 0
            End If

            SavePageBreakFlag = False
            ' Records break when the page is already over the limit; strings break one line
            ' earlier. With 60 lines and HcLpp at 60, a string starts a new page but a record does
            ' not.
            If FromWhere = 0 Then
                If (HcLpp > HcMaxLpp And (HcMaxLpp <> -1)) Then SavePageBreakFlag = True
            Else
                If (HcLpp + 1 > HcMaxLpp And (HcMaxLpp <> -1)) Then SavePageBreakFlag = True
            End If

            If SavePageBreakFlag Or HcFirstTimeThru Then
                ' A new page starts its count at 6, plus 1 for a secondary title.
                HcLpp = 6

                ' The form feed goes only between pages, so the file does not start with one.
                If HcFirstTimeThru = False Then
                    Dim FormFeedStr As String = Chr(12) 'CHAR(12) IS FF (FORM FEED)
                    Writer.Write(FormFeedStr)
                End If

                HcNPage = HcNPage + 1

                If HcPrimaryTitleStr.Length <= 80 Then
                    ' Centred in 80 columns; a 20-character title gets 30 leading spaces. Longer
                    ' titles are cut to 80.
                    Writer.WriteLine(Space((80 - HcPrimaryTitleStr.Length) \ 2) & HcPrimaryTitleStr)
                Else
                    Writer.WriteLine(Mid(HcPrimaryTitleStr, 1, 80))

                End If

                If HcSecondaryTitleStr.Length > 0 Then

                    HcLpp = HcLpp + 1

                    If HcSecondaryTitleStr.Length <= 80 Then
                        Writer.WriteLine(Space((80 - HcSecondaryTitleStr.Length) \ 2) & HcSecondaryTitleStr)
                    Else
                        Writer.WriteLine(Mid(HcSecondaryTitleStr, 1, 80))

                    End If

                End If

                FileTypeStr = "PRF  PRI "
                If HcIndent > 0 Then
                    Writer.Write(Space(HcIndent))
                End If

                Writer.Write("   PERM NUMBER     LEVEL  REC #  " + FileTypeStr + " ")
                Writer.Write("USE    TEXT")
                ' A 10-character database name gives 30-10-13 = 7 spaces before "page".
                SpaceCount = 30 - SQDBRT2X.SqdbDatabaseName.Length - 13
                If SpaceCount <= 0 Then SpaceCount = 0
                ' With page breaks off, no page number is written and the next WriteLine ends the
                ' headings line.
                If HcMaxLpp <> -1 Then
                    Writer.WriteLine(Space(SpaceCount) & "page " & CStr(HcNPage))
                End If
                Writer.WriteLine()

            End If

            ' After this, every later header is preceded by a form feed.
            HcFirstTimeThru = False

        Catch ex As Exception
            e = ex
            ExceptionMessage(e, "")

        End Try


    End Sub

End Module

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Runtime.InteropServices

Imports System.Collections.Generic

Partial Friend Class frmEllavanChestDefinitions
		Inherits System.Windows.Forms.Form

    ' ------------------------------------------------------------------------------------------


Private Sub ShowDef(Optional ByVal SpecifiedLanguage As Integer = -1)

    Dim CallName As String = String.Empty
    Dim JapanFlag As Boolean = False
    Dim CallText As String = String.Empty
    Dim CallLevel As String = String.Empty
    Dim WorkText As String = String.Empty
    Dim TitleText As String
    Dim TempPathname As String

    ' Dummy and Dummy2 receive result flags that are never checked.
    Dim Dummy As Boolean
    Dim Dummy2 As Boolean
    Dim CallInd As Integer
    Dim Flag As Boolean
    Dim FoundCallerlabDefFlag As Boolean

    Dim P As Integer
    Dim LevelIndSaved As Integer

    Dim ZeroInd As Integer
    Dim EllavanChestRec As EllavanChestDefX.EllavanChestRecord


    Try

    TempPathname = WebBrowserRoutX.WebBrowserGetUrl(WebBrowser1)

    If TempPathname.Length <= 0 Then
        WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, BlankPathname, Dummy, 1)
    Else
        TempPathname = (TempPathname & "xxx").Replace("/"c, IO.Path.DirectorySeparatorChar)

        ' With a case-insensitive match, the browser is sent to the blank page only when the
        ' current URL does not already contain it.
        If InStr(1, TempPathname, BlankPathname, CompareMethod.Text) <= 0 Then '//// replaces 'Like'
            WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, BlankPathname, Dummy, 1)
        End If
    End If

    EllavanChestRec = EllavanChestDatabase.ReadRecById(CurEllavanChestId)

    ' An id of 0 or less means no record. The current name, file, language and level are cleared,
    ' and the level index links are shown instead.
    If EllavanChestRec.EllavanChestId <= 0 Then
        CurCallName = "" 'return empty string to prevent area join CSDS
        CurPhpFilename = "" 'return empty string to prevent area join CSDS
        CurLangInd = -1 'set to undefined
        CurLevel = "" 'return empty string to prevent area join CSDS
        Text = "Ellavan Chest Definitions"

        If Csds2X.PrivateMenusVisible Then
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(8), False) 'ToolStripButtonMirror
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(9), False) 'ToolStripButtonMirrorLevel
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(10), False) 'ToolStripButtonStudyListMirror
        End If

        CallText = "<H3>Ellavan Chest Definitions of Calls and Concepts</H3><P></P>" & "<DL><DD>" _
                                  & "Index: &nbsp; <A HREF=""" & IndexPathname("ms") & """>Mainstream</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("plus") & """>Plus</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("a1") & """>A1</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("a2") & """>A2</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("c1") & """>C1</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("c2") & """>C2</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("c3a") & """>C3A</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("c3b") & """>C3B</A> &nbsp; " _
                                  & "<A HREF=""" & IndexPathname("c4") & """>C4</A> &nbsp; " _
                                  & "</DD></DL>"

        CallText = CallText & "<P></P><A HREF=""https://www.sqdefs.example/def/"">Ellavan Chest Definitions at www.sqdefs.example</A>"

        txtHidden.Text = CallText
    Else

    ' Flag stays True, so English is used, unless a translation has both its flag set and
    ' non-empty text.
    Flag = True

    If SpecifiedLanguage = -1 Then
        CurrentLanguageInd = DesiredLanguageInd
    Else
        CurrentLanguageInd = SpecifiedLanguage
    End If

    ' The indices are 2 Japanese, 3 German, 4 Swedish, 5 Danish, 6 Czech and 7 Chinese. Any other
    ' value falls back to English, index 1.
    Select Case CurrentLanguageInd
        Case 7 'ChineseInd
            If EllavanChestRec.ChineseFlag Then
                If EllavanChestRec.ChineseText.Length > 0 Then
                    Flag = False
                    WorkText = EllavanChestRec.ChineseText
                End If
            End If
        Case 6 'CzechInd
            If EllavanChestRec.CzechFlag Then
                If EllavanChestRec.CzechText.Length > 0 Then
                    Flag = False
                    WorkText = EllavanChestRec.CzechText
                End If
            End If
        Case 5 'DanishInd
            If EllavanChestRec.DanishFlag Then
                If EllavanChestRec.DanishText.Length > 0 Then
                    Flag = False
                    WorkText = EllavanChestRec.DanishText
                End If
            End If
        Case 3 'GermanInd
            If EllavanChestRec.GermanFlag Then
                If EllavanChestRec.GermanText.Length > 0 Then
                    Flag = False
                    WorkText = EllavanChestRec.GermanText
                End If
            End If
        Case 2 'JapaneseInd
            If EllavanChestRec.JapaneseFlag Then
                If EllavanChestRec.JapaneseText.Length > 0 Then
                    Flag = False
                    WorkText = EllavanChestRec.JapaneseText
                    ' Only Japanese text is written to a temp file and navigated to, instead of
                    ' being set as inner HTML.
                    JapanFlag = True
                End If
            End If
        Case 4 'SwedishInd
            If EllavanChestRec.SwedishFlag Then
                If EllavanChestRec.SwedishText.Length > 0 Then
                    Flag = False
                    WorkText = EllavanChestRec.SwedishText
                End If
            End If
    End Select

    If Flag Then
        WorkText = EllavanChestRec.EnglishText
        ' This resets the index so the current language matches the text actually shown.
        CurrentLanguageInd = 1
    End If

    CallText = WorkText

    ReplaceSubstringX.ReplaceSubstring(CallText, "C:\SQDATA\DEFINITIONS\", CSDS1.HtmlTempFolder, 2)
    EllavanChestDefX.ReplaceCsdsTagsWithInLineImages(CallText, EllavanChestRec.CallName, ColorPictureBackground)
    ReplaceImages(CallText)
    ReplaceSubstringX.ReplaceSubstring(CallText, "<TD WIDTH=48 CLASS=""background"" STYLE=""vertical-align:top;"">", "<TD WIDTH=8>&nbsp;</TD><TD WIDTH=48 CLASS=""background"" STYLE=""vertical-align:top;"">", 0)

    Dim S2 As String
    Dim S1 As String
    ' The old class is swapped for an inline centered style, and S1 has no closing quote so the
    ' original style text follows it. Example: CLASS="center netscalldef" STYLE="color:red"
    ' becomes STYLE="margin-left:auto; ...; background-color:#FFFFF3;color:red".
    S2 = "CLASS=""center netscalldef"" STYLE="""
    S1 = "STYLE=""margin-left:auto; margin-right:auto; text-align:center; background-color:#FFFFF3;"
    ReplaceSubstringX.ReplaceSubstring(CallText, S2, S1, 2)

    CurEllavanChestId = EllavanChestRec.EllavanChestId
    CurCallName = EllavanChestRec.CallName.Trim
    CurPhpFilename = EllavanChestRec.PhpFilename.Trim.Replace(".php4", ".php") ' replace .php4 with .php
    For P = 1 To 10
        CurHandle(P) = EllavanChestRec.HandleArray(P)
    Next P

    ' format the level count text
    CurLevel = String.Empty

    ' Elements 1 to 10 follow the handle numbering. Element 0 of IntsIndexArray is read as the
    ' start of the sorted order.
    Dim LevelIndexArray(10) As Integer
    Dim IntsIndexArray(10) As Integer
    Dim RankArray1(10) As Integer

    For P = 1 To 10
        LevelIndexArray(P) = Csds2X.ListDatabase.HandleToLevelIndex(CurHandle(P))
    Next P

    QI4SORTX.QI4Sort(LevelIndexArray, 10, IntsIndexArray, RankArray1)

    LevelIndSaved = -1

    ZeroInd = IntsIndexArray(0)

' The loop follows IntsIndexArray as a chain: element 0 gives the first index, each element gives
' the next, and 0 ends it. Handles with level 0 or less are skipped, and a level equal to the one
' just added is not repeated. Example: levels 2, 2, 5 give "Mainstream, Plus" when 2 and 5 map to
' MS and PL.
Do While ZeroInd > 0

        If LevelIndexArray(ZeroInd) > 0 Then
            If LevelIndexArray(ZeroInd) <> LevelIndSaved Then
                LevelIndSaved = LevelIndexArray(ZeroInd)
                If CurLevel.Length > 0 Then
                    CurLevel &= ", "
                End If
                CallLevel = LEVROUTX.LevelIndToLevelStr(LevelIndSaved, 1)
                ' The short codes MS and PL are written out in full for the title.
                Select Case CallLevel
                    Case "MS"
                        CallLevel = "Mainstream"
                    Case "PL"
                        CallLevel = "Plus"
                End Select
                CurLevel &= CallLevel
            End If
        End If
        ZeroInd = IntsIndexArray(ZeroInd)
    Loop


    ' Markup and escapes are stripped because the name is used as plain text in the title and
    ' tooltip.
    CallName = CurCallName.Replace("<EM>", "").Replace("</EM>", "").Replace("<SMALL>", "").Replace("</SMALL>", "").Replace("\""", """").Replace("&amp;", "&")

    TitleText = CallName

    ' From here Flag means the name starts with "- ". Such names lose the prefix and get no
    ' level suffix. Example: "- Foo" gives "Foo", and "Foo" gives "Foo -- [Mainstream, Plus]".
    Flag = False
    If TitleText.Length > 2 Then
        If VB.Mid(TitleText, 1, 2) = "- " Then
            Flag = True
            TitleText = VB.Mid(TitleText, 3)
        End If
        HtmlRoutX.HtmlRemoveTagKeepInsides(TitleText, "EM")
    End If

    If Flag = False Then
        If CurLevel.Trim.Length > 0 Then
            TitleText = TitleText + " -- [" + CurLevel + "]"
        End If
    End If

    Text = "Ellavan Chest Definitions  -  " & TitleText

    If Csds2X.PrivateMenusVisible Then
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(8), True) 'ToolStripButtonMirror
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(9), True) 'ToolStripButtonMirrorLevel
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(10), True) 'ToolStripButtonStudyListMirror
    End If

    ' The hidden box gets the text before path, image and style replacements.
    txtHidden.Text = WorkText

    End If

    ' This runs for both the index page and a definition.
    CallText = CallText.Replace(".php4", ".php").Replace("http://", "https://") ' replace .php4 with .php

    ' The stylesheet is linked only when the text contains "<HEAD>".
    CallText = CallText.Replace("<HEAD>", "<HEAD>" & vbCrLf & "<LINK REL=""STYLESHEET"" TYPE=""text/css"" HREF=""file://" & CssPathname & """>")

    ' JapanFlag is only set when a record was read, so PhpFilename is valid here. The old file is
    ' deleted before writing, and NavigatingJapanFlag is true only for this navigation.
    If JapanFlag Then
        TempPathname = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, JAPAN_TEMP_PREFIX & EllavanChestRec.PhpFilename.Replace(".php4", ".php").Replace(".php", ".html"))
        FileRoutX.FileDelete(TempPathname, 0)
        FileRoutX.FileContentsWriteString(TempPathname, CallText, Dummy)
        NavigatingJapanFlag = True
        WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, TempPathname, Dummy, 0)
        NavigatingJapanFlag = False
    Else
        WebBrowserRoutX.WebBrowserInnerHtmlSet(WebBrowser1, CallText)
    End If

    SaveInnerHtml = CallText
    SaveInnerTitle = CurCallName

    ' History

    HistoryAdd(CurEllavanChestId, "")

    WebBrowserRoutX.WebBrowserScrollToTop(WebBrowser1)

    ' Both combo handlers return early while this is set, so selecting items below does not call
    ' ShowDef again. It must be cleared at the end, or the combos stop responding.
    SkipUpdateFlag = True 'prevent list update

    ' For index pages the level comes from the file name. The first match wins, so the order of
    ' the tests matters.
    If CurPhpFilename.StartsWith("index_") Then

        CallLevel = ""

        If CurPhpFilename.Contains("ms") Then
            CallLevel = "Mainstream"
        ElseIf CurPhpFilename.Contains("plus") Then
            CallLevel = "Plus"
        ElseIf CurPhpFilename.Contains("a1") Then
            CallLevel = "A1"
        ElseIf CurPhpFilename.Contains("a2") Then
            CallLevel = "A2"
        ElseIf CurPhpFilename.Contains("c1") Then
            CallLevel = "C1"
        ElseIf CurPhpFilename.Contains("c2") Then
            CallLevel = "C2"
        ElseIf CurPhpFilename.Contains("c3a") Then
            CallLevel = "C3A"
        ElseIf CurPhpFilename.Contains("c3b") Then
            CallLevel = "C3B"
        ElseIf CurPhpFilename.Contains("c4") Then
            CallLevel = "C4"
        End If

        If CallLevel.Length > 0 Then
            If comboLevel.Text <> CallLevel Then
                ComboBoxRoutX.ComboBoxSetListIndexByItem(comboLevel, CallLevel, Dummy2, 1)
            End If
        End If
    Else

        ' CallLevel still holds the last level added to the title, so the level combo follows it.
        ' It is empty when there is no record or no level.
        If CallLevel.Length > 0 Then
            If comboLevel.Text <> CallLevel Then
                ComboBoxRoutX.ComboBoxSetListIndexByItem(comboLevel, CallLevel, Dummy2, 1)
            End If
        End If

    End If

    ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboCallConcept, CurEllavanChestId, Dummy2, 1)

    SkipUpdateFlag = False

    ' check if MINIMAL or MAXIMAL PERFORMERS buttons should be enabled
    FoundCallerlabDefFlag = False

    ' Only the first handle with a Callerlab definition sets the tooltip.
    For CallInd = 1 To 10
        Dim Handle As Short
        Handle = CurHandle(CallInd)

        If FoundCallerlabDefFlag = False And Handle > 0 Then
            If Csds2X.DefinitionDatabase.CallerlabDefExistsForHandle(Handle) Then
                FoundCallerlabDefFlag = True
                ToolTip1.SetToolTip(cmdCallerlabDef, "Callerlab definition of " & CallName)
            End If
        End If
    Next CallInd

    mnuViewSingleDefinition.Enabled = FoundCallerlabDefFlag
    cmdCallerlabDef.Visible = FoundCallerlabDefFlag

    cmdLangEnglish.Enabled = EllavanChestRec.EnglishText.Length > 0
    cmdLangChinese.Enabled = EllavanChestRec.ChineseText.Length > 0
    cmdLangCzech.Enabled = EllavanChestRec.CzechText.Length > 0
    cmdLangDanish.Enabled = EllavanChestRec.DanishText.Length > 0
    cmdLangGerman.Enabled = EllavanChestRec.GermanFlag
    cmdLangJapanese.Enabled = EllavanChestRec.JapaneseFlag
    cmdLangSwedish.Enabled = EllavanChestRec.SwedishFlag

    ' problem in popup, e.g., Definition of C1 - "Magic Concept"
    WebBrowserRoutX.WebBrowserSetFocus(WebBrowser1)

    Catch ex As Exception
        ' Errors are reported and not rethrown, so steps after the failing one are skipped.
        ExceptionRout.ExceptionMessage(ex, "")
    End Try

End Sub

    ' ------------------------------------------------------------------------------------------

Private Sub MeDelete()
        Dim Message As String
        Dim EllavanChestRec As EllavanChestDefX.EllavanChestRecord

    Try
        EllavanChestRec = EllavanChestDatabase.ReadRecById(CurEllavanChestId)

        ' With no current record there is nothing to delete.
        If EllavanChestRec.EllavanChestId <= 0 Then Exit Sub

        Message = EllavanChestRec.CallName & vbCrLf _
                & vbCrLf _
                & "Delete this definition?"

        If MyMsgBox2X.ConfirmDelete(Message, MyMsgBox2X.MMB2.DEFINITIONS, 4098, "Definition", 0, "") Then
            EllavanChestDatabase.DeleteRecById(CurEllavanChestId)
            UpdateCallList()
            ' The deleted id is still current, so ShowDef shows the index page when the lookup
            ' gives an id of 0 or less.
            ShowDef()
        End If

    Catch ex As Exception
        ExceptionRout.ExceptionMessage(ex, "")
    End Try
End Sub

Private Sub comboCallConcept_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboCallConcept.SelectedIndexChanged
    Dim NewId As Integer


    Try
        UpdateNavButtons()

        ' UpdateNavButtons runs first, so the buttons follow the combo even while updates are
        ' suppressed.
        If SkipUpdateFlag Then Exit Sub

        If comboCallConcept.SelectedIndex < 0 Then Exit Sub

        NewId = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboCallConcept)

        ' -1 means the item carries no id.
        If NewId = -1 Then Exit Sub

        CurEllavanChestId = NewId
        ShowDef()

    Catch ex As Exception
        ExceptionRout.ExceptionMessage(ex, "")

    End Try
End Sub

Private Sub comboLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboLevel.SelectedIndexChanged

    Try
        ' The call list is rebuilt before the skip check, so it follows the level even when
        ' ShowDef set the combo.
        UpdateCallList()

        If SkipUpdateFlag Then Exit Sub

        If LevelIndexIRec <= 0 Then Exit Sub

        CurEllavanChestId = LevelIndexIRec

        ' Changing the index raises comboCallConcept_SelectedIndexChanged, which shows item 0's
        ' id. When the index is already 0, no event fires, so ShowDef is called directly.
        If comboCallConcept.SelectedIndex <> 0 Then
            comboCallConcept.SelectedIndex = 0
        Else
            ShowDef()
        End If

    Catch ex As Exception
        ExceptionRout.ExceptionMessage(ex, "")

    End Try
End Sub
End Class

Imports csds2
Imports System.Text

Partial Class frmHelpDatabaseView
  Inherits System.Windows.Forms.Form

  ' ###############################################################################################

  ''' <summary>
  ''' Uploads the blob file, then the parameter file, then calls the update script. On success it
  ''' returns the script's response. On failure it returns a message starting with Fail or Failure,
  ''' and SuccessFlag is False.
  ''' </summary>
  Private Function MeUploadItem(ByRef FullRec As FullRecord, ByRef SuccessFlag As Boolean) As String
    Const ProcName As String = "MeUploadItem"

    SuccessFlag = False

    Try
      Dim Bool As Boolean
      Dim FN As String

      ' #### Create file containing DataBlob contents

      FN = FolderAndFilename(My.Application.Info.DirectoryPath, "Help" & FullRec.UniqueId & ".blob")
      FileDelete(FN, 9)

      Select Case FullRec.DataType
        ' Types 2 to 6 are the image types (MeImageView accepts only these). They are written as
        ' they are, without the character check or escaping.
        Case 2, 3, 4, 5, 6
          FileContentsWriteString(FN, FullRec.DataBlob, Bool)
        Case Else
          ' #### Check for bad printing chars ####

          Dim BadCharFlag As Boolean
          Dim Col As Integer
          Dim Row As Integer

          BadCharFlag = False
          Row = 0
          Col = 0

          Dim I As Integer
          For I = 0 To FullRec.DataBlob.Length - 1
            Dim AscVal As Integer

            AscVal = Asc(FullRec.DataBlob(I))
            If AscVal = 10 Then
              Row += 1
              Col = 0
            End If

            ' Col counts characters on the current line, ignoring CR and LF. Row counts LF
            ' characters, so Row is zero-based and Col is one-based. For example, "ab" & vbLf &
            ' "c" & ChrW(233) reports Row = 1, Col = 2.
            If Not AscVal = 10 And Not AscVal = 13 Then
              Col += 1
            End If

            ' Every character above 127 gets its own message box, so all of them are reported
            ' before the item is refused.
            If AscVal > 127 Then
              BadCharFlag = True
              Dim M As String
              M = "Bad Character found" & vbCrLf & vbCrLf & "Row = " & Row & vbCrLf & "Col = " & Col & vbCrLf & "Asc = " & AscVal & vbCrLf & "Char = " & FullRec.DataBlob(I)
              MyMsgBox2NoReturn(M, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Bad Char", MMB2.HELP, 8392, 0, 0, "", "", "")
            End If

          Next

          If BadCharFlag Then
            SuccessFlag = False
            MeUploadItem = "Failure by Bad Characters"
            Exit Function
          End If

          ' Backslashes become &#92; before apostrophes get a backslash escape, and that order
          ' matters. Reversed, the backslash added in front of each apostrophe would itself turn
          ' into &#92;.
          FileContentsWriteString(FN, FullRec.DataBlob.Replace("\", "&#92;").Replace("'", "\'"), Bool)
      End Select

      ' Bool is True when the write failed.
      If Bool = True Then
        SuccessFlag = False
        MeUploadItem = "Fail - FileContentsWriteString"
        Exit Function
      End If

      ' #### Upload DataBlob file ####

      HttpUploadAndWait(Me, "Upload Blob", "https://www.helpserver.example/helpdb/helpdbupload.php", FN, "", SuccessFlag, 5)
      ' The temporary file is deleted before the result is checked, so it is removed whether the
      ' upload worked or not.
      FileDelete(FN, 9)

      If SuccessFlag = False Then
        MeUploadItem = "Fail - HttpUploadAndWait"
        Exit Function
      End If

      ' ############################################################
      ' #### Create file containing PARAMETERS (after file above)

      Dim BS As New StringBuilder

      BS.AppendLine("UniqueId=" & FullRec.UniqueId)
      BS.AppendLine("DataType=" & FullRec.DataType)
      BS.AppendLine("ImageWidth=" & FullRec.ImageWidth)
      BS.AppendLine("ImageHeight=" & FullRec.ImageHeight)
      BS.AppendLine("DoneFlag=" & BooleanToZeroOrOne(FullRec.DoneFlag))
      ' Fixed 24-hour format, so the server gets the same text whatever the local date settings
      ' are.
      BS.AppendLine("ModDateTime=" & Format(FullRec.ModDateTime, "yyyy-MM-dd HH:mm:ss"))
      BS.AppendLine("ProgramId=" & FullRec.ProgramId)
      BS.AppendLine("Title=" & FullRec.HelpTitle.Replace("'", "\'"))

      FN = FolderAndFilename(My.Application.Info.DirectoryPath, "Help" & FullRec.UniqueId & ".param")
      FileDelete(FN, 9)

      FileContentsWriteString(FN, BS.ToString, Bool)


      If Bool = True Then
        MeUploadItem = "Fail - FileContentsWriteString"
        Exit Function
      End If

      HttpUploadAndWait(Me, "Upload Param", "https://www.helpserver.example/helpdb/helpdbupload.php", FN, "", SuccessFlag, 5)
      FileDelete(FN, 9)

      If SuccessFlag = False Then
        MeUploadItem = "Fail - HttpUploadAndWait"
        Exit Function
      End If

      ' ## Must call update at end

      Dim Html As String
      Dim Url As String
      Dim FailFlag As Boolean

      Url = "https://www.helpserver.example/helpdb/update_after_upload.php?UniqueId=" & FullRec.UniqueId

      Html = GetUrlContentsText(Url, FailFlag, 0, 100, "", "")

      If FailFlag Then
        SuccessFlag = False
        MeUploadItem = "Fail - GetUrlContentsText"
        Exit Function
      End If

      ' FullRec is ByRef, so clearing the flag here also updates the caller's copy, not just the
      ' local table.
      If FullRec.DirtyFlag Then
        FullRec.DirtyFlag = False

        Dim SqlStmt As String
        SqlStmt = "UPDATE HelpDb SET DirtyFlag = false WHERE UniqueId = " & FullRec.UniqueId
        SqlExecute(dbs, SqlStmt, 0)
      End If

      MeUploadItem = Html

    Catch ex As Exception
      ExceptionMessage(ex, "")
      MeUploadItem = "Failure by Exception"
    End Try

  End Function

  Private Sub mnuZoom100_Click(ByVal sender As Object, ByVal e As EventArgs)
    MeZoom100()
  End Sub

  Private Sub MeZoom100()
    WebBrowserZoom100(WebBrowser1, ZoomPercent)
    AfterZoom()
  End Sub

  Public Sub UpdateAfterAutoUpdate()

    Const ProcName As String = "UpdateAfterAutoUpdate"

    Try
      TreeViewPopulate()
      MeNavigateToBlank()

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub AfterSortByChange()
    mnuSortByTitle.Checked = (AdminTreeviewSort = EnumAdminSort.Title)
    mnuSortByID.Checked = (AdminTreeviewSort = EnumAdminSort.UniqueId)
    mnuSortByLastModified.Checked = (AdminTreeviewSort = EnumAdminSort.LastModified)

  End Sub

  Private Sub mnuPopupImageView_Click(ByVal sender As Object, ByVal e As EventArgs)
    MeImageView()
  End Sub


  Private Sub MeImageView()

    Const ProcName As String = "MeImageView"

    Try

      Dim FullRec As FullRecord
      FullRec = FullRecordGet(NavUniqueId)
      If FullRec.IsValidFlag = False Then Exit Sub

      Select Case FullRec.DataType
        Case 2, 3, 4, 5, 6
          ' OK
        Case Else
          MsgBox("Current item is not an image")
          Exit Sub
      End Select

      ' ##################################################
      ' #### Save file using extension for mime type #####
      ' ##################################################

      Dim FN As String
      ' The extension comes from the data type so the image loader can recognise the format.
      FN = FolderAndFilename(GetTempFolder(), "temp" & NavUniqueId & "." & HelpDatabase.DataTypeToMimeType(FullRec.DataType))
      FileDelete(FN, 8)

      ' ### Get a unique filename - Just in case .. should never happen ..
      ' ### Add 1 to the beginning of the file name until we get a unique name

      Do While ExistFile(FN)
        FN = FN.Replace("temp" & NavUniqueId & ".", "1temp" & NavUniqueId & ".")
      Loop

      ByteArrayToFile(FullRec.ByteArray, FN, -1)

      Dim Pic As System.Drawing.Image
      Pic = System.Drawing.Image.FromFile(FN)

      Dim FileName As String
      FileName = FileRoutX.RemoveFileExtension(FullRec.HelpTitle) & "." & HelpDatabase.DataTypeToMimeType(FullRec.DataType)

      ImageView(Me, Pic, FullRec.HelpTitle, FileName, 0)
      Pic.Dispose()
      ' The temporary copy is deleted once the viewer returns.
      FileDelete(FN, 8)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub mnuImageView_Click(ByVal sender As Object, ByVal e As EventArgs)
    MeImageView()
  End Sub

  Private Sub UpdateAdminFunctions()

    Const ProcName As String = "UpdateAdminFunctions"

    Try
      ' Every admin-only menu item and separator follows AllowEditFlag.
      mnuDashBeforeSort.Visible = AllowEditFlag
      mnuSortByTitle.Visible = AllowEditFlag
      mnuSortByID.Visible = AllowEditFlag
      mnuSortByLastModified.Visible = AllowEditFlag
      mnuAdmin.Visible = AllowEditFlag

      mnuPopupEditTitle.Visible = AllowEditFlag
      mnuPopupEditHtml.Visible = AllowEditFlag
      mnuPopupUploadOneRecord.visible = AllowEditFlag
      mnuHtmlSourceForValidator.visible = AllowEditFlag
      mnuViewSource.visible = AllowEditFlag
      mnuPopupViewSource.Visible = AllowEditFlag
      mnuPopupHtmlSourceForValidator.visible = AllowEditFlag
      mnuDashToolsXRef.visible = AllowEditFlag
      mnuImageCrossReference.visible = AllowEditFlag
      mnuPopupToggleDone.visible = AllowEditFlag
      ToolStripMenuItemOne.visible = AllowEditFlag

      UpdatePanelAdmin()

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub mnuTurnOffAdministratorMode_Click(ByVal sender As Object, ByVal e As EventArgs)
    AllowEditFlag = False
    UpdateAdminFunctions()
    ' The tree is rebuilt and the item reselected so they reflect the mode just set. The done
    ' icon, for example, depends on AllowEditFlag.
    TreeViewPopulate()
    ShowUniqueId(NavUniqueId)
  End Sub

  Private Sub mnuPopupImageSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs)
    MeImageSaveAs(0)
  End Sub

  Private Sub mnuPopupUpdateItemFromWeb_Click(ByVal sender As Object, ByVal e As EventArgs)
    UpdateItemFromWeb()
  End Sub

  Private Sub mnuUpdateItemFromWeb_Click(ByVal sender As Object, ByVal e As EventArgs)
    UpdateItemFromWeb()
  End Sub

  Private Sub UpdateItemFromWeb()
    Const ProcName As String = "UpdateItemFromWeb"

    Try
      Dim Flag As Boolean
      HelpDatabase.UpdateItemFromWeb(NavUniqueId, Flag)

      ' Flag is True only when the item changed. Only then are the view and tree rebuilt and the
      ' item reselected.
      If Flag = True Then
        MeRefresh()
        TreeViewPopulate()
        ShowUniqueId(NavUniqueId)
        MsgBox("Item updated")
      Else
        MsgBox("Nothing updated")
      End If

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' The result has IsValidFlag False when the query fails, finds no row, or throws. Callers must
  ''' check it before using the other fields.
  ''' </summary>
  Private Function FullRecordGet(ByVal PassedUniqueId As Integer) As FullRecord
    Const ProcName As String = "FullRecordGet"

    Dim FullRec As New FullRecord

    FullRec.IsValidFlag = False

    Try
      Dim Flag As Boolean

      Dim Rs As dao.Recordset
      Dim SqlStmt As String

      SqlStmt = "SELECT * FROM HelpDb WHERE UniqueId = " & PassedUniqueId
      Rs = RecordsetOpenSql(dbs, SqlStmt, Flag, 0)
      If Flag = True Then
        Return FullRec
      End If

      If Rs.RecordCount > 0 Then
        Rs.MoveFirst()
        FullRec = MeGetFieldsFromRecordSet(Rs)
        FullRec.IsValidFlag = True
      End If

      RecordsetClose(Rs)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

    Return FullRec
  End Function

  Private Sub MeUpdateTreeViewThisItem(ByVal DirtyFlag As Boolean, ByVal DoneFlag As Boolean)
    Const ProcName As String = "MeUpdateTreeViewThisItem"

    Try
      Dim Key As String
      Dim Nodes() As TreeNode

      ' Tree node keys are KEY_CHILD plus the id, e.g. "Child42". The search covers all levels and
      ' uses the first match.
      Key = KEY_CHILD & NavUniqueId
      Nodes = TreeView1.Nodes.Find(Key, True)

      If Nodes.Length <= 0 Then
        MsgBox(" MeUpdateTreeViewThisItem - node not found, key = " & Key)
        Exit Sub
      End If

      With Nodes(0)
        ' Dirty takes precedence over done, and the done icon appears only in administrator mode.
        If DirtyFlag Then
          .ForeColor = COLOR_DIRTY
          .ImageIndex = 4
          .SelectedImageIndex = 4
        Else
          .ForeColor = SystemColors.WindowText
          Dim Ic As Integer
          If AllowEditFlag = True AndAlso DoneFlag Then
            Ic = 5
          Else
            Ic = 2
          End If
          .ImageIndex = Ic
          .SelectedImageIndex = Ic
        End If
      End With

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub TimerEnable_Tick(ByVal sender As Object, ByVal e As EventArgs)
    Try
      ' Stopped first so the tick runs only once per start. Any exception is ignored.
      TimerEnable.Stop()
      WindowEnable(Me, True)
      FormSetFocus(Me)
      WebBrowserScrollToTop(WebBrowser1)

    Catch ex As Exception
    End Try

  End Sub

  Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Stops a pending tick from re-enabling a form that is closing.
    IsClosingFlag = True
    TimerEnable.Stop()
  End Sub

  Private Sub Me_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
    WindowSetTopmost(Me.Handle)
  End Sub

  Private Sub mnuAdminNewHtmlPage_Click(ByVal sender As Object, ByVal e As EventArgs)
    MeHtmlAdd()
  End Sub

  Private Sub MeHtmlAdd()
    Const ProcName As String = "MeHtmlAdd"

    Try

      If WebExecSql.WebExecSql.PromptForPassword(Me) = False Then Exit Sub

      Dim NewUniqueId As Integer
      NewUniqueId = GetNewUniqueId()
      ' Nothing is created without a positive id.
      If NewUniqueId <= 0 Then Exit Sub

      Dim Title As String
      Title = "NEW HTML PAGE"

      Dim InitText As String
      InitText = "Edit Title for New HTML Page"

      Dim Flag As Boolean
      EditTextOwner(Me, InitText, "Title", Title, -1, Flag, EnumEditTextIconIndex.NAME, "", 4620)
      If Flag = False Then Exit Sub

      ' ### Add to database via WebExec ###

      Dim Success As Boolean
      Dim ErrMsg As String
      Dim SqlStmt As String

      ErrMsg = ""
      ' Inside the SQL string literal, backslashes are doubled and apostrophes doubled, in that
      ' order.
      SqlStmt = "UPDATE HelpDb SET ProgramId=" & HelpDatabase.HelpDbProgramId & ", DataType=1, Title='" & Title.Replace("\", "\\").Replace("'", "''") & "', DataBlob='', ModDateTime=NOW() WHERE UniqueId=" & NewUniqueId
      Call WebExecSql.WebExecSql.ExecuteSqlStr(Me, Me.Text, SqlStmt, Success, ErrMsg, 3)

      ' A remote failure is only reported; the local row is still added below.
      If ErrMsg <> "SUCCESS" Then
        Dim Msg As String
        Msg = "ResultsStr(2) = " & ErrMsg
        MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
      End If

      Dim FailFlag As Boolean
      Dim Rs As dao.Recordset

      Rs = RecordsetOpenTable(dbs, "HelpDb", FailFlag, 0)
      If FailFlag Then Exit Sub

      With Rs
        .AddNew()
        Call RsUpdate_Int32(Rs, "ProgramId", HelpDatabase.HelpDbProgramId)
        Call RsUpdate_Text(Rs, "Title", Title)
        Call RsUpdate_Int32(Rs, "DataType", 1)
        Call RsUpdate_Text(Rs, "DataBlob", EncodeString(Title, HelpDbPassword))
        Call RsUpdate_Date(Rs, "ModDateTime", Now, 0)
        ' -1 marks width and height as not applicable for an HTML page.
        Call RsUpdate_Int32(Rs, "ImageWidth", -1)
        Call RsUpdate_Int32(Rs, "ImageHeight", -1)
        Call RsUpdate_Boolean(Rs, "DoneFlag", False)
        ' Marked dirty so the new page is picked up for upload later.
        Call RsUpdate_Boolean(Rs, "DirtyFlag", True)
        Call RsUpdate_Int32(Rs, "UniqueId", NewUniqueId)
        .Update()
      End With

      RecordsetClose(Rs)

      MeRefresh()
      TreeViewPopulate() ' Required for Sort set to Last Modified
      ShowUniqueId(NewUniqueId)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub cmdAdminCopyLink_Click(ByVal sender As Object, ByVal e As EventArgs)
    Try
      Dim Html As String
      If CurItemIsImageFlag = True Then
        ' Images are copied as an IMG tag holding the id; pages are copied as a link.
        Html = "<IMG>" & NavUniqueId & "</IMG>"
      Else
        Html = UniqueIdLink(NavUniqueId, NavHelpTitle)
      End If

      ClipboardTextSet(Html, 0)
      Notification(Me, "Copied to Clipboard", Html, 12.0F, 5, 3)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Sub MeFindGlobal()

    Const ProcName As String = "MeFindGlobal"

    Try
      ' Global search is refused while find-on-page is in progress.
      If FindOnPageIpFlag = True Then
        MyMsgBox2OwnerNoReturn(Me, "Click within main frame, then try again", MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
        Exit Sub
      End If

      Dim SearchStr As String
      Dim MatchCaseFlag As Boolean
      Dim FindResult As EnumFindWhatResult

      SearchStr = ""
      MatchCaseFlag = False
      FindWhat(Me, SearchStr, "Find in All Pages", "HelpSearchStr", 20, FindResult, MatchCaseFlag, 4)

      ' Only proceeds when the user chose Next and entered non-blank text.
      If FindResult <> EnumFindWhatResult.NEXT Then Exit Sub
      If SearchStr.Trim.Length <= 0 Then Exit Sub

      MeFindGlobal2(SearchStr)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub


  Private Sub MeFindGlobal2(ByVal SearchStr As String)

    Const ProcName As String = "MeFindGlobal2"

    Dim Flag As Boolean

    Dim FoundPtr As Integer

    Dim SearchMsg As String = ""
    Const TextStart As Integer = 100
    Dim Posn As Integer
    Dim PosnStart As Integer
    Dim PosnEnd As Integer

    Dim S0 As New StringBuilder

    MousePush(Me, True)
    Dim CursorPtrFlag As Boolean
    ' Tracks whether the cursor pushed above still needs popping, so MousePop runs once on every
    ' path, including exceptions.
    CursorPtrFlag = True

    Try

      Dim ResultMax As Integer = 20

      Dim ResultPtr(ResultMax) As Integer
      Dim ResultTitle(ResultMax) As String
      Dim ResultText(ResultMax) As String
      Dim ResultCount As Integer
      ResultCount = 0

      Dim SqlStmt As String

      ' Only HTML pages (type 1) are searched; images are skipped.
      SqlStmt = "SELECT * FROM HelpDb WHERE DataType = " & 1

      Dim Rs As dao.Recordset
      Rs = RecordsetOpenSql(dbs, SqlStmt, Flag, 0)
      If Flag Then
        Exit Try
      End If

      Dim ReplaceFirst, ReplaceLast As String
      ReplaceFirst = "<SPAN STYLE=""color:red;"">"
      ReplaceLast = "</SPAN>"

      If Rs.RecordCount > 0 Then
        Rs.MoveFirst()
        Do While Rs.EOF = False

          Dim FoundFlag As Boolean
          FoundFlag = False

          Dim Title As String
          Title = CleanHelpTitle(RsGet_TextOrEmpty(Rs, "Title"))

          Dim DataBlob As String
          ' DataBlob is stored encoded with HelpDbPassword, the same key MeHtmlAdd uses to encode
          ' it.
          DataBlob = DecodeString(RsGet_TextOrEmpty(Rs, "DataBlob"), HelpDbPassword, "")

          ' #### Search by data first ####

          Posn = InStr(1, DataBlob, SearchStr, CompareMethod.Text)

          If Posn > 0 Then
            FoundFlag = True
            ' The snippet keeps up to 100 characters on each side of the match (Mid is 1-based).
            ' For example, a match at 50 in a 1000-character page gives characters 1 to 150.
            PosnStart = Posn - TextStart
            PosnEnd = Posn + TextStart
            If PosnStart < 1 Then PosnStart = 1
            If PosnEnd > DataBlob.Length Then PosnEnd = DataBlob.Length

            SearchMsg = Mid(DataBlob, PosnStart, PosnEnd - PosnStart + 1)

            Dim MiscTextOnly As New StringBuilder
            Const HtmlTagNone As Integer = 0 ' Outside a tag
            Const HtmlTagStart As Integer = 1
            Dim HtmlTagLast As Integer

            HtmlTagLast = HtmlTagNone
            Dim Ptr As Integer
            For Ptr = 0 To SearchMsg.Length - 1
              Select Case SearchMsg.Chars(Ptr)
                Case "<"c
                  ' A second "<" inside a tag is ignored, so the tag still ends at the next ">".
                  If HtmlTagLast <> HtmlTagNone Then
                    Continue For
                  End If

                  HtmlTagLast = HtmlTagStart
                  ' Tags become spaces so words on either side of a tag don't run together.
                  MiscTextOnly.Append(" ")
                  Continue For

                ' A ">" outside a tag means the window began part-way through a tag. Text gathered
                ' so far belongs to that tag and is discarded.
                Case ">"c
                  If HtmlTagLast = HtmlTagNone Then
                    MiscTextOnly.Length = 0
                  Else
                    HtmlTagLast = HtmlTagNone
                    MiscTextOnly.Append(" ")
                  End If

                  Continue For
              End Select

              If HtmlTagLast = HtmlTagNone Then
                MiscTextOnly.Append(SearchMsg.Chars(Ptr))
              End If
            Next

            SearchMsg = MiscTextOnly.ToString

            ReplaceSubstring(SearchMsg, SearchStr, ReplaceFirst & SearchStr & ReplaceLast, 18)
          End If

          ' #### Search second .. by title .. if not found in data search ####

          If FoundFlag = False AndAlso InStr(1, Title, SearchStr, CompareMethod.Text) > 0 Then
            FoundFlag = True
            SearchMsg = ""
          End If

          If FoundFlag Then
            ResultCount += 1
            ' Result arrays are 1-based (index 0 unused) and grow by 10 whenever they fill up.
            If ResultCount > ResultMax Then
              ResultMax += 10
              ReDim Preserve ResultPtr(ResultMax)
              ReDim Preserve ResultTitle(ResultMax)
              ReDim Preserve ResultText(ResultMax)
            End If

            If String.IsNullOrEmpty(Title) Then
              ' Already HTML-escaped, because the title is placed into HTML as it is.
              Title = "&lt;no name&gt;"
            End If

            ReplaceSubstring(Title, SearchStr, ReplaceFirst & SearchStr & ReplaceLast, 18)

            ResultPtr(ResultCount) = RsGet_Int32OrNegOne(Rs, "UniqueId")
            ResultTitle(ResultCount) = Title
            ResultText(ResultCount) = SearchMsg

          End If

          Rs.MoveNext()
        Loop

      End If

      RecordsetClose(Rs)

      If ResultCount <= 0 Then
        MousePop(Me)
        CursorPtrFlag = False

        Dim Html As String

        Html = "No results found for '" & SearchStr & "'"
        MyMsgBox2OwnerNoReturn(Me, Html, MsgBoxStyle.OkOnly, "Help", MMB2.HELP, 0, 0, 0, "", "", "")
        Exit Try
      End If

      ' The root node is selected so no topic stays highlighted while search results are shown.
      TreeView1.SelectedNode = TreeView1.Nodes(0)

      ' Now we have the sort

      Dim SortPtr() As Integer
      Dim SortParent() As Integer
      ReDim SortPtr(ResultCount)
      ReDim SortParent(ResultCount)

      QSSort(ResultTitle, ResultCount, SortPtr, SortParent, False)

      Dim Bullet As String
      Bullet = "&#x2022; "

      Dim SearchStr2 As String
      SearchStr2 = SearchStr
      ReplaceSubstring(SearchStr2, SearchStr, ReplaceFirst & SearchStr & ReplaceLast, 18)

      S0.AppendLine("<DIV STYLE=""font-size:12pt;""><B>" & Plural(ResultCount, "result", 1) & "</B> found for " & SearchStr2 & "</DIV>")
      S0.AppendLine("<P></P>")

      Dim DetailPosn As String
      DetailPosn = "position:relative;margin-top:0px;margin-bottom:0px;margin-right:30px;left:30px;"

      S0.AppendLine("<DIV STYLE=""" & DetailPosn & """>")

      S0.AppendLine("<DL>")

      ' After QSSort, SortPtr is a linked list in title order. SortPtr(0) is the first result and
      ' SortPtr(n) is the one after n, so the walk runs exactly ResultCount steps.
      Dim NextResult As Integer
      NextResult = SortPtr(0)

      For FoundPtr = 1 To ResultCount
        S0.AppendLine("<DT STYLE=""font-size:12pt;margin-top:10px;"">" & Bullet & UniqueIdLink(ResultPtr(NextResult), ResultTitle(NextResult)) & "</DT>")
        If ResultText(NextResult).Length > 0 Then
          S0.AppendLine("<DD>" & ResultText(NextResult) & "</DD>")
        End If

        NextResult = SortPtr(NextResult)

      Next

      S0.AppendLine("</DL>")
      S0.AppendLine("</DIV>")

      ' The browser is reset to a blank page before the results are written into its body.
      MeNavigateToBlank()

      WebBrowserInnerHtmlSet(WebBrowser1, S0.ToString)
      HistoryAdd(0, "", "FIND -- " & SearchStr, SearchStr)
      WebBrowserSetFocus(WebBrowser1)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

    If CursorPtrFlag Then
      MousePop(Me)
    End If
  End Sub

  Private Sub mnuFindInAllPages_Click(ByVal sender As Object, ByVal e As EventArgs)
    MeFindGlobal()
  End Sub

  Private Sub HistoryTopLineSave(Optional ByVal FromWhere As String = "")
    With HistoryList(HistoryPtr)
      ' Scroll position is saved only when this history entry is the item on screen.
      If .UniqueId = NavUniqueId Then
        .ScrollTop = WebBrowserTopLineGet(WebBrowser1)
      End If
    End With
  End Sub

  Private Sub HistoryTopLineRestore()
    With HistoryList(HistoryPtr)
      ' Zero means no saved position, so the page keeps its default scroll.
      If .ScrollTop > 0 Then
        WebBrowserTopLineSet(WebBrowser1, .ScrollTop)
      End If
    End With
  End Sub

End Class


Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Friend Class frmHelpDatabaseView
    Inherits System.Windows.Forms.Form

    Private Const UNIQUEID_LINK As String = "https://www.helpsite.example/uid/"

    Private Const KEY_ROOT_HTML As String = "html"
    Private Const KEY_ROOT_IMAGE As String = "pict"
    Private Const KEY_CHILD As String = "Child"

    Private Const HISTORY_EXTERNAL_LINK As Int32 = -22222

    ''' <summary>
    ''' Renders the selected tree node into the browser pane and records it in history. The static
    ''' Busy flag drops re-entrant calls. Busy is cleared after End Try, so an Exit Try or an
    ''' exception still releases it.
    ''' </summary>
    Private Sub NodeClick()
        Static Busy As Boolean

        If SkipNodeClickFlag Then Exit Sub
        If SkipNodeClickFlag2 Then Exit Sub

        Dim CurNode As TreeNode = TreeView1.SelectedNode
        If CurNode Is Nothing Then Exit Sub
        ' Selecting the node already shown does nothing. There is no redraw and no new history
        ' entry.
        If CurNode Is TempCurNode Then Exit Sub

        If Busy Then Exit Sub
        Busy = True
        Dim CurrentMenuKey As String
        Dim TitleStr As String = String.Empty ' Title for history
        Dim IdStr As String = String.Empty ' ID for history
        Dim ErrorFlag As Boolean
        Dim ErrorFlag2 As Boolean

        Try
            If HistoryMoveIpFlag = False Then ' Do not make changes if moving through history via BACK arrow
                HistoryTopLineSave("NodeClick") ' Save the top line of browse window in case we go FORWARD or BACK with arrows
            End If

            ' This is recorded before the record is loaded, so if loading fails, selecting the
            ' same node again is also skipped until another node is shown.
            TempCurNode = CurNode ' Copy new node to current node

            CurrentMenuKey = CurNode.Name

            Dim NextNode As TreeNode
            ' Uses the next sibling, or the previous one when this is the last child. With no
            ' siblings, NextUniqueId is -1.
            NextNode = CurNode.NextNode
            If NextNode Is Nothing Then NextNode = CurNode.PrevNode
            If NextNode Is Nothing Then
                NextUniqueId = -1
            Else
                Try
                    ' Child keys are KEY_CHILD followed by the ID: "Child42" gives 42.
                    NextUniqueId = ValInt32(NextNode.Name.Substring(KEY_CHILD.Length))
                Catch ex As Exception ' Not expecting an exception, but just in case
                    NextUniqueId = -1
                End Try
            End If

            Dim html As String = ""
            PopupSpacerBeforeImageStuff.Visible = False
            mnuPopupImageProperties.Visible = False
            mnuPopupImageView.Visible = False
            mnuPopupImageSaveAs.Visible = False
            mnuPopupRunPaint.Visible = False

            ' Admin info is shown only when editing is allowed and the hide box is unchecked. The
            ' DONE menus are cleared first, so root nodes and failed lookups leave them unchecked.
            Dim ShowAdminInfoFlag As Boolean = AllowEditFlag ' Show ID, Page DONE stuff
            If ShowAdminInfoFlag Then
                ShowAdminInfoFlag = Not (CheckBoxRoutX.CheckBoxIsChecked(chkHideAdminInfo))
                mnuToggleDone.Checked = False
                mnuPopupToggleDone.Checked = False
            End If

            ' Only "Child<id>" keys are records. KEY_ROOT_HTML and KEY_ROOT_IMAGE are the two
            ' group nodes.
            If CurrentMenuKey.StartsWith(KEY_CHILD) = True Then

                NavUniqueId = ValInt32(CurrentMenuKey.Substring(KEY_CHILD.Length))
                Dim DbRec As FullRecord = FullRecordGet(NavUniqueId)
                TitleStr = RemoveTrailingDash(DbRec.HelpTitle)
                IdStr = DbRec.UniqueId.ToString

                Dim DateDescription As String = ""

                CurItemIsImageFlag = False
                ' A missing ID is shown as a text page carrying the message. DateDescription stays
                ' empty in that case.
                If DbRec.IsValidFlag = False Then
                    DbRec.HelpTitle = ""
                    DbRec.DataType = DatabaseType.BODY
                    DbRec.DataBlob = "ID not found: " & NavUniqueId
                Else
                    ' Titles store quotes as the escapes *sq* and *dq*.
                    DbRec.HelpTitle = DbRec.HelpTitle.Replace("*sq*", "'").Replace("*dq*", Chr(34))
                    DbRec.HelpTitle = RemoveTrailingDash(DbRec.HelpTitle)
                    ' The edit routines set DirtyFlag, so edited titles show in red. NavHelpTitle
                    ' then holds the SPAN markup too.
                    If DbRec.DirtyFlag = True Then
                        DbRec.HelpTitle = "<SPAN STYLE=" & Chr(34) & "color:red;" & Chr(34) & ">" & DbRec.HelpTitle & "</SPAN>"
                    End If
                    Select Case DbRec.DataType

                        ' Image types 2 to 6 draw from ByteArray; the blob text is not shown for
                        ' them.
                        Case 2, 3, 4, 5, 6 ' Image types

                            CurItemIsImageFlag = True

                            DbRec.DataBlob = ""
                            PopupSpacerBeforeImageStuff.Visible = True
                            mnuPopupImageProperties.Visible = True
                            mnuPopupImageView.Visible = True
                            mnuPopupImageSaveAs.Visible = True
                            mnuPopupRunPaint.Visible = True

                    End Select

                    DateDescription = "<DIV STYLE=" & Chr(34) & "font-size:10;" & Chr(34) & " ALIGN=" & Chr(34) & "center" & Chr(34) & ">ID: " & NavUniqueId
                    If IsDBNull(DbRec.ModDateTime) = False Then
                        DateDescription = DateDescription & "&nbsp;&nbsp;&nbsp; " & Format(DbRec.ModDateTime, "yyyy-MM-dd HH:mm:ss")
                    End If
                    DateDescription = DateDescription & "</DIV>"

                End If

                NavHelpTitle = DbRec.HelpTitle

                If ShowAdminInfoFlag = True Then
                    mnuToggleDone.Checked = DbRec.DoneFlag
                    mnuPopupToggleDone.Checked = DbRec.DoneFlag
                End If

                Select Case DbRec.DataType

                    Case 2, 3, 4, 5, 6 ' Image types

                        html = "<DIV>" & "<SPAN" & " " & "STYLE=" & Chr(34) & "font-size:16; font-weight:bold;" & Chr(34) & ">" & DbRec.HelpTitle & "</SPAN>" & " " & "&nbsp;&nbsp;" & " " _
                            & DbRec.ImageWidth & " x " & DbRec.ImageHeight & " " & "&nbsp;&nbsp;" & " " & FormatNumber.FormatThreeCommas(DbRec.ByteArray.Length) & " " & "bytes" & " " & "&nbsp;&nbsp;" & " U=" & DbRec.UniqueId & "</DIV>"

                        html = html & "<HR" & " " & "STYLE=" & Chr(34) & "height:1px; margin-left:-11px; margin-right:-10px;" & Chr(34) & ">" 'marker

                        Dim ReferencedByList As String = String.Empty
                        If ShowAdminInfoFlag = True Then
                            ' Find out where the page is used
                            Dim SearchStr As String = "<IMG>" & DbRec.UniqueId & "</IMG>"
                            Dim Count As Int32 = 0

                            ' Scans and decodes every page on each image view, so the cost grows
                            ' with the page count.
                            Dim SqlWhere As String = "SELECT * FROM HelpDb WHERE DataType = " & DatabaseType.BODY
                            Dim rs1 As DAO.Recordset = RecordsetOpenSql(dbs, SqlWhere, ErrorFlag, 0)
                            ' ErrorFlag True means no recordset was opened. Exit Try skips the display
                            ' update and the history entry.
                            If ErrorFlag = True Then
                                Exit Try
                            End If
                            If rs1.RecordCount > 0 Then
                                rs1.MoveFirst()
                                While rs1.EOF = False

                                    Dim UniqueId1 As Int32 = RsGet_Int32OrNegOne(rs1, "UniqueId")
                                    Dim Title1 As String
                                    Dim DataBlob1 As String

                                    Title1 = CleanHelpTitle(RsGet_TextOrEmpty(rs1, "Title"))
                                    If String.IsNullOrEmpty(Title1) Then
                                        Title1 = "&lt;no name&gt;"
                                    End If

                                    ' Blobs are stored encoded with HelpDbPassword. The text must
                                    ' be decoded before searching.
                                    DataBlob1 = DecodeString(RsGet_TextOrEmpty(rs1, "DataBlob"), HelpDbPassword, "")

                                    If DataBlob1.Contains(SearchStr) Then
                                        Count += 1
                                        ReferencedByList = ReferencedByList & "<LI>" & UniqueIdLink(UniqueId1, Title1) & "&nbsp; U=" & UniqueId1 & "</LI>"
                                    End If

                                    rs1.MoveNext()
                                End While
                            End If
                            RecordsetClose(rs1)

                            If Count <= 0 Then
                                html = html & "<DIV STYLE=" & Chr(34) & "color:red" & Chr(34) & ">" & "IMAGE NOT REFERENCED ON ANY PAGE" & "</DIV><P></P>"
                            Else
                                html = html & "<DIV>Referenced via:<UL STYLE=" & Chr(34) & "margin-top:0px;" & Chr(34) & ">" & ReferencedByList & "</UL></DIV>"
                            End If

                        End If

                        html = html & "<P></P>"

                        html = html & "<IMG" _
                            & " " & "WIDTH=" & DbRec.ImageWidth _
                            & " " & "HEIGHT=" & DbRec.ImageHeight _
                            & " " & "SRC=" & Chr(34) & HtmlRout3.ByteArrayToHtmlImageSrc(DbRec.ByteArray, HelpDatabase.DataTypeToMimeType(DbRec.DataType)) & Chr(34) _
                            & ">"
                        html = html & "<HR" & " " & "STYLE=" & Chr(34) & "height:1px; margin-left:-11px; margin-right:-10px;" & Chr(34) & ">" 'marker
                        html = html & DateDescription

                    Case DatabaseType.BODY

                        If DbRec.DataBlob.Length > 0 Then
                            ' Expands each <IMG>id</IMG> in the page into an inline image. InStr
                            ' positions are 1-based, while Substring indexes are 0-based.
                            Dim StartPos As Int32 = 1
                            Dim ImageUid As Int32
                            Dim ReplaceStr As String = String.Empty
                            Dim StartPos2 As Int32 = InStr(StartPos, DbRec.DataBlob, "<IMG>", vbTextCompare)
                            While StartPos2 > 0
                                Dim EndPos2 As Int32 = InStr(StartPos2, DbRec.DataBlob, "</IMG>", vbTextCompare)
                                If EndPos2 <= 0 Then
                                    Exit While
                                End If
                                ' We found an image buttom
                                ImageUid = ValInt32(DbRec.DataBlob.Substring(StartPos2 + 5 - 1))
                                ' An ID that reads as zero or less is left as written. The search
                                ' resumes at the closing tag, so the same "<IMG>" is not found
                                ' again.
                                If ImageUid <= 0 Then
                                    StartPos = EndPos2
                                Else
                                    Dim NewPre As String
                                    Dim NewPost As String
                                    ' StartPos2 = 1 means the tag opens the blob, so there is
                                    ' nothing before it.
                                    If StartPos2 <= 1 Then ' Cannot Mid$ to StartPost2-1 if it 0 or 1
                                        NewPre = ""
                                    Else
                                        NewPre = DbRec.DataBlob.Substring(0, StartPos2 - 1)
                                    End If

                                    ' Write the Edit Button
                                    If EndPos2 + 6 > DbRec.DataBlob.Length Then
                                        NewPost = ""
                                    Else
                                        NewPost = DbRec.DataBlob.Substring(EndPos2 + 5)
                                    End If
                                    If ShowAdminInfoFlag = True Then
                                        NewPost = " <A STYLE=" & Chr(34) & "vertical-align:top; font-size:8pt;" & Chr(34) & " HREF=" & Chr(34) & "https://www.helpsite.example/image/" & ImageUid & Chr(34) & ">IMG:" & ImageUid & "</A> " & NewPost
                                    End If


                                    Dim Found As Boolean = False
                                    Dim ImageRecord As FullRecord = FullRecordGet(ImageUid)
                                    If ImageRecord.IsValidFlag Then
                                        Select Case ImageRecord.DataType
                                            Case 2, 3, 4, 5, 6 ' Image types
                                                Found = True
                                                ReplaceStr = "<IMG STYLE=" & Chr(34) & "vertical-align:text-bottom;" & Chr(34) & " WIDTH=" & ImageRecord.ImageWidth & " " & "HEIGHT=" & ImageRecord.ImageHeight & " " _
                                                    & "SRC=" & Chr(34) & HtmlRout3.ByteArrayToHtmlImageSrc(ImageRecord.ByteArray, HelpDatabase.DataTypeToMimeType(ImageRecord.DataType)) & Chr(34) & ">"
                                        End Select
                                    End If
                                    ' A missing or non-image ID becomes a red message, so the rest
                                    ' of the page still renders.
                                    If Not Found Then
                                        ReplaceStr = "<SPAN STYLE=" & Chr(34) & "color: " & HtmlRoutX.HtmlColorStrFromColor(Color.Red) & ";" & Chr(34) & ">" & "Image ID not found: " & ImageUid & "</SPAN>"
                                    End If

                                    DbRec.DataBlob = NewPre & ReplaceStr & NewPost
                                    ' As a 1-based InStr start, this is the last character of
                                    ' ReplaceStr. The search continues after the inserted tag:
                                    ' "ab" plus a 100-character replacement gives 102. The
                                    ' inserted "<IMG STYLE" never matches "<IMG>".
                                    StartPos = NewPre.Length + ReplaceStr.Length

                                End If
                                StartPos2 = InStr(StartPos, DbRec.DataBlob, "<IMG>", vbTextCompare)
                            End While
                        End If

                        Dim IdDiv As String = ""
                        If ShowAdminInfoFlag Then IdDiv = "<DIV STYLE=" & Chr(34) & "font-size:12; font-weight:normal;" & Chr(34) & ">" & "U=" & NavUniqueId & "</DIV>"
                        html = "<TABLE STYLE=" & Chr(34) & "border-width:0px; border-spacing:0px; padding:0px;" & Chr(34) _
                            & " WIDTH=" & Chr(34) & "100%" & Chr(34) _
                            & ">" _
                            & "<TR>" _
                            & "<TD WIDTH=" & Chr(34) & "100%" & Chr(34) & " STYLE=" & Chr(34) & "font-size:16; font-weight:bold;" & Chr(34) & ">" _
                            & DbRec.HelpTitle _
                            & IdDiv _
                            & "</TD>" _
                            & "<TD WIDTH=16>" & "&nbsp;" & "</TD>" _
                            & "<TD STYLE=" & Chr(34) & "white-space:nowrap; font-size:10; vertical-align:top;" & Chr(34) & ">" & "&nbsp;" & "</TD>" _
                            & "</TR>" _
                            & "</TABLE>" _
                            & "<HR" & " " & "STYLE=" & Chr(34) & "height:1px; margin-left:-11px; margin-right:-10px;" & Chr(34) & ">" 'marker

                        If ShowAdminInfoFlag Then
                            Dim ReferencedByList As String = String.Empty

                            Dim Count As Int32 = 0
                            ' Page links end in the ID followed by a quote and ">". This keeps ID
                            ' 42 from matching a link to 420.
                            Dim SearchStr As String = UNIQUEID_LINK & DbRec.UniqueId & Chr(34) & ">"
                            Dim SqlWhere As String = "SELECT * FROM HelpDb WHERE DataType = " & DatabaseType.BODY
                            ' As above, ErrorFlag2 True means no recordset, and the page is not shown.
                            Dim rs1 As DAO.Recordset = RecordsetOpenSql(dbs, SqlWhere, ErrorFlag2, 0)
                            If ErrorFlag2 = True Then
                                Exit Try
                            End If
                            If rs1.RecordCount > 0 Then
                                rs1.MoveFirst()
                                While rs1.EOF = False

                                    Dim UniqueId1 As Int32 = RsGet_Int32OrNegOne(rs1, "UniqueId")
                                    Dim Title1 As String
                                    Dim DataBlob1 As String

                                    Title1 = CleanHelpTitle(RsGet_TextOrEmpty(rs1, "Title"))
                                    If String.IsNullOrEmpty(Title1) Then
                                        Title1 = "&lt;no name&gt;"
                                    End If

                                    DataBlob1 = DecodeString(RsGet_TextOrEmpty(rs1, "DataBlob"), HelpDbPassword, "")

                                    If DataBlob1.Contains(SearchStr) Then
                                        Count += 1
                                        ReferencedByList = ReferencedByList & "<LI>" & UniqueIdLink(UniqueId1, Title1) & "&nbsp; U=" & UniqueId1 & "</LI>"
                                    End If

                                    rs1.MoveNext()
                                End While
                            End If
                            RecordsetClose(rs1)

                            If DbRec.DoneFlag = True Then
                                html = html & "<DIV STYLE=" & Chr(34) & "color:green" & Chr(34) & ">" & "<SPAN STYLE=" & Chr(34) & "font-weight:bold; font-size:14pt;" & Chr(34) & ">" & "&#x2713;" & "</SPAN>" & " " & "DONE" & "</DIV>"
                            Else
                                html = html & "<DIV STYLE=" & Chr(34) & "color:red" & Chr(34) & ">" & "NOT DONE" & "</DIV>"
                            End If

                            If Count <= 0 Then
                                html = html & "<DIV STYLE=" & Chr(34) & "color:red" & Chr(34) & ">" & "PAGE NOT REFERENCED ANYWHERE" & "</DIV><P></P>"
                            Else
                                html = html & "<DIV>Referenced via:<UL STYLE=" & Chr(34) & "margin-top:0px;" & Chr(34) & ">" & ReferencedByList & "</UL></DIV>"
                            End If

                        End If

                        html = html _
                            & "<DL STYLE=" & Chr(34) & "margin:4px;" & Chr(34) & "><DD>" _
                            & DbRec.DataBlob _
                            & "</DD></DL>" _
                            & "<HR" & " " & "STYLE=" & Chr(34) & "height:1px; margin-left:-11px; margin-right:-10px;" & Chr(34) & ">" _
                            & DateDescription

                    Case Else
                        html = "Error - DataType = " & DbRec.DataType & " for ID = " & DbRec.UniqueId
                End Select

            Else
                NavUniqueId = -1
                TitleStr = "not a child"
                IdStr = String.Empty
                ' Any other non-child key is unexpected. Root nodes leave html empty, so the pane
                ' stays blank.
                If CurrentMenuKey <> KEY_ROOT_HTML AndAlso CurrentMenuKey <> KEY_ROOT_IMAGE Then
                    MsgBox("Unexpected CurrentMenuKey = " & CurrentMenuKey)
                End If
            End If

            ' The browser is first reset to the blank file, then the page HTML is set into that
            ' document.
            HtmlCreateBlankFile(BlankPathname, "")
            MeNavigateToBlank()

            If html.Length > 0 Then
                WebBrowserInnerHtmlSet(WebBrowser1, html)
            End If
            UpdateNavButtons()

            ' Only records enter history. Root nodes and the Exit Try paths add nothing.
            If NavUniqueId > 0 Then HistoryAdd(NavUniqueId, IdStr, TitleStr, "")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Busy = False

    End Sub

    Private Sub panelResizeRL_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelResizeRL.MouseDown
        panelResizeStartRLX = eventArgs.X
    End Sub
    Private Sub panelResizeRL_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelResizeRL.MouseMove
        Static Busy As Boolean

        ' Drags only with the left button. The static Busy drops moves that arrive during a
        ' redraw.
        If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
        If Busy = True Then Exit Sub
        Busy = True

        ResizePanel(eventArgs.X)
        Resize2()
        Me.Refresh() ' Refresh() is important, to clean up the form bars on the top of the form

        Busy = False
    End Sub

    ''' <summary>
    ''' Moves the splitter by the mouse offset from the grab point and keeps it at least 56 pixels
    ''' from each side. At a client width of 800, Left stays within 56 to 744.
    ''' </summary>
    Private Sub ResizePanel(ByVal X As Int32)
        Try
            LocalScaleWidth = Me.ClientRectangle.Width

            Dim LocalScaleWidth2 As Int32
            LocalScaleWidth2 = LocalScaleWidth - 56

            ' This minimum affects only the width Resize2 uses for the browser. LocalScaleWidth2
            ' was already taken from the real width, and the 56 floor wins when the form is very
            ' narrow.
            If LocalScaleWidth < 266 Then LocalScaleWidth = 266

            With panelResizeRL

                Dim NewLeft As Int32 = .Left + X - panelResizeStartRLX
                If NewLeft >= LocalScaleWidth2 Then NewLeft = LocalScaleWidth2
                If NewLeft <= 56 Then NewLeft = 56
                .Left = NewLeft
            End With
            ' After the first move, later moves treat the panel's left edge as the grab point.
            panelResizeStartRLX = 0

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Resize2()

        Try

            Dim TempTop As Int32
            Dim TempHeight As Int32

            TempTop = Toolbar1.Top + Toolbar1.Height
            TempHeight = Me.ClientRectangle.Height - TempTop
            If TempHeight < 0 Then TempHeight = 0

            Dim TempLeft As Int32
            Dim TempWidth As Int32

            ' The browser starts one pixel inside the splitter's right edge, and the tree ends one
            ' pixel past its left edge. BringToFront keeps the splitter drawn over both overlaps.
            TempLeft = panelResizeRL.Left + panelResizeRL.Width - 1 ' Port this change into Resize1() also 
            TempWidth = LocalScaleWidth - TempLeft
            If TempWidth < 0 Then TempWidth = 0
            WebBrowser1.SetBounds(TempLeft, TempTop, TempWidth, TempHeight)

            TempLeft = 0
            TempWidth = panelResizeRL.Left + 1 ' Port this change into Resize1() also 
            If TempWidth < 0 Then TempWidth = 0
            TreeView1.SetBounds(TempLeft, TempTop, TempWidth, TempHeight)

            With panelResizeRL
                .Top = ZeroOrGreaterInt32(TempTop)
                .Height = ZeroOrGreaterInt32(TempHeight)
            End With
            panelResizeRL.BringToFront()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeHelp()

        Dim msg As String

        msg = "The Help Database is a local copy of data from https://www.helpsite.example/helpdb" & vbCrLf & vbCrLf _
            & "Database location = " & HelpDatabase.DatabasePathname & vbCrLf & vbCrLf _
            & "To report incorrect data, " & vbCrLf _
            & "        please contact Sam and refer to the ID (bottom of page)."
        MyMsgBox2OwnerNoReturn(Me, msg, vbOKOnly, "About Help Database", MMB2.HELP, 512, 0, 0, "", "", "")

    End Sub

#Region "Edit"

    Private Sub MeEditTitle()
        Dim MsgStr As String
        Dim EditStr As String
        Dim EditDialogReturn As Boolean = False
        Dim rs As DAO.Recordset
        Dim ErrorFlag As Boolean
        Dim SqlWhere As String
        Dim ProgramCode As Int32

        ' Editing is limited to admin mode. NavUniqueId is -1 on root nodes, so the query finds no
        ' row.
        If AllowEditFlag = False Then Exit Sub

        Try

            SqlWhere = "SELECT * FROM HelpDb WHERE UniqueId = " & NavUniqueId
            rs = RecordsetOpenSql(dbs, SqlWhere, ErrorFlag, 0)
            If ErrorFlag = True Then
                Exit Try
            End If
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                EditStr = RsGet_TextOrEmpty(rs, "Title")
                ProgramCode = RsGet_Int32OrNegOne(rs, "ProgramId")

                MsgStr = "Edit Title - U=" & NavUniqueId
                EditTextOwner(Me, MsgStr, "Title", EditStr, -1, EditDialogReturn, EditTextX.EnumEditTextIconIndex.NAME, "", 4620)
                If EditDialogReturn = True Then
                    With rs
                        .Edit()
                        RsUpdate_Text(rs, "Title", EditStr)
                        ' DirtyFlag marks the record as changed locally, which shows its title in
                        ' red.
                        RsUpdate_Date(rs, "ModDateTime", Now, 0)
                        RsUpdate_Boolean(rs, "DirtyFlag", True)
                        .Update()
                    End With
                End If
            End If
            RecordsetClose(rs)

            ' The scroll position is saved before the tree is rebuilt and the record reselected,
            ' then restored once the upload call returns.
            If EditDialogReturn = True Then
                HistoryTopLineSave("MeEditTitle")

                MeRefresh()
                TreeViewPopulate()
                ShowUniqueId(NavUniqueId)
                MeUploadCurrentRecordToWeb(False)

                HistoryTopLineRestore()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        WebBrowserSetFocus(WebBrowser1)
    End Sub

    Private Sub MeEditHtml()
        Dim EditStr As String
        Dim MsgStr As String

        Dim EditDialogReturn As Boolean = False

        Dim ErrorFlag As Boolean
        Dim SqlWhere As String
        Dim RsOpen As Boolean = False

        Try
            If AllowEditFlag = False Then Exit Sub

            SqlWhere = "SELECT * FROM HelpDb WHERE UniqueId = " & NavUniqueId
            ' This is kept in a field because MeEditCallBack writes through it. It must stay open
            ' until the editor has closed and the callback has run, and it is closed only after
            ' that.
            EditHtmlRecordset = RecordsetOpenSql(dbs, SqlWhere, ErrorFlag, 0)
            If ErrorFlag = True Then
                Exit Try
            End If
            RsOpen = True
            If EditHtmlRecordset.RecordCount > 0 Then
                EditHtmlRecordset.MoveFirst()
                Dim DataType As Int32 = RsGet_Int32OrNegOne(EditHtmlRecordset, "DataType")
                EditStr = DecodeString(RsGet_TextOrEmpty(EditHtmlRecordset, "DataBlob"), HelpDbPassword, "")

                Dim TitleStr As String
                TitleStr = CleanHelpTitle(RsGet_TextOrEmpty(EditHtmlRecordset, "Title"))
                ' Only type 1 records have editable text. Other types get a message instead.
                If DataType = 1 Then

                    Dim DataBlobStrOrig As String = EditStr

                    Dim form As New frmBigEdit
                    With form
                        .OptionMask = 16912
                        .IconIndex = BigEditX.EnumBigEditIconIndex.HTML
                        .FormCaption = "Edit HTML - " & TitleStr & " - U=" & NavUniqueId
                        .MaxLenTextToEdit = -1
                        .TextToEdit = EditStr
                        .FilePathname = String.Empty
                        .PromptStr = ""
                        .UseCallBackFlag = True
                        ' The editor is handed the callback that saves the text.
                        .RoutineToCallBack = AddressOf MeEditCallBack
                        .ShowDialog()
                        If .ReturnValue = vbOK Then EditDialogReturn = True
                        EditStr = .TextToEdit
                    End With
                    form = Nothing

                    ' While set, NodeClick skips its own top-line save, so the refresh keeps the
                    ' position saved here.
                    HistoryMoveIpFlag = True
                    HistoryTopLineSave("MeEditHeml")

                    If EditDialogReturn = True Then

                        ' On OK the final text is saved through the same callback.
                        MeEditCallBack(EditStr)

                    End If

                    ' Compares the editor's returned text with the text loaded before editing.
                    If DataBlobStrOrig <> EditStr Then MeUploadCurrentRecordToWeb(False)

                    HistoryMoveIpFlag = False
                    HistoryTopLineRestore()

                Else
                    MsgStr = "No text associated with current item" & vbCrLf & vbCrLf _
                        & "Images do not have an editable text field"
                    MyMsgBox2NoReturn(MsgStr, vbOKOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                End If
            End If
            RecordsetClose(EditHtmlRecordset)
            RsOpen = False
            WebBrowserSetFocus(WebBrowser1)
        Catch ex As Exception
            HistoryMoveIpFlag = False
            ExceptionMessage(ex, "")
        Finally
            If RsOpen Then RecordsetClose(EditHtmlRecordset)
        End Try

    End Sub

    ''' <summary>
    ''' Cleans typed punctuation and saves the text to the record opened by MeEditHtml.
    ''' EditHtmlRecordset must already be open and positioned on that record.
    ''' </summary>
    Private Sub MeEditCallBack(ByVal StringToModify As String)
        ' A BigEdit has been successfully closed and the text has been updated. Update this record.
        Dim StringToModify2 As String
        Try
            HistoryTopLineSave("MeEditCallBack")

            StringToModify2 = StringToModify
            StringToModify2 = StringToModify2.Replace(Chr(147), Chr(34)).Replace(Chr(148), Chr(34)) ' Smart quotes
            ' Chr uses the system ANSI code page. Under Windows-1252 this maps the en dash and
            ' curly single quotes to ASCII.
            StringToModify2 = StringToModify2.Replace(Chr(150), "-").Replace(Chr(146), "'").Replace(Chr(145), "'")

            ' Chr(183), the middle dot, becomes an HTML bullet entity plus a space.
            StringToModify2 = StringToModify2.Replace(Chr(183), "&#x2022; ")

            With EditHtmlRecordset
                .Edit()
                ' Encoded with the same HelpDbPassword that DecodeString uses on read.
                RsUpdate_Text(EditHtmlRecordset, "DataBlob", EncodeString(StringToModify2, HelpDbPassword))
                RsUpdate_Date(EditHtmlRecordset, "ModDateTime", Now, 0)
                RsUpdate_Boolean(EditHtmlRecordset, "DirtyFlag", True)
                .Update()
            End With

            MeRefresh()

            MeUpdateTreeViewThisItem(True, False) ' Current item may have been modified - update the TreeView

            HistoryTopLineRestore()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

#End Region

    Private Sub MePrint()
        WebBrowserPrintPreview(WebBrowser1)
    End Sub

    Private Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click
        MePrint()
    End Sub
    Private Sub mnuPopupPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupPrint.Click
        MePrint()
    End Sub

    Private Sub HistoryBack()
        Dim NavErrorFlag As Boolean
        Try

            ' Entry 1 is the oldest one the pointer can reach, so Back stops there.
            If HistoryPtr <= 1 Then Exit Sub ' ==1 - we are at the beginning

            HistoryMoveIpFlag = True ' Calling any History module
            ' The current scroll position is saved before the pointer moves, so returning to this
            ' entry can restore it.
            HistoryTopLineSave("HistoryBack") ' Save the top line of browse window in case we go FORWARD or BACK with arrows
            HistoryPtr -= 1

            NavUniqueId = HistoryList(HistoryPtr).UniqueId

            ' The ID marks the entry kind: above 0 a record, 0 a search, HISTORY_EXTERNAL_LINK a
            ' web URL.
            Select Case NavUniqueId

                Case Is > 0

                    ' Display the back record
                    ShowUniqueId(NavUniqueId)

                Case 0 ' A search

                    MeFindGlobal2(HistoryList(HistoryPtr).SearchStr)

                Case HISTORY_EXTERNAL_LINK ' A link somewhere else on the internet

                    ' Tells the navigation handling not to add this page to history again.
                    NavByHistoryFlag = True

                    WebBrowserNavigate(WebBrowser1, HistoryList(HistoryPtr).Url, NavErrorFlag, 1)
                    If NavErrorFlag Then MsgBox("HistoryBack Navigate Error")

                Case Else
                    MsgBox("HistoryBack, NavUniqueId = " & NavUniqueId)
            End Select

            HistoryTopLineRestore()

            HistoryMoveIpFlag = False

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Class

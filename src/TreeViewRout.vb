Imports System.Text ' StringBuilder class
Imports System.Windows.Forms.TreeView
Imports System.Windows.Forms.TreeNode
Imports System.Windows.Forms.TreeNodeCollection
Imports System.Runtime.InteropServices

Module TreeViewRout
   ''==============================================================================
   Public Sub TreeViewDump(ByVal TreeView1 As TreeView, ByVal ParentNodeIndicator As String, ByVal CaptionStr As String, Optional ByVal OptionMask As Short = 0)
      '         ParentNodeIndicator  -- If the nodename contains this text then dump using this node as parent
      '                                    If ParentNodeIndicator = "" then dump ALL root nodes
      '         OptionMask           -- 1=Dump node Tag Text

      Try
         ' The indicator is tested against root node Names only. Every child under a matching root
         ' is dumped whatever its name.
         Dim DumpAllNodesFlag As Boolean = (ParentNodeIndicator.Length <= 0)
         Dim DumpNodeTagFlag As Boolean = (OptionMask And 1) <> 0
         Dim strBldr As New StringBuilder
         strBldr.AppendLine(CaptionStr & " -- " & NorleniaMisc.GetTimeStampStr("dd-MMM-yy", 0))
         strBldr.AppendLine()
         For Each tvnd As TreeNode In TreeView1.Nodes
            If DumpAllNodesFlag OrElse tvnd.Name.Contains(ParentNodeIndicator) Then
               '   - Ok to dump because No indicator given, or indicator found
               strBldr.Append(tvnd.Text)
               ' The Tag is shown in brackets only when it is non-empty, for example "Pumps (17)"; a node
               ' with no Tag, such as the blank child of option bit 8, shows none.
               If DumpNodeTagFlag AndAlso (Convert.ToString(tvnd.Tag).Length > 0) Then
                  strBldr.Append(" (" & tvnd.Tag.ToString & ")")
               End If
               strBldr.AppendLine()
               ' Children start at depth 1 so they are indented one step below the root line.
               MeDumpChildNodes(tvnd, 1, strBldr, OptionMask)
               strBldr.AppendLine()
            End If
         Next
         MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.REPORT, CaptionStr, "", strBldr.ToString, "", 4611, 0, 0)
      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Private Sub MeDumpChildNodes(ByVal CurNode As TreeNode, ByVal CurDepth As Integer, ByRef OutStr As StringBuilder, Optional ByVal OptionMask As Short = 0)
      Const INDENT_FACTOR As Integer = 3

      Try
         ' A node with no children ends this branch of the recursion.
         If CurNode.GetNodeCount(False) <= 0 Then Exit Sub
         Dim ChildNodeText As String
         Dim DumpNodeTagFlag As Boolean = (OptionMask And 1) <> 0
         ' The indent is 3 spaces per level: depth 1 gives 3 spaces and depth 2 gives 6.
         Dim tstr As String = Space(INDENT_FACTOR * CurDepth)
         For Each tnode As TreeNode In CurNode.Nodes
            OutStr.Append(tstr)
            ' Child text is trimmed, but root text in TreeViewDump is written as it is.
            ChildNodeText = tnode.Text.Trim
            If ChildNodeText.Length <= 0 Then      ' should never happen, but you never know...
               ' A blank child is still written with its Name so it shows up in the dump, and its
               ' own children are still dumped below it.
               OutStr.AppendLine("<empty text, name=" & tnode.Name & ">")
            Else
               OutStr.Append(ChildNodeText)
               If DumpNodeTagFlag AndAlso (Convert.ToString(tnode.Tag).Length > 0) Then
                  OutStr.Append(" (" & tnode.Tag.ToString & ")")
               End If
               OutStr.AppendLine()
            End If
            MeDumpChildNodes(tnode, CurDepth + 1, OutStr, OptionMask)
         Next
      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Function TreeViewGetExpandedNodeListCsv(ByVal TreeView1 As TreeView) As String
      Dim strBldr As New StringBuilder
      ' This is a flag, not a count. It is True once a name has been written, so every name after
      ' the first is preceded by a comma.
      Dim nodeCnt As Boolean
      Dim idx As Integer

      Try
         nodeCnt = False
         With TreeView1.Nodes
            ' Only root nodes are listed. The result is a comma-separated list of their Names, for
            ' example "Pumps,Valves", or an empty string when none is expanded.
            For idx = 0 To .Count - 1
               With .Item(idx)
                  If .IsExpanded Then
                     If nodeCnt Then strBldr.Append(",")
                     strBldr.Append(.Name)
                     nodeCnt = True
                  End If
               End With
            Next
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return strBldr.ToString
   End Function
   ''==============================================================================
   Public Sub TreeViewSetExpandedNodeListCsv(ByVal TreeView1 As TreeView, ByVal NodeList As String)
      Dim shldBeExpanded As Boolean
      Dim searchList As String
      Dim idx As Integer

      Try
         ' Wrapping the list in commas makes each name match only as a whole entry. Example:
         ' "Pumps,Valves" becomes ",Pumps,Valves,". A node named "Pump" searches ",Pump," and does
         ' not match. Node names must not contain commas or the round trip fails.
         searchList = "," & NodeList & ","
         With TreeView1.Nodes
            ' Only root nodes are restored, the same set that TreeViewGetExpandedNodeListCsv
            ' saves. Expanded state of deeper nodes is left as it is.
            For idx = 0 To .Count - 1
               With .Item(idx)
                  shldBeExpanded = searchList.Contains("," & .Name & ",")
                  ' Expand or Collapse is called only on nodes whose state differs from the list.
                  If shldBeExpanded <> .IsExpanded Then
                     If shldBeExpanded Then
                        .Expand()
                     Else
                        .Collapse()
                     End If
                  End If
               End With
            Next
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewExpandAllNodes(ByVal TreeView1 As TreeView, ByVal AllFlag As Boolean)
      Dim selectedKey As String
      Dim FoundFlag As Boolean
      Try
         ' BeginUpdate and EndUpdate stop the control repainting while every node changes state.
         TreeView1.BeginUpdate()
         ' The key is read before ExpandAll or CollapseAll so the same node can be selected again
         ' afterwards.
         selectedKey = TreeViewSelectedNodeGetKey(TreeView1)
         If AllFlag Then
            TreeView1.ExpandAll()
         Else
            TreeView1.CollapseAll()
         End If
         If selectedKey.Length > 0 Then
            ' Bit 1 suppresses the "Key not found" message if the node cannot be found again.
            TreeViewSelectByKey(TreeView1, selectedKey, FoundFlag, 1)
         End If
         TreeView1.EndUpdate()

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String, _
                                  ByRef FoundFlag As Boolean, ByVal OptionMask As Short)
   Dim msgStr As String

      FoundFlag = False
      Try
         ' FoundFlag is already False here, so callers see "not found" for an empty key or a
         ' closed view.
         If String.IsNullOrEmpty(KeyToFind) Then Exit Sub
         If TreeView1 Is Nothing OrElse TreeView1.IsDisposed Then Exit Sub
         With TreeView1
            Dim nodeArray() As TreeNode
            ' With searchAllChildren True the search covers every level of the tree by Name. When
            ' keys are duplicated, only the first match is selected.
            nodeArray = .Nodes.Find(KeyToFind, True)
            FoundFlag = (nodeArray.Length > 0)
            If FoundFlag Then
               With nodeArray(0)
                  ' EnsureVisible expands any collapsed ancestors and scrolls the node into view
                  ' before it is selected.
                  .EnsureVisible()
                  With TreeView1
                     .Focus()
                     .SelectedNode = nodeArray(0)
                     .Focus()
                     If Not (.SelectedNode Is Nothing) Then
                        .SelectedNode.EnsureVisible()
                     End If
                  End With
               End With
            Else
               ' Bit 1 of OptionMask suppresses the message; FoundFlag is still returned False.
               If (OptionMask And 1) = 0 Then
                  msgStr = "TreeViewSelectByKey" & vbCrLf & vbCrLf & "Key not found  --  " & KeyToFind
                  MyMsgBox2X.MyMsgBox2NoReturn(msgStr, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
               End If
            End If
         End With

      Catch ex1 As Exception
         ' Error 5 is skipped without a message, as the existing comment describes.
         If Err.Number <> 5 Then   ' 5 = invalid procedure error when form closing
            ExceptionMessage(ex1, "")
         End If
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewAddToRoot(ByVal TreeView1 As TreeView, ByVal Key As String, _
                                ByVal Text As String, Optional ByVal ImageIndex As Integer = -1, _
                                Optional ByVal TagValue As Integer = 0)
      Dim EmsgStr As String
   
      Try
         With TreeView1.Nodes.Add(Key, Text)
            If ImageIndex >= 0 Then
               .ImageIndex = ImageIndex
               .SelectedImageIndex = ImageIndex
            End If
            ' The integer is stored as text, for example 17 becomes "17".
            ' TreeViewSelectedNodeGetTagInteger and TreeViewSelectedNodeGetUniqueId read it back
            ' as a number.
            .Tag = TagValue.ToString
         End With

      Catch ex1 As Exception
         EmsgStr = "Key = " & Key & vbCrLf & "Text = " & Text
         ExceptionMessage(ex1, EmsgStr)
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewAddToRootStr(ByVal TreeView1 As TreeView, ByVal Key As String, _
                                ByVal Text As String, Optional ByVal ImageIndex As Integer = -1, _
                                Optional ByVal TagString As String = "")
      Dim EmsgStr As String
   
      Try
         With TreeView1.Nodes.Add(Key, Text)
            If ImageIndex >= 0 Then
               .ImageIndex = ImageIndex
               .SelectedImageIndex = ImageIndex
            End If
            .Tag = TagString
         End With

      Catch ex1 As Exception
         EmsgStr = "Key = " & Key & vbCrLf & "Text = " & Text
         ExceptionMessage(ex1, EmsgStr)
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewAddChild(ByVal TreeView1 As TreeView, ByVal ParentKey As String, _
                               ByVal ChildKey As String, ByVal ChildText As String, _
                               ByVal ImageIndex As Integer, ByRef SuccessFlag As Boolean, _
                               ByVal TagValue As Integer, ByVal OptionMask As Short)

      ' ErrSpot marks how far the method got, for the error text. 1 means the parent lookup, 2
      ' means adding the child, and 3 means the child was added.
      Dim ErrSpot As Integer = 0
      Dim EmsgStr As String
      Dim msgStr As String

      SuccessFlag = False
      Try
         With TreeView1.Nodes
            Dim nodearray() As TreeNode
            ErrSpot = 1
            ' The parent can be at any depth. With duplicate keys the child goes under the first
            ' match.
            nodearray = .Find(ParentKey, True)
            If nodearray.Length <= 0 Then
               ' Bit 1 suppresses the message, but SuccessFlag stays False and no node is added.
               If (OptionMask And 1) = 0 Then
                  msgStr = "Parent Key not found" & vbCrLf & vbCrLf & _
                           "Parent Key = " & ParentKey & vbCrLf & _
                           "Child Key = " & ChildKey & vbCrLf & _
                           "Child Text = " & ChildText
                  MyMsgBox2X.MyMsgBox2NoReturn(msgStr, _
                        MsgBoxStyle.Exclamation, "TreeViewChild", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
               End If
               Exit Sub
            End If
            ErrSpot = 2
            With (nodearray(0)).Nodes.Add(ChildKey, ChildText)
               If ImageIndex >= 0 Then
                  .ImageIndex = ImageIndex
                  .SelectedImageIndex = ImageIndex
               End If
               .Tag = TagValue.ToString
            End With
            ErrSpot = 3
         End With

         SuccessFlag = True

      Catch ex1 As Exception
         EmsgStr = "ErrSpot = " & ErrSpot & vbCrLf & _
                   "ParentKey = " & ParentKey & vbCrLf & _
                   "ChildKey = " & ChildKey & vbCrLf & _
                   "ChildText = " & ChildText & vbCrLf & _
                   "TagValue = " & TagValue
         ExceptionMessage(ex1, EmsgStr)
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewAddChild(ByVal TreeView1 As TreeView, ByVal ParentKey As String, _
                               ByVal ChildKey As String, ByVal ChildText As String, _
                               ByVal ImageIndex As Integer, ByRef SuccessFlag As Boolean, _
                               ByVal TagString As String, ByVal OptionMask As Short)

      Dim ErrSpot As Integer = 0
      Dim EmsgStr As String
      Dim msgStr As String

      SuccessFlag = False
      Try
         With TreeView1.Nodes
            Dim nodearray() As TreeNode
            ErrSpot = 1
            nodearray = .Find(ParentKey, True)
            If nodearray.Length <= 0 Then
               If (OptionMask And 1) = 0 Then
                  msgStr = "Parent Key not found" & vbCrLf & vbCrLf & _
                           "Parent Key = " & ParentKey & vbCrLf & _
                           "Child Key = " & ChildKey & vbCrLf & _
                           "Child Text = " & ChildText
                  MyMsgBox2X.MyMsgBox2NoReturn(msgStr, _
                        MsgBoxStyle.Exclamation, "TreeViewChild", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
               End If
               Exit Sub
            End If
            ErrSpot = 2
            With (nodearray(0)).Nodes.Add(ChildKey, ChildText)
               If ImageIndex >= 0 Then
                  .ImageIndex = ImageIndex
                  .SelectedImageIndex = ImageIndex
               End If
               .Tag = TagString
               ' Bit 8 adds one blank child so the new node shows an expand button before any real
               ' children are added.
               If (OptionMask And 8) <> 0 Then .Nodes.Add("")
            End With
            ErrSpot = 3
         End With

         SuccessFlag = True

      Catch ex1 As Exception
         EmsgStr = "ErrSpot = " & ErrSpot & vbCrLf & _
                   "ParentKey = " & ParentKey & vbCrLf & _
                   "ChildKey = " & ChildKey & vbCrLf & _
                   "ChildText = " & ChildText & vbCrLf & _
                   "TagString = " & TagString
         ExceptionMessage(ex1, EmsgStr)
      End Try
   End Sub
   ''==============================================================================
   Public Function TreeViewSelectedNodeGetKey(ByVal TreeView1 As TreeView) As String

      Dim tmpKey As String
      Try
         If Not (TreeView1.SelectedNode Is Nothing) Then
            tmpKey = TreeView1.SelectedNode.Name
            Return tmpKey
         End If

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return String.Empty
   End Function
   ''==============================================================================
   Public Function TreeViewSelectedNodeGetText(ByVal TreeView1 As TreeView) As String
   
      Try
         If Not (TreeView1.SelectedNode Is Nothing) Then
            Return TreeView1.SelectedNode.Text
         End If

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return String.Empty
   End Function
   ''==============================================================================
   Public Function TreeViewSelectedNodeGetTagInteger(ByVal TreeView1 As TreeView) As Integer
   
      Try
         If Not (TreeView1.SelectedNode Is Nothing) Then
            ' Convert.ToInt32 returns 0 for a Nothing Tag. Text that is not a number throws, and
            ' the method then reports the error and returns -1.
            Return Convert.ToInt32(TreeView1.SelectedNode.Tag)
         End If

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      ' -1 means either nothing is selected or the Tag could not be converted. A stored tag of -1
      ' looks the same to the caller.
      Return (-1)    ' invalid value
   End Function
   ''==============================================================================
   Public Sub TreeViewRemoveNodeByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String)
   
      Try
         ' RemoveByKey looks only at root-level nodes, so a child node with this key is not
         ' removed.
         TreeView1.Nodes.RemoveByKey(KeyToFind)
         If TreeView1.SelectedNode IsNot Nothing Then
            With TreeView1.SelectedNode
               .EnsureVisible()
            End With
         End If

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectNodeFirst(ByVal TreeView1 As TreeView)
   
      Try
         With TreeView1
            ' On an empty tree this throws. The error is ignored and the selection is left as it
            ' was.
            .SelectedNode = .Nodes(0)
            .SelectedNode.EnsureVisible()
         End With

      Catch ex1 As Exception
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectNodePrevious(ByVal TreeView1 As TreeView)
      Try
         With TreeView1
            ' Moves only among siblings and stops at the first one without wrapping. Any
            ' exception, such as nothing being selected, is ignored.
            If Not (.SelectedNode.PrevNode Is Nothing) Then
               .SelectedNode = .SelectedNode.PrevNode
               .SelectedNode.EnsureVisible()
            End If
         End With

      Catch ex1 As Exception
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectNodeNext(ByVal TreeView1 As TreeView)
      Try
         With TreeView1
            ' Moves only among siblings and stops at the last one without wrapping.
            If Not (.SelectedNode.NextNode Is Nothing) Then
               .SelectedNode = .SelectedNode.NextNode
               .SelectedNode.EnsureVisible()
            End If
         End With

      Catch ex1 As Exception
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectNodeLast(ByVal TreeView1 As TreeView)
      Try
         With TreeView1
            ' Selects the last root node, not the deepest visible node.
            .SelectedNode = .Nodes(.Nodes.Count - 1)
            .SelectedNode.EnsureVisible()
         End With

      Catch ex1 As Exception
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectNone(ByVal TreeView1 As TreeView)
   
      Try
         TreeView1.SelectedNode = Nothing

      Catch ex1 As Exception
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectedNodeExpand(ByVal TreeView1 As TreeView)
   
      Try
         TreeView1.SelectedNode.Expand()

      Catch ex1 As Exception
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewTextSetByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String, _
                                   ByVal TextStr As String)

      Try
         Dim nodeArray() As TreeNode
         nodeArray = TreeView1.Nodes.Find(KeyToFind, True)
         If nodeArray.Length <= 0 Then
            MsgBox("TreeViewTextSetByKey - node not found, key = " & KeyToFind)
            Exit Sub
         End If
         With nodeArray(0)
            .Text = TextStr
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Function TreeViewTextGetByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String) As String

      Try
         Dim nodeArray() As TreeNode
         nodeArray = TreeView1.Nodes.Find(KeyToFind, True)
         If nodeArray.Length <= 0 Then
            Return ("<node not found, key = " & KeyToFind & ">")
         Else
            Return (nodeArray(0).Text)
         End If

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return String.Empty
   End Function
   ''==============================================================================
   Public Function TreeViewNothingSelected(ByVal TreeView1 As TreeView) As Boolean

      Try
         Return (TreeView1.SelectedNode Is Nothing)
      Catch ex1 As Exception
         ' If the view cannot be read, this counts as nothing selected.
         Return (True)
      End Try
   End Function
   ''==============================================================================
   Public Sub TreeViewClear(ByVal TreeView1 As TreeView)

      Try
         ' Skips a view that is Nothing or whose form has closed.
         If (TreeView1 Is Nothing) OrElse TreeView1.IsDisposed Then Exit Sub
         TreeView1.Nodes.Clear()
      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Function TreeViewGetKeyAfterDelete(ByVal TreeView1 As TreeView) As String

      ' Call this before deleting the selected node. It returns the key to select next: the next
      ' sibling first, then the previous sibling, then the parent. It returns an empty string when
      ' nothing is selected or the node is a lone root.
      Try
         With TreeView1
            If Not (.SelectedNode Is Nothing) Then
               With .SelectedNode
                  If Not (.NextNode Is Nothing) Then
                     Return .NextNode.Name
                  End If
                  If Not (.PrevNode Is Nothing) Then
                     Return .PrevNode.Name
                  End If
                  If Not (.Parent Is Nothing) Then
                     Return .Parent.Name
                  End If
               End With
            End If
         End With

      Catch ex1 As Exception
      End Try
      Return (String.Empty)
   End Function
   ''==============================================================================
   Public Function TreeViewFindNodeByText(ByVal ParentNode As TreeNode, ByVal TextToFind As String) As TreeNode
      
      Try
         ' Text is compared case-sensitively. ParentNode itself is tested first, then its children
         ' depth-first, and the first match is returned.
         If (ParentNode.Text.Equals(TextToFind)) Then
            Return (ParentNode)
         End If
         '  - Recursive call to process child nodes of each child node
         For Each cnode As TreeNode In ParentNode.Nodes
            Dim rtnNode As TreeNode = TreeViewFindNodeByText(cnode, TextToFind)
            If Not (rtnNode Is Nothing) Then
               Return (rtnNode)
            End If
         Next cnode

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return (Nothing)
   End Function
   ''==============================================================================
   Public Function TreeViewSelectedNodeGetUniqueId(ByVal TreeView1 As TreeView) As Integer
      Try
         ' Exit Try skips to the -1 return when nothing is selected.
         If TreeViewNothingSelected(TreeView1) Then Exit Try
         If Not (TreeView1.SelectedNode.Tag Is Nothing) Then
            Dim tmpStr As String = TreeView1.SelectedNode.Tag.ToString
            ' A missing or empty Tag also gives -1.
            If tmpStr.Length > 0 Then
               Return (ValInt32(tmpStr))
            End If
         End If
      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return (-1)     ' default invalid value
   End Function
   ''==============================================================================
   Public Sub TreeViewDeleteAllRootNodesWithoutChildren(ByVal TreeView1 As TreeView)
      Dim NodeIdx As Integer

      Try
         With TreeView1.Nodes
            NodeIdx = -1
            ' The loop re-reads .Count on every pass, so it stays within bounds as nodes are
            ' removed. Only root nodes are checked; a root with no children is removed even if it
            ' has siblings below it.
            Do While (NodeIdx < (.Count - 1))
               NodeIdx += 1
               With .Item(NodeIdx)
                  If (.FirstNode Is Nothing) Then
                     .Remove()
                     ' After Remove the later nodes shift down one place. Example: roots A(empty),
                     ' B, C with NodeIdx 0. A is removed and B moves to index 0. NodeIdx drops to
                     ' -1 so the next pass checks index 0 again.
                     NodeIdx -= 1         ' back up to rescan same index with the shifted up collection
                  End If
               End With
            Loop
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewSelectedNodeMakeVisible(ByVal TreeView1 As TreeView)
   
      Try
         If TreeView1.SelectedNode IsNot Nothing Then
            TreeView1.SelectedNode.EnsureVisible()
         End If

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewForeColorSetByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String, _
                                        ByVal ForeColor As Drawing.Color)

      Try
         Dim nodeArray() As TreeNode
         nodeArray = TreeView1.Nodes.Find(KeyToFind, True)
         If nodeArray.Length <= 0 Then
            MsgBox("TreeViewForeColorSetByKey - node not found, key = " & KeyToFind)
            Exit Sub
         End If
         With nodeArray(0)
            .ForeColor = ForeColor
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewBackColorSetByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String, _
                                        ByVal BackColor As Drawing.Color)

      Try
         Dim nodeArray() As TreeNode
         nodeArray = TreeView1.Nodes.Find(KeyToFind, True)
         If nodeArray.Length <= 0 Then
            MsgBox("TreeViewBackColorSetByKey - node not found, key = " & KeyToFind)
            Exit Sub
         End If
         With nodeArray(0)
            .BackColor = BackColor
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewNodeFontSetByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String, ByVal NewFont As Font)

      Try
         Dim nodeArray() As TreeNode
         nodeArray = TreeView1.Nodes.Find(KeyToFind, True)
         If nodeArray.Length <= 0 Then
            MsgBox("TreeViewBackColorSetByKey - node not found, key = " & KeyToFind)
            Exit Sub
         End If
         With nodeArray(0)
            .NodeFont = NewFont
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Sub TreeViewImageSetByKey(ByVal TreeView1 As TreeView, ByVal KeyToFind As String, _
                                    ByVal ImageIndex As Integer)
      Dim nodeArray() As TreeNode
      
      Try
         nodeArray = TreeView1.Nodes.Find(KeyToFind, True)
         If nodeArray.Length <= 0 Then
            MsgBox("TreeViewImageSetByKey - node not found, key = " & KeyToFind)
            Exit Sub
         End If
         With nodeArray(0)
            If ImageIndex >= 0 Then
               .ImageIndex = ImageIndex
               .SelectedImageIndex = ImageIndex
            End If
         End With

      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
   End Sub
   ''==============================================================================
   Public Function TreeViewExport(ByVal TreeView1 As TreeView) As String
      ' Export writes only node Text. There is no caption, date or Tag.
      Return TreeViewRout.WriteTreeView(TreeView1.Nodes, "")
   End Function
   '''==============================================================================
   Private Function WriteTreeView(ByVal nodeCollection As TreeNodeCollection, ByVal indentation As String) As String
      Dim StrWriter As New StringBuilder
      ' Each level adds two spaces: roots have none, children 2, grandchildren 4.
      Dim initial As String = indentation & "  "
      For i As Integer = 0 To nodeCollection.Count - 1
         StrWriter.Append(indentation)
         With nodeCollection(i)
            StrWriter.AppendLine(.Text)
            ' Each node's subtree is written straight after its own line, so the output is in
            ' depth-first order.
            StrWriter.Append(WriteTreeView(.Nodes, initial))
         End With
      Next
      Return StrWriter.ToString
   End Function
   ''==============================================================================
   Friend NotInheritable Class NativeMethods
      Private Sub New()
      End Sub

      ''' <summary>
      ''' This is the ANSI SendMessage from user32, with all arguments passed as plain integers.
      ''' </summary>
      Friend Declare Ansi Function SendMessageByVal Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

   End Class
   ''==============================================================================
   Public Sub TreeViewScrollFarLeft(ByVal TreeView1 As TreeView)
      Dim retVal As Integer
      Const WM_HSCROLL As Integer = &H114
      Dim SB_LEFT As Integer = 6
      ' WM_HSCROLL with SB_LEFT scrolls the view to its leftmost position. The return value is not
      ' used.
      retVal = NativeMethods.SendMessageByVal(TreeView1.Handle, WM_HSCROLL, SB_LEFT, 0)
   End Sub
   ''==============================================================================
   Public Function TreeViewFindNodeByTag(ByVal ParentNode As TreeNode, ByVal TagTextToFind As String) As TreeNode

      Try
         If Not (ParentNode.Tag Is Nothing) Then
            System.Diagnostics.Debug.WriteLine("ParentNode.Tag = " & ParentNode.Tag.ToString)
            ' The Tag match ignores case. A node with no Tag is skipped, but its children are
            ' still searched.
            If ParentNode.Tag.ToString.Equals(TagTextToFind, StringComparison.OrdinalIgnoreCase) Then
               System.Diagnostics.Debug.WriteLine("FOUND " & ParentNode.Tag.ToString)
               Return (ParentNode)
            End If
         End If
         '  - Recursive call to process child nodes of each child node
         For Each childNode As TreeNode In ParentNode.Nodes
            Dim rtnNode As TreeNode = TreeViewFindNodeByTag(childNode, TagTextToFind)
            If Not (rtnNode Is Nothing) Then
               Return (rtnNode)
            End If
         Next
      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return (Nothing)
   End Function
   ''==============================================================================
   Public Function TreeViewFindNodeByName(ByVal ParentNode As TreeNode, ByVal NameTextToFind As String) As TreeNode

      Try
         If (ParentNode Is Nothing) Then
            MsgBox("TreeViewFindNodeByName - ParentNode Is Nothing")
            Exit Try
         End If
         ' The Name match ignores case, and nodes with no Name never match.
         If Not (ParentNode.Name Is Nothing) AndAlso _
            Not String.IsNullOrEmpty(ParentNode.Name) AndAlso _
            ParentNode.Name.Equals(NameTextToFind, StringComparison.OrdinalIgnoreCase) Then
            Return (ParentNode)
         End If
         '  - Recursive call to process child nodes of each child node
         For Each childNode As TreeNode In ParentNode.Nodes
            Dim rtnNode As TreeNode = TreeViewFindNodeByName(childNode, NameTextToFind)
            If Not (rtnNode Is Nothing) Then
               Return (rtnNode)
            End If
         Next
      Catch ex1 As Exception
         ExceptionMessage(ex1, "")
      End Try
      Return (Nothing)
   End Function
   ''==============================================================================
End Module

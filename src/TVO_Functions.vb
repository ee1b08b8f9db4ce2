' Loads node icons from the icon folder, builds the tree's right-click and icon-picker menus, runs
' toolbar and menu commands, adds, deletes, moves and bolds nodes, and flattens the visible tree
' into rows for printing. Three sequences must stay index-aligned: the main form's IconList
' images, the IMAGE_NAME_TRACKER names and the icon-picker menu items. For that reason myLoadIcons
' has to run before myFillIconSelectorMenu. Deletes, moves, bold toggles and icon changes call
' myOpenFileHasChanged, which sets OPTIONS_DATA.CurrentFileNeedsSave and stars the window title.
' myPromptForSaveIfNeeded reads that flag before the tree is replaced. Toolbar buttons and menus
' both reach the tree through command strings passed to myMenuAndToolbarHandler.
Imports System.IO
Imports System.Collections
Imports System.Windows.Forms
Imports System.Drawing
Imports TreeViewOutliner.StartHere
Imports TreeViewOutliner.GlobalFunctions

Module TVO_Functions

    ''' <summary>
    ''' One printable row of the tree, filled by myIterateChildNodesPRINT; the two Prints fields are
    ''' short letter codes for the node's own connector and for the lines of its ancestors.
    ''' </summary>
    Public Structure SomeNodeData
        Public NodeName As String
        ''' <summary>
        ''' The node's image index, with -1 (no image) stored as 0.
        ''' </summary>
        Public NodeIndex As Int16
        ''' <summary>
        ''' Horizontal pixel position of the node's bounds when the row was captured, so it follows
        ''' the tree's current scroll and layout.
        ''' </summary>
        Public NodeX As Long
        Public NodeFont As Font
        Public NodeChecked As Boolean
        ''' <summary>
        ''' One digit per ancestor, nearest parent first: "1" when that ancestor has a later
        ''' sibling, "0" when it is the last one.
        ''' </summary>
        Public NodeParentPrints As String
        ''' <summary>
        ''' First letter M, P or X for expanded parent, collapsed parent or leaf; second letter B, T
        ''' or M for its place among siblings.
        ''' </summary>
        Public NodeSelfPrint As String
    End Structure
    ''' <summary>
    ''' Rows of SomeNodeData in visible top-to-bottom order, cleared and rebuilt on each
    ''' myIterateTopNodesPRINT call.
    ''' </summary>
    Public PrintArray As New ArrayList

#Region "Icon Handling"
    ''' <summary>
    ''' Fills IconList and IMAGE_NAME_TRACKER in step, so that tracker entry i names image i;
    ''' NodeImageSetup and the icon picker both depend on that pairing.
    ''' </summary>
    Public Sub myLoadIcons()
        Dim IconName As String
        Dim Icon As Image
        Dim FileCounter As Integer
        Dim IconFileList As String()

        IconFileList = myGetPathFileList(StartHere.ICON_FOLDER_PATH)

        FileCounter = 0
        For Each IconName In IconFileList
            ' Only these extensions are tried; any other file in the folder is passed over without
            ' a trace.
            Select Case Path.GetExtension(IconName)
                Case ".bmp", ".gif", ".png", ".ico"
                    Try
                        ' An image that fails to load throws before being added, and FileCounter
                        ' does not advance, so the list and the tracker stay aligned.
                        Icon = Image.FromFile(IconName)
                        myMainForm.IconList.Images.Add(Icon)
                        ' The tracker grows by one slot for each image actually added, keeping its
                        ' length equal to IconList's count.
                        ReDim Preserve IMAGE_NAME_TRACKER(FileCounter)
                        IMAGE_NAME_TRACKER(FileCounter) = Path.GetFileName(IconName)
                        FileCounter += 1
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' With no usable images, the embedded default is written into the folder if it is absent
        ' and becomes image 0. Its tracker name is what the ICON_DEFAULT_NAME text compare in
        ' NodeImageSetup expects.
        If myMainForm.IconList.Images.Count = 0 Then
            'Lets test the code below for having a default error if no images are in the folders.
            Dim FileInfo As System.IO.FileInfo
            Dim DefaultIcon As System.Drawing.Bitmap = GetEmbeddedBitmap("TreeViewOutliner.DefaultNodeImage.png")
            FileInfo = New System.IO.FileInfo(Path.Combine(ICON_FOLDER_PATH, ICON_DEFAULT_NAME))
            If FileInfo.Exists = False Then
                DefaultIcon.Save(Path.Combine(ICON_FOLDER_PATH, ICON_DEFAULT_NAME))
            End If
            myMainForm.IconList.Images.Add(GetEmbeddedBitmap("TreeViewOutliner.DefaultNodeImage.png"))
            ReDim Preserve IMAGE_NAME_TRACKER(0)
            IMAGE_NAME_TRACKER(0) = ICON_DEFAULT_NAME
        End If
    End Sub

    ''' <summary>
    ''' Returns the full paths of the files in path, and returns Nothing when that folder does not
    ''' exist; the icon folder is created on the way if needed.
    ''' </summary>
    Public Function myGetPathFileList(ByVal path As String) As String()

        Dim FileInfo As System.IO.FileInfo

        'First we check to see if the folder exists under this name.
        FileInfo = New System.IO.FileInfo(ICON_FOLDER_PATH)
        ' FileInfo.Exists is False for a directory, so CreateDirectory runs on every call; it does
        ' nothing when the folder is already there.
        If FileInfo.Exists = False Then
            System.IO.Directory.CreateDirectory(ICON_FOLDER_PATH)
        End If

        If System.IO.Directory.Exists(path) = True Then
            myGetPathFileList = System.IO.Directory.GetFiles(path)
        End If

    End Function

#End Region

#Region "Right Clicking on Tree View Setups"
    ''' <summary>
    ''' Builds the tree's context menu in display order; Index is both the insert position and, for
    ''' the first two items, the toolbar image used (0 and 1).
    ''' </summary>
    Public Sub myFillMnuTreeRightClick()
        Dim myMenuItem As myMenuItem
        Dim SplitterMenu As MenuItem
        Dim MenuText As String
        Dim Index As Integer = 0
        Dim ToolBarImageIndex As Integer

        MenuText = "Add Child Node"
        ' Each menu icon is made from a toolbar bitmap's handle, so ToolBarIcons must already hold
        ' images at the indexes used here.
        myMenuItem = New myMenuItem(MenuText, Nothing, Shortcut.None, Icon.FromHandle(CType(myMainForm.ToolBarIcons.Images(Index), Bitmap).GetHicon))
        AddHandler myMenuItem.Click, AddressOf myMnuTreeRightClickHandler
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, myMenuItem)
        Index += 1

        MenuText = "Add Parent Node"
        myMenuItem = New myMenuItem(MenuText, Nothing, Shortcut.None, Icon.FromHandle(CType(myMainForm.ToolBarIcons.Images(Index), Bitmap).GetHicon))
        AddHandler myMenuItem.Click, AddressOf myMnuTreeRightClickHandler
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, myMenuItem)
        Index += 1

        ' From here on, items reuse the image index of the matching toolbar button, so a changed
        ' toolbar image carries over to the menu.
        ToolBarImageIndex = myMainForm.RenameNode.ImageIndex
        MenuText = "Rename Selected Node"
        myMenuItem = New myMenuItem(MenuText, Nothing, Shortcut.None, Icon.FromHandle(CType(myMainForm.ToolBarIcons.Images(ToolBarImageIndex), Bitmap).GetHicon))
        AddHandler myMenuItem.Click, AddressOf myMnuTreeRightClickHandler
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, myMenuItem)
        Index += 1

        ToolBarImageIndex = myMainForm.ToggleBold.ImageIndex
        MenuText = "Toggle Bold Style"
        myMenuItem = New myMenuItem(MenuText, Nothing, Shortcut.None, Icon.FromHandle(CType(myMainForm.ToolBarIcons.Images(ToolBarImageIndex), Bitmap).GetHicon))
        AddHandler myMenuItem.Click, AddressOf myMnuTreeRightClickHandler
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, myMenuItem)
        Index += 1

        ' A "-" caption makes a separator; Index still advances so the items after it keep their
        ' order.
        SplitterMenu = New MenuItem("-")
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, SplitterMenu)
        Index += 1

        ToolBarImageIndex = myMainForm.DeleteNode.ImageIndex
        MenuText = "Delete Selected Node"
        myMenuItem = New myMenuItem(MenuText, Nothing, Shortcut.None, Icon.FromHandle(CType(myMainForm.ToolBarIcons.Images(ToolBarImageIndex), Bitmap).GetHicon))
        AddHandler myMenuItem.Click, AddressOf myMnuTreeRightClickHandler
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, myMenuItem)
        Index += 1

        ToolBarImageIndex = 7
        MenuText = "Change Icon..."
        myMenuItem = New myMenuItem(MenuText, Nothing, Shortcut.None, Icon.FromHandle(CType(myMainForm.ToolBarIcons.Images(ToolBarImageIndex), Bitmap).GetHicon))
        AddHandler myMenuItem.Click, AddressOf myMnuTreeRightClickHandler
        myMainForm.mnuTreeViewRight.MenuItems.Add(Index, myMenuItem)
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's caption, so each case text must match the caption given in
    ''' myFillMnuTreeRightClick exactly.
    ''' </summary>
    Private Sub myMnuTreeRightClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpMenuItem As myMenuItem = CType(sender, myMenuItem)
        Dim MenuInfo As String = tmpMenuItem.Text

        Select Case MenuInfo
            Case "Add Child Node"
                myMenuAndToolbarHandler("AddChild")
            Case "Add Parent Node"
                myMenuAndToolbarHandler("AddParent")
            Case "Delete Selected Node"
                myMenuAndToolbarHandler("DeleteNode")
            Case "Change Icon..."
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                ' The picker opens 30 pixels right of the node's left edge, level with its top,
                ' relative to the main form.
                Dim X = myMainForm.treeMainTree.SelectedNode.Bounds.X + 30
                Dim Y = myMainForm.treeMainTree.SelectedNode.Bounds.Y
                myShowIconSelectMenu(myMainForm, New Point(X, Y))
            Case "Rename Selected Node"
                myMenuAndToolbarHandler("RenameNode")
            Case "Toggle Bold Style"
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                myMenuAndToolbarHandler("ToggleBold")
                ' Refreshes the toolbar so the bold button's pushed state follows the node's new
                ' font.
                myEnableDisableToolbarButtons(myMainForm.treeMainTree.SelectedNode)
        End Select
        tmpMenuItem = Nothing
    End Sub

#End Region

#Region "Icon Selector Menu Setups"
    ''' <summary>
    ''' Adds one picker item per loaded image, in IconList order, so a menu item's Index equals its
    ''' image index and its caption is the tracker file name.
    ''' </summary>
    Public Sub myFillIconSelectorMenu()

        Dim FolderName As String
        Dim ImageForButton As Icon
        Dim myMenuItem As myMenuItem
        Dim intIndex As Integer
        For intIndex = 0 To myMainForm.IconList.Images.Count - 1
            ImageForButton = Icon.FromHandle(CType(myMainForm.IconList.Images(intIndex), Bitmap).GetHicon)
            FolderName = IMAGE_NAME_TRACKER(intIndex)
            myMenuItem = New myMenuItem("icon", Nothing, Shortcut.None, ImageForButton)
            ' The caption is replaced with the file name because the click handler stores that
            ' caption as the node's Tag.
            myMenuItem.Text = FolderName

            myMainForm.mnuIconSelector.MenuItems.Add(intIndex, myMenuItem)
            AddHandler myMenuItem.Click, AddressOf myIconSelectorMenuHandler
        Next
    End Sub

    ''' <summary>
    ''' Applies the chosen image to the selected node, relying on menu position matching image
    ''' index.
    ''' </summary>
    Private Sub myIconSelectorMenuHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        'Code to add image according to menu selection.
        Dim tmpMenuItem As myMenuItem = CType(sender, myMenuItem)

        myMainForm.treeMainTree.SelectedNode.ImageIndex = tmpMenuItem.Index
        myMainForm.treeMainTree.SelectedNode.SelectedImageIndex = tmpMenuItem.Index
        ' The lowercased file name kept in Tag is what NodeImageSetup later matches,
        ' case-insensitively, to find the image again after the icon list changes.
        myMainForm.treeMainTree.SelectedNode.Tag = tmpMenuItem.Text.ToLower
        myOpenFileHasChanged()
        tmpMenuItem = Nothing
    End Sub

#End Region

#Region "Toolbar and Menu Handling"
    ''' <summary>
    ''' Central command dispatcher for toolbar buttons and menus; inText must be one of the case
    ''' strings, and any other value does nothing.
    ''' </summary>
    Public Sub myMenuAndToolbarHandler(ByVal inText As String)
        'End any current editing to make sure the new node text gets saved before moving to new file.
        ' Only a node being edited is ended: Mono's EndEdit throws when the tree has never edited one.
        If Not myMainForm.treeMainTree.SelectedNode Is Nothing AndAlso myMainForm.treeMainTree.SelectedNode.IsEditing Then myMainForm.treeMainTree.SelectedNode.EndEdit(True)

        Select Case inText
            Case "NewFile"
                ' An untitled file is asked about only when it holds nodes, so a flag kept from the
                ' last run asks nothing at start.
                If OPTIONS_DATA.CurrentFile <> "" Or myMainForm.treeMainTree.Nodes.Count > 0 Then
                    myPromptForSaveIfNeeded()
                End If

                ' The tree is cleared only after the prompt, so a save chosen there still writes
                ' the old nodes.
                myMainForm.treeMainTree.Nodes.Clear()
                myUpdateWindowTitle(myMainForm, "Untitled.tvo")
                OPTIONS_DATA.CurrentFile = ""
                OPTIONS_DATA.CurrentFileNeedsSave = False

            Case "OpenFile"
                myFileDialogHandler.myOpenFileDialog()
            Case "SaveFile"
                myFileDialogHandler.mySaveOnlyChecker()
            Case "AddParent"
                myAddParentNode(myMainForm.treeMainTree)
            Case "AddChild"
                myAddChildNode(myMainForm.treeMainTree)
            Case "DeleteNode"
                myDeleteNode(myMainForm.treeMainTree)
            Case "MoveNodeRight", "MoveNodeLeft", "MoveNodeUp", "MoveNodeDown"
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                ' The file is marked changed before the move runs.
                myOpenFileHasChanged()
                myMoveNode(inText, myMainForm.treeMainTree, myMainForm.treeMainTree.SelectedNode)
            Case "ExpandAll"
                myMainForm.treeMainTree.ExpandAll()
            Case "CollapseAll"
                myMainForm.treeMainTree.CollapseAll()
                ' After collapsing, the first visible node is selected so a selection still
                ' exists.
                myMainForm.treeMainTree.SelectedNode = myMainForm.treeMainTree.TopNode
            Case "ExpandSelected"
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                myMainForm.treeMainTree.SelectedNode.ExpandAll()
            Case "CollapseSelected"
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                myMainForm.treeMainTree.SelectedNode.Collapse()
            Case "RenameNode"
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                If Not myMainForm.treeMainTree.SelectedNode Is Nothing Then myMainForm.treeMainTree.SelectedNode.BeginEdit()
            Case "ToggleBold"
                If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
                myOpenFileHasChanged()
                If Not myMainForm.treeMainTree.SelectedNode Is Nothing Then myNodeBoldToggle(myMainForm.treeMainTree.SelectedNode)
            Case "DeleteChecked"
                myDeleteAllCheckedNodes()
        End Select
    End Sub

    ''' <summary>
    ''' Flips bold on the selected node, then re-seats inNode at its own index; callers pass the
    ''' selected node, so both refer to the same node.
    ''' </summary>
    Public Sub myNodeBoldToggle(ByVal inNode As TreeNode)
        Dim objTreeview As TreeView
        Dim intIndex As Integer
        Dim objParentNode As TreeNode

        objTreeview = myMainForm.treeMainTree
        If objTreeview.SelectedNode Is Nothing Then Exit Sub
        ' Requires NodeFont to be set; the add routines here give every new node a regular font.
        If objTreeview.SelectedNode.NodeFont.Bold Then
            objTreeview.SelectedNode.NodeFont = New Font(objTreeview.Font, FontStyle.Regular)
        Else
            objTreeview.SelectedNode.NodeFont = New Font(objTreeview.Font, FontStyle.Bold)
        End If

        ' Store the index of the selected node.
        intIndex = inNode.Index

        ' Check whether the parent collection contains the selected node,
        ' and remove it if it does.
        If inNode.Parent Is Nothing Then
            inNode.Remove()
            objTreeview.Nodes.Insert(intIndex, inNode)
        Else
            objParentNode = inNode.Parent
            inNode.Remove()
            objParentNode.Nodes.Insert(intIndex, inNode)
        End If

        ' Select the node to move.
        objTreeview.SelectedNode = inNode
        objTreeview = Nothing

    End Sub

    ''' <summary>
    ''' Removes every checked node together with its whole subtree, after an optional confirmation;
    ''' always returns True.
    ''' </summary>
    Public Function myDeleteAllCheckedNodes() As Boolean
        Dim blnRunOnce As Boolean = True
        Dim myResult As Microsoft.VisualBasic.MsgBoxResult

        ' No case in myIterateChildNodes handles "DeleteCheckedNodes", so this walk's only effect
        ' is the save prompt that myIterateTopNodes runs at its end.
        myIterateTopNodes(myMainForm.treeMainTree, "DeleteCheckedNodes")
        myResult = MsgBoxResult.No

        If OPTIONS_DATA.ConfirmDeleteCheckedNodes = True Then
            myResult = MsgBox("Are you sure you want to delete all of the CHECKED nodes?" & vbCr & vbCr & "WARNING: If a checked node has child nodes under it, " & vbCr & "they will be deleted too, even if they are not checked!" & vbCr & vbCr & "NOTE: You can disable this warning in the Options window." & vbCr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        Else
            myResult = MsgBoxResult.Yes
        End If

        If myResult = MsgBoxResult.Yes Then

            ' Each pass removes at most one checked node and then stops, and the loop repeats
            ' until a pass finds none; for example, two separate checked nodes take three passes.
            While blnRunOnce = True
                blnRunOnce = myIterateTopNodesToDelete(myMainForm.treeMainTree)
            End While

        End If
        Return True

    End Function

    ''' <summary>
    ''' Returns True right after the first removal, so the For Each stops before it goes on over a
    ''' collection that has just changed.
    ''' </summary>
    Public Function myIterateTopNodesToDelete(ByVal inTreeView As TreeView) As Boolean
        Dim treeNode As TreeNode

        For Each treeNode In inTreeView.Nodes
            If myIterateChildNodesToDeleteChecked(treeNode) = True Then Return True

        Next
        Return False
    End Function

    Public Function myIterateChildNodesToDeleteChecked(ByVal n As TreeNode) As Boolean
        Dim ChildNode As TreeNode

        ' A checked node is removed without looking at its children, so unchecked descendants go
        ' with it.
        If n.Checked = True Then
            n.Remove()
            myOpenFileHasChanged()
            Return True
        Else

            For Each ChildNode In n.Nodes
                If myIterateChildNodesToDeleteChecked(ChildNode) = True Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Applies inCommand to every node depth-first, then offers to save; the function sets no
    ''' return value.
    ''' </summary>
    Public Function myIterateTopNodes(ByVal inTreeView As TreeView, ByVal inCommand As String) As TreeNode()

        Dim TopNode As TreeNode

        For Each TopNode In inTreeView.Nodes
            myIterateChildNodes(TopNode, inCommand)
        Next
        myPromptForSaveIfNeeded()

    End Function

    ''' <summary>
    ''' Runs inCommand on n, then recurses into all of n's children whether they are expanded or
    ''' not.
    ''' </summary>
    Public Function myIterateChildNodes(ByVal n As TreeNode, ByVal inCommand As String) As TreeNode

        Dim oneSubNode As TreeNode

        Dim intImageIndex As Integer = -1
        Dim tmpIndex As Integer

        Select Case inCommand
            Case "NodeImageSetup"
                ' A node with an image and a non-default Tag is looked up by name; every other
                ' node has its Tag cleared and its image index set to -1.
                If n.ImageIndex <> -1 And StrComp(n.Tag, ICON_DEFAULT_NAME, CompareMethod.Text) <> 0 Then
                    For tmpIndex = 0 To IMAGE_NAME_TRACKER.Length - 1
                        'Checks to find a match in the images that exist in the listbox already.
                        If StrComp(IMAGE_NAME_TRACKER(tmpIndex), n.Tag, CompareMethod.Text) = 0 Then
                            intImageIndex = tmpIndex
                            Exit For
                        End If
                    Next
                    'Now we do have a match so we apply the image to the selected node.
                    If n.ImageIndex <> intImageIndex Then
                        n.ImageIndex = intImageIndex
                        n.SelectedImageIndex = intImageIndex
                    End If
                Else
                    n.Tag = ""
                    n.ImageIndex = intImageIndex
                End If
            ' This command does no work per node, but the recursion below still visits the whole
            ' tree.
            Case "PrintNodes"

        End Select

        For Each oneSubNode In n.Nodes
            myIterateChildNodes(oneSubNode, inCommand)
        Next
    End Function

#End Region

#Region "Node Adding and Deleting"
    ''' <summary>
    ''' Adds a sibling right after the selected node, or a new top-level node when the tree is empty
    ''' or nothing is selected, and then starts editing its label.
    ''' </summary>
    Public Sub myAddParentNode(ByVal inTree As TreeView)

        ' GetNodeCount(True) counts nested nodes too, so an unregistered copy stops at 10 nodes in
        ' total.
        If Not IS_PROGRAM_REGISTERED And inTree.GetNodeCount(True) > 9 Then
            MsgBox("You can only have up to 10 nodes in the evaluation version." & vbCr & "The registered version has no limits and is ONLY $5 to register." & vbCr & vbCr & "Please register " & PROGRAM_NAME & " today!", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        Dim newNode As New TreeNode("New Node")
        newNode.NodeFont = New Font(inTree.Font, FontStyle.Regular)
        Dim newNodeParent As New TreeNode("New Node")
        newNodeParent.NodeFont = New Font(inTree.Font, FontStyle.Regular)
        'Lets see if no nodes exist, or no nodes are selected
        If inTree.GetNodeCount(True) = 0 Or inTree.SelectedNode Is Nothing Then
            inTree.Nodes.Add(newNode)
            inTree.SelectedNode = newNode
        Else
            'Lets see if there is no parent node for the selected node.
            If inTree.SelectedNode.Parent Is Nothing Then
                ' Index + 1 places the new node directly below the selected one among its
                ' siblings.
                inTree.Nodes.Insert(inTree.SelectedNode.Index + 1, newNodeParent)
                inTree.SelectedNode = newNodeParent
            Else
                inTree.SelectedNode.Parent.Nodes.Insert(inTree.SelectedNode.Index + 1, newNodeParent)
                inTree.SelectedNode = newNodeParent
            End If
        End If
        'Start the editing of the tree view
        inTree.SelectedNode.BeginEdit()

    End Sub

    ''' <summary>
    ''' Adds a node as the last child of the selected node and starts editing it; with nothing
    ''' selected it adds through myAddParentNode instead.
    ''' </summary>
    Public Sub myAddChildNode(ByVal inTree As TreeView)
        If Not IS_PROGRAM_REGISTERED And inTree.GetNodeCount(True) > 9 Then
            MsgBox("You can only have up to 10 nodes in the evaluation version." & vbCr & "The registered version has no limits and is ONLY $5 to register." & vbCr & vbCr & "Please register " & PROGRAM_NAME & " today!", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        Dim newNode As New TreeNode("New Node")
        newNode.NodeFont = New Font(inTree.Font, FontStyle.Regular)

        'Lets see if no nodes are available, or nothing is selected.
        If inTree.GetNodeCount(True) = 0 Or inTree.SelectedNode Is Nothing Then
            myAddParentNode(inTree)
        Else
            inTree.SelectedNode.Nodes.Add(newNode)
            inTree.SelectedNode = newNode
        End If
        inTree.SelectedNode.BeginEdit()
    End Sub

    ''' <summary>
    ''' Removes the selected node and all its descendants, asking first unless ConfirmNodeDelete is
    ''' off; with nothing selected it does nothing.
    ''' </summary>
    Public Sub myDeleteNode(ByVal inTree As TreeView)
        Dim myResult As MsgBoxResult = MsgBoxResult.No

        If Not inTree.SelectedNode Is Nothing Then
            If OPTIONS_DATA.ConfirmNodeDelete Then
                ' The count shown covers every descendant at all depths, not only direct children.
                myResult = MsgBox("Are you sure you want to delete the selected node and sub nodes?" & vbCr & "Name: """ & inTree.SelectedNode.Text & """     Number of Sub Nodes: " & inTree.SelectedNode.GetNodeCount(True), MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            Else
                myResult = MsgBoxResult.Yes
            End If

            If myResult = MsgBoxResult.Yes Then
                myOpenFileHasChanged()
                inTree.SelectedNode.Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves inNode one step in the named direction and reselects it; Right and Up need a previous
    ''' sibling and Down needs a next one, which myEnableDisableToolbarButtons enforces by disabling
    ''' those buttons.
    ''' </summary>
    Public Sub myMoveNode(ByVal inButtonText As String, ByVal inTree As TreeView, ByVal inNode As TreeNode)
        Select Case inButtonText
            Case "MoveNodeRight"
                'Code adapted from the original
                ' MSDN: TreeView Control (Windows Forms), found at:
                'http://msdn.microsoft.com/library/default.asp?url=/library/en-us/tvcore/html/OBJView2001TreeView.asp
                'Please note that the original code was not designed to move
                'a node to the right it has been altered to do so.

                Dim tmpPrevNode As TreeNode
                ' Moving right makes the node the last child of its previous sibling, one level
                ' deeper.
                tmpPrevNode = inNode.PrevNode
                inNode.Remove()
                tmpPrevNode.Nodes.Add(inNode)
                ' Select the node to move.
                inTree.SelectedNode = inNode
            Case "MoveNodeLeft"
                If Not inNode.Parent Is Nothing Then
                    ' Determine the index of the parent.
                    Dim intParentIndex As Integer
                    Dim objParentNode As TreeNode
                    ' Store the index of the parent of the selected node.
                    intParentIndex = inTree.SelectedNode.Parent.Index

                    ' Check whether the grandparent collection contains the selected node,
                    ' and remove it if it does.
                    If inNode.Parent.Parent Is Nothing Then
                        inNode.Remove()
                        inTree.Nodes.Insert(intParentIndex + 1, inNode)
                    Else
                        objParentNode = inTree.SelectedNode.Parent.Parent
                        inNode.Remove()
                        objParentNode.Nodes.Insert(intParentIndex + 1, inNode)
                    End If

                    ' Select the node in a new location.
                    inTree.SelectedNode = inNode
                End If
            Case "MoveNodeUp"
                Dim intIndex As Integer
                Dim objParentNode As TreeNode

                ' Store the index of the previous node.
                intIndex = inNode.PrevNode.Index

                ' Check whether the parent collection contains the selected node,
                ' and remove it if it does.
                If inNode.Parent Is Nothing Then
                    inNode.Remove()
                    inTree.Nodes.Insert(intIndex, inNode)
                Else
                    objParentNode = inNode.Parent
                    inNode.Remove()
                    objParentNode.Nodes.Insert(intIndex, inNode)
                End If

                ' Select the node to move.
                inTree.SelectedNode = inNode

            Case "MoveNodeDown"
                Dim intIndex As Integer
                Dim objParentNode As TreeNode

                ' Store the index of the next node.
                intIndex = inNode.NextNode.Index

                ' Check whether the parent collection contains the selected node,
                ' and remove it if it does.
                If inNode.Parent Is Nothing Then
                    inNode.Remove()
                    inTree.Nodes.Insert(intIndex, inNode)
                Else
                    objParentNode = inNode.Parent
                    inNode.Remove()
                    objParentNode.Nodes.Insert(intIndex, inNode)
                End If

                ' Select the node to move.
                inTree.SelectedNode = inNode
        End Select
    End Sub

    ''' <summary>
    ''' Enables each move button only when the move has a target, and sets the bold button's pushed
    ''' state to match inNode's font.
    ''' </summary>
    Public Sub myEnableDisableToolbarButtons(ByVal inNode As TreeNode)
        If myMainForm.treeMainTree.SelectedNode Is Nothing Then Exit Sub
        'Turn off and on the move node buttons according to what node is selected, 
        'and if it can move in that direction or not.

        If inNode.PrevNode Is Nothing Then
            myMainForm.MoveNodeRight.Enabled = False
        Else
            myMainForm.MoveNodeRight.Enabled = True
        End If

        If inNode.Parent Is Nothing Then
            myMainForm.MoveNodeLeft.Enabled = False
        Else
            myMainForm.MoveNodeLeft.Enabled = True
        End If

        If inNode.PrevNode Is Nothing Then
            myMainForm.MoveNodeUp.Enabled = False
        Else
            myMainForm.MoveNodeUp.Enabled = True
        End If

        If inNode.NextNode Is Nothing Then
            myMainForm.MoveNodeDown.Enabled = False
        Else
            myMainForm.MoveNodeDown.Enabled = True
        End If

        If inNode.NodeFont.Bold Then myMainForm.ToggleBold.Pushed = True Else myMainForm.ToggleBold.Pushed = False

    End Sub

    ''' <summary>
    ''' Opens the icon picker at inPoint relative to inForm, which must be a Control.
    ''' </summary>
    Public Sub myShowIconSelectMenu(ByVal inForm As Object, ByVal inPoint As Point)
        myMainForm.mnuIconSelector.Show(CType(inForm, Control), inPoint)
    End Sub

    ''' <summary>
    ''' Sets the needs-save flag and stars the title only on the first change; later calls do
    ''' nothing until a save clears the flag.
    ''' </summary>
    Public Sub myOpenFileHasChanged()
        If Not OPTIONS_DATA.CurrentFileNeedsSave Then
            OPTIONS_DATA.CurrentFileNeedsSave = True
            ' A blank current file name means the tree has not been saved yet, so the title shows
            ' the untitled name.
            If Trim(OPTIONS_DATA.CurrentFile) = "" Then
                myUpdateWindowTitle(myMainForm, "Untitled.tvo*")
            Else
                myUpdateWindowTitle(myMainForm, System.IO.Path.GetFileName(OPTIONS_DATA.CurrentFile) & "*")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only when there are unsaved changes.
    ''' </summary>
    Public Sub myPromptForSaveIfNeeded()
        Dim myResult As MsgBoxResult = MsgBoxResult.No

        If OPTIONS_DATA.CurrentFileNeedsSave Then
            ' With SaveWhenExit on, the file is saved with no question asked.
            If OPTIONS_DATA.SaveWhenExit Then
                myFileDialogHandler.mySaveOnlyChecker()
                Exit Sub
            End If

            myResult = MsgBox("The current file has not been saved, would you like to save now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If myResult = MsgBoxResult.Yes Then
                myFileDialogHandler.mySaveOnlyChecker()
            End If
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Rebuilds PrintArray from scratch, one row per visible node in display order.
    ''' </summary>
    Public Sub myIterateTopNodesPRINT(ByVal inTreeView As TreeView)
        Dim TopNode As TreeNode
        PrintArray.Clear()
        For Each TopNode In inTreeView.Nodes
            'Whatever you are going to print must be FULLY appended to here.
            myIterateChildNodesPRINT(TopNode)
        Next
    End Sub

    ''' <summary>
    ''' Adds n's row, then recurses into its children only when n is expanded, so collapsed branches
    ''' produce no rows.
    ''' </summary>
    Public Sub myIterateChildNodesPRINT(ByVal n As TreeNode)
        Dim tmpIndex As Integer = 0
        If n.ImageIndex <> -1 Then tmpIndex = n.ImageIndex
        Dim tmpSomeNodeData As New SomeNodeData
        tmpSomeNodeData.NodeName = n.Text
        tmpSomeNodeData.NodeIndex = tmpIndex
        tmpSomeNodeData.NodeX = n.Bounds.Location.X
        tmpSomeNodeData.NodeFont = n.NodeFont

        ' Top-level nodes have no ancestors, so their NodeParentPrints stays Nothing.
        If n.Parent Is Nothing = False Then
            Dim tmpParent As TreeNode = n.Parent
            myCheckParentLine(tmpParent, tmpSomeNodeData)
        End If

        ' GetNodeCount(True) is above zero exactly when n has at least one child, so this splits
        ' parents from leaves.
        If n.GetNodeCount(True) > 0 Then
            If n.IsExpanded Then
                tmpSomeNodeData.NodeSelfPrint = "M"
            Else
                tmpSomeNodeData.NodeSelfPrint = "P"
            End If
        Else
            tmpSomeNodeData.NodeSelfPrint = "X"
        End If

        ' Last sibling wins over first top-level node: a lone top-level leaf gets "XB", and an
        ' expanded parent that is its parent's last child gets "MB".
        If n.NextNode Is Nothing = True Then
            tmpSomeNodeData.NodeSelfPrint += "B"
        ElseIf n.PrevNode Is Nothing = True And n.Parent Is Nothing Then
            tmpSomeNodeData.NodeSelfPrint += "T"
        ElseIf n.PrevNode Is Nothing = True And n.Parent Is Nothing = False Then
            tmpSomeNodeData.NodeSelfPrint += "M"
        Else
            tmpSomeNodeData.NodeSelfPrint += "M"
        End If

        tmpSomeNodeData.NodeChecked = n.Checked
        PrintArray.Add(tmpSomeNodeData)


        ''Now code to print our pretties.  
        If n.IsExpanded Then
            Dim ChildNode As TreeNode
            For Each ChildNode In n.Nodes
                myIterateChildNodesPRINT(ChildNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks up from n to the root, appending one digit per level to nd, which is passed ByRef so
    ''' the caller's row receives the digits.
    ''' </summary>
    Public Sub myCheckParentLine(ByRef n As TreeNode, ByRef nd As SomeNodeData)
        If n.NextNode Is Nothing = False Then
            ' For example, a node whose parent has a later sibling and whose grandparent is the
            ' last top-level node ends with "10".
            nd.NodeParentPrints += "1"
        Else
            nd.NodeParentPrints += "0"
        End If

        If n.Parent Is Nothing = False Then
            myCheckParentLine(n.Parent, nd)
        End If
    End Sub
End Module

''' <summary>
''' Editing the outline: adding, renaming, bold, deleting, checking, moving, expanding, dragging,
''' icons and the right-click menu.
''' </summary>
Public Class NodeTests

    <Fact>
    Public Sub AddNodes_TheNewNodeIsEditedAndTheEvaluationStopsAtTen()
        RunUi(Sub()
                  StartForm()
                  ClickToolbar(myMainForm.AddParent) : TypeNodeName("A")
                  ClickToolbar(myMainForm.AddChild) : TypeNodeName("A1")
                  ClickToolbar(myMainForm.AddParent) : TypeNodeName("A2")
                  ' With no node selected, the second item of the right-click menu adds a node,
                  ' and B lands at the top level after A.
                  myMainForm.treeMainTree.SelectedNode = Nothing
                  myMainForm.mnuTreeViewRight.MenuItems(1).PerformClick()
                  ' A new node goes straight into label editing, so its name is typed at once.
                  Assert.True(myMainForm.treeMainTree.SelectedNode.IsEditing)
                  TypeNodeName("B")
                  Assert.Equal("A(A1,A2),B", Shape(myMainForm.treeMainTree.Nodes))
                  ' The four named nodes (A, A1, A2 and B) plus C1 to C6 make 10, the evaluation
                  ' limit.
                  For i As Integer = 1 To 6
                      ClickToolbar(myMainForm.AddChild) : TypeNodeName("C" & i)
                  Next
                  ' Each refused add opens one window, and both are answered with OK.
                  Answer(Press("OK"), Press("OK"))
                  ClickToolbar(myMainForm.AddParent)
                  ClickToolbar(myMainForm.AddChild)
                  Assert.Equal(2, AnsweredCaptions.Count)
                  ' Neither add past the limit went through, so the count stays at 10.
                  Assert.Equal(10, myMainForm.treeMainTree.GetNodeCount(True))
              End Sub)
    End Sub

    <Fact>
    Public Sub Rename_F2EditsTheSelectedNode()
        RunUi(Sub()
                  StartForm(WriteOutline("rename.tvo", "A"))
                  SelectNode("A")
                  ' PressKey raises KeyDown on the form, not on the tree, so the form's key
                  ' handling is what starts the edit.
                  PressKey(Keys.F2)
                  TypeNodeName("Renamed")
                  Assert.Equal("Renamed", Shape(myMainForm.treeMainTree.Nodes))
                  ' A rename marks the file changed, like any other edit.
                  Assert.Equal("rename.tvo* - Tree View Outliner", myMainForm.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub ToggleBold_TheButtonShowsTheSelectedNodesState()
        RunUi(Sub()
                  StartForm(WriteOutline("bold.tvo", "A", " A1", " A2"))
                  SelectNode("A2")
                  ' WriteOutline gives every node a Regular font, so A2 starts out not bold and
                  ' the button starts up.
                  Assert.False(myMainForm.ToggleBold.Pushed)
                  ' The fourth right-click item toggles bold like the toolbar button, and the
                  ' button's Pushed state follows.
                  myMainForm.mnuTreeViewRight.MenuItems(3).PerformClick()
                  Assert.True(FindNode("A2").NodeFont.Bold)
                  Assert.True(myMainForm.ToggleBold.Pushed)
                  SelectNode("A1")
                  ' Selecting another node sets the button from that node's font, here A1's
                  ' regular one.
                  Assert.False(myMainForm.ToggleBold.Pushed)
                  Assert.Equal("A(A1,A2)", Shape(myMainForm.treeMainTree.Nodes))
              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteNode_TakesItsChildrenAndAsksAsTheOptionSays()
        RunUi(Sub()
                  StartForm(WriteOutline("delete.tvo", "A", " A1", "B"))
                  SelectNode("A")
                  ' No keeps A on the first Delete, and Yes lets the second Delete take A together
                  ' with its child A1.
                  Answer(Press("No"), Press("Yes"))
                  PressKey(Keys.Delete)
                  Assert.Equal("A(A1),B", Shape(myMainForm.treeMainTree.Nodes))
                  PressKey(Keys.Delete)
                  Assert.Equal("B", Shape(myMainForm.treeMainTree.Nodes))
                  ' With confirmation off, the sixth right-click item deletes B without a window,
                  ' so the count stays at 2.
                  OPTIONS_DATA.ConfirmNodeDelete = False
                  SelectNode("B")
                  myMainForm.mnuTreeViewRight.MenuItems(5).PerformClick()
                  Assert.Equal(0, myMainForm.treeMainTree.Nodes.Count)
                  Assert.Equal(2, AnsweredCaptions.Count)
              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteChecked_CheckedNodesTurnGreyAndGoWithTheirChildren()
        RunUi(Sub()
                  StartForm(WriteOutline("checked.tvo", "A", " A1", "B", " B1", "C"))
                  FindNode("B").Checked = True
                  FindNode("A1").Checked = True
                  ' A checked node is drawn in GrayText, and unchecking it turns it back to
                  ' WindowText.
                  Assert.Equal(SystemColors.GrayText, FindNode("B").ForeColor)
                  FindNode("A1").Checked = False
                  Assert.Equal(SystemColors.WindowText, FindNode("A1").ForeColor)
                  FindNode("C").Checked = True
                  ' one save question for the whole tree, then the confirmation; the last answer is
                  ' for a question asked again
                  Answer(Press("No"), Press("Yes"), Press("No"))
                  ' B goes with its child B1, and C goes too, while A1 was unchecked again, so
                  ' only A(A1) remains.
                  ClickToolbar(myMainForm.DeleteChecked)
                  ' Only two windows open, so the third queued No is left unused.
                  Assert.Equal(2, AnsweredCaptions.Count)
                  Assert.Equal("A(A1)", Shape(myMainForm.treeMainTree.Nodes))
              End Sub)
    End Sub

    <Fact>
    Public Sub MoveNode_NestedNodesMoveOnceAndTheButtonsFollow()
        RunUi(Sub()
                  ' The shape is A with children A1, A2 and A3, A2 with child A2a, and B at the
                  ' top level.
                  StartForm(WriteOutline("move.tvo", "A", " A1", " A2", "  A2a", " A3", "B"))
                  Dim myForm As Form1 = myMainForm
                  SelectNode("A2")
                  ' A2a moves with A2. Once A2 is A's first child there is nothing above it, so Up
                  ' and Right are both disabled.
                  ClickToolbar(myForm.MoveNodeUp)
                  Assert.Equal("A(A2(A2a),A1,A3),B", Shape(myForm.treeMainTree.Nodes))
                  Assert.False(myForm.MoveNodeUp.Enabled Or myForm.MoveNodeRight.Enabled)
                  ClickToolbar(myForm.MoveNodeDown)
                  Assert.Equal("A(A1,A2(A2a),A3),B", Shape(myForm.treeMainTree.Nodes))
                  ' Right makes A2 the last child of the sibling above it, A1. As A1's only child
                  ' it cannot go down.
                  ClickToolbar(myForm.MoveNodeRight)
                  Assert.Equal("A(A1(A2(A2a)),A3),B", Shape(myForm.treeMainTree.Nodes))
                  Assert.False(myForm.MoveNodeDown.Enabled)
                  ' Left takes a node out one level and puts it right after its former parent,
                  ' here after A1 under A.
                  ClickToolbar(myForm.MoveNodeLeft)
                  Assert.Equal("A(A1,A2(A2a),A3),B", Shape(myForm.treeMainTree.Nodes))
                  ClickToolbar(myForm.MoveNodeLeft)
                  Assert.Equal("A(A1,A3),A2(A2a),B", Shape(myForm.treeMainTree.Nodes))
                  ' At the top level Left is disabled, and the moved node is still the selected
                  ' one.
                  Assert.False(myForm.MoveNodeLeft.Enabled)
                  Assert.Same(FindNode("A2"), myForm.treeMainTree.SelectedNode)
                  SelectNode("A2a")
                  ClickToolbar(myForm.ToggleBold)
                  ' Shape lists a node twice if it stands twice, so the unchanged shape shows that
                  ' the moves left no copies. Toggling bold on A2a shows the grandchild is still
                  ' reachable.
                  Assert.Equal("A(A1,A3),A2(A2a),B", Shape(myForm.treeMainTree.Nodes))
                  Assert.True(FindNode("A2a").NodeFont.Bold)
              End Sub)
    End Sub

    <Fact>
    Public Sub ExpandAndCollapse_AllOrTheSelectedNode()
        RunUi(Sub()
                  StartForm(WriteOutline("expand.tvo", "A", " A1", "  A1a", "B", " B1"))
                  Dim myTree As TreeView = myMainForm.treeMainTree
                  ' ExpandAll also opens nested nodes such as A1, not only the top level.
                  ClickToolbar(myMainForm.ExpandAll)
                  Assert.True(FindNode("A1").IsExpanded And FindNode("B").IsExpanded)
                  ClickToolbar(myMainForm.CollapseAll)
                  Assert.False(FindNode("A").IsExpanded Or FindNode("B").IsExpanded)
                  ' After CollapseAll, A is the selected node, so ExpandSelected below acts on A
                  ' without a SelectNode.
                  Assert.Same(FindNode("A"), myTree.SelectedNode)
                  ClickToolbar(myMainForm.ExpandSelected)
                  ' ExpandSelected opens A and its descendant A1 but leaves the sibling B closed.
                  Assert.True(FindNode("A").IsExpanded And FindNode("A1").IsExpanded)
                  Assert.False(FindNode("B").IsExpanded)
                  ClickToolbar(myMainForm.CollapseSelected)
                  Assert.False(FindNode("A").IsExpanded)
              End Sub)
    End Sub

    <Fact>
    Public Sub Drag_MovesANodeOntoAnotherOrToTheEndButNotIntoItself()
        RunUi(Sub()
                  StartForm(WriteOutline("drag.tvo", "A", " A1", "B"))
                  Dim myTree As TreeView = myMainForm.treeMainTree
                  myTree.ExpandAll()
                  ' The drag handlers get screen coordinates, so the point is taken 4 pixels
                  ' inside the target node, or near the bottom left of the empty client area when
                  ' target is Nothing, and then converted.
                  Dim myDrag = Function(dragged As String, target As String, method As String) As DragEventArgs
                                   Dim myPoint As New Point(2, myTree.ClientSize.Height - 2)
                                   If target IsNot Nothing Then myPoint = FindNode(target).Bounds.Location + New Size(4, 4)
                                   myPoint = myTree.PointToScreen(myPoint)
                                   ' The effect starts as None, so after OnDragOver the Effect
                                   ' shows what the handler chose.
                                   Dim myArgs As New DragEventArgs(New DataObject(FindNode(dragged)), 0, myPoint.X, myPoint.Y, DragDropEffects.Move, DragDropEffects.None)
                                   Raise(myTree, method, myArgs)
                                   Return myArgs
                               End Function
                  ' Dragging A onto its own child A1 is refused with None, while A1 onto B is
                  ' allowed as Move.
                  Assert.Equal(DragDropEffects.None, myDrag("A", "A1", "OnDragOver").Effect)
                  Assert.Equal(DragDropEffects.Move, myDrag("A1", "B", "OnDragOver").Effect)
                  myDrag("A1", "B", "OnDragDrop")
                  Assert.Equal("A,B(A1)", Shape(myTree.Nodes))
                  ' OnDragOver comes before OnDragDrop, as in a real drag. A drop on empty space
                  ' puts A at the end of the top level.
                  myDrag("A", Nothing, "OnDragOver")
                  myDrag("A", Nothing, "OnDragDrop")
                  Assert.Equal("B(A1),A", Shape(myTree.Nodes))

                  ' a user's drag with the mouse of a node that is not selected, onto empty space
                  Dim myFrom As Point = myTree.PointToScreen(FindNode("A1").Bounds.Location + New Size(4, 4))
                  ' The end point is 5 pixels above the bottom of the client area, below every
                  ' node.
                  Dim myTo As Point = myTree.PointToScreen(New Point(FindNode("A1").Bounds.X + 4, myTree.ClientSize.Height - 5))
                  ' The external process holds the button down on A1 and moves it in steps with
                  ' short pauses before releasing. WaitFor keeps messages pumping meanwhile so the
                  ' tree sees each step.
                  Dim myMouse As Process = Process.Start("xdotool", String.Format("mousemove {0} {1} mousedown 1 sleep 0.3 mousemove {0} {2} sleep 0.3 mousemove {0} {3} sleep 0.3 mousemove {0} {4} sleep 0.3 mouseup 1", myFrom.X, myFrom.Y, myFrom.Y + 10, (myFrom.Y + myTo.Y) \ 2, myTo.Y))
                  Assert.True(WaitFor(Function() myMouse.HasExited))
                  ' A1 was B's child, so a drop on empty space takes it to the end of the top
                  ' level, giving B,A,A1.
                  Assert.True(WaitFor(Function() Shape(myTree.Nodes) = "B,A,A1"))
                  ' A1 was not selected when the drag began, yet it ends up selected, and the form
                  ' is still shown.
                  Assert.Same(FindNode("A1"), myTree.SelectedNode)
                  Assert.True(myMainForm.Visible)
              End Sub)
    End Sub

    <Fact>
    Public Sub Icons_FolderImagesBecomeChoicesKeptByName()
        RunUi(Sub()
                  ' Emptying the icon folder makes startup take the path where no images exist.
                  For Each myOld As String In Directory.GetFiles(ICON_FOLDER_PATH)
                      File.Delete(myOld)
                  Next
                  Try
                      ' with no images the default is written into the folder
                      StartForm()
                      ' With no images, startup writes the default icon into the folder, and the
                      ' tracker lists only that name.
                      Assert.True(File.Exists(Path.Combine(ICON_FOLDER_PATH, ICON_DEFAULT_NAME)))
                      Assert.Equal(New String() {ICON_DEFAULT_NAME}, IMAGE_NAME_TRACKER)
                      myMainForm.Dispose()
                      ' Removing the default means the next start sees only the two images written
                      ' below.
                      File.Delete(Path.Combine(ICON_FOLDER_PATH, ICON_DEFAULT_NAME))

                      For Each myName As String In New String() {"leaf.png", "star.png"}
                          Using myImage As New Bitmap(16, 16)
                              myImage.Save(Path.Combine(ICON_FOLDER_PATH, myName), Imaging.ImageFormat.Png)
                          End Using
                      Next
                      ' The tracker follows the folder listing's order, so indexes are looked up
                      ' in that order, not assumed.
                      Dim myOrder As String() = Array.ConvertAll(Directory.GetFiles(ICON_FOLDER_PATH), Function(f) Path.GetFileName(f))
                      Dim myFile As String = WriteOutline("icons.tvo", "A")
                      StartForm(myFile)
                      Assert.Equal(myOrder, IMAGE_NAME_TRACKER)
                      ' With images in the folder, no default is added, so the list holds exactly
                      ' the two.
                      Assert.Equal(2, myMainForm.IconList.Images.Count)
                      Assert.Equal("star.png", myMainForm.mnuIconSelector.MenuItems(Array.IndexOf(myOrder, "star.png")).Text)
                      SelectNode("A")
                      ' Menu items follow the tracker's order, so the index of star.png picks its
                      ' menu item.
                      myMainForm.mnuIconSelector.MenuItems(Array.IndexOf(myOrder, "star.png")).PerformClick()
                      myMainForm.mnuSave.PerformClick()
                      myMainForm.Dispose()

                      StartForm(myFile)
                      ' After reopening, Tag keeps the icon's file name, and ImageIndex is found
                      ' again from that name's place in the tracker.
                      Assert.Equal("star.png", FindNode("A").Tag)
                      Assert.Equal(Array.IndexOf(IMAGE_NAME_TRACKER, "star.png"), FindNode("A").ImageIndex)
                  Finally
                      For Each myOld As String In Directory.GetFiles(ICON_FOLDER_PATH)
                          File.Delete(myOld)
                      Next
                  End Try
              End Sub)
    End Sub

    <Fact>
    Public Sub RightClickMenu_NodeItemsHideWhenNoNodeIsUnderThePointer()
        RunUi(Sub()
                  StartForm(WriteOutline("menu.tvo", "A"))
                  Dim myTree As TreeView = myMainForm.treeMainTree
                  Dim myMenu As ContextMenu = myMainForm.mnuTreeViewRight
                  SelectNode("A")
                  ' A right click on empty space below A clears the selection.
                  Raise(myTree, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, myTree.ClientSize.Height - 5, 0))
                  Assert.Null(myTree.SelectedNode)
                  Raise(myMenu, "OnPopup", EventArgs.Empty)
                  ' Of the seven items, only the second, which adds a top-level node, shows when
                  ' no node is selected.
                  Assert.Equal("False True False False False False False", String.Join(" ", myMenu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Visible)))
                  SelectNode("A")
                  Raise(myMenu, "OnPopup", EventArgs.Empty)
                  ' With a node selected, every item shows again.
                  Assert.True(myMenu.MenuItems.Cast(Of MenuItem).All(Function(m) m.Visible))
              End Sub)
    End Sub

End Class

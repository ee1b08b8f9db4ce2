''' <summary>
''' New, Open, Save and Save As, through the menus and the toolbar.
''' </summary>
Public Class FileTests

    <Fact>
    Public Sub NewFile_AsksAboutUnsavedChangesAndClearsTheTree()
        RunUi(Sub()
                  ' The leading space in " A1" makes it a child of A, and checking A1 is the
                  ' change that leaves the file unsaved.
                  StartForm(WriteOutline("new.tvo", "A", " A1"))
                  FindNode("A1").Checked = True
                  ' The answer is queued before the click because the question is modal, so the
                  ' click returns only after the timer from Answer presses No.
                  Answer(Press("No"))
                  ClickToolbar(myMainForm.NewFile)
                  ' No save question was answered except this one, and answering No drops the
                  ' change instead of writing it.
                  Assert.Single(AnsweredCaptions)
                  Assert.Equal(0, myMainForm.treeMainTree.Nodes.Count)
                  Assert.Equal("Untitled.tvo - Tree View Outliner", myMainForm.Text)
                  Assert.Equal("", OPTIONS_DATA.CurrentFile)
                  ' an untitled file is marked when it changes, and asked about too
                  ClickToolbar(myMainForm.AddParent) : TypeNodeName("B")
                  ' The "*" after the file name in the title is how the form shows unsaved
                  ' changes.
                  Assert.Equal("Untitled.tvo* - Tree View Outliner", myMainForm.Text)
                  Answer(Press("No"))
                  ClickToolbar(myMainForm.NewFile)
                  ' AnsweredCaptions keeps counting through the whole test, so 2 means New asked a
                  ' second time, now about the untitled tree.
                  Assert.Equal(2, AnsweredCaptions.Count)
                  Assert.Equal(0, myMainForm.treeMainTree.Nodes.Count)
              End Sub)
    End Sub

    <Fact>
    Public Sub Open_ReplacesTheTreeWithTheFileAndCancelLeavesIt()
        RunUi(Sub()
                  StartForm(WriteOutline("before.tvo", "Before"))
                  Dim myFile As String = WriteOutline("opened.tvo", "X", " X1", "Y")
                  ' Nothing has changed yet, so the only window is the open dialog, and Cancel
                  ' must leave the tree as it was.
                  Answer(Press("Cancel"))
                  myMainForm.mnuOpenFile.PerformClick()
                  Assert.Equal("Before", Shape(myMainForm.treeMainTree.Nodes))
                  ' unsaved changes are asked about before the file replaces them
                  FindNode("Before").Checked = True
                  ' Answers go to windows in the order they open, so the file dialog is answered
                  ' first and the question about the checked Before node second.
                  Answer(TypeAndPress(myFile, "Open"), Press("No"))
                  myMainForm.mnuOpenFile.PerformClick()
                  ' One window from the cancelled open plus two from this one make 3.
                  Assert.Equal(3, AnsweredCaptions.Count)
                  ' Shape writes X(X1),Y for the lines "X", " X1", "Y": X1 is in brackets as X's
                  ' child, and Y is a second top-level node.
                  Assert.Equal("X(X1),Y", Shape(myMainForm.treeMainTree.Nodes))
                  Assert.Equal("opened.tvo - Tree View Outliner", myMainForm.Text)
                  ' CurrentFile holds the full path that WriteOutline returned, while the title
                  ' shows only the file name.
                  Assert.Equal(myFile, OPTIONS_DATA.CurrentFile)
              End Sub)
    End Sub

    <Fact>
    Public Sub Save_WritesTheOutlineThatLoadsBackTheSame()
        RunUi(Sub()
                  StartForm()
                  ClickToolbar(myMainForm.AddParent) : TypeNodeName("A")
                  ClickToolbar(myMainForm.AddChild) : TypeNodeName("A1")
                  ' With A1 selected, AddParent adds A2 beside A1 under A, not at the top level,
                  ' as the shape A(A1,A2) loaded below shows.
                  ClickToolbar(myMainForm.AddParent) : TypeNodeName("A2")
                  SelectNode("A")
                  ClickToolbar(myMainForm.AddParent) : TypeNodeName("B")
                  ClickToolbar(myMainForm.AddChild) : TypeNodeName("B1")
                  FindNode("A2").Checked = True
                  SelectNode("A1")
                  ClickToolbar(myMainForm.ToggleBold)
                  SelectNode("B1")
                  ' The first item of the icon menu gives B1 the Tag that is checked after
                  ' reloading.
                  myMainForm.mnuIconSelector.MenuItems(0).PerformClick()
                  ClickToolbar(myMainForm.CollapseAll)
                  SelectNode("A")
                  ' CollapseAll and then ExpandSelected on A leave A open and B closed, which the
                  ' reload must keep.
                  ClickToolbar(myMainForm.ExpandSelected)
                  Assert.EndsWith("Untitled.tvo* - Tree View Outliner", myMainForm.Text)

                  Dim myFile As String = Path.Combine(Application.StartupPath, "saved.tvo")
                  ' Deleting the file first means the save dialog meets no existing file, so it
                  ' raises no overwrite question that no queued answer would cover.
                  File.Delete(myFile)
                  Answer(TypeAndPress(myFile, "Save"))
                  myMainForm.mnuSaveAs.PerformClick()
                  Assert.Equal("saved.tvo - Tree View Outliner", myMainForm.Text)

                  ' a plain Save writes to the current path and takes the "*" off
                  SelectNode("B")
                  ClickToolbar(myMainForm.ToggleBold)
                  Assert.Equal("saved.tvo* - Tree View Outliner", myMainForm.Text)
                  ' No answer is queued here, so a plain Save must write without opening a window,
                  ' or RunUi's one-minute wait fails the test.
                  myMainForm.mnuSave.PerformClick()
                  Assert.Equal("saved.tvo - Tree View Outliner", myMainForm.Text)

                  Dim myTree As New TreeView
                  ' The file is loaded into a separate TreeView, so the checks see what was
                  ' written and not the form's live tree.
                  myTreeDataHandler.myLoadTreeData(myTree, myFile)
                  Assert.Equal("A(A1,A2),B(B1)", Shape(myTree.Nodes))
                  Dim myLoaded As New Dictionary(Of String, TreeNode)
                  For Each myText As String In New String() {"A", "A1", "A2", "B", "B1"}
                      Dim myNode As TreeNode = FindNode(myText, myTree.Nodes)
                      myLoaded(myText) = myNode
                      Assert.Equal(FindNode(myText).Checked, myNode.Checked)
                      Assert.Equal(FindNode(myText).NodeFont.Bold, myNode.NodeFont.Bold)
                  Next
                  Assert.True(myLoaded("A2").Checked)
                  ' B was made bold only after Save As, so B loads bold only if the plain Save
                  ' wrote the file again.
                  Assert.True(myLoaded("A1").NodeFont.Bold And myLoaded("B").NodeFont.Bold)
                  Assert.True(myLoaded("A").IsExpanded)
                  Assert.False(myLoaded("B").IsExpanded)
                  Assert.Equal("@default.png", myLoaded("B1").Tag)
              End Sub)
    End Sub

End Class

''' <summary>
''' Open, Save and Save As for tree files, as shared methods that act on the main form's tree.
''' OPTIONS_DATA.CurrentFile records the file that Save writes to. It is set only after a successful
''' load or after a save, and the window title is updated at the same points.
''' </summary>
Public Class myFileDialogHandler

    Public Shared Sub myOpenFileDialog()
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = PROGRAM_NAME + " Files (*.tvo)|*.tvo"
        OpenFileDialog1.Title = "Open a " + PROGRAM_NAME + " File"
        ' The dialog result is not checked. On cancel FileName stays empty, which the check below
        ' relies on.
        OpenFileDialog1.ShowDialog()

        If OpenFileDialog1.FileName <> "" Then
            ' Pending changes are offered for saving before the tree is cleared, so the prompt
            ' still sees the old contents.
            myPromptForSaveIfNeeded()
            myMainForm.treeMainTree.Nodes.Clear()
            ' An unreadable file is not made the current file, so no save can write over it.
            If Not myTreeDataHandler.myLoadTreeData(myMainForm.treeMainTree, OpenFileDialog1.FileName) Then
                ' A failed load leaves the editor in the new-file state instead of a partly filled
                ' tree.
                myMenuAndToolbarHandler("NewFile")
                Exit Sub
            End If
            OPTIONS_DATA.CurrentFile = OpenFileDialog1.FileName
            myUpdateWindowTitle(myMainForm, System.IO.Path.GetFileName(OpenFileDialog1.FileName))
        End If
    End Sub

    Public Shared Sub mySaveOnlyChecker()
        ' An empty CurrentFile means the tree has no file yet, so Save falls through to Save As.
        If OPTIONS_DATA.CurrentFile <> "" Then
            myTreeDataHandler.mySaveTreeData(myMainForm.treeMainTree, OPTIONS_DATA.CurrentFile)
            myUpdateWindowTitle(myMainForm, System.IO.Path.GetFileName(OPTIONS_DATA.CurrentFile))
        Else
            mySaveAsDialog()
        End If
    End Sub

    Public Shared Sub mySaveAsDialog()
        Dim SaveFileDialog1 As New SaveFileDialog()
        SaveFileDialog1.Filter = PROGRAM_NAME + " Files (*.tvo)|*.tvo"
        SaveFileDialog1.Title = "Save a " + PROGRAM_NAME + " File"
        ' As in the open dialog, a cancel leaves FileName empty, and nothing is written.
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            myTreeDataHandler.mySaveTreeData(myMainForm.treeMainTree, SaveFileDialog1.FileName)
            ' Set after the write, so later plain Saves go to the newly chosen file.
            OPTIONS_DATA.CurrentFile = SaveFileDialog1.FileName
            myUpdateWindowTitle(myMainForm, System.IO.Path.GetFileName(SaveFileDialog1.FileName))
        End If
    End Sub
End Class

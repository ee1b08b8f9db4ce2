''' <summary>
''' Start, settings and exit: the main form's life from StartHere.Main to the last window.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_OpensTheFileNamedOnTheCommandLineWithMenuToolbarAndTree()
        RunUi(Sub()
                  ' The settings name last.tvo, but the file given on the command line is the one
                  ' that opens.
                  WriteSettings(WriteOutline("last.tvo", "Last"))
                  Dim myFile As String = WriteOutline("named.tvo", "Named", " Child")
                  Dim mySeen As String = Nothing
                  ' Main does not return until the form closes, so the form is read in an Idle
                  ' handler once it is visible, then closed to let Main return.
                  AddHandler Application.Idle, Sub()
                                                   If mySeen Is Nothing AndAlso myMainForm IsNot Nothing AndAlso myMainForm.Visible Then
                                                       mySeen = myMainForm.Text & "|" & Shape(myMainForm.treeMainTree.Nodes) & "|" & _
                                                           myMainForm.ToolBarIcons.Images.Count & "|" & myMainForm.mnuTreeViewRight.MenuItems.Count & "|" & _
                                                           myMainForm.mnuIconSelector.MenuItems.Count & "|" & (myMainForm.Menu Is myMainForm.MainMenu1)
                                                       myMainForm.Close()
                                                   End If
                                               End Sub
                  StartHere.Main(New String() {myFile})
                  ' The expected text is the title, the tree, then the counts of toolbar images,
                  ' right-click items and icon menu items, and last whether the form uses
                  ' MainMenu1.
                  Assert.Equal("named.tvo - Tree View Outliner|Named(Child)|17|7|1|True", mySeen)
              End Sub)
    End Sub

    <Fact>
    Public Sub Settings_FirstStartWritesDefaultsSaysSoAndOpensTheSample()
        RunUi(Sub()
                  ' Without a settings file this counts as the first start. Clearing
                  ' CLICKED_TO_OPEN_FILE means no file comes from outside.
                  File.Delete(OPTIONS_FILE_PATH)
                  CLICKED_TO_OPEN_FILE = Nothing
                  Answer(Press("OK"))
                  ShowMainForm()
                  ' The only window on a first start is the message about the options file.
                  Assert.Equal(New String() {"Options File Info"}, AnsweredCaptions.ToArray())
                  Assert.True(File.Exists(OPTIONS_FILE_PATH))
                  Assert.Equal("SampleFile.tvo - Tree View Outliner", myMainForm.Text)
                  ' Six nodes come from the sample file that opens on a first start.
                  Assert.Equal(6, myMainForm.treeMainTree.GetNodeCount(True))
                  Assert.False(OPTIONS_DATA.FirstTimeRun)
              End Sub)
    End Sub

    <Fact>
    Public Sub Settings_BrokenFileIsResetToDefaults()
        RunUi(Sub()
                  ' The XML breaks off, and the width is not a number, so loading fails.
                  File.WriteAllText(OPTIONS_FILE_PATH, "<OPTIONS_DATA_OBJECT><windowWidth>wide")
                  Answer(Press("OK"))
                  Dim myData As myOptionsHandler.OPTIONS_DATA_OBJECT = myOptionsHandler.myLoadOptionsData(OPTIONS_FILE_PATH)
                  ' The reset gives a width of 500, and the message box is answered once.
                  Assert.Equal(500, myData.windowWidth)
                  Assert.Single(AnsweredCaptions)
                  ' A second load opens no window and reads FirstTimeRun as True, so the broken
                  ' file was replaced by the defaults.
                  Dim myReloaded As myOptionsHandler.OPTIONS_DATA_OBJECT = myOptionsHandler.myLoadOptionsData(OPTIONS_FILE_PATH)
                  Assert.True(myReloaded.FirstTimeRun)
                  Assert.Single(AnsweredCaptions)
              End Sub)
    End Sub

End Class

Imports System.Drawing.Printing

''' <summary>
''' The other windows and ways out: print, page setup, options, minimize, about, registration, help
''' and exit.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub Print_RowsRunOverPagesOnceEachAndEachPrintStartsWithTheTitle()
        RunUi(Sub()
                  StartForm(WriteOutline("print.tvo", "A", " A1", " A2", "B", " B1", "C", "D", "E", "F", "G"))
                  Dim myDocument As PrintDocument = myMainForm.ctl_PrintDocument
                  ' PaperSize takes hundredths of an inch, so a 3 by 2.5 inch page holds only a
                  ' few rows and forces the ten-row outline onto more than one page.
                  myDocument.DefaultPageSettings.PaperSize = New PaperSize("Small", 300, 250)
                  Dim myCounts As New List(Of Integer)
                  ' Records PrintNodeCounter once for each PrintPage event, so myCounts ends up
                  ' with one running total per page of the current print.
                  AddHandler myDocument.PrintPage, Sub(s, e) myCounts.Add(GetField(myMainForm, "PrintNodeCounter"))
                  Dim myFirstPages As New List(Of Integer)
                  ' No prints only the rows that show, Yes the expanded copy of the tree
                  For Each myAnswer As String In New String() {"No", "Yes", "Yes"}
                      ' A fresh PreviewPrintController for each run renders the pages in memory,
                      ' so no printer is needed, and its page list is later compared with the
                      ' count of PrintPage events.
                      Dim myController As New PreviewPrintController
                      myDocument.PrintController = myController
                      myCounts.Clear()
                      ' The answers are queued before the click because the question and the print
                      ' dialog are modal and would otherwise block PerformClick.
                      Answer(Press(myAnswer), Press("OK"))
                      myMainForm.ctl_PrintMenu.PerformClick()
                      ' The outline has ten rows, A, A1, A2, B, B1, C, D, E, F and G; with A and B
                      ' shown collapsed the three children A1, A2 and B1 are left out, giving 10 -
                      ' 3 = 7.
                      Assert.Equal(If(myAnswer = "No", 7, 10), PrintArray.Count)
                      ' The counter on the last page must equal the row total, so every row is
                      ' counted exactly once by the end of the print.
                      Assert.Equal(PrintArray.Count, myCounts.Last())
                      Assert.True(myCounts.Count > 1 And myCounts.Count = myController.GetPreviewPageInfo().Length)
                      For i As Integer = 1 To myCounts.Count - 1
                          ' Strictly rising totals mean each page printed at least one new row and
                          ' no page printed a row twice.
                          Assert.True(myCounts(i) > myCounts(i - 1))
                      Next
                      myFirstPages.Add(myCounts(0))
                  Next
                  ' Two identical Yes prints starting with the same first-page total shows the
                  ' counter restarts for each print instead of carrying over from the previous
                  ' run.
                  Assert.Equal(myFirstPages(1), myFirstPages(2))
                  Assert.Equal(50, myDocument.DefaultPageSettings.Margins.Top)
              End Sub)
    End Sub

    <Fact>
    Public Sub PageSetup_OkMakesTheChosenSettingsTheDefault()
        RunUi(Sub()
                  StartForm()
                  ' A brand new PageSettings object is installed so that Assert.Same below can
                  ' pass only if OK assigned the dialog's own settings object.
                  myMainForm.ctl_PrintDocument.DefaultPageSettings = New PageSettings()
                  Answer(Press("OK"))
                  myMainForm.ctl_PageSetupMenu.PerformClick()
                  Assert.Same(myMainForm.ctl_PageSetup.PageSettings, myMainForm.ctl_PrintDocument.DefaultPageSettings)
              End Sub)
    End Sub

    <Fact>
    Public Sub Options_OkAppliesTheChoicesAndCancelKeepsTheOld()
        RunUi(Sub()
                  StartForm()
                  ' The Cancel run and the OK run make the same edits, so the button used to close
                  ' is the only difference between them.
                  Dim myChange As Action(Of Form) = Sub(f)
                                                        Dim myOptions As frmOptionsWindow = f
                                                        Assert.True(myOptions.pnlGenOpts.Visible And Not myOptions.pnlBehavior.Visible)
                                                        ' Selecting the second category node must swap the
                                                        ' general panel for the behaviour panel.
                                                        myOptions.treeCategoryList.SelectedNode = myOptions.treeCategoryList.Nodes(1)
                                                        Assert.True(myOptions.pnlBehavior.Visible And Not myOptions.pnlGenOpts.Visible)
                                                        myOptions.pnlGenOpts.chkConfirmNodeDelete.Checked = False
                                                        myOptions.pnlBehavior.radioMinToSysTray.Checked = True
                                                        myOptions.pnlBehavior.chkSaveWhenExit.Checked = True
                                                    End Sub
                  Answer(Sub(f)
                             myChange(f)
                             ClickButton(f, "Cancel")
                         End Sub)
                  myMainForm.mnuOptions.PerformClick()
                  ' After Cancel, the starting values are expected to remain: delete confirmation
                  ' on, tray minimizing off and save on exit off.
                  Assert.True(OPTIONS_DATA.ConfirmNodeDelete And Not OPTIONS_DATA.MinimizeToSysTray And Not OPTIONS_DATA.SaveWhenExit)
                  Answer(Sub(f)
                             myChange(f)
                             ClickButton(f, "OK")
                         End Sub)
                  myMainForm.mnuOptions.PerformClick()
                  Assert.True(Not OPTIONS_DATA.ConfirmNodeDelete And OPTIONS_DATA.MinimizeToSysTray And OPTIONS_DATA.SaveWhenExit)
                  ' the panel opens with the applied choice, which can be switched back
                  Answer(Sub(f)
                             Dim myOptions As frmOptionsWindow = f
                             Assert.True(myOptions.pnlBehavior.radioMinToSysTray.Checked And Not myOptions.pnlBehavior.radioMinToTaskbar.Checked)
                             myOptions.pnlBehavior.radioMinToTaskbar.Checked = True
                             ClickButton(f, "OK")
                         End Sub)
                  myMainForm.mnuOptions.PerformClick()
                  Assert.False(OPTIONS_DATA.MinimizeToSysTray)
              End Sub)
    End Sub

    <Fact>
    Public Sub Minimize_DeletesCheckedSavesAndGoesToTheTrayUntilRestored()
        RunUi(Sub()
                  Dim myFile As String = WriteOutline("minimize.tvo", "A", "B")
                  StartForm(myFile)
                  ' These options are set directly so that the Escape key below takes the path
                  ' that deletes checked rows, saves and hides to the tray.
                  OPTIONS_DATA.DeleteCheckedWhenMin = True
                  OPTIONS_DATA.SaveWhenMin = True
                  OPTIONS_DATA.MinimizeToSysTray = True
                  ' B is checked so that the delete-when-minimized step has a row to remove.
                  FindNode("B").Checked = True
                  ' the save question comes once, then the confirmation; the other answers are
                  ' for the second minimize and for a question asked again. A closing question
                  ' activates its owner, which the window manager then restores.
                  Answer(Sub(f)
                             myMainForm.Activate()
                             WaitFor(Function() myMainForm.WindowState = FormWindowState.Normal)
                             ClickButton(f, "No")
                         End Sub, Press("Yes"), Press("No"), Press("No"))
                  PressKey(Keys.Escape)
                  Assert.True(WaitFor(Function() Not myMainForm.Visible))
                  Assert.True(myMainForm.NotifyIcon.Visible)
                  ' Exactly the save question and the confirmation were answered, so nothing was
                  ' asked twice.
                  Assert.Equal(2, AnsweredCaptions.Count)
                  Dim myTree As New TreeView
                  myTreeDataHandler.myLoadTreeData(myTree, myFile)
                  ' Reloading the file from disk shows that B was deleted before the save and that
                  ' the save reached the file.
                  Assert.Equal("A", Shape(myTree.Nodes))
                  ' the window went to the tray in the normal state, and the tray icon's double
                  ' click brings it back
                  Raise(myMainForm.NotifyIcon, "OnDoubleClick", EventArgs.Empty)
                  Assert.True(myMainForm.Visible And Not myMainForm.NotifyIcon.Visible)
                  Assert.Equal(FormWindowState.Normal, myMainForm.WindowState)
                  ' with nothing to save only the confirmation comes, and the tray's Restore brings
                  ' the window back without minimizing it again
                  PressKey(Keys.Escape)
                  ' The second Escape goes through the same path again, but now there are no
                  ' checked rows left.
                  Assert.True(WaitFor(Function() Not myMainForm.Visible))
                  myMainForm.mnuNotifyRestore.PerformClick()
                  Assert.True(myMainForm.Visible And Not myMainForm.NotifyIcon.Visible)
                  ' Only one more caption was answered, the confirmation, since nothing needed
                  ' saving this time.
                  Assert.Equal(3, AnsweredCaptions.Count)
              End Sub)
    End Sub

    <Fact>
    Public Sub About_OpensTheOptionsWindowOnTheAboutPanel()
        RunUi(Sub()
                  StartForm()
                  Answer(Sub(f)
                             Dim myOptions As frmOptionsWindow = f
                             Assert.True(myOptions.pnlAbout.Visible And Not myOptions.pnlGenOpts.Visible And Not myOptions.pnlBehavior.Visible)
                             Assert.Equal("Tree View Outliner", myOptions.pnlAbout.lblProgramName.Text)
                             Assert.True(myOptions.pnlAbout.btnRegister.Visible)
                             ClickButton(f, "Cancel")
                         End Sub)
                  myMainForm.mnuAbout.PerformClick()
                  ' Only the options window itself was answered, so opening the About panel raised
                  ' no other message.
                  Assert.Single(AnsweredCaptions)
              End Sub)
    End Sub

    <Fact>
    Public Sub Registration_AnEmptyOrWrongCodeIsRefusedAndNothingChanges()
        RunUi(Sub()
                  StartForm()
                  ' The handlers nest because each window is modal: the options window opens the
                  ' registration window, which opens its own messages, so each answer is queued
                  ' before the click that blocks.
                  Answer(Sub(f)
                             Answer(Sub(r)
                                        Dim myRegister As frmRegister = r
                                        ' With both fields still empty, OK is expected to raise a
                                        ' message, which is answered with OK.
                                        Answer(Press("OK"))
                                        ClickButton(r, "OK")
                                        myRegister.txtRegName.Text = "Someone"
                                        ' A name with a malformed code gets the same kind of
                                        ' refusal message.
                                        myRegister.txtRegCode.Text = "TVO1-2"
                                        Answer(Press("OK"))
                                        ClickButton(r, "OK")
                                        ClickButton(r, "Cancel")
                                    End Sub)
                             CType(f, frmOptionsWindow).pnlAbout.btnRegister.PerformClick()
                             ClickButton(f, "Cancel")
                         End Sub)
                  myMainForm.mnuEnterRegCode.PerformClick()
                  ' Four windows were answered: the options window, the registration window and
                  ' its two refusal messages.
                  Assert.Equal(4, AnsweredCaptions.Count)
                  Assert.False(IS_PROGRAM_REGISTERED)
                  Assert.True(myMainForm.mnuEnterRegCode.Visible)
                  ' Reading the options file back from disk proves the refusals wrote nothing
                  ' there.
                  Dim mySaved As myOptionsHandler.OPTIONS_DATA_OBJECT = myOptionsHandler.myLoadOptionsData(OPTIONS_FILE_PATH)
                  Assert.Equal("EVAL EVAL", mySaved.RegName & " " & mySaved.RegCode)
              End Sub)
    End Sub

    <Fact>
    Public Sub Help_OpensTheHelpFileBesideTheProgramOrSaysItIsMissing()
        RunUi(Sub()
                  StartForm()
                  Dim myHelp As String = Path.Combine(Application.StartupPath, "treeviewoutliner.chm")
                  ' only the viewer that this click starts is ended
                  Dim myOthers As Integer() = Process.GetProcessesByName("xchm").Select(Function(p) p.Id).ToArray()
                  Dim myStarted As Func(Of Process()) = Function() Process.GetProcessesByName("xchm").Where(Function(p) Not myOthers.Contains(p.Id)).ToArray()
                  myMainForm.mnuHelp.PerformClick()
                  ' The viewer starts outside this process, so its appearance is polled for
                  ' instead of being expected straight away.
                  Assert.True(WaitFor(Function() myStarted().Length > 0))
                  Array.ForEach(myStarted(), Sub(p) p.Kill())
                  ' Moving the help file away forces the missing-file branch; the Finally block
                  ' restores it even if an assertion fails.
                  File.Move(myHelp, myHelp & ".away")
                  Try
                      Answer(Press("OK"))
                      myMainForm.mnuHelp.PerformClick()
                      ' Exactly one message, the missing-file notice, is expected.
                      Assert.Single(AnsweredCaptions)
                  Finally
                      File.Move(myHelp & ".away", myHelp)
                  End Try
              End Sub)
    End Sub

    <Fact>
    Public Sub Exit_SavesOnceWritesTheSettingsAndTheNextStartRestoresThem()
        RunUi(Sub()
                  Dim myFile As String = WriteOutline("exit.tvo", "A")
                  StartForm(myFile)
                  OPTIONS_DATA.SaveWhenExit = True
                  ' Position and size are changed before closing so that the next start can be
                  ' checked for restoring them.
                  myMainForm.Location = New Point(60, 70)
                  myMainForm.Size = New Size(520, 430)
                  ' Checking A changes the outline, so the save on exit has something to write.
                  FindNode("A").Checked = True
                  myMainForm.Close()
                  Assert.True(myMainForm.IsDisposed)
                  Dim myTree As New TreeView
                  myTreeDataHandler.myLoadTreeData(myTree, myFile)
                  ' The checked state is read back from disk, showing the save on exit ran before
                  ' the form was disposed.
                  Assert.True(myTree.Nodes(0).Checked)

                  ' A new main form is started so that the bounds, options and title below come
                  ' from the settings written on exit.
                  ShowMainForm()
                  Assert.Equal(New Rectangle(60, 70, 520, 430), myMainForm.Bounds)
                  Assert.True(OPTIONS_DATA.SaveWhenExit)
                  ' The title is made from the reopened file's name followed by the program name.
                  Assert.Equal("exit.tvo - Tree View Outliner", myMainForm.Text)
              End Sub)
    End Sub

End Class

Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Form1

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		AddHandler ctl_PrintDocument.PrintPage, AddressOf ctl_PrintDocument_PrintPage
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		myInitializeApp()
	End Sub

	Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		myExitApp()
	End Sub

	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
		myExitApp()
	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
		myFileDialogHandler.mySaveOnlyChecker()
	End Sub

	Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	 Handles mnuSaveAs.Click
		myFileDialogHandler.mySaveAsDialog()
	End Sub

	Private Sub myInitializeApp()
		' Hidden while the saved position and size are applied, so the window does not first
		' appear at its designer position.
		Me.Visible = False

		' Changing the tree font raises FontChanged, which marks the file changed before any
		' file is loaded.
		treeMainTree.Font = New Font(treeMainTree.Font, FontStyle.Bold)

		' get the options data
		StartHere.OPTIONS_DATA = myOptionsHandler.myLoadOptionsData(StartHere.OPTIONS_FILE_PATH)

		' see if registered copy
		If myRegistrationHandler.myValidateCode(StartHere.OPTIONS_DATA.RegCode, StartHere.OPTIONS_DATA.RegName) _
		 Then
			StartHere.IS_PROGRAM_REGISTERED = True
		End If

		' if window is assining out of bounds, then change to center screen
		' this if statement checks if the window is too low and right compared to the main monitor's space
		If StartHere.OPTIONS_DATA.windowPosLeft > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width _
		 Or StartHere.OPTIONS_DATA.windowPosTop > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
			' Only the right and bottom edges of the primary screen are tested, so a position
			' on a monitor to the right of or below it is also reset.
			StartHere.OPTIONS_DATA.windowPosLeft = 100
			StartHere.OPTIONS_DATA.windowPosTop = 100

			' so that it's not off screen
		End If

		Me.Location = New System.Drawing.Point(StartHere.OPTIONS_DATA.windowPosLeft, StartHere.OPTIONS_DATA.windowPosTop)
		Me.Size = New System.Drawing.Size(StartHere.OPTIONS_DATA.windowWidth, StartHere.OPTIONS_DATA.windowHeight)
		Me.Visible = True

		If StartHere.OPTIONS_DATA.FirstTimeRun Then
			' A command line file assigned just below overrides the sample file.
			StartHere.OPTIONS_DATA.CurrentFile = IO.Path.Combine(Application.StartupPath, "SampleFile.tvo")
		End If

		' see if our file to open was defined yet via command line, if so, overwrite optionsdata
		If Not StartHere.CLICKED_TO_OPEN_FILE Is Nothing Then
			StartHere.OPTIONS_DATA.CurrentFile = StartHere.CLICKED_TO_OPEN_FILE
		End If

		' An empty or blank path, a path to a missing file and an unreadable file all fall back
		' to a new file.
		If Trim(StartHere.OPTIONS_DATA.CurrentFile) <> "" Then
			If New IO.FileInfo(StartHere.OPTIONS_DATA.CurrentFile).Exists AndAlso myTreeDataHandler.myLoadTreeData(treeMainTree, StartHere.OPTIONS_DATA.CurrentFile) Then
				GlobalFunctions.myUpdateWindowTitle(Me, IO.Path.GetFileName(StartHere.OPTIONS_DATA.CurrentFile))
			Else
				TVO_Functions.myMenuAndToolbarHandler("NewFile")
			End If
		Else
			TVO_Functions.myMenuAndToolbarHandler("NewFile")
		End If

		TVO_Functions.myLoadIcons()
		TVO_Functions.myFillIconSelectorMenu()
		' Runs after the file load and icon load above, so the setup reaches the nodes that
		' were just loaded.
		TVO_Functions.myIterateTopNodes(treeMainTree, "NodeImageSetup")
		TVO_Functions.myFillMnuTreeRightClick()

		If StartHere.IS_PROGRAM_REGISTERED Then
			' CHANGED FROM ENABLE / DISABLE TO VISIBLE / NOT VISIBLE. NO REASON OTHER THAN I JUST FELT LIKE IT
			mnuEnterRegCode.Visible = False
		End If

		' Saved with the other options on exit, so the sample file is chosen only on the very
		' first run.
		StartHere.OPTIONS_DATA.FirstTimeRun = False

		'" Set options for Page Setup here so that it is known to app. "
		With Me.ctl_PageSetup
			.Document = Me.ctl_PrintDocument
			.PageSettings = Me.ctl_PrintDocument.DefaultPageSettings
			' Margins are in hundredths of an inch, so 50 is half an inch on each side.
			.PageSettings.Margins.Left = 50
			.PageSettings.Margins.Right = 50
			.PageSettings.Margins.Top = 50
			.PageSettings.Margins.Bottom = 50
			' The dialog cannot change these margins.
			.AllowMargins = False
		End With
	End Sub

	Private myIsExiting As Boolean = False

	Private Sub myExitApp()
		' Application.Exit raises Closing on the form again, which comes back here: only the
		' first call asks, saves and exits.
		If myIsExiting Then Exit Sub
		myIsExiting = True
		' Hidden first so the tray icon does not stay behind after the process ends.
		NotifyIcon.Visible = False
		' The save prompt comes before the options are written and the application exits.
		TVO_Functions.myPromptForSaveIfNeeded()

		myOptionsHandler.mySaveOptionsData(StartHere.OPTIONS_DATA, StartHere.OPTIONS_FILE_PATH)
		Application.Exit()
	End Sub

	Private Sub mnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenFile.Click
		myFileDialogHandler.myOpenFileDialog()
	End Sub

	Private Sub ToolbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
	 Handles ToolbarMain.ButtonClick
		' Separators match none of the checks below, so clicking one passes an empty tag to
		' the handler.
		Dim myButtonTag As String = ""

		If e.Button Is NewFile Then
			myButtonTag = "NewFile"
		End If
		If e.Button Is OpenFile Then
			myButtonTag = "OpenFile"
		End If
		If e.Button Is SaveFile Then
			myButtonTag = "SaveFile"
		End If
		If e.Button Is AddParent Then
			myButtonTag = "AddParent"
		End If
		If e.Button Is AddChild Then
			myButtonTag = "AddChild"
		End If
		If e.Button Is DeleteNode Then
			myButtonTag = "DeleteNode"
		End If
		If e.Button Is MoveNodeRight Then
			myButtonTag = "MoveNodeRight"
		End If
		If e.Button Is MoveNodeLeft Then
			myButtonTag = "MoveNodeLeft"
		End If
		If e.Button Is MoveNodeUp Then
			myButtonTag = "MoveNodeUp"
		End If
		If e.Button Is MoveNodeRight Then
			myButtonTag = "MoveNodeRight"
		End If
		If e.Button Is MoveNodeDown Then
			myButtonTag = "MoveNodeDown"
		End If
		If e.Button Is ExpandAll Then
			myButtonTag = "ExpandAll"
		End If
		If e.Button Is CollapseAll Then
			myButtonTag = "CollapseAll"
		End If
		If e.Button Is ExpandSelected Then
			myButtonTag = "ExpandSelected"
		End If
		If e.Button Is CollapseSelected Then
			myButtonTag = "CollapseSelected"
		End If
		If e.Button Is RenameNode Then
			myButtonTag = "RenameNode"
		End If
		If e.Button Is ToggleBold Then
			myButtonTag = "ToggleBold"
		End If
		If e.Button Is NewFile Then
			myButtonTag = "NewFile"
		End If

		If e.Button Is DeleteChecked Then
			myButtonTag = "DeleteChecked"
		End If

		TVO_Functions.myMenuAndToolbarHandler(myButtonTag)
	End Sub

	Private Sub treeMainTree_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
	 Handles treeMainTree.AfterSelect
		TVO_Functions.myEnableDisableToolbarButtons(treeMainTree.SelectedNode)
	End Sub

	Private Sub treeMainTree_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	 Handles treeMainTree.MouseUp
		If Not treeMainTree.SelectedNode Is Nothing Then
			If e.Button = MouseButtons.Left Then
				' how do we know if user clicks on the icon to select a new icon ?
				Dim myIconXMinimum As Integer = treeMainTree.SelectedNode.Bounds.X - 20
				' The icon hit box is 16 by 16 pixels and starts 20 pixels left of the label.
				' For example, a label at X=60, Y=36 accepts 40<x<56 and 36<y<52, with the
				' edges excluded.
				Dim myIconXMaximum As Integer = myIconXMinimum + 16
				Dim myIconYMinimum As Integer = treeMainTree.SelectedNode.Bounds.Y
				Dim myIconYMaximum As Integer = myIconYMinimum + 16

				If e.X > myIconXMinimum And e.X < myIconXMaximum And e.Y > myIconYMinimum And e.Y < myIconYMaximum Then
					' SEND A RELATIVE COORDINATES TO SEE WHERE TO DRAW THE ICON SELECTOR MENU
					TVO_Functions.myShowIconSelectMenu(StartHere.myMainForm, New Point(e.X, e.Y))

				End If

			End If
		End If
	End Sub

	Private Sub treeMainTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	 Handles treeMainTree.MouseDown
		' try and set the selectednode to the node that the user right clicks - since generally you populate that element last
		If Not treeMainTree.SelectedNode Is Nothing Then
			If e.Button = MouseButtons.Right Then
				Dim theNodeAtMousePosition As TreeNode = treeMainTree.GetNodeAt(e.X, e.Y)
				' GetNodeAt returns Nothing on empty space, which clears the selection. The
				' context menu then hides its node items.
				treeMainTree.SelectedNode = theNodeAtMousePosition
			End If

		End If
	End Sub

	Private Sub mnuNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewFile.Click
		TVO_Functions.myMenuAndToolbarHandler("NewFile")
	End Sub

	Public Sub myMinimizeAndSave()
		' Minimizing raises SizeChanged, which runs myMinimizeHandler. That handler may delete
		' checked nodes, save, and move the window to the tray.
		StartHere.myMainForm.WindowState = FormWindowState.Minimized
	End Sub

	Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
	 Handles MyBase.KeyDown
		' keyboard shortcuts for the toolbar actions
		Select Case e.KeyCode
			Case Keys.Escape
				' KeyPreview is on, so these keys reach the form even while the tree has
				' focus.
				myMinimizeAndSave()
			Case Keys.Delete
				TVO_Functions.myDeleteNode(treeMainTree)
			Case Keys.F2
				TVO_Functions.myMenuAndToolbarHandler("RenameNode")
		End Select
	End Sub

#Region "DRAGDROP CODE"

	''' <summary>
	''' The node itself is the drag data, so the other handlers read it back under the TreeNode
	''' format name.
	''' </summary>
	Public Sub treeMainTree_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) _
	 Handles treeMainTree.ItemDrag

		' Set the drag node and initiate the DragDrop
		DoDragDrop(e.Item, DragDropEffects.Move)
	End Sub

	Public Sub treeMainTree_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) _
	 Handles treeMainTree.DragEnter

		' See if there is a TreeNode being dragged
		If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
			' TreeNode found allow move effect
			e.Effect = DragDropEffects.Move
		Else
			' No TreeNode found, prevent move
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Public Sub treeMainTree_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) _
	 Handles treeMainTree.DragOver

		' Check that the node being draged is a treenode
		If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
			Dim targetPoint As Point
			Dim folderView As TreeView = CType(sender, TreeView)
			Dim targetNode As TreeNode

			' Select the node currently under the cursor
			targetPoint = folderView.PointToClient(New Point(e.X, e.Y))
			' Drag positions arrive in screen coordinates, hence the conversion above. Nothing
			' here means the cursor is over empty space.
			targetNode = folderView.GetNodeAt(targetPoint)
			' The selection shows the node under the cursor. Over empty space it stays, since
			' Mono's TreeView reads its highlighted node on the mouse moves of the drag.
			If targetNode IsNot Nothing Then folderView.SelectedNode = targetNode

			' Check that the selected node is not the dropNode and
			' also that it is not a child of the dropNode and
			' therefore an invalid target
			Dim dropNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
			' Walks from the target up through its ancestors. Meeting the dragged node
			' means the target is that node or one of its descendants, and moving a node
			' into its own subtree is refused. Reaching Nothing means the walk passed the
			' root, so the move is allowed.
			Do Until targetNode Is Nothing
				If targetNode Is dropNode Then
					e.Effect = DragDropEffects.None
					Exit Sub
				End If
				targetNode = targetNode.Parent
			Loop
			e.Effect = DragDropEffects.Move
		End If
	End Sub

	Public Sub treeMainTree_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) _
	 Handles treeMainTree.DragDrop

		' Check that there is a TreeNode being dragged
		If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
			Dim folderView As TreeView = CType(sender, TreeView)

			' The TreeNode to be dragged
			Dim dropNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

			' The target node is the one under the drop point, Nothing over empty space
			Dim targetNode As TreeNode = folderView.GetNodeAt(folderView.PointToClient(New Point(e.X, e.Y)))

			' Remove the drop node from its current location
			If Not (dropNode Is targetNode) Then
				' A node can belong to only one collection, so it is detached before being
				' added again.
				dropNode.Remove()

				' If there is no targetNode add dropNode to the bottom of the TreeView root
				If targetNode Is Nothing Then
					' Dropping on empty space makes the node the last root item.
					folderView.Nodes.Add(dropNode)
				Else
					' Add the dropNode as a child of the targetNode
					targetNode.Nodes.Add(dropNode)
				End If

				' Ensure the added node is visible to the user and select it
				dropNode.EnsureVisible()
				folderView.SelectedNode = dropNode
			End If
		End If
	End Sub

#End Region

	Public Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
		Dim myForm As New frmOptionsWindow
		' A form shown with ShowDialog is not disposed when it closes, hence the Dispose call.
		myForm.ShowDialog(Me)
		myForm.Dispose()
		myForm = Nothing
	End Sub

	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
		myLoadAboutWindow()
	End Sub

	Public Sub myLoadAboutWindow()
		Dim myForm As New frmOptionsWindow
		' The About view and the registration menu both reuse the options form, with Tag
		' naming the panel to show.
		myForm.Tag = myForm.pnlAbout
		myForm.ShowDialog(Me)
		myForm.Dispose()
		myForm = Nothing
	End Sub

	Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
		' Size is stored only when the window is not minimized, so minimized dimensions are
		' never saved.
		If Me.WindowState = FormWindowState.Minimized Then
			' Under Mono, Hide raises SizeChanged again once the window is in the tray, and so does
			' Show on the way back from it; neither must delete and save again.
			If Me.Visible And Not NotifyIcon.Visible Then myMinimizeHandler("Minimize")
		Else
			' if it's not minimized, then you may have just restored or resized it so update the options data
			StartHere.OPTIONS_DATA.windowWidth = Me.Width
			StartHere.OPTIONS_DATA.windowHeight = Me.Height
		End If
	End Sub

	Public Sub myMinimizeHandler(ByVal inString As String)
		Select Case inString
			Case "Minimize"
				If StartHere.OPTIONS_DATA.DeleteCheckedWhenMin Then
					TVO_Functions.myDeleteAllCheckedNodes()
				End If

				' Saving on minimize happens only when the option is set.
				If StartHere.OPTIONS_DATA.SaveWhenMin Then
					myFileDialogHandler.mySaveOnlyChecker()

				End If

				If StartHere.OPTIONS_DATA.MinimizeToSysTray Then
					' Once hidden, the window comes back only through the tray icon's double
					' click or its Restore menu.
					Me.Hide()
					NotifyIcon.Text = StartHere.PROGRAM_NAME
					NotifyIcon.Visible = True
				End If

			Case "Restore"
				Me.Show()
				' Show comes before the state change so the hidden form is visible again when
				' it returns to normal.
				Me.WindowState = FormWindowState.Normal
				Me.ShowInTaskbar = True
				NotifyIcon.Visible = False

		End Select

	End Sub

	Private Sub mnuNotifyExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotifyExit.Click
		myExitApp()
	End Sub

	Private Sub mnuNotifyRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotifyRestore.Click
		myMinimizeHandler("Restore")
	End Sub

	Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move

		' FIRST TIME THROUGH WHEN PROGRAM RUNS VISIBLE=FALSE AND NO MOVE WINDOW HAPPENS
		' CATCH WINDOW MINIMIZED IN CASES IT WAS MINIMIZED IN A PREVIOUS LOAD
		If Me.WindowState <> FormWindowState.Minimized Then
			' A minimized window reports an off screen location such as -32000, so that
			' position is never stored.
			StartHere.OPTIONS_DATA.windowPosLeft = Me.Location.X
			StartHere.OPTIONS_DATA.windowPosTop = Me.Location.Y
		End If
	End Sub

	Private Sub NotifyIcon_DoubleClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon.DoubleClick
		' Under Mono a message box during the minimize returns the form to Normal, so a window in
		' the tray is also known by being hidden.
		If Me.WindowState = FormWindowState.Minimized Or Not Me.Visible Then
			myMinimizeHandler("Restore")
		End If
		' Called even when the window is not minimized, so a visible window in the background
		' is brought to the front.
		Me.Activate()
	End Sub

	Private Sub treeMainTree_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) _
	 Handles treeMainTree.BeforeLabelEdit
		' Starting a rename marks the file changed even if the edit is later canceled.
		' Expanding and collapsing also count as changes.
		TVO_Functions.myOpenFileHasChanged()
	End Sub

	Private Sub treeMainTree_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeMainTree.FontChanged
		TVO_Functions.myOpenFileHasChanged()
	End Sub

	Private Sub treeMainTree_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
	 Handles treeMainTree.AfterCheck
		TVO_Functions.myOpenFileHasChanged()

		If e.Node.Checked Then
			' Checked items are drawn in gray text, and unchecked items go back to normal
			' text.
			e.Node.ForeColor = System.Drawing.SystemColors.GrayText
		Else
			e.Node.ForeColor = System.Drawing.SystemColors.WindowText
		End If
	End Sub

	Private Sub treeMainTree_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) _
	 Handles treeMainTree.BeforeCollapse
		TVO_Functions.myOpenFileHasChanged()
	End Sub

	Private Sub treeMainTree_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) _
	 Handles treeMainTree.BeforeExpand
		TVO_Functions.myOpenFileHasChanged()
	End Sub

	Private Sub treeMainTree_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) _
	 Handles treeMainTree.ControlRemoved
		TVO_Functions.myOpenFileHasChanged()
	End Sub

	Private Sub treeMainTree_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) _
	 Handles treeMainTree.ControlAdded
		TVO_Functions.myOpenFileHasChanged()
	End Sub

	Private Sub mnuEnterRegCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	 Handles mnuEnterRegCode.Click
		myLoadAboutWindow()
	End Sub

	Private Sub mnuTreeViewRight_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTreeViewRight.Popup

		' SET WHICH MENUS ARE AVAILABLE WHEN A NODE IS SELECTED ON MOUSE RIGHT CLICK
		If treeMainTree.SelectedNode Is Nothing Then
			' Item 1 is never touched here, so it stays visible whether or not a node is
			' selected.
			mnuTreeViewRight.MenuItems(0).Visible = False
			mnuTreeViewRight.MenuItems(2).Visible = False
			mnuTreeViewRight.MenuItems(3).Visible = False
			mnuTreeViewRight.MenuItems(4).Visible = False
			mnuTreeViewRight.MenuItems(5).Visible = False
			mnuTreeViewRight.MenuItems(6).Visible = False

		Else
			mnuTreeViewRight.MenuItems(0).Visible = True
			mnuTreeViewRight.MenuItems(2).Visible = True
			mnuTreeViewRight.MenuItems(3).Visible = True
			mnuTreeViewRight.MenuItems(4).Visible = True
			mnuTreeViewRight.MenuItems(5).Visible = True
			mnuTreeViewRight.MenuItems(6).Visible = True

		End If

	End Sub

	Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
		' The help file is expected in the application's startup folder.
		GlobalFunctions.myLaunchFile(IO.Path.Combine(Application.StartupPath, "treeviewoutliner.chm"))
	End Sub


	Private Sub ctl_PrintMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	 Handles ctl_PrintMenu.Click
		' Create the printer setup dialog with the printdocument added to it.
		' if the user wants all nodes, a copy of the tree is expanded and printed
		Dim myPrintDialog As New PrintDialog
		myPrintDialog.Document = ctl_PrintDocument

		' MAKE USER CHOOSE TO PRINT WITH OR WITHOUT UNEXPANDED NODES
		Dim myAnswer As Integer = MsgBox("Print with all nodes expanded?  No will print only the nodes currently showing, Yes will print all nodes.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Print All Nodes?")
		Dim PrintAllNodes As Boolean
		If myAnswer = MsgBoxResult.Yes Then
			PrintAllNodes = True
		Else
			PrintAllNodes = False
		End If

		If myPrintDialog.ShowDialog = DialogResult.OK Then
			If PrintAllNodes = True Then
				' THIS WILL CLONE THE ENTIRE TREE AND THEN EXPAND ALL NODES ON THE CLONE
				' THE TREE WILL THEN PRINT AND THEN GET DUMPED, THE REAL TREE WILL NOT BE EXPANDED
				Dim myTempTree As New TreeView

				Dim i As Integer = 0
				Dim curnode As TreeNode
				For Each curnode In Me.treeMainTree.Nodes
					' Each root is inserted at its own index to keep the order. Clone copies
					' the whole subtree, so expanding the copy leaves the real tree as it is.
					myTempTree.Nodes.Insert(i, curnode.Clone)
					i = i + 1
				Next

				myTempTree.ExpandAll()  'OF THE TEMP TREE, NOT REAL
				TVO_Functions.myIterateTopNodesPRINT(myTempTree)     'DISPLAY FULL TEMP TREE, NOT ACTUAL

			Else
				TVO_Functions.myIterateTopNodesPRINT(Me.treeMainTree)  ' DISPLAY FULL REAL TREE, NOT TEMP
			End If

			' RESET THE NODE PRINT COUNTER
			PrintNodeCounter = 0

			' PRINT THE TREE
			ctl_PrintDocument.Print()
		End If

	End Sub

	Private Sub ctl_PageSetupMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	 Handles ctl_PageSetupMenu.Click
		' Use the PageSetupDialog class to handle printer selection and page setup
		If ctl_PageSetup.ShowDialog = DialogResult.OK Then
			' The chosen settings become the defaults for later prints.
			ctl_PrintDocument.DefaultPageSettings = ctl_PageSetup.PageSettings
		End If

	End Sub



#Region " PRINTING CODE "

	' keep track of what node we are printing.
	Private PrintNodeCounter As Integer = 0
	Private LastPrintLocation As Point
	Private TitleWasPrinted As Boolean = False

	''' <summary>
	''' These field initializers run when the form is constructed, before the constructor body.
	''' </summary>
	Private CheckboxUnchecked As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.PrintCheckbox_Unchecked.png")
	Private CheckboxChecked As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.PrintCheckbox_Checked.png")

	Private Tree_plain_lineonly As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_XX.png")

	Private Tree_XT As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_XT.png")
	Private Tree_XM As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_XM.png")
	Private Tree_XB As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_XB.png")

	Private Tree_MT As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_MT.png")
	Private Tree_MM As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_MM.png")
	Private Tree_MB As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_MB.png")

	Private Tree_PT As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_PT.png")
	Private Tree_PM As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_PM.png")
	Private Tree_PB As Bitmap = GlobalFunctions.GetEmbeddedBitmap("TreeViewOutliner.tree_PB.png")

	''' <summary>
	''' Draws the rows of PrintArray from PrintNodeCounter on, inside the page's margins: one column
	''' per ancestor, the row's own connector, its check box, its icon and its text.
	''' </summary>
	Private Sub ctl_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
		Dim myRowHeight As Integer = treeMainTree.ItemHeight
		LastPrintLocation = e.MarginBounds.Location

		' The title is the file's name as the window title shows it, on the first page only.
		If Not TitleWasPrinted Then
			Dim myTitleFont As New Font(treeMainTree.Font.FontFamily, 12, FontStyle.Bold)
			e.Graphics.DrawString(Me.Text.Replace(" - " & StartHere.PROGRAM_NAME, ""), myTitleFont, Brushes.Black, LastPrintLocation)
			LastPrintLocation.Y += myTitleFont.Height * 2
			TitleWasPrinted = True
		End If

		Do While PrintNodeCounter < PrintArray.Count
			' A row that does not fit starts the next page.
			If LastPrintLocation.Y + myRowHeight > e.MarginBounds.Bottom Then
				e.HasMorePages = True
				Exit Sub
			End If

			Dim myRow As SomeNodeData = CType(PrintArray(PrintNodeCounter), SomeNodeData)
			Dim myX As Integer = LastPrintLocation.X
			Dim myParents As String = myRow.NodeParentPrints & ""
			' The ancestors are held nearest first, so the columns are read from the end.
			For i As Integer = myParents.Length - 1 To 0 Step -1
				If myParents.Chars(i) = "1"c Then e.Graphics.DrawImage(Tree_plain_lineonly, myX, LastPrintLocation.Y, 16, 16)
				myX += 16
			Next

			Dim myConnector As Bitmap = Tree_XB
			Select Case myRow.NodeSelfPrint
				Case "XT" : myConnector = Tree_XT
				Case "XM" : myConnector = Tree_XM
				Case "MT" : myConnector = Tree_MT
				Case "MM" : myConnector = Tree_MM
				Case "MB" : myConnector = Tree_MB
				Case "PT" : myConnector = Tree_PT
				Case "PM" : myConnector = Tree_PM
				Case "PB" : myConnector = Tree_PB
			End Select
			e.Graphics.DrawImage(myConnector, myX, LastPrintLocation.Y, 16, 16)
			If myRow.NodeChecked Then
				e.Graphics.DrawImage(CheckboxChecked, myX + 16, LastPrintLocation.Y, 16, 16)
			Else
				e.Graphics.DrawImage(CheckboxUnchecked, myX + 16, LastPrintLocation.Y, 16, 16)
			End If
			e.Graphics.DrawImage(IconList.Images(myRow.NodeIndex), myX + 32, LastPrintLocation.Y, 16, 16)

			Dim myFont As Font = myRow.NodeFont
			If myFont Is Nothing Then myFont = treeMainTree.Font
			e.Graphics.DrawString(myRow.NodeName, myFont, Brushes.Black, myX + 50, LastPrintLocation.Y)

			LastPrintLocation.Y += myRowHeight
			PrintNodeCounter += 1
		Loop

		' The next print starts again with the title.
		e.HasMorePages = False
		TitleWasPrinted = False
	End Sub

#End Region

End Class

Partial Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso (Not components Is Nothing) Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region "Windows Forms Designer generated code"

	''' <summary>
	''' Required method for Designer support - do not modify
	''' the contents of this method with the code editor.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TreeViewOutliner.Form1))
		Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
		Me.MenuItem1 = New System.Windows.Forms.MenuItem()
		Me.mnuNewFile = New System.Windows.Forms.MenuItem()
		Me.mnuOpenFile = New System.Windows.Forms.MenuItem()
		Me.MenuItem7 = New System.Windows.Forms.MenuItem()
		Me.mnuSave = New System.Windows.Forms.MenuItem()
		Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
		Me.MenuItem8 = New System.Windows.Forms.MenuItem()
		Me.ctl_PrintMenu = New System.Windows.Forms.MenuItem()
		Me.ctl_PageSetupMenu = New System.Windows.Forms.MenuItem()
		Me.MenuItem9 = New System.Windows.Forms.MenuItem()
		Me.mnuExit = New System.Windows.Forms.MenuItem()
		Me.MenuItem2 = New System.Windows.Forms.MenuItem()
		Me.mnuOptions = New System.Windows.Forms.MenuItem()
		Me.MenuItem3 = New System.Windows.Forms.MenuItem()
		Me.mnuAbout = New System.Windows.Forms.MenuItem()
		Me.mnuEnterRegCode = New System.Windows.Forms.MenuItem()
		Me.MenuItem5 = New System.Windows.Forms.MenuItem()
		Me.mnuHelp = New System.Windows.Forms.MenuItem()
		Me.treeMainTree = New System.Windows.Forms.TreeView()
		Me.mnuTreeViewRight = New System.Windows.Forms.ContextMenu()
		Me.IconList = New System.Windows.Forms.ImageList(Me.components)
		Me.mnuIconSelector = New System.Windows.Forms.ContextMenu()
		Me.StatusBar1 = New System.Windows.Forms.StatusBar()
		Me.ToolbarMain = New System.Windows.Forms.ToolBar()
		Me.NewFile = New System.Windows.Forms.ToolBarButton()
		Me.OpenFile = New System.Windows.Forms.ToolBarButton()
		Me.SaveFile = New System.Windows.Forms.ToolBarButton()
		Me.Seperator1 = New System.Windows.Forms.ToolBarButton()
		Me.AddParent = New System.Windows.Forms.ToolBarButton()
		Me.AddChild = New System.Windows.Forms.ToolBarButton()
		Me.Seperator5 = New System.Windows.Forms.ToolBarButton()
		Me.RenameNode = New System.Windows.Forms.ToolBarButton()
		Me.ToggleBold = New System.Windows.Forms.ToolBarButton()
		Me.Seperator2 = New System.Windows.Forms.ToolBarButton()
		Me.DeleteNode = New System.Windows.Forms.ToolBarButton()
		Me.DeleteChecked = New System.Windows.Forms.ToolBarButton()
		Me.Seperator3 = New System.Windows.Forms.ToolBarButton()
		Me.MoveNodeRight = New System.Windows.Forms.ToolBarButton()
		Me.MoveNodeLeft = New System.Windows.Forms.ToolBarButton()
		Me.MoveNodeUp = New System.Windows.Forms.ToolBarButton()
		Me.MoveNodeDown = New System.Windows.Forms.ToolBarButton()
		Me.Seperator4 = New System.Windows.Forms.ToolBarButton()
		Me.ExpandAll = New System.Windows.Forms.ToolBarButton()
		Me.CollapseAll = New System.Windows.Forms.ToolBarButton()
		Me.ExpandSelected = New System.Windows.Forms.ToolBarButton()
		Me.CollapseSelected = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarIcons = New System.Windows.Forms.ImageList(Me.components)
		Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider()
		Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.mnuNotifyMenu = New System.Windows.Forms.ContextMenu()
		Me.mnuNotifyRestore = New System.Windows.Forms.MenuItem()
		Me.MenuItem11 = New System.Windows.Forms.MenuItem()
		Me.mnuNotifyExit = New System.Windows.Forms.MenuItem()
		Me.ctl_PageSetup = New System.Windows.Forms.PageSetupDialog()
		Me.ctl_PrintDocument = New System.Drawing.Printing.PrintDocument()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewFile, Me.mnuOpenFile, Me.MenuItem7, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem8, Me.ctl_PrintMenu, Me.ctl_PageSetupMenu, Me.MenuItem9, Me.mnuExit})
		Me.MenuItem1.Text = "File"
		'
		'mnuNewFile
		'
		Me.mnuNewFile.Index = 0
		Me.mnuNewFile.Text = "New File"
		'
		'mnuOpenFile
		'
		Me.mnuOpenFile.Index = 1
		Me.mnuOpenFile.Shortcut = System.Windows.Forms.Shortcut.CtrlO
		Me.mnuOpenFile.Text = "Open..."
		'
		'MenuItem7
		'
		Me.MenuItem7.Index = 2
		Me.MenuItem7.Text = "-"
		'
		'mnuSave
		'
		Me.mnuSave.Index = 3
		Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
		Me.mnuSave.Text = "Save"
		'
		'mnuSaveAs
		'
		Me.mnuSaveAs.Index = 4
		Me.mnuSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
		Me.mnuSaveAs.Text = "Save As..."
		'
		'MenuItem8
		'
		Me.MenuItem8.Index = 5
		Me.MenuItem8.Text = "-"
		'
		'ctl_PrintMenu
		'
		Me.ctl_PrintMenu.Index = 6
		Me.ctl_PrintMenu.Text = "Print..."
		'
		'ctl_PageSetupMenu
		'
		Me.ctl_PageSetupMenu.Index = 7
		Me.ctl_PageSetupMenu.Text = "Page Setup..."
		'
		'MenuItem9
		'
		Me.MenuItem9.Index = 8
		Me.MenuItem9.Text = "-"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 9
		Me.mnuExit.Text = "Exit"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 1
		Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions})
		Me.MenuItem2.Text = "View"
		'
		'mnuOptions
		'
		Me.mnuOptions.Index = 0
		Me.mnuOptions.Text = "Options..."
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 2
		Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout, Me.mnuEnterRegCode, Me.MenuItem5, Me.mnuHelp})
		Me.MenuItem3.Text = "Help"
		'
		'mnuAbout
		'
		Me.mnuAbout.Index = 0
		Me.mnuAbout.Text = "About..."
		'
		'mnuEnterRegCode
		'
		Me.mnuEnterRegCode.Index = 1
		Me.mnuEnterRegCode.Text = "Enter Registration Code..."
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 2
		Me.MenuItem5.Text = "-"
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 3
		Me.mnuHelp.Text = "Help..."
		'
		'treeMainTree
		'
		Me.treeMainTree.AllowDrop = True
		Me.treeMainTree.CheckBoxes = True
		Me.treeMainTree.ContextMenu = Me.mnuTreeViewRight
		Me.treeMainTree.Dock = System.Windows.Forms.DockStyle.Fill
		Me.treeMainTree.HideSelection = False
		Me.treeMainTree.ImageIndex = 0
		Me.treeMainTree.ImageList = Me.IconList
		Me.treeMainTree.Indent = 19
		Me.treeMainTree.ItemHeight = 18
		Me.treeMainTree.LabelEdit = True
		Me.treeMainTree.Location = New System.Drawing.Point(5, 30)
		Me.treeMainTree.Name = "treeMainTree"
		Me.treeMainTree.SelectedImageIndex = 0
		Me.treeMainTree.Size = New System.Drawing.Size(543, 352)
		Me.treeMainTree.TabIndex = 1
		'
		'IconList
		'
		Me.IconList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.IconList.ImageSize = New System.Drawing.Size(16, 16)
		Me.IconList.TransparentColor = System.Drawing.Color.Transparent
		'
		'StatusBar1
		'
		Me.StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.None
		Me.StatusBar1.Location = New System.Drawing.Point(0, 385)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(553, 22)
		Me.StatusBar1.TabIndex = 0
		'
		'ToolbarMain
		'
		Me.ToolbarMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ToolbarMain.AutoSize = False
		Me.ToolbarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.NewFile, Me.OpenFile, Me.SaveFile, Me.Seperator1, Me.AddParent, Me.AddChild, Me.Seperator5, Me.RenameNode, Me.ToggleBold, Me.Seperator2, Me.DeleteNode, Me.DeleteChecked, Me.Seperator3, Me.MoveNodeRight, Me.MoveNodeLeft, Me.MoveNodeUp, Me.MoveNodeDown, Me.Seperator4, Me.ExpandAll, Me.CollapseAll, Me.ExpandSelected, Me.CollapseSelected})
		Me.ToolbarMain.ButtonSize = New System.Drawing.Size(16, 16)
		Me.ToolbarMain.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarMain.DropDownArrows = True
		Me.ToolbarMain.ImageList = Me.ToolBarIcons
		Me.ToolbarMain.Location = New System.Drawing.Point(0, 0)
		Me.ToolbarMain.Name = "ToolbarMain"
		Me.ToolbarMain.ShowToolTips = True
		Me.ToolbarMain.Size = New System.Drawing.Size(553, 28)
		Me.ToolbarMain.TabIndex = 2
		Me.ToolbarMain.TabStop = True
		Me.ToolbarMain.Wrappable = False
		'
		'NewFile
		'
		Me.NewFile.ImageIndex = 3
		Me.NewFile.Name = "NewFile"
		Me.NewFile.ToolTipText = "Create New File"
		'
		'OpenFile
		'
		Me.OpenFile.ImageIndex = 5
		Me.OpenFile.Name = "OpenFile"
		Me.OpenFile.ToolTipText = "Open Existing File"
		'
		'SaveFile
		'
		Me.SaveFile.ImageIndex = 4
		Me.SaveFile.Name = "SaveFile"
		Me.SaveFile.ToolTipText = "Save Current File"
		'
		'Seperator1
		'
		Me.Seperator1.Name = "Seperator1"
		Me.Seperator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'AddParent
		'
		Me.AddParent.ImageIndex = 1
		Me.AddParent.Name = "AddParent"
		Me.AddParent.ToolTipText = "Add A Parent Node"
		'
		'AddChild
		'
		Me.AddChild.ImageIndex = 0
		Me.AddChild.Name = "AddChild"
		Me.AddChild.ToolTipText = "Add a Child Node"
		'
		'Seperator5
		'
		Me.Seperator5.Name = "Seperator5"
		Me.Seperator5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'RenameNode
		'
		Me.RenameNode.ImageIndex = 14
		Me.RenameNode.Name = "RenameNode"
		Me.RenameNode.ToolTipText = "Rename Selected Node"
		'
		'ToggleBold
		'
		Me.ToggleBold.ImageIndex = 15
		Me.ToggleBold.Name = "ToggleBold"
		Me.ToggleBold.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
		Me.ToggleBold.ToolTipText = "Bold"
		'
		'Seperator2
		'
		Me.Seperator2.Name = "Seperator2"
		Me.Seperator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'DeleteNode
		'
		Me.DeleteNode.ImageIndex = 2
		Me.DeleteNode.Name = "DeleteNode"
		Me.DeleteNode.ToolTipText = "Delete Selected Node"
		'
		'DeleteChecked
		'
		Me.DeleteChecked.ImageIndex = 16
		Me.DeleteChecked.Name = "DeleteChecked"
		Me.DeleteChecked.ToolTipText = "Delete All Checked Nodes"
		'
		'Seperator3
		'
		Me.Seperator3.Name = "Seperator3"
		Me.Seperator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		Me.Seperator3.ToolTipText = "Seperator3"
		'
		'MoveNodeRight
		'
		Me.MoveNodeRight.ImageIndex = 7
		Me.MoveNodeRight.Name = "MoveNodeRight"
		Me.MoveNodeRight.ToolTipText = "Move Selected Node Right In Tree"
		'
		'MoveNodeLeft
		'
		Me.MoveNodeLeft.ImageIndex = 6
		Me.MoveNodeLeft.Name = "MoveNodeLeft"
		Me.MoveNodeLeft.ToolTipText = "Move Selected Node Left In Tree"
		'
		'MoveNodeUp
		'
		Me.MoveNodeUp.ImageIndex = 8
		Me.MoveNodeUp.Name = "MoveNodeUp"
		Me.MoveNodeUp.ToolTipText = "Move Selected Node Up In Tree"
		'
		'MoveNodeDown
		'
		Me.MoveNodeDown.ImageIndex = 9
		Me.MoveNodeDown.Name = "MoveNodeDown"
		Me.MoveNodeDown.ToolTipText = "Move Selected Node Down In Tree"
		'
		'Seperator4
		'
		Me.Seperator4.Name = "Seperator4"
		Me.Seperator4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ExpandAll
		'
		Me.ExpandAll.ImageIndex = 10
		Me.ExpandAll.Name = "ExpandAll"
		Me.ExpandAll.ToolTipText = "Expand All Nodes"
		'
		'CollapseAll
		'
		Me.CollapseAll.ImageIndex = 11
		Me.CollapseAll.Name = "CollapseAll"
		Me.CollapseAll.ToolTipText = "Collapse All Nodes"
		'
		'ExpandSelected
		'
		Me.ExpandSelected.ImageIndex = 12
		Me.ExpandSelected.Name = "ExpandSelected"
		Me.ExpandSelected.ToolTipText = "Expand Selected Node"
		'
		'CollapseSelected
		'
		Me.CollapseSelected.ImageIndex = 13
		Me.CollapseSelected.Name = "CollapseSelected"
		Me.CollapseSelected.ToolTipText = "Collapse Selected Node"
		'
		'ToolBarIcons
		'
		Me.ToolBarIcons.ImageStream = (CType(resources.GetObject("ToolBarIcons.ImageStream"), System.Windows.Forms.ImageListStreamer))
		Me.ToolBarIcons.TransparentColor = System.Drawing.Color.Transparent
		Me.ToolBarIcons.Images.SetKeyName(0, "")
		Me.ToolBarIcons.Images.SetKeyName(1, "")
		Me.ToolBarIcons.Images.SetKeyName(2, "")
		Me.ToolBarIcons.Images.SetKeyName(3, "")
		Me.ToolBarIcons.Images.SetKeyName(4, "")
		Me.ToolBarIcons.Images.SetKeyName(5, "")
		Me.ToolBarIcons.Images.SetKeyName(6, "")
		Me.ToolBarIcons.Images.SetKeyName(7, "")
		Me.ToolBarIcons.Images.SetKeyName(8, "")
		Me.ToolBarIcons.Images.SetKeyName(9, "")
		Me.ToolBarIcons.Images.SetKeyName(10, "")
		Me.ToolBarIcons.Images.SetKeyName(11, "")
		Me.ToolBarIcons.Images.SetKeyName(12, "")
		Me.ToolBarIcons.Images.SetKeyName(13, "")
		Me.ToolBarIcons.Images.SetKeyName(14, "")
		Me.ToolBarIcons.Images.SetKeyName(15, "")
		Me.ToolBarIcons.Images.SetKeyName(16, "")
		'
		'VisualStyleProvider1
		'
		'
		'NotifyIcon
		'
		Me.NotifyIcon.ContextMenu = Me.mnuNotifyMenu
		Me.NotifyIcon.Icon = (CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon))
		Me.NotifyIcon.Text = "NotifyIcon1"
		'
		'mnuNotifyMenu
		'
		Me.mnuNotifyMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNotifyRestore, Me.MenuItem11, Me.mnuNotifyExit})
		'
		'mnuNotifyRestore
		'
		Me.mnuNotifyRestore.DefaultItem = True
		Me.mnuNotifyRestore.Index = 0
		Me.mnuNotifyRestore.Text = "Restore"
		'
		'MenuItem11
		'
		Me.MenuItem11.Index = 1
		Me.MenuItem11.Text = "-"
		'
		'mnuNotifyExit
		'
		Me.mnuNotifyExit.Index = 2
		Me.mnuNotifyExit.Text = "Exit"
		'
		'ctl_PageSetup
		'
		Me.ctl_PageSetup.MinMargins = New System.Drawing.Printing.Margins(10, 10, 10, 10)
		'
		'ctl_PrintDocument
		'
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(553, 407)
		Me.Controls.Add(Me.ToolbarMain)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.treeMainTree)
		Me.Icon = (CType(resources.GetObject("$this.Icon"), System.Drawing.Icon))
		Me.KeyPreview = True
		Me.Menu = Me.MainMenu1
		Me.MinimumSize = New System.Drawing.Size(150, 150)
		Me.Name = "Form1"
		Me.Padding = New System.Windows.Forms.Padding(5, 30, 5, 25)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents treeMainTree As System.Windows.Forms.TreeView
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents ToolbarMain As System.Windows.Forms.ToolBar
	Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOpenFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents IconList As System.Windows.Forms.ImageList
	Friend WithEvents NewFile As System.Windows.Forms.ToolBarButton
	Friend WithEvents OpenFile As System.Windows.Forms.ToolBarButton
	Friend WithEvents SaveFile As System.Windows.Forms.ToolBarButton
	Friend WithEvents Seperator1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents AddParent As System.Windows.Forms.ToolBarButton
	Friend WithEvents AddChild As System.Windows.Forms.ToolBarButton
	Friend WithEvents DeleteNode As System.Windows.Forms.ToolBarButton
	Friend WithEvents Seperator2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarIcons As System.Windows.Forms.ImageList
	Friend WithEvents mnuIconSelector As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuNewFile As System.Windows.Forms.MenuItem
	Friend WithEvents MoveNodeRight As System.Windows.Forms.ToolBarButton
	Friend WithEvents MoveNodeLeft As System.Windows.Forms.ToolBarButton
	Friend WithEvents Seperator3 As System.Windows.Forms.ToolBarButton
	Friend WithEvents MoveNodeUp As System.Windows.Forms.ToolBarButton
	Friend WithEvents MoveNodeDown As System.Windows.Forms.ToolBarButton
	Friend WithEvents mnuTreeViewRight As System.Windows.Forms.ContextMenu
	Friend WithEvents Seperator4 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ExpandAll As System.Windows.Forms.ToolBarButton
	Friend WithEvents CollapseAll As System.Windows.Forms.ToolBarButton
	Friend WithEvents ExpandSelected As System.Windows.Forms.ToolBarButton
	Friend WithEvents CollapseSelected As System.Windows.Forms.ToolBarButton
	Friend WithEvents RenameNode As System.Windows.Forms.ToolBarButton
	Friend WithEvents Seperator5 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToggleBold As System.Windows.Forms.ToolBarButton
	Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
	Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
	Friend WithEvents mnuNotifyMenu As System.Windows.Forms.ContextMenu
	Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuNotifyRestore As System.Windows.Forms.MenuItem
	Friend WithEvents mnuNotifyExit As System.Windows.Forms.MenuItem
	Friend WithEvents DeleteChecked As System.Windows.Forms.ToolBarButton
	Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEnterRegCode As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
	Friend WithEvents ctl_PrintMenu As System.Windows.Forms.MenuItem
	Friend WithEvents ctl_PrintDocument As System.Drawing.Printing.PrintDocument
	Friend WithEvents ctl_PageSetupMenu As System.Windows.Forms.MenuItem
	Friend WithEvents ctl_PageSetup As System.Windows.Forms.PageSetupDialog

#End Region
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionsWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider
    Friend WithEvents OptionsImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents treeCategoryList As System.Windows.Forms.TreeView
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptionsWindow))
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.OptionsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.treeCategoryList = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(24, 400)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(128, 24)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(460, 287)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.btnCancel, True)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(376, 287)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.btnOK, True)
        '
        'OptionsImageList
        '
        Me.OptionsImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.OptionsImageList.ImageStream = CType(resources.GetObject("OptionsImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.OptionsImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'treeCategoryList
        '
        Me.treeCategoryList.Dock = System.Windows.Forms.DockStyle.Left
        Me.treeCategoryList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeCategoryList.FullRowSelect = True
        Me.treeCategoryList.HideSelection = False
        Me.treeCategoryList.ImageList = Me.OptionsImageList
        Me.treeCategoryList.Indent = 19
        Me.treeCategoryList.ItemHeight = 20
        Me.treeCategoryList.Location = New System.Drawing.Point(7, 7)
        Me.treeCategoryList.Name = "treeCategoryList"
        Me.treeCategoryList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("General Options", 0, 0), New System.Windows.Forms.TreeNode("Behavior", 1, 1), New System.Windows.Forms.TreeNode("About", 2, 2)})
        Me.treeCategoryList.Scrollable = False
        Me.treeCategoryList.ShowLines = False
        Me.treeCategoryList.ShowPlusMinus = False
        Me.treeCategoryList.ShowRootLines = False
        Me.treeCategoryList.Size = New System.Drawing.Size(137, 306)
        Me.treeCategoryList.TabIndex = 0
        '
        'frmOptionsWindow
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 320)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.treeCategoryList)
        Me.Controls.Add(Me.LinkLabel1)
        Me.DockPadding.All = 7
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "frmOptionsWindow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OptionsWindow"
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pnlGenOpts
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkConfirmNodeDelete As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfirmDeleteCheckedNodes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMinimizeOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkConfirmNodeDelete = New System.Windows.Forms.CheckBox
        Me.chkConfirmDeleteCheckedNodes = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkMinimizeOnStartup = New System.Windows.Forms.CheckBox
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkConfirmNodeDelete)
        Me.GroupBox3.Controls.Add(Me.chkConfirmDeleteCheckedNodes)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(384, 69)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Node Data"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox3, True)
        '
        'chkConfirmNodeDelete
        '
        Me.chkConfirmNodeDelete.Location = New System.Drawing.Point(8, 16)
        Me.chkConfirmNodeDelete.Name = "chkConfirmNodeDelete"
        Me.chkConfirmNodeDelete.Size = New System.Drawing.Size(304, 24)
        Me.chkConfirmNodeDelete.TabIndex = 1
        Me.chkConfirmNodeDelete.Text = "Show Confirmation Box When Deleting a Node"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.chkConfirmNodeDelete, True)
        '
        'chkConfirmDeleteCheckedNodes
        '
        Me.chkConfirmDeleteCheckedNodes.Location = New System.Drawing.Point(8, 39)
        Me.chkConfirmDeleteCheckedNodes.Name = "chkConfirmDeleteCheckedNodes"
        Me.chkConfirmDeleteCheckedNodes.Size = New System.Drawing.Size(360, 24)
        Me.chkConfirmDeleteCheckedNodes.TabIndex = 2
        Me.chkConfirmDeleteCheckedNodes.Text = "Show Confirmation Box When Deleting All Checked Nodes"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.chkConfirmDeleteCheckedNodes, True)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkMinimizeOnStartup)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 69)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Startup"
        Me.GroupBox1.Visible = False
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
        '
        'chkMinimizeOnStartup
        '
        Me.chkMinimizeOnStartup.Location = New System.Drawing.Point(8, 24)
        Me.chkMinimizeOnStartup.Name = "chkMinimizeOnStartup"
        Me.chkMinimizeOnStartup.Size = New System.Drawing.Size(304, 24)
        Me.chkMinimizeOnStartup.TabIndex = 0
        Me.chkMinimizeOnStartup.TabStop = False
        Me.chkMinimizeOnStartup.Text = "Minimize on Program Startup"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.chkMinimizeOnStartup, True)
        '
        'pnlGenOpts
        '
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Location = New System.Drawing.Point(145, 4)
        Me.Name = "pnlGenOpts"
        Me.Size = New System.Drawing.Size(400, 272)
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me, True)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

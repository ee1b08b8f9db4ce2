<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pnlBehavior
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radioMinToTaskbar As System.Windows.Forms.RadioButton
    Friend WithEvents radioMinToSysTray As System.Windows.Forms.RadioButton
    Friend WithEvents chkSaveWhenMin As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteCheckedWhenMin As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSaveWhenExit As System.Windows.Forms.CheckBox
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radioMinToTaskbar = New System.Windows.Forms.RadioButton
        Me.radioMinToSysTray = New System.Windows.Forms.RadioButton
        Me.chkSaveWhenMin = New System.Windows.Forms.CheckBox
        Me.chkDeleteCheckedWhenMin = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkSaveWhenExit = New System.Windows.Forms.CheckBox
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radioMinToTaskbar)
        Me.GroupBox1.Controls.Add(Me.radioMinToSysTray)
        Me.GroupBox1.Controls.Add(Me.chkSaveWhenMin)
        Me.GroupBox1.Controls.Add(Me.chkDeleteCheckedWhenMin)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 115)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "When Minimized"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
        '
        'radioMinToTaskbar
        '
        Me.radioMinToTaskbar.Location = New System.Drawing.Point(8, 16)
        Me.radioMinToTaskbar.Name = "radioMinToTaskbar"
        Me.radioMinToTaskbar.Size = New System.Drawing.Size(304, 24)
        Me.radioMinToTaskbar.TabIndex = 1
        Me.radioMinToTaskbar.Text = "Minimize to the Taskbar"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.radioMinToTaskbar, True)
        '
        'radioMinToSysTray
        '
        Me.radioMinToSysTray.Location = New System.Drawing.Point(8, 39)
        Me.radioMinToSysTray.Name = "radioMinToSysTray"
        Me.radioMinToSysTray.Size = New System.Drawing.Size(304, 24)
        Me.radioMinToSysTray.TabIndex = 2
        Me.radioMinToSysTray.Text = "Minimize to the System Tray"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.radioMinToSysTray, True)
        '
        'chkSaveWhenMin
        '
        Me.chkSaveWhenMin.Location = New System.Drawing.Point(8, 62)
        Me.chkSaveWhenMin.Name = "chkSaveWhenMin"
        Me.chkSaveWhenMin.Size = New System.Drawing.Size(304, 24)
        Me.chkSaveWhenMin.TabIndex = 3
        Me.chkSaveWhenMin.Text = "Save the Current File When Minimized"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.chkSaveWhenMin, True)
        '
        'chkDeleteCheckedWhenMin
        '
        Me.chkDeleteCheckedWhenMin.Location = New System.Drawing.Point(8, 85)
        Me.chkDeleteCheckedWhenMin.Name = "chkDeleteCheckedWhenMin"
        Me.chkDeleteCheckedWhenMin.Size = New System.Drawing.Size(360, 24)
        Me.chkDeleteCheckedWhenMin.TabIndex = 4
        Me.chkDeleteCheckedWhenMin.Text = "Delete All Checked Nodes When Minimized"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.chkDeleteCheckedWhenMin, True)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkSaveWhenExit)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(7, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 46)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "When Exiting"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox2, True)
        '
        'chkSaveWhenExit
        '
        Me.chkSaveWhenExit.Location = New System.Drawing.Point(8, 16)
        Me.chkSaveWhenExit.Name = "chkSaveWhenExit"
        Me.chkSaveWhenExit.Size = New System.Drawing.Size(360, 24)
        Me.chkSaveWhenExit.TabIndex = 5
        Me.chkSaveWhenExit.Text = "Save the Current File on Exit Without Asking"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.chkSaveWhenExit, True)
        '
        'pnlBehavior
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Location = New System.Drawing.Point(145, 4)
        Me.Name = "pnlBehavior"
        Me.Size = New System.Drawing.Size(400, 272)
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me, True)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

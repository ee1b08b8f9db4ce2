<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pnlAbouts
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
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblRegistration As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents VisualStyleProvider1 As Skybound.VisualStyles.VisualStyleProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblProgramName = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblRegistration = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.VisualStyleProvider1 = New Skybound.VisualStyles.VisualStyleProvider
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblProgramName)
        Me.GroupBox1.Controls.Add(Me.lblVersion)
        Me.GroupBox1.Controls.Add(Me.lblRegistration)
        Me.GroupBox1.Controls.Add(Me.btnRegister)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "About"
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.GroupBox1, True)
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.Location = New System.Drawing.Point(8, 20)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(360, 24)
        Me.lblProgramName.TabIndex = 0
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(8, 48)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(360, 20)
        Me.lblVersion.TabIndex = 1
        '
        'lblRegistration
        '
        Me.lblRegistration.Location = New System.Drawing.Point(8, 76)
        Me.lblRegistration.Name = "lblRegistration"
        Me.lblRegistration.Size = New System.Drawing.Size(360, 36)
        Me.lblRegistration.TabIndex = 2
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(8, 120)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(180, 24)
        Me.btnRegister.TabIndex = 3
        Me.btnRegister.Text = "Enter Registration Code..."
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me.btnRegister, True)
        '
        'pnlAbouts
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Location = New System.Drawing.Point(145, 4)
        Me.Name = "pnlAbouts"
        Me.Size = New System.Drawing.Size(400, 272)
        Me.VisualStyleProvider1.SetVisualStyleSupport(Me, True)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

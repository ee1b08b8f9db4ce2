''' <summary>
''' Fills an about panel with the program name, version and registration state, and offers an
''' unregistered user the registration dialog; myShowRegistration runs on load and again after that
''' dialog closes.
''' </summary>
Public Class pnlAbouts

    Private Sub pnlAbouts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = False
        myShowRegistration()
    End Sub

    ''' <summary>
    ''' The register button shows only while this copy runs as the evaluation version.
    ''' </summary>
    Private Sub myShowRegistration()
        lblProgramName.Text = PROGRAM_NAME
        lblVersion.Text = "Version " & CURRENT_VERSION
        If IS_PROGRAM_REGISTERED Then
            lblRegistration.Text = "Registered to: " & OPTIONS_DATA.RegName
        Else
            lblRegistration.Text = "Unregistered evaluation version, limited to 10 nodes."
        End If
        btnRegister.Visible = Not IS_PROGRAM_REGISTERED
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim myForm As New frmRegister
        myForm.ShowDialog(Me)
        myForm.Dispose()
        myForm = Nothing
        ' Runs again after the dialog so the labels and button show any change it made to the
        ' registration state.
        myShowRegistration()
    End Sub

End Class

''' <summary>
''' Registration dialog that checks a name and code through myRegistrationHandler. On success it
''' marks the program registered for this session, hides the main form's registration menu item, and
''' stores the name and code in the options file. Button1 closes the dialog without changes.
''' </summary>
Public Class frmRegister
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbout.Click

        '** VERIFY IF REGISTRATION CODES ARE ACCURATE **
        If txtRegName.Text <> "" And txtRegCode.Text <> "" Then
            If myRegistrationHandler.myValidateCode(txtRegCode.Text, txtRegName.Text) Then
                MsgBox("SUCCESS!!  Registration Code Accepted!" & Chr(13) & "Thank you for purchasing " + PROGRAM_NAME + "!!", MsgBoxStyle.Information)
                ' The in-memory state is updated first. Then the name and code go into
                ' OPTIONS_DATA and are written to OPTIONS_FILE_PATH, so they are available after a
                ' restart.
                IS_PROGRAM_REGISTERED = True
                myMainForm.mnuEnterRegCode.Visible = False
                OPTIONS_DATA.RegName = txtRegName.Text
                OPTIONS_DATA.RegCode = txtRegCode.Text
                myOptionsHandler.mySaveOptionsData(OPTIONS_DATA, OPTIONS_FILE_PATH)
                Me.Close()
            Else
                MsgBox("Invalid Registration Code" & Chr(13) & "Please check your registration code and try again", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Invalid Registration Code" & Chr(13) & "Please check your registration code and try again", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class

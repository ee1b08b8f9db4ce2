Public Class pnlBehavior

    Private Sub pnlBehavior_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load leaves the panel hidden, so it shows only once Visible is set True again.
        Me.Visible = False

        ' One of the two radio buttons is always checked, so the choice can be switched back.
        If OPTIONS_DATA.MinimizeToSysTray = True Then
            radioMinToSysTray.Checked = True
        Else
            radioMinToTaskbar.Checked = True
        End If
        chkSaveWhenMin.Checked = OPTIONS_DATA.SaveWhenMin
        chkDeleteCheckedWhenMin.Checked = OPTIONS_DATA.DeleteCheckedWhenMin
        chkSaveWhenExit.Checked = OPTIONS_DATA.SaveWhenExit

    End Sub

End Class

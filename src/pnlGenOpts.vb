''' <summary>
''' Copies three option flags from the shared OPTIONS_DATA into matching checkboxes when the panel
''' loads, and the code here only reads those options, never writing checkbox changes back.
''' </summary>
Public Class pnlGenOpts

    Private Sub pnlGenOpts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The panel is hidden first, and nothing in this class makes it visible again.
        Me.Visible = False

        If OPTIONS_DATA.ConfirmNodeDelete = True Then
            chkConfirmNodeDelete.Checked = True
        Else
            chkConfirmNodeDelete.Checked = False
        End If
        If OPTIONS_DATA.ConfirmDeleteCheckedNodes = True Then
            chkConfirmDeleteCheckedNodes.Checked = True
        Else
            chkConfirmDeleteCheckedNodes.Checked = False
        End If
        If OPTIONS_DATA.MinimizeOnStartup Then
            chkMinimizeOnStartup.Checked = True
        Else
            chkMinimizeOnStartup.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' This handler, like the Disposed handler below, has an empty body, so leaving the panel
    ''' triggers no action here.
    ''' </summary>
    Private Sub pnlGenOpts_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

    End Sub

    Private Sub pnlGenOpts_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

    End Sub

End Class

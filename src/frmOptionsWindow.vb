''' <summary>
''' Options dialog in which a category tree switches among three panels. The tree's Tag always holds
''' the panel last shown, and the next selection hides it. On Load, the panels are added to the form
''' and a starting category is selected; that selection raises AfterSelect, which makes the first
''' panel visible. OK copies the check box and radio states into the shared OPTIONS_DATA and closes
''' the dialog. Cancel closes it without copying anything.
''' </summary>
Public Class frmOptionsWindow
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' The panels are added unscaled on Load, so the form keeps its designed layout with them.
        Me.AutoScale = False
    End Sub

    ''' <summary>
    ''' The panels are created with the form but are only added to Controls in
    ''' myOptionsWindowInitialize.
    ''' </summary>
    Public pnlGenOpts As New pnlGenOpts
    Public pnlBehavior As New pnlBehavior
    Public pnlAbout As New pnlAbouts

    Private Sub treeCategoryList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeCategoryList.AfterSelect
        ' Matching is on the node's text, so a node whose text differs from these three strings
        ' shows no panel.
        Select Case e.Node.Text
            Case "General Options"
                myOptionPanelsVisToggle(pnlGenOpts)
            Case "Behavior"
                myOptionPanelsVisToggle(pnlBehavior)
            Case "About"
                myOptionPanelsVisToggle(pnlAbout)
        End Select
    End Sub

    ''' <summary>
    ''' Hides the panel stored in the tree's Tag, shows inPanel, and stores inPanel as the new Tag.
    ''' The previous page is therefore hidden before the next one appears.
    ''' </summary>
    Private Sub myOptionPanelsVisToggle(ByVal inPanel As Control)
        If treeCategoryList.Tag IsNot Nothing Then
            Dim currentVisiblePanel As Control = CType(treeCategoryList.Tag, Control)
            currentVisiblePanel.Visible = False
        End If
        inPanel.Visible = True
        treeCategoryList.Tag = inPanel
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmOptionsWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myOptionsWindowInitialize()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        myOptionsApply()
        Me.Close()
    End Sub

    Public Sub myOptionsWindowInitialize()

        Me.Controls.Add(pnlGenOpts)
        Me.Controls.Add(pnlBehavior)
        Me.Controls.Add(pnlAbout)

        Me.Text = PROGRAM_NAME & " Options"
        Me.Size = New System.Drawing.Size(552, 352)

        ' Setting SelectedNode raises AfterSelect, and its toggle hides whatever panel is in the
        ' tree's Tag. Seeding Tag with the page not being opened hides that page. For example,
        ' when Me.Tag is pnlAbout, pnlGenOpts is hidden and About (Nodes(2)) is shown.
        If Me.Tag Is pnlAbout Then
            Me.treeCategoryList.Tag = pnlGenOpts
            Me.treeCategoryList.SelectedNode = treeCategoryList.Nodes(2)
        Else
            Me.treeCategoryList.Tag = pnlAbout
            Me.treeCategoryList.SelectedNode = treeCategoryList.Nodes(0)
        End If

    End Sub

    ''' <summary>
    ''' Every flag is overwritten from its control, so OPTIONS_DATA must already exist. Nothing is
    ''' written to disk here.
    ''' </summary>
    Public Sub myOptionsApply()
        '*** PANEL 1 ITEMS ***

        If pnlGenOpts.chkConfirmNodeDelete.Checked Then
            OPTIONS_DATA.ConfirmNodeDelete = True
        Else
            OPTIONS_DATA.ConfirmNodeDelete = False
        End If

        If pnlGenOpts.chkConfirmDeleteCheckedNodes.Checked Then
            OPTIONS_DATA.ConfirmDeleteCheckedNodes = True
        Else
            OPTIONS_DATA.ConfirmDeleteCheckedNodes = False
        End If

        If pnlGenOpts.chkMinimizeOnStartup.Checked Then
            OPTIONS_DATA.MinimizeOnStartup = True
        Else
            OPTIONS_DATA.MinimizeOnStartup = False
        End If

        '*** PANEL 2 ITEMS ***
        If pnlBehavior.radioMinToSysTray.Checked = True Then
            OPTIONS_DATA.MinimizeToSysTray = True
        Else
            OPTIONS_DATA.MinimizeToSysTray = False
        End If

        If pnlBehavior.chkSaveWhenMin.Checked = True Then
            OPTIONS_DATA.SaveWhenMin = True
        Else
            OPTIONS_DATA.SaveWhenMin = False
        End If

        If pnlBehavior.chkDeleteCheckedWhenMin.Checked = True Then
            OPTIONS_DATA.DeleteCheckedWhenMin = True
        Else
            OPTIONS_DATA.DeleteCheckedWhenMin = False
        End If

        If pnlBehavior.chkSaveWhenExit.Checked = True Then
            OPTIONS_DATA.SaveWhenExit = True
        Else
            OPTIONS_DATA.SaveWhenExit = False
        End If
    End Sub

End Class

Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Steps the tests share: a settings file in place, the main form started as StartHere.Main starts
''' it, modal windows answered in turn, and control events raised as the controls raise them.
''' </summary>
Module TestHelpers

    Private myAnswers As New Queue(Of Action(Of Form))
    Private myAnswered As New List(Of Form)
    Public AnsweredCaptions As New List(Of String)

    ''' <summary>
    ''' Runs a test on a thread of its own, so each test has its own message queue. A test still
    ''' waiting after a minute (on a window nobody answered) fails.
    ''' </summary>
    Public Sub RunUi(ByVal body As Action)
        Dim myError As Exception = Nothing
        Dim myThread As New Thread(Sub()
                                       myAnswers.Clear()
                                       myAnswered.Clear()
                                       AnsweredCaptions.Clear()
                                       Try
                                           body()
                                       Catch ex As Exception
                                           myError = ex
                                       Finally
                                           If myMainForm IsNot Nothing Then myMainForm.Dispose()
                                           myMainForm = Nothing
                                       End Try
                                   End Sub)
        myThread.IsBackground = True
        myThread.SetApartmentState(ApartmentState.STA)
        myThread.Start()
        Assert.True(myThread.Join(60000), "the test was left waiting on a window")
        If myError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(myError).Throw()
    End Sub

    Public Sub WriteSettings(ByVal currentFile As String)
        Dim myData As myOptionsHandler.OPTIONS_DATA_OBJECT = myOptionsHandler.myResetOptionsData()
        myData.FirstTimeRun = False
        myData.CurrentFile = currentFile
        myOptionsHandler.mySaveOptionsData(myData, OPTIONS_FILE_PATH)
    End Sub

    ''' <summary>
    ''' Creates and shows the main form as StartHere.Main does, with the settings file already there.
    ''' </summary>
    Public Function ShowMainForm() As Form1
        myMainForm = New Form1()
        myMainForm.Show()
        Application.DoEvents()
        Return myMainForm
    End Function

    Public Function StartForm(Optional ByVal currentFile As String = "") As Form1
        WriteSettings(currentFile)
        CLICKED_TO_OPEN_FILE = Nothing
        Return ShowMainForm()
    End Function

    ''' <summary>
    ''' Writes an outline with the program's own save: one node a line, one leading space a level.
    ''' </summary>
    Public Function WriteOutline(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim myTree As New TreeView
        Dim myLevels As New List(Of TreeNode)
        For Each myLine As String In lines
            Dim myDepth As Integer = myLine.Length - myLine.TrimStart().Length
            Dim myNode As New TreeNode(myLine.Trim())
            myNode.NodeFont = New Font(myTree.Font, FontStyle.Regular)
            If myDepth = 0 Then myTree.Nodes.Add(myNode) Else myLevels(myDepth - 1).Nodes.Add(myNode)
            If myLevels.Count > myDepth Then myLevels(myDepth) = myNode Else myLevels.Add(myNode)
        Next
        Dim myPath As String = Path.Combine(Application.StartupPath, name)
        myTreeDataHandler.mySaveTreeData(myTree, myPath)
        Return myPath
    End Function

    ''' <summary>
    ''' The tree as text, children in brackets: "A(A1,A2),B". A node that stands twice shows twice.
    ''' </summary>
    Public Function Shape(ByVal nodes As TreeNodeCollection) As String
        Dim myParts As New List(Of String)
        For Each n As TreeNode In nodes
            myParts.Add(n.Text & If(n.Nodes.Count > 0, "(" & Shape(n.Nodes) & ")", ""))
        Next
        Return String.Join(",", myParts)
    End Function

    Public Function FindNode(ByVal text As String, Optional ByVal nodes As TreeNodeCollection = Nothing) As TreeNode
        If nodes Is Nothing Then nodes = myMainForm.treeMainTree.Nodes
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim myFound As TreeNode = FindNode(text, n.Nodes)
            If myFound IsNot Nothing Then Return myFound
        Next
        Return Nothing
    End Function

    Public Sub SelectNode(ByVal text As String)
        myMainForm.treeMainTree.SelectedNode = FindNode(text)
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, which raises the event as a user's action does.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    Public Sub ClickToolbar(ByVal button As ToolBarButton)
        Raise(myMainForm.ToolbarMain, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
    End Sub

    Public Sub PressKey(ByVal key As Keys)
        Raise(myMainForm, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    ''' <summary>
    ''' Lets the window system answer, for up to ten seconds, until the condition holds.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 100
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    Public Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Function FindControl(ByVal parent As Control, ByVal match As Func(Of Control, Boolean)) As Control
        For Each c As Control In parent.Controls
            If match(c) Then Return c
            Dim myFound As Control = FindControl(c, match)
            If myFound IsNot Nothing Then Return myFound
        Next
        Return Nothing
    End Function

    Public Sub ClickButton(ByVal inForm As Form, ByVal text As String)
        CType(FindControl(inForm, Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Answers the modal windows that open next on this thread, one answer a window, in turn.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray answers() As Action(Of Form))
        For Each myAnswer As Action(Of Form) In answers
            myAnswers.Enqueue(myAnswer)
        Next
        Dim myTimer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler myTimer.Tick, Sub()
                                     For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                         If f.Modal AndAlso f.Visible AndAlso Not myAnswered.Contains(f) AndAlso myAnswers.Count > 0 Then
                                             myAnswered.Add(f)
                                             AnsweredCaptions.Add(f.Text)
                                             If myAnswers.Count = 1 Then myTimer.Stop()
                                             myAnswers.Dequeue()(f)
                                             Exit For
                                         End If
                                     Next
                                 End Sub
        myTimer.Start()
    End Sub

    ''' <summary>
    ''' An answer that clicks the button with this text.
    ''' </summary>
    Public Function Press(ByVal text As String) As Action(Of Form)
        Return Sub(f) ClickButton(f, text)
    End Function

    ''' <summary>
    ''' An answer for a file dialog: types the name into its file name box and clicks the button.
    ''' </summary>
    Public Function TypeAndPress(ByVal text As String, ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   FindControl(f, Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = text
                   ClickButton(f, button)
               End Sub
    End Function

    ''' <summary>
    ''' Types a new name into the tree's label editor, as a user renaming the node does.
    ''' </summary>
    Public Sub TypeNodeName(ByVal text As String)
        Dim myTree As TreeView = myMainForm.treeMainTree
        Assert.True(myTree.SelectedNode.IsEditing)
        FindControl(myTree, Function(c) TypeOf c Is TextBox).Text = text
        myTree.SelectedNode.EndEdit(False)
    End Sub

End Module

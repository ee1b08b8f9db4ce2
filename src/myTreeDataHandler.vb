Imports System
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing
Imports System.Xml
Imports System.Text
Imports System.Windows.Forms


Partial Public Class myTreeDataHandler 


    ' <summary>
    ' Represents an individual node in the TreeView, with all of the dependent formatting
    ' information, such as color, control expand state, and also the image associated to
    ' each node.
    ' </summary>
    <Serializable()>  _
    Public Structure TreeNodeData
        ''' <summary>
        ''' XmlSerializer stores these fields by name. Renaming one makes older outline files lose
        ''' that data on load.
        ''' </summary>
        Dim Text As String
        Dim ImageIndex As Integer
        Dim SelectedImageIndex As Integer

        Dim Checked As Boolean
        Dim Expanded As Boolean
        Dim Tag As Object
        Dim NodeFontBold As Boolean
        ''' <summary>
        ''' Child nodes nest recursively, so the saved XML mirrors the tree depth.
        ''' </summary>
        Dim Nodes() As TreeNodeData

        ''' <summary>
        ''' Takes every field that ToTreeNode reads back, with the child nodes in order.
        ''' </summary>
        Sub New(ByVal node As TreeNode)
            Text = node.Text
            ImageIndex = node.ImageIndex
            SelectedImageIndex = node.SelectedImageIndex
            Checked = node.Checked
            Expanded = node.IsExpanded
            Tag = node.Tag
            NodeFontBold = Not node.NodeFont Is Nothing AndAlso node.NodeFont.Bold
            Nodes = FromNodes(node.Nodes)
        End Sub

        ''' <summary>
        ''' One TreeNodeData for each node of the collection, in order.
        ''' </summary>
        Shared Function FromNodes(ByVal nodes As TreeNodeCollection) As TreeNodeData()
            Dim myData(nodes.Count - 1) As TreeNodeData
            For i As Integer = 0 To nodes.Count - 1
                myData(i) = New TreeNodeData(nodes(i))
            Next
            Return myData
        End Function

        Function ToTreeNode() As TreeNode
            Dim node As TreeNode
            ' Only the default font of a throwaway TreeView is read. Node fonts take their family and
            ' size from it.
            Dim tempTreeView As New TreeView

            node = New TreeNode(Text, ImageIndex, SelectedImageIndex)
            node.Checked = Checked

            ' Checked nodes are shown in grey text.
            If node.Checked Then
                node.ForeColor = SystemColors.GrayText
            End If

            node.Tag = Tag

            If Not NodeFontBold Then
                node.NodeFont = New Font(tempTreeView.Font, FontStyle.Regular)
            Else
                node.NodeFont = New Font(tempTreeView.Font, FontStyle.Bold)
            End If

            If Expanded Then
                node.Expand()
            End If

            ' A Nothing array and an empty array both mean a leaf node.
            If Not Nodes Is Nothing Then
                If Not Nodes.Length = 0 Then
                    For i As Integer = 0 To Nodes.Length - 1
                        node.Nodes.Add(Nodes(i).ToTreeNode)
                    Next
                End If
            End If

            Return node
        End Function
    End Structure


    ' <summary>
    ' Defines an object used to serialize nodes in a TreeView.
    ' </summary>
    <Serializable()>  _
    Partial Public Structure TreeViewData
        Dim Nodes() As TreeNodeData

        Sub New(ByVal treeview As TreeView)
            Nodes = TreeNodeData.FromNodes(treeview.Nodes)
        End Sub

        Sub PopulateTree(ByVal treeview As TreeView)
            ' With no nodes, the tree is left untouched.
            If Me.Nodes Is Nothing Then Return
            If Me.Nodes.Length = 0 Then Return

            ' Repainting is suspended while nodes are added. New nodes are appended after any
            ' nodes already in the tree, which is not cleared.
            treeview.BeginUpdate()
            For i As Integer = 0 To Me.Nodes.Length - 1
                treeview.Nodes.Add(Me.Nodes(i).ToTreeNode())
            Next
            treeview.EndUpdate()
        End Sub
    End Structure

    ' <summary>
    ' Save current TreeView State
    ' </summary>
    ' <remarks>
    ' Saves the TreeView's data as an XML file.  The serialization is performed using
    ' reflection, with attributes applied to the structures and properties defined
    ' within.  This will result in the ability to read/write tree data directly, and
    ' also to customize the output in XML form.
    ' </remarks>
    Public Shared Sub mySaveTreeData(ByVal tempTreeData As System.Windows.Forms.TreeView, ByVal path As String)
        'serialize the whole tree structure
        Dim mySerializer As New XmlSerializer(GetType(TreeViewData))
        'open a file stream on disk to write
        Dim fs As FileStream = New FileStream(path, FileMode.Create)
        'passing nothing for encoding will use UTF-8
        Dim writer As XmlTextWriter = New XmlTextWriter(fs, Nothing)

        'Create the document instance and serialize
        mySerializer.Serialize(writer, New TreeViewData(tempTreeData))
        'close and clean up
        writer.Close()
        fs.Close()
        fs = Nothing
        ' The unsaved-changes flag is cleared only after the file has been written and closed.
        StartHere.OPTIONS_DATA.CurrentFileNeedsSave = False
    End Sub

    ''' <summary>
    ''' Load saved TreeView Data from the file
    ''' </summary>
    '''<param name="path">the path to the file.</param>
    ''' <remarks>
    ''' Loads an XML-serialized version of the TreeView's data.  The serialization is 
    ''' performed using
    ''' reflection, with attributes applied to the structures and properties defined
    ''' within.  
    ''' </remarks>
    Public Shared Function myLoadTreeData(ByVal treeView As TreeView, ByVal path As String)
        ' Get the object
        Dim mySerializer As New XmlSerializer(GetType(myTreeDataHandler.TreeViewData))
        Dim fs As FileStream = Nothing
        Dim reader As XmlTextReader
        Dim myLoadFailed As Boolean = False
        Dim myData As myTreeDataHandler.TreeViewData

        'open it as a stream from disk
        If (New FileInfo(path).Exists) Then
            fs = New FileStream(path, FileMode.Open)
            reader = New XmlTextReader(fs)
            reader.XmlResolver = Nothing
            Try
                'deserialize the file and cast the result into a
                'TreeViewData structure for easy accessor methods.
                myData = CType(mySerializer.Deserialize(reader), TreeViewData)
                ' If deserialization throws, the tree is left unchanged. An exception during
                ' population can leave some nodes added.
                myData.PopulateTree(treeView)
            Catch ex As Exception
                myLoadFailed = True
            End Try
        Else
            myLoadFailed = True
        End If

        'clean up
        If Not fs Is Nothing Then
            reader.Close()
            fs.Close()
            fs = Nothing
        End If


        ' The flag is cleared either way, since the callers start a new file when this one was
        ' missing or unreadable.
        If myLoadFailed Then MsgBox("The file " & path & " could not be read.", MsgBoxStyle.Exclamation)
        StartHere.OPTIONS_DATA.CurrentFileNeedsSave = False
        Return Not myLoadFailed
    End Function

End Class

''' <summary>
''' Moves a TreeView's nodes to and from the settings. Each node is a thread named after the node's Name
''' (its key) holding ThreadType "Node", Text, Tag, the image keys and IsExpanded, with its child nodes'
''' threads in the tree's order. Other threads under a node (the panel's values) are left alone.
''' </summary>
Public Class TreeViewSaveLoadForTreeDBClass
    Public Enum eCreateMode
        Append
    End Enum

    Private mTreeView As TreeView
    Private mTreeData As TreeDBClass

    Public Sub New(ByVal vTreeView As TreeView, ByVal vImageList As ImageList)
        mTreeView = vTreeView
        If vImageList IsNot Nothing Then mTreeView.ImageList = vImageList
    End Sub

    Public Property TreeData() As TreeDBClass
        Get
            Return mTreeData
        End Get
        Set(ByVal value As TreeDBClass)
            mTreeData = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the node threads of TreeData (or of its thread vKey) under vNode, or at the top with no node.
    ''' When TreeData is not vNode's own thread but a node thread of its own, such as a pasted step, that
    ''' node itself is added as vNode's last child.
    ''' </summary>
    Public Sub Load(ByVal vNode As TreeNode, Optional ByVal vMode As eCreateMode = eCreateMode.Append, Optional ByVal vClear As Boolean = False, Optional ByVal vKey As String = "")
        Dim nodes As TreeNodeCollection = If(vNode Is Nothing, mTreeView.Nodes, vNode.Nodes)
        Dim data As TreeDBClass = If(vKey = "", mTreeData, mTreeData.Thread(vKey))
        If vClear Then nodes.Clear()
        If GetPathOfKey(vNode) <> data.GetPathOfKey().TrimEnd("\"c) AndAlso IsNode(data) Then
            LoadNode(nodes, data.Name, data)
        Else
            For Each key As String In data.Keys
                If data.DataType(key) = TreeDBClass.eDataType.Thread AndAlso IsNode(data.Thread(key)) Then LoadNode(nodes, key, data.Thread(key))
            Next
        End If
    End Sub

    Private Sub LoadNode(ByVal vNodes As TreeNodeCollection, ByVal vKey As String, ByVal vData As TreeDBClass)
        Dim node As TreeNode = vNodes.Add(vKey, vData.DataValue("Text"), vData.DataValue("ImageKey"), vData.DataValue("SelectedImageKey"))
        node.Tag = vData.DataValue("Tag")
        node.StateImageKey = vData.DataValue("StateImageKey")
        For Each key As String In vData.Keys
            If vData.DataType(key) = TreeDBClass.eDataType.Thread AndAlso IsNode(vData.Thread(key)) Then LoadNode(node.Nodes, key, vData.Thread(key))
        Next
        If vData.DataValue("IsExpanded") = "True" Then node.Expand()
    End Sub

    ''' <summary>
    ''' Writes the whole tree (or vNode's children) into TreeData, in the tree's order, and empties the
    ''' node threads whose nodes are gone. The whole tree's save also keeps which node is selected.
    ''' </summary>
    Public Sub Save(Optional ByVal vNode As TreeNode = Nothing)
        SaveNodes(If(vNode Is Nothing, mTreeView.Nodes, vNode.Nodes), mTreeData)
        If vNode Is Nothing AndAlso mTreeView.SelectedNode IsNot Nothing Then mTreeData.AddData(GetPathOfKey(mTreeView.SelectedNode), "SelectedNode")
    End Sub

    Private Sub SaveNodes(ByVal vNodes As TreeNodeCollection, ByVal vData As TreeDBClass)
        Dim names As New List(Of String)
        For Each node As TreeNode In vNodes
            names.Add(node.Name)
            Dim data As TreeDBClass = vData.CreateThread(node.Name)
            data.AddData("Node", "ThreadType")
            data.AddData(node.Text, "Text")
            data.AddData(CStr(node.Tag), "Tag")
            data.AddData(node.ImageKey, "ImageKey")
            data.AddData(node.SelectedImageKey, "SelectedImageKey")
            data.AddData(node.StateImageKey, "StateImageKey")
            data.AddData(CStr(node.IsExpanded), "IsExpanded")
            SaveNodes(node.Nodes, data)
        Next
        For Each key As String In NodeKeys(vData)
            If Not names.Contains(key) Then vData.Thread(key).Clear()
        Next
        For i As Integer = 0 To names.Count - 1
            Dim stored As List(Of String) = NodeKeys(vData)
            If stored(i) <> names(i) Then vData.SwapData(stored(i), names(i))
        Next
    End Sub

    ''' <summary>Keys of the node threads in vData, in their stored order.</summary>
    Private Function NodeKeys(ByVal vData As TreeDBClass) As List(Of String)
        Dim keys As New List(Of String)
        For Each key As String In vData.Keys
            If vData.DataType(key) = TreeDBClass.eDataType.Thread AndAlso IsNode(vData.Thread(key)) Then keys.Add(key)
        Next
        Return keys
    End Function

    Private Shared Function IsNode(ByVal vData As TreeDBClass) As Boolean
        Return vData.Exists("ThreadType") AndAlso vData.DataValue("ThreadType") = "Node"
    End Function

    ''' <summary>
    ''' Selects the node selected at the last save; without one, the node at vPath &amp; vKey, or the
    ''' first node.
    ''' </summary>
    Public Sub LoadSelectedNode(ByVal vPath As String, ByVal vKey As String)
        Dim path As String = vPath & vKey
        If mTreeData.Exists("SelectedNode") Then path = mTreeData.DataValue("SelectedNode")
        Dim node As TreeNode = GetNodeOfKey(mTreeView.Nodes, path)
        If node Is Nothing AndAlso mTreeView.Nodes.Count > 0 Then node = mTreeView.Nodes(0)
        mTreeView.SelectedNode = node
    End Sub

    ''' <summary>"\key\key…" of a node, from the top of its tree.</summary>
    Friend Shared Function GetPathOfKey(ByVal vNode As TreeNode) As String
        Dim path As String = ""
        Do While vNode IsNot Nothing
            path = "\" & vNode.Name & path
            vNode = vNode.Parent
        Loop
        Return path
    End Function

    Friend Shared Function GetNodeOfKey(ByVal vNodes As TreeNodeCollection, ByVal vPath As String) As TreeNode
        Dim node As TreeNode = Nothing
        For Each key As String In vPath.Split("\"c)
            If key = "" Then Continue For
            If Not vNodes.ContainsKey(key) Then Return Nothing
            node = vNodes(key)
            vNodes = node.Nodes
        Next
        Return node
    End Function
End Class

''' <summary>
''' Remembers which nodes are expanded and expands them again, e.g. around moving nodes.
''' </summary>
Public Class TreeViewSaveLoadClass
    Private mExpanded As New List(Of TreeNode)

    Public Sub New(ByVal vTreeView As TreeView)
    End Sub

    ''' <summary>Records the expanded nodes among vNodes, below them and the node holding them.</summary>
    Public Sub SaveTreeViewExpanded(ByVal vNodes As TreeNodeCollection)
        If vNodes.Count > 0 AndAlso vNodes(0).Parent IsNot Nothing AndAlso vNodes(0).Parent.IsExpanded Then mExpanded.Add(vNodes(0).Parent)
        For Each node As TreeNode In vNodes
            If node.IsExpanded Then mExpanded.Add(node)
            SaveTreeViewExpanded(node.Nodes)
        Next
    End Sub

    Public Sub LoadTreeViewExpanded()
        For Each node As TreeNode In mExpanded
            node.Expand()
        Next
    End Sub
End Class

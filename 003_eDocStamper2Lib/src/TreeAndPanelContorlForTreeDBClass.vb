''' <summary>
''' Ties the TreeView of a settings form to one panel per node Tag and to the settings. A node's Name is
''' its key in the settings (unique among its siblings) and its Tag names both its panel and the control
''' group saved under the node's thread. Selecting a node saves the panel being left and shows and loads
''' the new node's panel.
''' </summary>
Public Class TreeAndPanelContorlForTreeDBClass
    ''' <summary>Raised first when a node is shown: the form builds the panel on its first use.</summary>
    Public Event eChangePanel(ByVal vName As String, ByVal vNode As TreeNode)
    ''' <summary>Raised with the panel shown, before its values are loaded: the form puts its defaults.</summary>
    Public Event eInitializePanel(ByVal vName As String, ByVal vNode As TreeNode, ByVal vCurrnetPath As TreeDBClass)
    ''' <summary>Raised after the values are loaded.</summary>
    Public Event eCustomLoad(ByVal vCtrlSaveLoad As CtrlSaveLoadForTreeDBClass, ByVal vData As TreeDBClass, ByVal vGroupName As String, ByVal vContainer As Control.ControlCollection)

    Private mTreeView As TreeView
    Private mCtrl As CtrlSaveLoadForTreeDBClass
    Private mPanels As New Dictionary(Of String, Panel)
    Private mNodeTypes As New Dictionary(Of String, String())
    Private mShownNode As TreeNode
    Private mBaseKeyName As String = ""

    Public Sub New(ByVal vForm As Form, ByVal vTreeView As TreeView)
        mTreeView = vTreeView
        mCtrl = New CtrlSaveLoadForTreeDBClass(vForm)
    End Sub

    Public Sub CreateControlSaveLoad(ByVal vForm As Form)
        mCtrl = New CtrlSaveLoadForTreeDBClass(vForm)
    End Sub

    Public ReadOnly Property Ctrl() As CtrlSaveLoadForTreeDBClass
        Get
            Return mCtrl
        End Get
    End Property

    ''' <summary>Key given to a node added with no name.</summary>
    Public Property BaseKeyName() As String
        Get
            Return mBaseKeyName
        End Get
        Set(ByVal value As String)
            mBaseKeyName = value
        End Set
    End Property

    Public Sub RegisterPanel(ByVal vTag As String, ByVal vPanel As Panel)
        mPanels(vTag) = vPanel
    End Sub

    ''' <summary>A kind of node that AddNode can add: its Tag, image and description.</summary>
    Public Sub RegisterNode(ByVal vNodeName As String, ByVal vTag As String, ByVal vImageKey As String, ByVal vDescription As String)
        mNodeTypes(vNodeName) = {vTag, vImageKey, vDescription}
    End Sub

    Public Function AddNode(ByVal vNodes As TreeNodeCollection, ByVal vName As String, ByVal vText As String, ByVal vRegisteredName As String) As TreeNode
        Return InsertNode(-1, vNodes, vName, vText, vRegisteredName)
    End Function

    ''' <summary>
    ''' Adds a node of a registered kind at vIndex (-1 appends). Its key is vName, or vName followed by 0,
    ''' 1, … when a sibling already has it, as AppAnnotationImportClass names the threads it adds.
    ''' </summary>
    Public Function InsertNode(ByVal vIndex As Integer, ByVal vNodes As TreeNodeCollection, ByVal vName As String, ByVal vText As String, ByVal vRegisteredName As String) As TreeNode
        If vName = "" Then vName = mBaseKeyName
        Dim key As String = GetFreeKey(vName, AddressOf vNodes.ContainsKey)
        Dim nodeType() As String = mNodeTypes(vRegisteredName)
        Dim node As New TreeNode(vText) With {.Name = key, .Tag = nodeType(0), .ImageKey = nodeType(1), .SelectedImageKey = nodeType(1), .ToolTipText = nodeType(2)}
        If vIndex < 0 Then vNodes.Add(node) Else vNodes.Insert(vIndex, node)
        Return node
    End Function

    ''' <summary>vName, or vName followed by 0, 1, … when vExists already takes it.</summary>
    Friend Shared Function GetFreeKey(ByVal vName As String, ByVal vExists As Func(Of String, Boolean)) As String
        Dim key As String = vName
        Dim no As Integer = 0
        Do While vExists(key)
            key = vName & CStr(no)
            no += 1
        Loop
        Return key
    End Function

    ''' <summary>vNode or its nearest ancestor with the Tag vTag.</summary>
    Public Function GetNode(ByVal vNode As TreeNode, ByVal vTag As String) As TreeNode
        Do While vNode IsNot Nothing AndAlso CStr(vNode.Tag) <> vTag
            vNode = vNode.Parent
        Loop
        Return vNode
    End Function

    ''' <summary>vNode or its ancestor at the level vLevel (0 = top).</summary>
    Public Function GetNode(ByVal vNode As TreeNode, ByVal vLevel As Integer) As TreeNode
        Do While vNode IsNot Nothing AndAlso vNode.Level > vLevel
            vNode = vNode.Parent
        Loop
        Return vNode
    End Function

    ''' <summary>The node at a key path such as "\Home\BatchList" (a trailing "\" is allowed); Nothing if none.</summary>
    Public Function GetNode(ByVal vPathOfKey As String) As TreeNode
        Return TreeViewSaveLoadForTreeDBClass.GetNodeOfKey(mTreeView.Nodes, vPathOfKey)
    End Function

    ''' <summary>"\Home\BatchList\Batch": the path of the node's thread in the settings.</summary>
    Public Function GetFullPathOfKey(ByVal vNode As TreeNode) As String
        Return TreeViewSaveLoadForTreeDBClass.GetPathOfKey(vNode)
    End Function

    ''' <summary>Empties the stored thread of a node: its panel values and child steps.</summary>
    Public Sub RemovePanel(ByVal vSetting As TreeDBClass, ByVal vFullPathOfKey As String)
        If vSetting.ExistsOfPath(vFullPathOfKey) Then vSetting.ThreadOfPath(vFullPathOfKey).Clear()
    End Sub

    ''' <summary>Children of vNode with the Tag vTag.</summary>
    Public Sub FindTagEnumerateNodes(ByVal vTag As String, ByVal vNode As TreeNode, ByVal vList As ArrayList)
        For Each child As TreeNode In vNode.Nodes
            If CStr(child.Tag) = vTag Then vList.Add(child)
        Next
    End Sub

    ''' <summary>Texts of vNode and its ancestors with the Tag vTag, nearest first.</summary>
    Public Sub FindTagEnumerateNames(ByVal vTag As String, ByVal vNode As TreeNode, ByVal vList As ArrayList)
        Do While vNode IsNot Nothing
            If CStr(vNode.Tag) = vTag Then vList.Add(vNode.Text)
            vNode = vNode.Parent
        Loop
    End Sub

    ''' <summary>
    ''' As FindTagEnumerateNames, and also the children of each of those nodes: the steps beside a step's
    ''' parent and beside every node above it.
    ''' </summary>
    Public Sub FindTagAllEnumerateNames(ByVal vTag As String, ByVal vNode As TreeNode, ByVal vList As ArrayList)
        Do While vNode IsNot Nothing
            If CStr(vNode.Tag) = vTag AndAlso Not vList.Contains(vNode.Text) Then vList.Add(vNode.Text)
            For Each child As TreeNode In vNode.Nodes
                If CStr(child.Tag) = vTag AndAlso Not vList.Contains(child.Text) Then vList.Add(child.Text)
            Next
            vNode = vNode.Parent
        Loop
    End Sub

    ''' <summary>Texts of all nodes below vNode with the Tag vTag, in tree order.</summary>
    Public Sub FindTagEnumerateNamesFromTopToDown(ByVal vTag As String, ByVal vNode As TreeNode, ByVal vList As ArrayList)
        If vNode Is Nothing Then Return
        For Each child As TreeNode In vNode.Nodes
            If CStr(child.Tag) = vTag Then vList.Add(child.Text)
            FindTagEnumerateNamesFromTopToDown(vTag, child, vList)
        Next
    End Sub

    ''' <summary>Swaps two sibling nodes' places; vNode1 keeps its selection.</summary>
    Public Sub MoveNode(ByVal vNode1 As TreeNode, ByVal vNode2 As TreeNode)
        Dim nodes As TreeNodeCollection = If(vNode1.Parent Is Nothing, mTreeView.Nodes, vNode1.Parent.Nodes)
        Dim index As Integer = vNode1.Index
        nodes.Remove(vNode2)
        nodes.Insert(index, vNode2)
    End Sub

    ''' <summary>Saves the shown panel's values under the node's thread.</summary>
    Public Sub SavePanelOfSelectedNode(ByVal vForm As Form, ByVal vSetting As TreeDBClass, ByVal vNode As TreeNode)
        If vNode Is Nothing OrElse Not IsInTree(vNode) OrElse Not mPanels.ContainsKey(CStr(vNode.Tag)) Then Return
        mCtrl.Save(GetNodeThread(vSetting, vNode), CStr(vNode.Tag), mPanels(CStr(vNode.Tag)).Controls)
    End Sub

    ''' <summary>
    ''' Saves the panel of the node shown until now, then for vNode raises eChangePanel, shows its panel,
    ''' raises eInitializePanel, loads the stored values and raises eCustomLoad.
    ''' </summary>
    Public Sub ChangePanel(ByVal vForm As Form, ByVal vNode As TreeNode, ByVal vSetting As TreeDBClass)
        SavePanelOfSelectedNode(vForm, vSetting, mShownNode)
        mShownNode = vNode
        If vNode Is Nothing Then Return
        Dim tag As String = CStr(vNode.Tag)
        RaiseEvent eChangePanel(tag, vNode)
        If Not mPanels.ContainsKey(tag) Then Return
        Dim panel As Panel = mPanels(tag)
        For Each other As Panel In mPanels.Values
            If other IsNot panel AndAlso other IsNot Nothing Then other.Visible = False
        Next
        panel.Visible = True
        panel.BringToFront()
        Dim data As TreeDBClass = GetNodeThread(vSetting, vNode)
        RaiseEvent eInitializePanel(tag, vNode, data)
        mCtrl.Load(data, tag, panel.Controls)
        RaiseEvent eCustomLoad(mCtrl, data, tag, panel.Controls)
    End Sub

    Private Function GetNodeThread(ByVal vSetting As TreeDBClass, ByVal vNode As TreeNode) As TreeDBClass
        If vNode.Parent Is Nothing Then Return vSetting.CreateThread(vNode.Name)
        Return GetNodeThread(vSetting, vNode.Parent).CreateThread(vNode.Name)
    End Function

    ''' <summary>False once the node, or a node above it, has been removed from the tree.</summary>
    Private Function IsInTree(ByVal vNode As TreeNode) As Boolean
        Do While vNode.Parent IsNot Nothing
            vNode = vNode.Parent
        Loop
        Return mTreeView.Nodes.Contains(vNode)
    End Function

    ''' <summary>
    ''' vBase followed by the first number from 1 that no node in vNodes or below has as its text. With
    ''' vNumbered False, vBase itself when it is free.
    ''' </summary>
    Public Function GetUniqueTextOfNoInAllNode(ByVal vNodes As TreeNodeCollection, ByVal vBase As String, Optional ByVal vNumbered As Boolean = True) As String
        If Not vNumbered AndAlso Not ExistsUniqueTextInAllNode(vNodes, vBase) Then Return vBase
        Dim no As Integer = 1
        Do While ExistsUniqueTextInAllNode(vNodes, vBase & CStr(no))
            no += 1
        Loop
        Return vBase & CStr(no)
    End Function

    ''' <summary>True when a node of vNodes has the text vText.</summary>
    Public Function ExistsUniqueText(ByVal vNodes As TreeNodeCollection, ByVal vText As String) As Boolean
        For Each node As TreeNode In vNodes
            If node.Text = vText Then Return True
        Next
        Return False
    End Function

    ''' <summary>True when a node of vNodes or below has the text vText.</summary>
    Public Function ExistsUniqueTextInAllNode(ByVal vNodes As TreeNodeCollection, ByVal vText As String) As Boolean
        For Each node As TreeNode In vNodes
            If node.Text = vText OrElse ExistsUniqueTextInAllNode(node.Nodes, vText) Then Return True
        Next
        Return False
    End Function

    Public Sub ListViewItemUp(ByVal vListView As ListView)
        MoveListViewItem(vListView, -1)
    End Sub

    Public Sub ListViewItemDown(ByVal vListView As ListView)
        MoveListViewItem(vListView, 1)
    End Sub

    ''' <summary>Moves the selected row one place; the first row does not go up nor the last down.</summary>
    Private Sub MoveListViewItem(ByVal vListView As ListView, ByVal vStep As Integer)
        If vListView.SelectedItems.Count = 0 Then Return
        Dim item As ListViewItem = vListView.SelectedItems(0)
        Dim index As Integer = item.Index + vStep
        If index < 0 OrElse index >= vListView.Items.Count Then Return
        vListView.Items.Remove(item)
        vListView.Items.Insert(index, item)
        item.Selected = True
        item.EnsureVisible()
    End Sub
End Class

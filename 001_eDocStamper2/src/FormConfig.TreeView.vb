' Keeps the configuration tree view and the TreeDBClass settings store (mSetting) in step while
' the user builds a batch, reorders or pastes nodes, and renames labels. Most actions start from
' the node stored in mContextMenu.TreeNode and edit through mTreeCtrl. MoveNode changes the tree
' first and then mirrors the change into mSetting. PasteProc does the reverse: it inserts into
' mSetting and then reloads that part of the tree. Setting TreeView1.SelectedNode raises
' AfterSelect, which switches the panel and rebuilds the context menu, so selection changes here
' also update the UI.
Imports eDocStamper2Lib

Partial Public Class FormConfig

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a default batch under the right-clicked node: a Batch node with a file Loop, and an
    ''' OpenXdw node with a page loop and a text paste. It also adds an If with Then and Else
    ''' branches inside the Loop, each branch ending in CloseXdw. Each node is selected right after
    ''' it is added so AfterSelect shows its panel.
    ''' </summary>
    Private Sub AddBatch1()
        ' The display text is made unique against the names already under the BatchListType node,
        ' so repeated batches get distinct numbered names.
        Dim newNode1 As TreeNode = mTreeCtrl.AddNode(mContextMenu.TreeNode.Nodes,
                               "Batch",
                               mTreeCtrl.GetUniqueTextOfNoInAllNode(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchListType").Nodes, "バッチ"),
                               "Batch")

        TreeView1.SelectedNode = newNode1

        Dim newNode2 As TreeNode = mTreeCtrl.AddNode(newNode1.Nodes,
                                           "Loop",
                                           mTreeCtrl.GetUniqueTextOfNoInAllNode(newNode1.Nodes, "ファイルの繰り返し"),
                                           "Loop")

        TreeView1.SelectedNode = newNode2
        '************************************************************************************************************************************************
        Dim newNode3 As TreeNode = mTreeCtrl.AddNode(mContextMenu.TreeNode.Nodes,
                           "OpenXdw",
                           mTreeCtrl.GetUniqueTextOfNoInAllNode(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書オープン"),
                           "OpenXdw")

        TreeView1.SelectedNode = newNode3

        Dim newNode4 As TreeNode = mTreeCtrl.AddNode(newNode3.Nodes,
                           "LoopXdwPage",
                           mTreeCtrl.GetUniqueTextOfNoInAllNode(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "ページの繰り返し"),
                           "LoopXdwPage")

        TreeView1.SelectedNode = newNode4

        TreeView1.SelectedNode = mTreeCtrl.AddNode(newNode4.Nodes,
                           "PasteAnnoText",
                           mTreeCtrl.GetUniqueTextOfNoInAllNode(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "テキスト貼り付け"),
                           "PasteAnnoText")
        '************************************************************************************************************************************************
        Dim newNode5 As TreeNode = mTreeCtrl.AddNode(newNode2.Nodes,
                           "If",
                           mTreeCtrl.GetUniqueTextOfNoInAllNode(newNode1.Nodes, "条件分岐"),
                           "If")

        TreeView1.SelectedNode = newNode5

        Dim newNode6 As TreeNode = mTreeCtrl.AddNode(newNode5.Nodes,
                           "IfThen",
                           "満たしている場合",
                           "IfThen")

        TreeView1.SelectedNode = mTreeCtrl.AddNode(newNode6.Nodes,
                           "CloseXdw",
                           mTreeCtrl.GetUniqueTextOfNoInAllNode(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書クローズ"),
                           "CloseXdw")

        Dim newNode7 As TreeNode = mTreeCtrl.AddNode(newNode5.Nodes,
                           "IfElse",
                           "満たしていない場合",
                           "IfElse")

        TreeView1.SelectedNode = mTreeCtrl.AddNode(newNode7.Nodes,
                           "CloseXdw",
                           mTreeCtrl.GetUniqueTextOfNoInAllNode(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書クローズ"),
                           "CloseXdw")
        ' Runs while the Else branch's CloseXdw node is selected, so it sets the save option on
        ' that node's panel.
        cboCloseXdwSaveFile.SelectedValue = "NotSave"

        TreeView1.SelectedNode = newNode1
        TreeView1.SelectedNode.ExpandAll()

        ' TreeData must be assigned before Save so the whole rebuilt tree is written into
        ' mSetting.
        Dim loadData As TreeViewSaveLoadForTreeDBClass = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)
        loadData.TreeData = mSetting
        loadData.Save()
    End Sub

    ''' <summary>
    ''' Builds the menu from scratch on each call: it clears the items, adds the default text-box
    ''' items and a separator, then adds items specific to the currently selected node.
    ''' </summary>
    Private Sub CreateContextMenuMacro()
        mMacroContextMenu = New AppMacroMenuClass(Me, mSetting, mTreeCtrl)

        With mMacroContextMenu
            .MenuItemClear()
            .AddDefaultMenuOfTextBox()
            .AddSeparator(Nothing, "")
            .AddCustomMenuOfTextBox(TreeView1.SelectedNode)
        End With

    End Sub

    Private Sub CreateContextMenuMacroInConfig()
        mMacroInConfigContextMenu = New AppMacroInConfigMenu(Me, mSetting, mTreeCtrl)

        With mMacroInConfigContextMenu
            .MenuItemClear()
            .AddDefaultMenuOfTextBox()
            .AddSeparator(Nothing, "")
            .AddCustomMenuOfTextBox(TreeView1.SelectedNode)
        End With

    End Sub

    ''' <summary>
    ''' Swaps two nodes in the view and in mSetting. The settings swap looks both names up under
    ''' aNode1's parent, so the two nodes are expected to be siblings.
    ''' </summary>
    Private Sub MoveNode(ByVal aTreeCtrl As TreeAndPanelContorlForTreeDBClass,
                         ByVal aSetting As TreeDBClass,
                         ByVal aNode1 As TreeNode,
                         ByVal aNode2 As TreeNode)

        ' Records the expanded state of both nodes' children before the move and restores it
        ' afterwards, so the move does not change which branches are open.
        Dim saveLoad As New TreeViewSaveLoadClass(TreeView1)
        saveLoad.SaveTreeViewExpanded(aNode1.Nodes)
        saveLoad.SaveTreeViewExpanded(aNode2.Nodes)

        aTreeCtrl.MoveNode(aNode1, aNode2)

        saveLoad.LoadTreeViewExpanded()

        aSetting.ThreadOfPath(aTreeCtrl.GetFullPathOfKey(aNode1.Parent)).SwapData(aNode1.Name, aNode2.Name)

        ' Rebuilds the menu for the moved node so its menu items match its new position.
        CreateContextMenu(aNode1)

        TreeView1.ContextMenuStrip = mContextMenu.ContextMenuStrip

        aNode1.EnsureVisible()
    End Sub

    ''' <summary>
    ''' The position value picks where the pasted setting goes: 0 before the context node, 1 after
    ''' it, 2 as its last child, 3 as the last child of its parent.
    ''' </summary>
    Private Sub PasteProc(ByVal setting As String, ByVal position As Integer)
        Dim anode As TreeDBClass = mSetting.ThreadOfPath(mTreeCtrl.GetFullPathOfKey(mContextMenu.TreeNode))

        Dim loadData As TreeViewSaveLoadForTreeDBClass = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)

        ' Saves the current panel into mSetting first, so unsaved edits are not lost when the
        ' subtree is reloaded from settings.
        mTreeCtrl.SavePanelOfSelectedNode(Me, mSetting, TreeView1.SelectedNode)
        Dim dataSave As DataSaveLoadForTreeDBClass = New DataSaveLoadForTreeDBClass
        If position = 2 Then
            dataSave.InsertLoadString(anode, setting, "eDocStamper2SettingProc", anode.Count + 1)
            loadData.TreeData = anode.ThreadOfNumber(anode.Count)
        ElseIf position = 3 Then
            dataSave.InsertLoadString(anode.Parent, setting, "eDocStamper2SettingProc", anode.Parent.Count + 1)
            loadData.TreeData = anode.Parent.ThreadOfNumber(anode.Parent.Count)
        Else
            ' For 0 and 1 the index comes from the node's own data number. For example, a node at
            ' number 3 gives 3 for before and 4 for after.
            Dim insertNo As Integer = CInt(anode.Parent.DataNo(anode.Name) + position)
            dataSave.InsertLoadString(anode.Parent, setting, "eDocStamper2SettingProc", insertNo)
            loadData.TreeData = anode.Parent.ThreadOfNumber(insertNo)
        End If

        ' Reloads the pasted data into the tree under the parent of the selected node.
        loadData.Load(TreeView1.SelectedNode.Parent)

        With mTreeCtrl
            ' Selects the new node. For position 0 it now sits just before the context node, so
            ' PrevNode finds it; position 1 uses NextNode, and 2 and 3 use the appropriate
            ' LastNode.
            If position = 0 Then
                TreeView1.SelectedNode = .GetNode(anode.GetPathOfKey).PrevNode
            ElseIf position = 1 Then
                TreeView1.SelectedNode = .GetNode(anode.GetPathOfKey).NextNode
            ElseIf position = 2 Then
                TreeView1.SelectedNode = .GetNode(anode.GetPathOfKey).LastNode
            ElseIf position = 3 Then
                TreeView1.SelectedNode = .GetNode(anode.GetPathOfKey).Parent.LastNode
            End If
        End With

    End Sub

    Private Sub TreeView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseClick

        Try
            ' Selects the node under the pointer first, so a right-click menu acts on the clicked
            ' node rather than the previous selection.
            TreeView1.SelectedNode = TreeView1.GetNodeAt(e.X, e.Y)
            If e.Button = MouseButtons.Right Then
                CreateContextMenu(TreeView1.SelectedNode)
                If mContextMenu IsNot Nothing Then
                    TreeView1.ContextMenuStrip = mContextMenu.ContextMenuStrip
                    mContextMenu.ContextMenuStrip.Show(TreeView1, New System.Drawing.Point(e.X, e.Y))
                End If
            End If

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            mTreeCtrl.ChangePanel(Me, e.Node, mSetting)

            ' Rebuilds the menu only when there is none or it is not open, so a menu the user is
            ' using is not replaced under them.
            If mContextMenu Is Nothing Or (mContextMenu IsNot Nothing AndAlso mContextMenu.IsShowing = False) Then
                CreateContextMenu(TreeView1.SelectedNode)
                If mContextMenu IsNot Nothing Then
                    TreeView1.ContextMenuStrip = mContextMenu.ContextMenuStrip
                Else
                    TreeView1.ContextMenuStrip = Nothing
                End If
                TreeView1.Focus()
            End If
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Try
            ' A label of Nothing means the edit made no change, so no check is needed.
            If e.Label IsNot Nothing Then
                ' BatchType and MailServerType names need only be unique among siblings. Any other
                ' node is checked across all nodes under the ancestor returned by GetNode(e.Node,
                ' 2).
                If e.Node.Tag = "BatchType" OrElse e.Node.Tag = "MailServerType" Then
                    If mTreeCtrl.ExistsUniqueText(e.Node.Parent.Nodes, e.Label) Then
                        mMsg.MessageOut("既に使用されている名前です。", "Err")
                        e.CancelEdit = True
                    End If
                Else
                    If mTreeCtrl.ExistsUniqueTextInAllNode(mTreeCtrl.GetNode(e.Node, 2).Nodes, e.Label) Then
                        mMsg.MessageOut("既に使用されている名前です。", "Err")
                        e.CancelEdit = True
                    End If
                End If
            End If
            ' Switches label editing off after every edit, so a node can be renamed again only
            ' after editing is explicitly re-enabled.
            TreeView1.LabelEdit = False
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub LoadSetting()
        ' mSetting and gConfig refer to the same object, so changes made through the form reach
        ' the global configuration.
        mSetting = gConfig
        Try
            LoadSeqNumberSetting()
        Catch ex As Exception
            Try
                ' Wraps the load failure in an AppException that carries the original message as
                ' detail, then catches it at once so ErrorMessage shows it. The form keeps loading
                ' instead of failing.
                Throw New AppException("連番設定ファイルの読み込みでエラーが発生しました。連番共有ファイルのパスやアクセス権を確認してください。") With {
                    .DetailMessage = ex.Message
                }
            Catch ex2 As Exception
                ErrorMessage(ex2)
            End Try
        End Try

    End Sub

End Class

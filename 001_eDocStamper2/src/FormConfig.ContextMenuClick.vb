' Handles clicks on the configuration tree's context menu. The clicked item's Tag picks an action
' that adds, removes, renames, moves, copies or imports nodes under the node the menu was opened
' on (mContextMenu.TreeNode). Most new step nodes get a label derived from a base text and the
' nodes under an ancestor located through mTreeCtrl.GetNode, and are made the selected node.
' Several actions write the view into mSetting through TreeViewSaveLoadForTreeDBClass so the
' stored settings match the tree. Copying a batch goes through a scratch "temp" thread of
' mSetting, and any exception in the dispatcher is passed to ErrorMessage instead of propagating.
Option Strict Off
Option Explicit On

Imports eDocStamper2Lib
Imports eDocStamper2Lib.DataSaveLoadForTreeDBClass

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "フォームメンバー"


#End Region

    ''' <summary>
    ''' Tag is read late-bound under Option Strict Off, so the dispatch works for any sender with a
    ''' Tag, while the cases that cast to ToolStripMenuItem need that type; cases ending in Return
    ''' and those reaching End Select both leave the method, since a VB Select Case never falls
    ''' through.
    ''' </summary>
    Private Sub ContextMenu_Click(sender As Object, e As EventArgs)
        Try
            ' Cleared on every click so that only the file-loop and page-loop cases below leave a
            ' value in it, namely the clicked menu item's text.
            mAddProcRefName = ""

            Select Case sender.tag
                Case "AddSchedule"
                    AddSchedule()
                    Return
                Case "AddSequentialNumber"
                    AddSequentialNumber()
                    Return
                Case "AddBatch1"
                    AddBatch1()
                    Return
                Case "AddBatch2"
                    AddBatch2()
                    Return
                Case "AddLoop", "AddLoopFile"
                    ' Only the file variant records the item text; a plain AddLoop leaves the
                    ' field empty.
                    If CType(sender, ToolStripMenuItem).Tag = "AddLoopFile" Then
                        mAddProcRefName = CType(sender, ToolStripMenuItem).Text
                    End If
                    With mTreeCtrl
                        ' Unlike most cases, the loop is added under the currently selected node
                        ' rather than the node the menu was opened on.
                        TreeView1.SelectedNode = .AddNode(TreeView1.SelectedNode.Nodes, "Loop", .GetUniqueTextOfNoInAllNode(.GetNode(TreeView1.SelectedNode, "BatchType").Nodes, "ファイルの繰り返し", True), "Loop")
                    End With
                    Return
                Case "DeleteBatch", "DeleteProc"

                    ' Remove the stored panel data while the node is still attached, since the key
                    ' path is built from it. Remove detaches the node from its parent.
                    With mTreeCtrl
                        .RemovePanel(mSetting, .GetFullPathOfKey(mContextMenu.TreeNode))
                    End With
                    mContextMenu.TreeNode.Remove()
                    Return
                Case "AddFileMove"
                    Dim index As Integer = -1

                    If index = -1 Then
                        With mTreeCtrl
                            TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "FileMove", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 2).Nodes, "ファイル移動", True), "FileMove")
                        End With

                    Else
                        With mTreeCtrl
                            TreeView1.SelectedNode = .InsertNode(index, mContextMenu.TreeNode.Nodes, "FileMove", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 2).Nodes, "ファイル移動", True), "FileMove")
                        End With
                    End If
                    Return
                Case "AddFileCopy"
                    Dim list As ArrayList = New ArrayList
                    Dim list1 As ArrayList = New ArrayList
                    Dim index As Integer = -1
                    ' Looks for existing move and delete steps under the context node so the copy
                    ' is placed ahead of them. Example: children OpenXdw(0), FileMove(1) give
                    ' index 1, so FileCopy is inserted at 1 and FileMove shifts to 2. When both
                    ' kinds are found the delete step is checked second and its index wins; with
                    ' neither, index stays -1 and the node is appended.
                    mTreeCtrl.FindTagEnumerateNodes("FileMoveType", mContextMenu.TreeNode, list)
                    mTreeCtrl.FindTagEnumerateNodes("DeleteFileType", mContextMenu.TreeNode, list1)
                    If list.Count > 0 Then
                        index = CType(list(0), TreeNode).Index
                    End If
                    If list1.Count > 0 Then
                        index = CType(list1(0), TreeNode).Index
                    End If


                    If index = -1 Then
                        With mTreeCtrl
                            TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "FileCopy", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 2).Nodes, "ファイルコピー", True), "FileCopy")
                        End With

                    Else
                        With mTreeCtrl
                            TreeView1.SelectedNode = .InsertNode(index, mContextMenu.TreeNode.Nodes, "FileCopy", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 2).Nodes, "ファイルコピー", True), "FileCopy")
                        End With
                    End If
                    Return
                Case "AddFileDelete"
                    Dim index As Integer = -1

                    With mTreeCtrl
                        TreeView1.SelectedNode = .InsertNode(index, mContextMenu.TreeNode.Nodes, "DeleteFile", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 2).Nodes, "ファイル削除", True), "DeleteFile")
                    End With

                    Return
                Case "AddMacro"
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "Macro", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "マクロ実行", True), "Macro")
                    End With
                    Return
                Case "AddOpenXdw"
                    ' Open and close are added as a sibling pair, open first, so the close step
                    ' comes after the open step; the close node ends up selected.
                    Dim nodeBatch As TreeNode = mContextMenu.TreeNode
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "OpenXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書オープン", True), "OpenXdw")
                    End With
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(nodeBatch.Nodes, "CloseXdw", .GetUniqueTextOfNoInAllNode(.GetNode(nodeBatch, "BatchType").Nodes, "XDW文書クローズ", True), "CloseXdw")
                    End With
                    Return
                Case "AddLoopXdwPage"
                    ' The page loop records the menu item's text, as the file-loop variant does.
                    mAddProcRefName = CType(sender, ToolStripMenuItem).Text
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "LoopXdwPage", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "ページの繰り返し", True), "LoopXdwPage")
                    End With

                    Return
                Case "AddPasteTextAnnotation"
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "PasteAnnoText", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "テキスト貼り付け", True), "PasteAnnoText")
                    End With
                    Return
                Case "AddPasteQrAnnotation"
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "PasteAnnoQr", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "QRコード貼り付け", True), "PasteAnnoQr")
                    End With
                    Return
                Case "AddPasteImageAnnotation"
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "PasteAnnoImage", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "画像貼り付け", True), "PasteAnnoImage")
                    End With
                    Return
                Case "AddPasteRectAnnotation"
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "PasteAnnoRect", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "矩形貼り付け", True), "PasteAnnoRect")
                    End With
                    Return
                Case "AddPasteStraightLineAnnotation"
                    With mTreeCtrl
                        TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "PasteAnnoStraightLine", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "直線貼り付け", True), "PasteAnnoStraightLine")
                    End With
                    Return
                Case "AddPrintXdw"
                    Dim list As ArrayList = New ArrayList
                    Dim list1 As ArrayList = New ArrayList
                    Dim index As Integer = -1
                    ' Same placement rule as AddFileCopy, but searched against move and copy
                    ' steps: the new step goes before the first one found, and when both exist the
                    ' copy step's index is checked second and wins.
                    mTreeCtrl.FindTagEnumerateNodes("FileMoveType", mContextMenu.TreeNode, list)
                    mTreeCtrl.FindTagEnumerateNodes("FileCopyType", mContextMenu.TreeNode, list1)
                    If list.Count > 0 Then
                        index = CType(list(0), TreeNode).Index
                    End If
                    If list1.Count > 0 Then
                        index = CType(list1(0), TreeNode).Index
                    End If

                    If index = -1 Then
                        With mTreeCtrl
                            TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "PrintXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "再DocuWorks化", True), "PrintXdw")
                        End With

                    Else

                        With mTreeCtrl
                            TreeView1.SelectedNode = .InsertNode(index, mContextMenu.TreeNode.Nodes, "PrintXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "再DocuWorks化", True), "PrintXdw")
                        End With

                    End If
                    Return
                Case "AddImagingXdw"
                    Dim list As ArrayList = New ArrayList
                    Dim list1 As ArrayList = New ArrayList
                    Dim index As Integer = -1
                    ' Same search as AddPrintXdw, so the conversion step is inserted ahead of any
                    ' move or copy step and appended when there is none.
                    mTreeCtrl.FindTagEnumerateNodes("FileMoveType", mContextMenu.TreeNode, list)
                    mTreeCtrl.FindTagEnumerateNodes("FileCopyType", mContextMenu.TreeNode, list1)
                    If list.Count > 0 Then
                        index = CType(list(0), TreeNode).Index
                    End If
                    If list1.Count > 0 Then
                        index = CType(list1(0), TreeNode).Index
                    End If

                    If index = -1 Then
                        With mTreeCtrl
                            TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "ImagingXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "イメージXdw変換", True), "ImagingXdw")
                        End With

                    Else

                        With mTreeCtrl
                            TreeView1.SelectedNode = .InsertNode(index, mContextMenu.TreeNode.Nodes, "ImagingXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "イメージXdw変換", True), "ImagingXdw")
                        End With

                    End If

                Case "AddIf"
                    Dim set_node As TreeNode
                    Dim index As Integer = -1
                    With mTreeCtrl
                        ' The If node is created first so its two branch children can be added to
                        ' it; their labels are fixed texts rather than derived like the other
                        ' steps.
                        set_node = .InsertNode(index, mContextMenu.TreeNode.Nodes, "If", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 2).Nodes, "条件分岐", True), "If")
                    End With
                    mTreeCtrl.AddNode(set_node.Nodes, "IfThen", "満たしている場合", "IfThen")
                    mTreeCtrl.AddNode(set_node.Nodes, "IfElse", "満たしていない場合", "IfElse")
                    ' Selecting and expanding the If node leaves both branch nodes visible under
                    ' it.
                    TreeView1.SelectedNode = set_node
                    TreeView1.SelectedNode.Expand()
                Case "RenameBatch", "RenameProc"
                    ' TreeNode.BeginEdit throws InvalidOperationException unless the TreeView's
                    ' LabelEdit is True, so the flag is set first.
                    TreeView1.LabelEdit = True
                    mContextMenu.TreeNode.BeginEdit()

                Case "UpBatch", "UpProc"
                    Dim m1 As TreeNode = mContextMenu.TreeNode
                    ' m2 is the sibling just above; on the first child the indexer is out of range
                    ' and the exception is reported through the Catch below.
                    Dim m2 As TreeNode = (mContextMenu.TreeNode.Parent.Nodes(mContextMenu.TreeNode.Index - 1))
                    MoveNode(mTreeCtrl, mSetting, m1, m2)
                Case "DownBatch", "DownProc"
                    Dim m1 As TreeNode = mContextMenu.TreeNode
                    ' m2 is the sibling just below; on the last child the indexer is out of range
                    ' and the exception is reported through the Catch below.
                    Dim m2 As TreeNode = (mContextMenu.TreeNode.Parent.Nodes(mContextMenu.TreeNode.Index + 1))
                    MoveNode(mTreeCtrl, mSetting, m1, m2)
                Case "CopyBatch"
                    ' Panel values are stored before the tree is saved, so edits still shown in
                    ' the panel become part of the copied data.
                    mTreeCtrl.SavePanelOfSelectedNode(Me, mSetting, TreeView1.SelectedNode)

                    Dim ctrl = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)
                    ctrl.TreeData = mSetting

                    ' The whole view is written into mSetting so that the batch thread read on the
                    ' next line matches the tree.
                    ctrl.Save(Nothing)
                    Dim before_setting As TreeDBClass = mSetting.ThreadOfPath(mTreeCtrl.GetFullPathOfKey(mContextMenu.TreeNode))
                    ' temp is a scratch thread, emptied before use so only this batch's copy is in
                    ' it, and emptied again after the paste.
                    mSetting.CreateThread("temp").Clear()
                    ' Copies the batch's subtree to temp\<batch name>\, so the copy keeps the
                    ' original thread name as its key.
                    mSetting.CopyThread(mTreeCtrl.GetFullPathOfKey(mContextMenu.TreeNode) & "\", "\" & "temp" & "\" & before_setting.Name & "\")
                    With mTreeCtrl
                        ' Gives the copy a new display label derived from "バッチ" against the nodes
                        ' under the ancestor found by GetNode(…, 1), stored as the copy's Text
                        ' data.
                        mSetting.Thread("temp").ThreadOfNumber(1).AddData(.GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, 1).Nodes, "バッチ", True), "Text")
                    End With
                    ' Serializes temp with the eDocStamper2SettingProc header; PasteProc receives
                    ' this text form of the copy together with the argument 3.
                    Dim sb_temp As String = (New DataSaveLoadForTreeDBClass).GetSaveString(mSetting.Thread("temp"), "eDocStamper2SettingProc")
                    PasteProc(sb_temp, 3)

                    mSetting.CreateThread("temp").Clear()

                Case "AnnotationImport"

                    Dim d As New FormAnnoImport
                    ' The importer is bound to the key path of the enclosing batch node, found
                    ' before the dialog is shown.
                    Dim app_anno_import As New AppAnnotationImportClass(mSetting, mTreeCtrl.GetFullPathOfKey(mTreeCtrl.GetNode(mContextMenu.TreeNode, "BatchType")))
                    ' Inside a page loop the page defaults to an expression that reads the loop's
                    ' PageLoopCount, so each pass can target its own page; anywhere else the
                    ' default is page 1.
                    If mContextMenu.TreeNode.Tag = "LoopXdwPageType" Then
                        d.Page = "{%XDW_GET(PageLoopCount)}"
                    Else
                        d.Page = "1"
                    End If

                    If d.ShowDialog(Me) = DialogResult.OK Then 'ダイアログボックスではっきり「OK」ボタンを押した場合
                        app_anno_import.Import(d.FileName, mTreeCtrl.GetFullPathOfKey(mContextMenu.TreeNode), d.BasePoint, d.Page, d.Inside)
                    End If
                    ' The context node's children are rebuilt from mSetting whether or not the
                    ' dialog was confirmed, so the view shows what the stored thread holds,
                    ' including any imported entries. Clear runs before Load so existing children
                    ' are not listed twice.
                    Dim ctrl = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)
                    ctrl.TreeData = mSetting.ThreadOfPath(mTreeCtrl.GetFullPathOfKey(mContextMenu.TreeNode))
                    mContextMenu.TreeNode.Nodes.Clear()
                    ctrl.Load(mContextMenu.TreeNode)
            End Select
        Catch ex As Exception
            ' An exception from any case, such as a sibling lookup out of range, is shown through
            ' ErrorMessage rather than thrown back to the menu.
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a sequential-number entry and saves the view into mSetting before rebuilding the macro
    ''' context menu, so mSetting already holds the new entry when CreateContextMenuMacro runs.
    ''' </summary>
    Private Sub AddSequentialNumber()
        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "SequentialNumber", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "SequentialNumberListType").Nodes, "連番", True), "SequentialNumber")
        End With
        Dim ctrl = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)
        ctrl.TreeData = mSetting

        ctrl.Save()
        CreateContextMenuMacro()

    End Sub

    ''' <summary>
    ''' Adds a schedule entry under the schedule list and writes the view into mSetting at once, so
    ''' the new entry is stored without a separate save.
    ''' </summary>
    Private Sub AddSchedule()

        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(mContextMenu.TreeNode.Nodes, "Schedule", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "ScheduleListType").Nodes, "スケジュール", True), "Schedule")
        End With
        Dim ctrl = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)
        ctrl.TreeData = mSetting

        ctrl.Save()
    End Sub
    ''' <summary>
    ''' Builds a ready-made batch in one step: a batch node with a file loop whose If step has then
    ''' and else branches, each holding a close step and a move step. The OpenXdw node is added
    ''' under the context node, with the page loop and a text paste nested beneath it. Each new node
    ''' is selected as it is created; at the end the batch is selected, fully expanded and the view
    ''' saved into mSetting.
    ''' </summary>
    Private Sub AddBatch2()
        Dim bachNode, loopNode, openXdwNode, pageLoopNode, ifNode, ThenNode, ElseNode As TreeNode

        With mTreeCtrl
            bachNode = .AddNode(mContextMenu.TreeNode.Nodes, "Batch", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchListType").Nodes, "バッチ", True), "Batch")
            TreeView1.SelectedNode = bachNode
        End With
        With mTreeCtrl
            ' The Loop, If and FileMove labels are derived against the batch's own children,
            ' whereas the other steps use the nodes under the ancestor GetNode finds from the
            ' context node.
            loopNode = .AddNode(bachNode.Nodes, "Loop", .GetUniqueTextOfNoInAllNode(bachNode.Nodes, "ファイルの繰り返し", True), "Loop")
            TreeView1.SelectedNode = loopNode
        End With
        With mTreeCtrl
            openXdwNode = .AddNode(mContextMenu.TreeNode.Nodes, "OpenXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書オープン", True), "OpenXdw")
            TreeView1.SelectedNode = openXdwNode
        End With
        With mTreeCtrl
            pageLoopNode = .AddNode(openXdwNode.Nodes, "LoopXdwPage", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "ページの繰り返し", True), "LoopXdwPage")
            TreeView1.SelectedNode = pageLoopNode
        End With

        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(pageLoopNode.Nodes, "PasteAnnoText", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "テキスト貼り付け", True), "PasteAnnoText")
        End With
        With mTreeCtrl
            ifNode = .AddNode(loopNode.Nodes, "If", .GetUniqueTextOfNoInAllNode(bachNode.Nodes, "条件分岐", True), "If")
            TreeView1.SelectedNode = ifNode
        End With
        ' The then branch is created before the else branch, so it sits first under the If node.
        ThenNode = mTreeCtrl.AddNode(ifNode.Nodes, "IfThen", "満たしている場合", "IfThen")
        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(ThenNode.Nodes, "CloseXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書クローズ", True), "CloseXdw")
        End With
        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(ThenNode.Nodes, "FileMove", .GetUniqueTextOfNoInAllNode(bachNode.Nodes, "ファイル移動", True), "FileMove")
        End With

        ElseNode = mTreeCtrl.AddNode(ifNode.Nodes, "IfElse", "満たしていない場合", "IfElse")
        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(ElseNode.Nodes, "CloseXdw", .GetUniqueTextOfNoInAllNode(.GetNode(mContextMenu.TreeNode, "BatchType").Nodes, "XDW文書クローズ", True), "CloseXdw")
        End With
        ' Set while the else branch's close step is the selected node; the then branch's close
        ' step was created and selected earlier, before this value was assigned.
        Me.cboCloseXdwSaveFile.SelectedValue = "NotSave"
        With mTreeCtrl
            TreeView1.SelectedNode = .AddNode(ElseNode.Nodes, "FileMove", .GetUniqueTextOfNoInAllNode(bachNode.Nodes, "ファイル移動", True), "FileMove")
        End With
        ' Selecting the batch last and expanding all shows the whole template; the Save that
        ' follows writes every added node into mSetting.
        TreeView1.SelectedNode = bachNode
        TreeView1.SelectedNode.ExpandAll()

        Dim ctrl = New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing)
        ctrl.TreeData = mSetting

        ctrl.Save()

    End Sub
End Class

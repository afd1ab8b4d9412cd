''' <summary>
''' The right-click menu of the settings tree for one node. Each item's Tag names the action the form's
''' click handler takes (add a step, delete, rename, move, copy …). The captions of AddLoopFile and
''' AddLoopXdwPage end in "(name)", the file list or opened document the new loop is to use.
''' </summary>
Public Class AppConfigMenuClass
    Inherits BaseContextMenuClass

    Private mTreeNode As TreeNode
    Private mTreeCtrl As TreeAndPanelContorlForTreeDBClass

    Public Sub New(ByVal vForm As Form, ByVal vTreeNode As TreeNode, ByVal vTreeCtrl As TreeAndPanelContorlForTreeDBClass)
        MyBase.New(vForm)
        mTreeNode = vTreeNode
        mTreeCtrl = vTreeCtrl
    End Sub

    ''' <summary>The node the menu was made for.</summary>
    Public ReadOnly Property TreeNode() As TreeNode
        Get
            Return mTreeNode
        End Get
    End Property

    Public Sub AddCustomMenuOfScheduleListNode(ByVal vClick As dClick)
        AddMenu(vClick, mContextMenuStrip.Items, "AddSchedule", "スケジュールの追加", "AddSchedule")
    End Sub

    Public Sub AddCustomMenuOfScheduleNode(ByVal vClick As dClick)
        AddEditMenu(vClick, "Proc")
    End Sub

    Public Sub AddCustomMenuOfSequentialNumberListNode(ByVal vClick As dClick)
        AddMenu(vClick, mContextMenuStrip.Items, "AddSequentialNumber", "連番の追加", "AddSequentialNumber")
    End Sub

    Public Sub AddCustomMenuOfSequentialNumberNode(ByVal vClick As dClick)
        AddEditMenu(vClick, "Proc")
    End Sub

    Public Sub AddCustomMenuOfBatchListNode(ByVal vClick As dClick)
        AddMenu(vClick, mContextMenuStrip.Items, "AddBatch1", "バッチ処理の追加 貼り付け(ファイル移動なし)", "AddBatch1")
        AddMenu(vClick, mContextMenuStrip.Items, "AddBatch2", "バッチ処理の追加 貼り付け(ファイル移動あり)", "AddBatch2")
    End Sub

    ''' <summary>vKind: "Batch", "Loop" (file or page loop) or "If".</summary>
    Public Sub AddCustomMenuOfBatchNode(ByVal vClick As dClick, ByVal vKind As String, ByVal vNode As TreeNode)
        Select Case vKind
            Case "Batch"
                AddStepMenu(vClick, vNode)
                AddSeparator(Nothing, "Separator1")
                AddMenu(vClick, mContextMenuStrip.Items, "CopyBatch", "バッチ処理のコピー", "CopyBatch")
                AddEditMenu(vClick, "Batch")
            Case "Loop"
                AddStepMenu(vClick, vNode)
                AddSeparator(Nothing, "Separator1")
                AddEditMenu(vClick, "Proc")
            Case "If"
                AddEditMenu(vClick, "Proc")
        End Select
    End Sub

    ''' <summary>The two branches of an If hold steps; they are neither renamed, moved nor deleted alone.</summary>
    Public Sub AddCustomMenuOfIfThenElseNode(ByVal vClick As dClick, ByVal vNode As TreeNode)
        AddStepMenu(vClick, vNode)
    End Sub

    ''' <summary>An opened document: a page loop over it (vTag), annotations pasted on it, and the step's editing.</summary>
    Public Sub AddCustomMenuOfProcInOpenXdw(ByVal vTag As String, ByVal vClick As dClick)
        AddMenu(vClick, mContextMenuStrip.Items, vTag, "ページの繰り返しの追加(" & mTreeNode.Text & ")", vTag)
        AddAnnotationMenu(vClick)
        AddSeparator(Nothing, "Separator1")
        AddEditMenu(vClick, "Proc")
    End Sub

    Public Sub AddCustomMenuOfProcNode(ByVal vClick As dClick, ByVal vNode As TreeNode)
        AddEditMenu(vClick, "Proc")
    End Sub

    ''' <summary>The steps that can be added under vNode: annotations in a page loop (or an If in one), file steps elsewhere.</summary>
    Private Sub AddStepMenu(ByVal vClick As dClick, ByVal vNode As TreeNode)
        With mContextMenuStrip
            If mTreeCtrl.GetNode(vNode, "LoopXdwPageType") IsNot Nothing Then
                AddAnnotationMenu(vClick)
            Else
                AddMenu(vClick, .Items, "AddLoop", "ファイルの繰り返しの追加", "AddLoop")
                Dim fileLists As New ArrayList
                mTreeCtrl.FindTagEnumerateNames("SearchFileType", vNode, fileLists)
                For Each name As String In fileLists
                    AddMenu(vClick, .Items, "AddLoopFile", "ファイルの繰り返しの追加(" & name & ")", "AddLoopFile")
                Next
                AddMenu(vClick, .Items, "AddOpenXdw", "XDW文書オープンの追加", "AddOpenXdw")
                AddMenu(vClick, .Items, "AddPrintXdw", "再DocuWorks化の追加", "AddPrintXdw")
                AddMenu(vClick, .Items, "AddImagingXdw", "イメージXdw変換の追加", "AddImagingXdw")
                AddMenu(vClick, .Items, "AddFileMove", "ファイル移動の追加", "AddFileMove")
                AddMenu(vClick, .Items, "AddFileCopy", "ファイルコピーの追加", "AddFileCopy")
                AddMenu(vClick, .Items, "AddFileDelete", "ファイル削除の追加", "AddFileDelete")
            End If
            AddMenu(vClick, .Items, "AddMacro", "マクロ実行の追加", "AddMacro")
            AddMenu(vClick, .Items, "AddIf", "条件分岐の追加", "AddIf")
        End With
    End Sub

    Private Sub AddAnnotationMenu(ByVal vClick As dClick)
        With mContextMenuStrip
            AddMenu(vClick, .Items, "AddPasteTextAnnotation", "テキスト貼り付けの追加", "AddPasteTextAnnotation")
            AddMenu(vClick, .Items, "AddPasteQrAnnotation", "QRコード貼り付けの追加", "AddPasteQrAnnotation")
            AddMenu(vClick, .Items, "AddPasteImageAnnotation", "画像貼り付けの追加", "AddPasteImageAnnotation")
            AddMenu(vClick, .Items, "AddPasteRectAnnotation", "矩形貼り付けの追加", "AddPasteRectAnnotation")
            AddMenu(vClick, .Items, "AddPasteStraightLineAnnotation", "直線貼り付けの追加", "AddPasteStraightLineAnnotation")
            AddMenu(vClick, .Items, "AnnotationImport", "XDW文書の注釈から貼り付けを追加", "AnnotationImport")
        End With
    End Sub

    ''' <summary>Rename, move up, move down and delete; vKind ("Batch" or "Proc") ends each Tag.</summary>
    Private Sub AddEditMenu(ByVal vClick As dClick, ByVal vKind As String)
        With mContextMenuStrip
            AddMenu(vClick, .Items, "Rename" & vKind, "名前の変更", "Rename" & vKind)
            AddMenu(vClick, .Items, "Up" & vKind, "上へ移動", "Up" & vKind, "", Keys.None, mTreeNode.PrevNode IsNot Nothing)
            AddMenu(vClick, .Items, "Down" & vKind, "下へ移動", "Down" & vKind, "", Keys.None, mTreeNode.NextNode IsNot Nothing)
            AddMenu(vClick, .Items, "Delete" & vKind, "削除", "Delete" & vKind)
        End With
    End Sub
End Class

''' <summary>
''' The macro menu of the text boxes whose text the configuration program itself expands (a shared
''' sequence file's path): the macros AppMacroInConfigClass knows, put in at the caret.
''' </summary>
Public Class AppMacroInConfigMenu
    Inherits BaseContextMenuClass

    Private mSettingData As TreeDBClass

    Public Sub New(ByVal vForm As Form, ByVal vSettingData As TreeDBClass, ByVal vTreeCtrl As TreeAndPanelContorlForTreeDBClass)
        MyBase.New(vForm)
        mSettingData = vSettingData
    End Sub

    Public Sub AddCustomMenuOfTextBox(ByVal vNode As TreeNode)
        Dim subMenu As ToolStripMenuItem = AddSubMenu(mContextMenuStrip.Items, "Sub1", "マクロ")
        For Each macro As String In {"{%DATE(書式文字列[,オプション])}", "{%DATE(yyyyMMdd)}", "{%DATE(yyyyMM)}", "{%DATE(yyyy)}"}
            AddMenu(AddressOf Macro_Click, subMenu.DropDownItems, "Date", "日付取得 " & macro, macro)
        Next
        Dim globalData As New List(Of String) From {"名前"}
        If mSettingData.ExistsOfPath("\Home\HomeType\livGlobalDataList\ListViewItem\") Then globalData.AddRange(mSettingData.ThreadOfPath("\Home\HomeType\livGlobalDataList\ListViewItem\").Keys)
        For Each name As String In globalData
            AddMenu(AddressOf Macro_Click, subMenu.DropDownItems, "GetGlobalData", "グローバルデータ取得 {%GET_GLOBAL_DATA(" & name & ")}", "{%GET_GLOBAL_DATA(" & name & ")}")
        Next
    End Sub

    Private Sub Macro_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim box As TextBox = TryCast(GetActiveControl(mForm.ActiveControl), TextBox)
        If box IsNot Nothing Then PasteText(box, CStr(CType(sender, ToolStripItem).Tag))
    End Sub
End Class

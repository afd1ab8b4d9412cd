Imports System.IO
Imports System.Windows.Forms
Imports eDocStamper2Lib
Imports Xunit

Public Class FrameworkTests

    ''' <summary>
    ''' Each call makes its own folder under the temp path with a new GUID, so every test gets an
    ''' empty settings database of its own.
    ''' </summary>
    Private Shared Function NewSetting() As TreeDBClass
        Dim folder As String = Path.Combine(Path.GetTempPath(), "FrameworkTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return New TreeDBClass(Path.Combine(folder, "setting.db"), 256)
    End Function

    ''' <summary>
    ''' "Batch" is registered with the type "BatchType"; the same string is the key that
    ''' RegisterPanel uses and the name of the settings thread read back in the first test.
    ''' </summary>
    Private Shared Function NewController(ByVal tree As TreeView) As TreeAndPanelContorlForTreeDBClass
        Dim ctrl As New TreeAndPanelContorlForTreeDBClass(New Form, tree)
        ctrl.RegisterNode("Batch", "BatchType", "Batch16", "")
        ctrl.RegisterNode("Loop", "LoopFileType", "Loop16", "")
        ctrl.RegisterNode("FileCopy", "FileCopyType", "Copy16", "")
        Return ctrl
    End Function

    <Fact>
    Public Sub PanelValuesAreSavedWhenLeftAndLoadedWhenShownAgain()
        Dim setting As TreeDBClass = NewSetting()
        Dim tree As New TreeView
        Dim ctrl As TreeAndPanelContorlForTreeDBClass = NewController(tree)
        Dim panel As New Panel
        Dim txt As New TextBox With {.Name = "txtA"}
        Dim cbo As New ComboBox With {.Name = "cboA", .DropDownStyle = ComboBoxStyle.DropDownList}
        Dim chk As New CheckBox With {.Name = "chkA"}
        Dim liv As New ListView With {.Name = "livA"}
        panel.Controls.AddRange({txt, cbo, chk, liv})
        Dim form As New Form
        form.Controls.Add(panel)
        ctrl.RegisterPanel("BatchType", panel)
        ' Values are stored for the controls whose names are in the group; txtNotOnThePanel has no
        ' control on the panel, and the later ChangePanel calls still succeed.
        ctrl.Ctrl.Group("BatchType").AddControlName("txtA")
        ctrl.Ctrl.Group("BatchType").AddControlName("cboA")
        ctrl.Ctrl.Group("BatchType").AddControlName("chkA")
        ctrl.Ctrl.Group("BatchType").AddControlName("livA")
        ctrl.Ctrl.Group("BatchType").AddControlName("txtNotOnThePanel")
        ' Records the order in which the controller raises its events; the first test expects
        ' change, then init, then load for every ChangePanel.
        Dim events As New List(Of String)
        AddHandler ctrl.eChangePanel, Sub(name, node) events.Add("change")
        ' Resets the panel to its defaults on each switch, so anything seen after the load comes
        ' from stored values and not from the node shown before.
        AddHandler ctrl.eInitializePanel,
            Sub(name, node, data)
                events.Add("init")
                ' the form's defaults for every node shown
                txt.Text = ""
                chk.Checked = False
                liv.Clear()
                liv.Columns.Add("名前").Name = "Name"
                liv.Columns.Add("値").Name = "Value"
                Dim combo As New ComboBoxClass(cbo)
                combo.AddItem("ReadOnly", "読み込み専用")
                combo.AddItem("ReadWrite", "読み書き可能")
                combo.BindData("ReadOnly", ComboBoxClass.SelectType.Value)
            End Sub
        ' Captures txt.Text at the moment of the custom load, which shows whether the stored
        ' values are already in the controls by then.
        AddHandler ctrl.eCustomLoad, Sub(c, data, group, container) events.Add("load " & txt.Text)

        Dim batch1 As TreeNode = ctrl.AddNode(tree.Nodes, "Batch", "バッチ1", "Batch")
        Dim batch2 As TreeNode = ctrl.AddNode(tree.Nodes, "Batch", "バッチ2", "Batch")
        ' On the first showing of batch1 nothing is stored yet, so the load sees the empty text
        ' that init set.
        ctrl.ChangePanel(form, batch1, setting)
        txt.Text = "{%GET(FileName)}"
        cbo.SelectedValue = "ReadWrite"
        chk.Checked = True
        liv.Items.Add("フォント名", "フォント名", -1).SubItems.Add("MS 明朝").Name = "Value"
        liv.Items.Add("太字", "太字", -1).SubItems.Add("True").Name = "Value"
        ' Leaving batch1 writes its panel to setting; then init clears the controls, and batch2
        ' has nothing stored, so the text stays empty.
        ctrl.ChangePanel(form, batch2, setting)
        Assert.Equal("", txt.Text)
        ' Returning to batch1 loads the stored values after init, so the custom load sees the
        ' macro text, and the combo box, check box and list view rows come back.
        ctrl.ChangePanel(form, batch1, setting)

        ' Nine entries, three per ChangePanel; only the third load sees text, because batch1 is
        ' the only node edited before it was left.
        Assert.Equal({"change", "init", "load ", "change", "init", "load ", "change", "init", "load {%GET(FileName)}"}, events)
        Assert.Equal("ReadWrite", cbo.SelectedValue)
        Assert.True(chk.Checked)
        Assert.Equal(2, liv.Items.Count)
        Assert.Equal("MS 明朝", liv.Items("フォント名").SubItems("Value").Text)
        Assert.Equal("True", liv.Items("太字").SubItems("Value").Text)
        ' the layout the engine reads
        With setting.Thread("Batch").Thread("BatchType")
            Assert.Equal("ComboBox", .Thread("cboA").DataValue("Type"))
            Assert.Equal("ReadWrite", .Thread("cboA").DataValue("SelectedValue"))
            Assert.Equal("MS 明朝", .Thread("livA").Thread("ListViewItem").Thread("フォント名").Thread("SubItem").DataValue("Value"))
        End With
        ' a deleted node's panel is not written back when the next node is shown
        ctrl.RemovePanel(setting, ctrl.GetFullPathOfKey(batch1))
        tree.Nodes.Remove(batch1)
        ctrl.ChangePanel(form, batch2, setting)
        Assert.Empty(setting.Thread("Batch").Keys())
    End Sub

    <Fact>
    Public Sub TreeIsSavedAndLoadedBackInItsOrder()
        Dim setting As TreeDBClass = NewSetting()
        Dim tree As New TreeView
        Dim ctrl As TreeAndPanelContorlForTreeDBClass = NewController(tree)
        ' The first Save stores two Loop steps, so the second Save must also reorder and drop
        ' entries that are already in the database.
        Dim batch As TreeNode = ctrl.AddNode(tree.Nodes, "Batch", "バッチ1", "Batch")
        ctrl.AddNode(batch.Nodes, "Loop", "ファイルの繰り返し1", "Loop")
        Dim gone As TreeNode = ctrl.AddNode(batch.Nodes, "Loop", "ファイルの繰り返し2", "Loop")
        Dim saveLoad As New TreeViewSaveLoadForTreeDBClass(tree, Nothing) With {.TreeData = setting}
        saveLoad.Save()
        ' after the first save a step is inserted before the others, two are swapped and one is deleted
        Dim copy As TreeNode = ctrl.InsertNode(0, batch.Nodes, "FileCopy", "ファイルコピー1", "FileCopy")
        ' The second loop is moved relative to the node at index 1 and then removed along with its
        ' stored panel, which leaves FileCopy and then the first Loop.
        ctrl.MoveNode(gone, batch.Nodes(1))
        ctrl.RemovePanel(setting, ctrl.GetFullPathOfKey(gone))
        batch.Nodes.Remove(gone)
        ' The selection is saved with the tree; LoadSelectedNode later selects the matching node
        ' in the new tree.
        tree.SelectedNode = copy
        saveLoad.Save(Nothing)

        Dim tree2 As New TreeView
        Dim load As New TreeViewSaveLoadForTreeDBClass(tree2, Nothing) With {.TreeData = setting}
        ' A fresh TreeView is filled only from the database.
        load.Load(Nothing, CType(0, TreeViewSaveLoadForTreeDBClass.eCreateMode), False, "")
        load.LoadSelectedNode("\", "")
        Assert.Equal(1, tree2.Nodes.Count)
        Dim steps = tree2.Nodes("Batch").Nodes
        Assert.Equal({"FileCopy", "Loop"}, {steps(0).Name, steps(1).Name})
        Assert.Equal({"ファイルコピー1", "ファイルの繰り返し1"}, {steps(0).Text, steps(1).Text})
        ' The Tag comes back as the registered type string, so each node keeps its kind after
        ' saving and loading.
        Assert.Equal("FileCopyType", steps(0).Tag)
        Assert.Same(steps(0), tree2.SelectedNode)
    End Sub
End Class

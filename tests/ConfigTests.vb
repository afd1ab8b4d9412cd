Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports eDocStamper2
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' The configuration program (001) driven through the window its start creates. Each test keeps
''' its settings files in its own folder (XDG_CONFIG_HOME, where SetIniFile puts them).
''' </summary>
Public Class ConfigTests

    ' One stand-in document page with a text, a rectangle and a line annotation.
    Private Const StandInDocument As String =
        "<xdw version=""8"" permission=""2""><page width=""210"" height=""297"" pageType=""application"" horRes=""300"" verRes=""300"" color=""1"" imageDepth=""24"">" &
        "<annotation type=""テキスト""><attribute name=""X"">20</attribute><attribute name=""Y"">15</attribute><attribute name=""Text"">旧</attribute></annotation>" &
        "<annotation type=""矩形""><attribute name=""X"">15</attribute><attribute name=""Y"">10</attribute><attribute name=""Width"">40</attribute><attribute name=""Height"">15</attribute></annotation>" &
        "<annotation type=""直線""><attribute name=""X"">20</attribute><attribute name=""Y"">30</attribute><attribute name=""HorVec"">170</attribute><attribute name=""VerVec"">0</attribute></annotation>" &
        "</page></xdw>"

    ''' <summary>
    ''' Each call makes a new folder under the temp path, named with a GUID in its 32-digit form, so
    ''' no test sees settings files that another test wrote.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ConfigTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Starts the program as its Sub Main does, with the settings files under aFolder, and shows
    ''' the window.
    ''' </summary>
    Private Shared Function Start(ByVal aFolder As String) As FormConfig
        ' The variable is process-wide, so it is set before StartUp runs; later reads of
        ' gIni.ProcIniFileName in a test depend on the folder given to the latest Start.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", aFolder)
        Dim form As FormConfig = ModuleMain.StartUp()
        ' Show runs inside Answer so a message box raised while the window loads is closed and
        ' collected instead of blocking, and any such message fails the start.
        Dim messages As List(Of String) = Answer(Sub() form.Show())
        Assert.Empty(messages)
        Return form
    End Function

    ''' <summary>
    ''' Runs aAction while a timer answers the windows it opens: message boxes are closed and their
    ''' texts returned, any other dialog is handed to aDialog.
    ''' </summary>
    Private Shared Function Answer(ByVal aAction As Action, Optional ByVal aDialog As Action(Of Form) = Nothing) As List(Of String)
        ' Message box texts, in the order the timer found them; callers assert on this list.
        Dim texts As New List(Of String)
        ' HashSet.Add returns False for a form already seen, so each modal window is handled once
        ' even if it stays open across several ticks.
        Dim answered As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread, so it still fires while aAction waits in a
        ' modal dialog's message loop; the 50 ms interval sets how soon a dialog is answered.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' The list is a snapshot because closing a form changes Application.OpenForms
                ' during the loop.
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Modal AndAlso answered.Add(f) Then
                        ' Message boxes are recognized by their runtime type name, and their text
                        ' is read from a non-public field; both names belong to the Windows Forms
                        ' implementation the tests run on.
                        If f.GetType().Name = "MessageBoxForm" Then
                            texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                            f.Close()
                        ElseIf aDialog IsNot Nothing Then
                            ' The callback has to close the dialog itself, or aAction stays
                            ' blocked in it.
                            aDialog(f)
                        End If
                    End If
                Next
            End Sub
        ' Started before aAction, because the action may not return until its dialog has been
        ' answered.
        timer.Start()
        Try
            aAction()
            ' DoEvents runs messages posted by the action while the timer can still answer what
            ' they open.
            Application.DoEvents()
        Finally
            ' Stopped in Finally, so a failing action leaves no timer closing the windows of a
            ' later test.
            timer.Stop()
        End Try
        Return texts
    End Function

    ''' <summary>
    ''' Depth-first, each parent before its children; returns the first node whose Tag equals aTag,
    ''' or Nothing when none does.
    ''' </summary>
    Private Shared Function FindNode(ByVal aNodes As TreeNodeCollection, ByVal aTag As String) As TreeNode
        For Each node As TreeNode In aNodes
            If CStr(node.Tag) = aTag Then Return node
            Dim found As TreeNode = FindNode(node.Nodes, aTag)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The add button acts on the selected node, so the batch list is selected first; the BatchType
    ''' search returns the first batch in tree order, which is the new one only while the tree held
    ''' no batch before.
    ''' </summary>
    Private Shared Function AddTemplateBatch(ByVal aForm As FormConfig) As TreeNode
        aForm.TreeView1.SelectedNode = FindNode(aForm.TreeView1.Nodes, "BatchListType")
        Assert.Empty(Answer(Sub() aForm.btnBatchListAddBatch.PerformClick()))
        Return FindNode(aForm.TreeView1.Nodes, "BatchType")
    End Function

    ''' <summary>
    ''' Tags of the direct children only, in display order, so a node's steps can be compared with
    ''' an array.
    ''' </summary>
    Private Shared Function Tags(ByVal aNode As TreeNode) As String()
        Return aNode.Nodes.Cast(Of TreeNode).Select(Function(n) CStr(n.Tag)).ToArray()
    End Function

    <Fact>
    Public Sub FirstStartBuildsTheDefaultTree()
        ' A new folder holds no settings, so the tree comes from the program's defaults.
        Dim form As FormConfig = Start(NewFolder())
        Dim home As TreeNode = form.TreeView1.Nodes(0)
        Assert.Equal(1, form.TreeView1.Nodes.Count)
        Assert.Equal("共通設定", home.Text)
        Assert.Equal({"スケジュール設定", "連番設定", "バッチ処理設定"}, home.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.True(form.PanelHome.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub TemplateBatchSavedWithOkStampsADocument()
        Dim folder As String = NewFolder()
        Dim form As FormConfig = Start(folder)
        Dim batch As TreeNode = AddTemplateBatch(form)
        ' Batch › Loop › OpenXdw › LoopXdwPage › PasteAnnoText, and the If beside the OpenXdw
        Dim loopNode As TreeNode = batch.Nodes(0)
        Assert.Equal({"LoopFileType"}, Tags(batch))
        Assert.Equal({"OpenXdwType", "IfType"}, Tags(loopNode))
        ' The OpenXdw step holds only the page loop, which holds only the text paste; the If's
        ' first child holds the CloseXdw step.
        Assert.Equal({"PasteAnnoTextType"}, Tags(loopNode.Nodes(0).Nodes(0)))
        Assert.Equal({"CloseXdwType"}, Tags(loopNode.Nodes(1).Nodes(0)))
        ' Selecting the paste step loads its settings into the panel fields that the next lines
        ' change.
        form.TreeView1.SelectedNode = FindNode(batch.Nodes, "PasteAnnoTextType")
        ' the macro menu, not Mono's own text box menu (held in context_menu), opens on a right-click
        Assert.Null(GetType(Control).GetField("context_menu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.txtPasteAnnoTextFormat))
        ' FindMenuItem also searches submenus, so the date macro item may sit at any depth of the
        ' menu.
        Assert.NotNull(FindMenuItem(form.txtPasteAnnoTextFormat.ContextMenuStrip.Items, "{%DATE(yyyy/MM/dd)}"))
        form.txtPasteAnnoTextFormat.Text = "承認済"
        form.txtPasteAnnoTextX.Text = "30"
        ' OK must save without any message and leave the form with DialogResult.OK.
        Assert.Empty(Answer(Sub() form.ButtonOK.PerformClick()))
        Assert.Equal(DialogResult.OK, form.DialogResult)

        ' the batch as the command line and the plug-in run it, from the saved file
        Dim config As New TreeDBClass(gIni.ProcIniFileName, 256)
        ' The document is written into the test folder, which the file list below points the batch
        ' to.
        File.WriteAllText(Path.Combine(folder, "doc.xdw"), StandInDocument)
        Dim listFile As String = Path.Combine(folder, "filelist.db")
        ' One file list entry with folder, file name and "1", the same layout RunBatch in
        ' EngineTests uses for a first file.
        Dim list As New AppFileListClass(listFile)
        list.BeginTransaction()
        list.AddFileList("InputFileList", folder, "doc.xdw", "1")
        list.Commit()
        list.DisConnect()
        Dim errors As New List(Of String)
        Dim msg As New MessageControlClass
        ' Only the エラー kind is registered, and the handler keeps every message it gets, so an
        ' empty list means the run reported no error.
        msg.RegisterObject("エラー", "test")
        AddHandler msg.eMessageOut, Sub(aName, aControlName, aMessage) errors.Add(aMessage)
        ' The batch is run by its node text, the name shown in the tree, with a file count of 1 to
        ' match the list.
        Using exec As New AppExecClass(batch.Text, "", msg, listFile, config, gIni)
            exec.Exec(1)
        End Using
        Assert.Empty(errors)
        Dim stamped As XElement = XElement.Load(Path.Combine(folder, "doc.xdw"))
        ' The text typed into the form must reach some annotation attribute of the saved document.
        Assert.Contains(stamped.Descendants("attribute"), Function(a) a.Value = "承認済")
    End Sub

    <Fact>
    Public Sub CancelLeavesTheSettingsUnchanged()
        Dim folder As String = NewFolder()
        ' The first start saves the default tree with OK, so a settings file exists for the second
        ' start to read.
        Start(folder).ButtonOK.PerformClick()
        Dim form As FormConfig = Start(folder)
        AddTemplateBatch(form)
        ' Cancel after adding a batch must leave the file as the first OK wrote it.
        form.ButtonCancel.PerformClick()
        Dim config As New TreeDBClass(gIni.ProcIniFileName, 256)
        Assert.True(config.ExistsOfPath("\Home\BatchList\"))
        ' Counts the BatchList keys whose data type is Thread, the saved batches; zero means the
        ' added batch was never written.
        Assert.Equal(0, config.ThreadOfPath("\Home\BatchList\").Keys.Where(Function(k) config.ThreadOfPath("\Home\BatchList\").DataType(k) = TreeDBClass.eDataType.Thread).Count)
    End Sub

    <Fact>
    Public Sub SharedSequenceFileChangedBehindTheFormIsKeptAtOk()
        Dim folder As String = NewFolder()
        Dim shareFile As String = Path.Combine(folder, "share.db")
        Dim form As FormConfig = Start(folder)
        form.TreeView1.SelectedNode = FindNode(form.TreeView1.Nodes, "SequentialNumberListType")
        Assert.Empty(Answer(Sub() form.btnSequentialNumberListAddSequentialNumber.PerformClick()))
        ' The add leaves the new entry selected, so its text is the name under which the share
        ' file stores its number.
        Dim name As String = form.TreeView1.SelectedNode.Text
        form.chkSeqNumberShare.Checked = True
        form.txtSeqNumberShareFilePath.Text = shareFile
        form.txtSeqNumber.Text = "5"
        Assert.Empty(Answer(Sub() form.ButtonOK.PerformClick()))

        ' A second start reads the saved settings, including the shared file path.
        form = Start(folder)
        Dim share As New TreeDBClass(shareFile, 256)
        Assert.Equal("5", share.Thread("連番").Thread(name).DataValue("番号"))
        share.BeginTransaction()
        ' Writes 9 into the share file behind the open form, as another process would.
        share.CreateThread("連番").CreateThread(name).AddData("9", "番号")
        share.Commit()
        share.Disconnect()
        ' OK must report exactly one message, about another process, and leave the 9 in the share
        ' file instead of the form's 5.
        Dim messages As List(Of String) = Answer(Sub() form.ButtonOK.PerformClick())
        Assert.Single(messages)
        Assert.Contains("他のプロセス", messages(0))
        Assert.Equal("9", New TreeDBClass(shareFile, 256).Thread("連番").Thread(name).DataValue("番号"))
    End Sub

    <Fact>
    Public Sub AnnotationImportAddsAPasteStepPerAnnotation()
        Dim folder As String = NewFolder()
        Dim document As String = Path.Combine(folder, "source.xdw")
        ' The document has one text, one rectangle and one line annotation on its only page.
        File.WriteAllText(document, StandInDocument)
        Dim form As FormConfig = Start(folder)
        ' The template batch already has one text paste step inside its page loop.
        Dim pageLoop As TreeNode = FindNode(AddTemplateBatch(form).Nodes, "LoopXdwPageType")
        form.TreeView1.SelectedNode = pageLoop
        Dim item As ToolStripItem = FindMenuItem(form.TreeView1.ContextMenuStrip.Items, "AnnotationImport")
        Dim messages As List(Of String) = Answer(Sub() item.PerformClick(),
            Sub(dialog)
                With DirectCast(dialog, FormAnnoImport)
                    .txtFileName.Text = document
                    .btnOK.PerformClick()
                End With
            End Sub)
        Assert.Empty(messages)
        ' The template's paste step comes first, then one step per imported annotation in document
        ' order: text, rectangle, line.
        Assert.Equal({"PasteAnnoTextType", "PasteAnnoTextType", "PasteAnnoRectType", "PasteAnnoStraightLineType"}, Tags(pageLoop))
        form.TreeView1.SelectedNode = pageLoop.Nodes(2)
        ' The imported rectangle is placed on the page loop counter, not on a fixed page number.
        Assert.Equal("{%XDW_GET(PageLoopCount)}", form.txtPasteAnnoRectPage.Text)
    End Sub

    ''' <summary>Selects aNode, as a right-click does, and clicks its tree menu's item aTag.</summary>
    Private Shared Sub ClickMenu(ByVal aForm As FormConfig, ByVal aNode As TreeNode, ByVal aTag As String)
        ' Tree menu items act on the selected node, as after a right-click.
        aForm.TreeView1.SelectedNode = aNode
        Assert.Empty(Answer(Sub() FindMenuItem(aForm.TreeView1.ContextMenuStrip.Items, aTag).PerformClick()))
    End Sub

    Private Shared Function Texts(ByVal aNode As TreeNode) As String()
        Return aNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    <Fact>
    Public Sub BatchIsCopiedAndItsStepsRenamedMovedAndDeletedThroughTheTreeMenu()
        Dim folder As String = NewFolder()
        Dim form As FormConfig = Start(folder)
        Dim batchList As TreeNode = FindNode(form.TreeView1.Nodes, "BatchListType")
        ' Adds a batch whose first child is a file loop holding an OpenXdw and an If, with a text
        ' paste step further down.
        ClickMenu(form, batchList, "AddBatch1")
        Dim batch As TreeNode = batchList.Nodes(0)
        form.TreeView1.SelectedNode = FindNode(batch.Nodes, "PasteAnnoTextType")
        ' Set before the copy, so the copied batch must carry this text.
        form.txtPasteAnnoTextFormat.Text = "承認済"
        Dim fileLoop As TreeNode = batch.Nodes(0)
        ClickMenu(form, fileLoop, "AddFileCopy")
        ' Each add appends a step numbered after the earlier ones of its kind: ファイルコピー1, then
        ' ファイルコピー2.
        ClickMenu(form, fileLoop, "AddFileCopy")
        Assert.Equal({"XDW文書オープン1", "条件分岐1", "ファイルコピー1", "ファイルコピー2"}, Texts(fileLoop))
        ' Copied at this point, so the later rename, delete and move in the first batch must not
        ' reach the copy.
        ClickMenu(form, batch, "CopyBatch")

        ClickMenu(form, fileLoop.Nodes(3), "RenameProc")
        ' During label editing the tree hosts one TextBox child; Single fails if there is none or
        ' more than one.
        form.TreeView1.Controls.OfType(Of TextBox).Single().Text = "控えのコピー"
        ' EndEdit(False) commits the typed name instead of cancelling it.
        fileLoop.Nodes(3).EndEdit(False)
        ' Node 2 is ファイルコピー1; once it is gone the renamed step moves to index 2.
        ClickMenu(form, fileLoop.Nodes(2), "DeleteProc")
        ' Moving the renamed step up puts it above 条件分岐1, the order checked after the restart.
        ClickMenu(form, fileLoop.Nodes(2), "UpProc")
        Assert.Empty(Answer(Sub() form.ButtonOK.PerformClick()))

        ' the saved tree, as the program shows it at its next start
        form = Start(folder)
        batchList = FindNode(form.TreeView1.Nodes, "BatchListType")
        Assert.Equal({"バッチ1", "バッチ2"}, Texts(batchList))
        Assert.Equal({"XDW文書オープン1", "控えのコピー", "条件分岐1"}, Texts(batchList.Nodes(0).Nodes(0)))
        Dim copy As TreeNode = batchList.Nodes(1)
        Assert.Equal({"XDW文書オープン1", "条件分岐1", "ファイルコピー1", "ファイルコピー2"}, Texts(copy.Nodes(0)))
        form.TreeView1.SelectedNode = FindNode(copy.Nodes, "PasteAnnoTextType")
        Assert.Equal("承認済", form.txtPasteAnnoTextFormat.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub SchedulesAddedThroughTheTreeMenuAreSavedWithOk()
        Dim form As FormConfig = Start(NewFolder())
        ' A batch is added first so the schedule's target box has one to select; the saved target
        ' below expects it.
        ClickMenu(form, FindNode(form.TreeView1.Nodes, "BatchListType"), "AddBatch1")
        Dim scheduleList As TreeNode = FindNode(form.TreeView1.Nodes, "ScheduleListType")
        ClickMenu(form, scheduleList, "AddSchedule")
        ClickMenu(form, scheduleList, "AddSchedule")
        Assert.Equal({"スケジュール1", "スケジュール2"}, Texts(scheduleList))
        form.TreeView1.SelectedNode = scheduleList.Nodes(0)
        ' the excluded hours are compared as times, not as text
        form.txtOutStartTime.Text = "9:00"
        form.txtOutEndTime.Text = "10:00"
        Assert.Empty(Answer(Sub() form.btnOutAdd.PerformClick()))
        form.rdoScheduleTime.Checked = True
        form.txtTime.Text = "25:70"
        ' 25:70 is rejected with the format message and nothing is added to the list.
        Assert.Equal({"HH:MMの形式で時分を入力して下さい。(例 15:08)"}, Answer(Sub() form.btnTimeAdd.PerformClick()))
        form.txtTime.Text = "08:30"
        Assert.Empty(Answer(Sub() form.btnTimeAdd.PerformClick()))
        Assert.Empty(Answer(Sub() form.ButtonOK.PerformClick()))

        Dim config As New TreeDBClass(gIni.ProcIniFileName, 256)
        ' The saved tree holds the second schedule under the key Schedule0 and the first one's
        ' settings under Schedule, as the paths here and below show.
        Assert.Equal("スケジュール2", config.ThreadOfPath("\Home\ScheduleList\Schedule0\").DataValue("Text"))
        With config.ThreadOfPath("\Home\ScheduleList\Schedule\ScheduleType\")
            Assert.Equal("バッチ1", .Thread("cmbTargetProc").DataValue("SelectedValue"))
            Assert.Equal("True", .Thread("rdoScheduleTime").DataValue("Checked"))
            Dim times As TreeDBClass = .Thread("lstTime").Thread("Items")
            ' Only 08:30 is in the time list, since 25:70 was never added.
            Assert.Equal({"08:30"}, times.Keys.Select(Function(k) times.DataValue(k)).ToArray())
        End With
    End Sub

    ''' <summary>
    ''' Depth-first through drop-down items, each item before its submenu; Nothing when no item
    ''' carries aTag.
    ''' </summary>
    Private Shared Function FindMenuItem(ByVal aItems As ToolStripItemCollection, ByVal aTag As String) As ToolStripItem
        For Each item As ToolStripItem In aItems
            If CStr(item.Tag) = aTag Then Return item
            If TypeOf item Is ToolStripMenuItem Then
                Dim found As ToolStripItem = FindMenuItem(DirectCast(item, ToolStripMenuItem).DropDownItems, aTag)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

End Class

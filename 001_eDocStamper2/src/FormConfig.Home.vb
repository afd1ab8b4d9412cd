' Sets up and handles the common-settings pages of the configuration form: log output options and
' a list of named global strings. InitializeControlOnHomeType fills the log combo boxes, builds
' the list's three columns and resets the inputs to defaults. It then calls the write-log handler
' directly, which shows or hides the log tab and loads the log controls from the stored common
' settings. The global data buttons, list selection and delete keep the list and the name, string
' and multi-line inputs in step, using the shared column keys "Name", "MultiLine" and "String".
Imports eDocStamper2Lib
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on chkGlobalDataMultiLine_CheckedChanged can bind
    ''' to it.
    ''' </summary>
    Private WithEvents chkGlobalDataMultiLine As System.Windows.Forms.CheckBox

    Private Sub InitializeControlOnHomeType(ByRef vNode As TreeNode)

        '全体設定/共通
        'ログタブ
        chkCommonWriteLog.Checked = True
        ' Called directly because setting Checked to True raises CheckedChanged only when the
        ' value actually changes; the direct call makes sure the log tab visibility and stored
        ' values are applied even if the box was already checked.
        chkCommonWriteLog_CheckedChanged(Nothing, Nothing)
        Dim cboCommonLogMaxLineClass As ComboBoxClass
        cboCommonLogMaxLineClass = New ComboBoxClass(cboCommonLogMaxLine)
        cboCommonLogMaxLineClass.AddItem("100", "100")
        cboCommonLogMaxLineClass.AddItem("500", "500")
        cboCommonLogMaxLineClass.AddItem("1000", "1000")
        cboCommonLogMaxLineClass.AddItem("5000", "5000")
        cboCommonLogMaxLineClass.AddItem("10000", "10000")
        ' "500" matches the default written into txtCommonLogCyclicMax below.
        cboCommonLogMaxLineClass.BindData("500", ComboBoxClass.SelectType.psBindData)

        ' ListView.Clear removes columns as well as items, so running this setup again does not
        ' add a second set of columns.
        With livGlobalDataList
            .Clear()
            Dim hdr As ColumnHeader
            hdr = .Columns.Add("名前")
            ' The column Names "Name", "MultiLine" and "String" are the keys later passed to
            ' NameOfMessage, SetSubItemMessage and SubItems, so renaming one here means changing
            ' those calls too.
            hdr.Name = "Name"
            hdr.Width = 160
            hdr.TextAlign = HorizontalAlignment.Left
            hdr = .Columns.Add("行")
            hdr.Name = "MultiLine"
            hdr.Width = 80
            hdr.TextAlign = HorizontalAlignment.Left
            hdr = .Columns.Add("文字列")
            hdr.Name = "String"
            hdr.Width = 200
            hdr.TextAlign = HorizontalAlignment.Left
        End With
        txtGlobalDataName.Text = ""
        chkGlobalDataMultiLine.Checked = False
        txtGlobalDataString.Text = ""
        txtCommonLogCyclicMax.Text = "500"
        rdoCommonLogCyclic.Checked = False
        ' Append mode is the default, so the radio handler shows the append-type combo and hides
        ' the cyclic line-count controls.
        rdoCommonLogAppend.Checked = True
        txtCommonErrLogFile.Text = ""
        txtCommonLogFile.Text = ""
        Dim cboType As ComboBoxClass
        cboType = New ComboBoxClass(cboCommonLogAppendType)
        ' The key ("Day", "Month", "Year") is what gets bound and stored; the second argument is
        ' only the text shown.
        cboType.AddItem("Day", "日単位")
        cboType.AddItem("Month", "月単位")
        cboType.AddItem("Year", "年単位")
        cboType.BindData("Day", ComboBoxClass.SelectType.psBindData)

        'タスクトレイ
        chkCommonNotifyIcon.Checked = False
        '起動時にタイマーを開始する
        chkCommonTimerStart.Checked = False
        '起動時に最小化する
        chkCommonStartMinimize.Checked = False
        '処理終了前に終了メッセージを表示する
        chkCommonEndQuestion.Checked = True
        tabCommon.Refresh()
    End Sub


    Private Sub tabCommon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCommon.SelectedIndexChanged
        ' No tab is selected while the control is empty, so the name lookup below would fail
        ' without this guard.
        If tabCommon.SelectedTab Is Nothing Then Exit Sub
        Select Case tabCommon.SelectedTab.Name
            Case "tabCommonDbTable"
        End Select
    End Sub

    Private Sub chkCommonWriteLog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCommonWriteLog.CheckedChanged
        Try
            '       ログ出力
            If objSetting.Exists(xmlHome.Common) = False Then Exit Sub

            ' Tab page 2 is shown only while logging is enabled.
            mTabPageManager.ChangeTabPageVisible(2, chkCommonWriteLog.Checked)

            ' Each call registers the six log controls by name in the HomeType group and reloads
            ' them from the common settings, so toggling the checkbox replaces any unsaved edits
            ' on the log tab with the stored values.
            Dim vSave As CtrlSaveLoadForTreeDBClass = New CtrlSaveLoadForTreeDBClass(Me)
            Dim vGrp As CtrlSaveLoadGroupClass
            vGrp = vSave.Group(xmlGroup.HomeType)
            vGrp.AddControlName("cboCommonLogAppendType")
            vGrp.AddControlName("txtCommonLogCyclicMax")
            vGrp.AddControlName("rdoCommonLogCyclic")
            vGrp.AddControlName("rdoCommonLogAppend")
            vGrp.AddControlName("txtCommonErrLogFile")
            vGrp.AddControlName("txtCommonLogFile")
            vSave.Load(objSetting.Thread(xmlHome.Common), xmlGroup.HomeType, tabCommonLog.Controls)
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so one click fires it twice (one unchecks, one checks); each
    ''' pass sets visibility from whichever button is checked, and if neither is checked nothing
    ''' changes.
    ''' </summary>
    Private Sub rdoCommonLogCyclic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCommonLogCyclic.CheckedChanged, rdoCommonLogAppend.CheckedChanged
        Try
            If rdoCommonLogCyclic.Checked = True Then
                txtCommonLogCyclicMax.Visible = True
                lblCommonLogCyclicMax.Visible = True
                lblCommonLogCyclicMax2.Visible = True
                cboCommonLogAppendType.Visible = False
                lblCommonLogAppendType.Visible = False
            End If
            If rdoCommonLogAppend.Checked = True Then
                txtCommonLogCyclicMax.Visible = False
                lblCommonLogCyclicMax.Visible = False
                lblCommonLogCyclicMax2.Visible = False
                cboCommonLogAppendType.Visible = True
                lblCommonLogAppendType.Visible = True
            End If
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

    Private Sub btnCommonRefLogFile_Click(sender As System.Object, e As System.EventArgs) Handles btnCommonRefLogFile.Click

        Try
            ' The second argument is the file name offered when the box is empty or being browsed
            ' for.
            LogFileDialog(txtCommonLogFile, "Log.txt")
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

    Private Sub btnCommonRefErrLogFile_Click(sender As System.Object, e As System.EventArgs) Handles btnCommonRefErrLogFile.Click

        Try
            LogFileDialog(txtCommonErrLogFile, "ErrorLog.txt")
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

    Private Sub tabCommonMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCommonMain.Resize
        ' Forces a repaint of the tab page after its size changes.
        tabCommonMain.Refresh()
    End Sub

    Private Sub tabCommonLog_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabCommonLog.Resize
        tabCommonLog.Refresh()
    End Sub

    Private Sub chkGlobalDataMultiLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGlobalDataMultiLine.CheckedChanged
        Try
            txtGlobalDataString.Multiline = chkGlobalDataMultiLine.Checked
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the Add and Update buttons, which are told apart only by their text. Adding a name
    ''' that already exists as an item key, or updating one that does not, shows an error and stops.
    ''' For example, adding "A" when an item keyed "A" exists is rejected.
    ''' </summary>
    Private Sub btnGlobalDataAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobalDataAdd.Click, btnGlobalDataUpdate.Click
        Try
            Dim vm As MessageControlClass
            vm = New MessageControlClass
            If CType(sender, Button).Text = "追加" Then
                If livGlobalDataList.Items.ContainsKey(txtGlobalDataName.Text) = True Then
                    mMsg.MessageOut("既に使用されている名前です。", "Err", "")
                    Exit Sub
                End If
            End If
            If CType(sender, Button).Text = "変更" Then
                If livGlobalDataList.Items.ContainsKey(txtGlobalDataName.Text) = False Then
                    mMsg.MessageOut("名前が見つかりません。追加してください。", "Err", "")
                    Exit Sub
                End If
            End If
            vm.Form = Me
            With vm
                ' The list view is wrapped and registered under "GlobalData" so MessageOut can
                ' write a row whose main text comes from the "Name" column.
                Dim lvm As New eDocStamper2Lib.ListViewMessage(Me.livGlobalDataList, "", eDocStamper2Lib.ListViewMessage.eListSequence.Bottom, -1)
                lvm.NameOfMessage = "Name"
                .RegisterObject("GlobalData", livGlobalDataList.Name, lvm)
                With CType(.GetObject("GlobalData", livGlobalDataList.Name), eDocStamper2Lib.ListViewMessage)
                    ' The MultiLine column holds display text, and
                    ' livGlobalDataList_SelectedIndexChanged compares against "複数行" to restore the
                    ' checkbox, so both strings must stay identical.
                    If chkGlobalDataMultiLine.Checked Then
                        .SetSubItemMessage("MultiLine", "複数行")
                    Else
                        .SetSubItemMessage("MultiLine", "1行")
                    End If
                    .SetSubItemMessage("String", txtGlobalDataString.Text)
                End With
                ' The typed name is passed as both the first and the last argument, which the
                ' ContainsKey checks above depend on to match rows by name.
                .MessageOut(txtGlobalDataName.Text, "GlobalData", txtGlobalDataName.Text)
            End With
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub


    Private Sub livGlobalDataList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livGlobalDataList.SelectedIndexChanged
        Try
            With livGlobalDataList
                ' If several rows are selected, the inputs end up showing the last one.
                For Each item As ListViewItem In .SelectedItems
                    txtGlobalDataName.Text = item.Text
                    ' Looks the cell up by sub-item name; a row without a "String" sub-item raises
                    ' an error that is reported by the Catch block.
                    txtGlobalDataString.Text = item.SubItems("String").Text
                    If item.SubItems("MultiLine").Text = "複数行" Then
                        chkGlobalDataMultiLine.Checked = True
                    Else
                        chkGlobalDataMultiLine.Checked = False
                    End If
                Next
            End With
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

    Private Sub btnGlobalDataDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobalDataDelete.Click
        Try
            With livGlobalDataList
                ' With nothing selected, the loop body never runs and the list is left unchanged.
                For Each item As ListViewItem In .SelectedItems
                    .Items.Remove(item)
                Next
            End With
        Catch ex As System.Exception
            ErrorMessage(ex)
        Finally
        End Try
    End Sub

End Class

' Backs the schedule page of the configuration form: choosing between a repeating interval and
' fixed daily times, listing excluded time ranges, and listing watched folders with a file pattern
' and subfolder flag. InitializeControlOnScheduleType resets these controls to defaults, rebuilds
' the watch-folder columns, and fills the target combo from the batch list in mSetting. The button
' handlers validate text box input and keep the list controls as the working state. Excluded
' ranges are stored as "start～end" strings, and watch-folder rows carry "する"/"しない" text that the
' selection handler reads back.
Option Explicit On
Option Strict On

Imports eDocStamper2Lib

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "メンバー変数定義"
    ''' <summary>
    ''' Validation errors on this page go through this object with the "Err" key.
    ''' </summary>
    Private WithEvents mMsg As MessageControlClass
#End Region

#Region "スケジュール設定用機能"
    ''' <summary>
    ''' Resets the page to defaults: a 10-second interval, interval mode, pattern "*.xdw;", and
    ''' empty lists. If "Home" has no "BatchList", it warns and returns before the combo is filled.
    ''' If "Home" is absent, the combo is left as it was.
    ''' </summary>
    Private Sub InitializeControlOnScheduleType(ByRef vNode As TreeNode)

        lstTime.Items.Clear()
        txtTime.Text = ""

        lstOutInterval.Items.Clear()
        txtOutEndTime.Text = ""
        txtOutStartTime.Text = ""

        txtIntervalSecond.Text = "10"
        txtIntervalMinute.Text = "00"
        txtIntervalHour.Text = "00"
        ' Unchecking the time option first and then checking the interval option raises
        ' rdoScheduleInterval_CheckedChanged when the state changes, so PanelInterval ends up
        ' visible.
        rdoScheduleTime.Checked = False
        rdoScheduleInterval.Checked = True

        txtWatchFolderSearchFile.Text = "*.xdw;"
        chkWatchUnderFolder.Checked = False
        txtWatchFolder.Text = ""
        chkWriteLogNoFile.Checked = False

        ' ListView.Clear removes columns as well as rows, so the three columns are added again
        ' below on every reset.
        livWatchFolder.Clear()

        '--------------------
        '監視対象フォルダ
        With livWatchFolder
            Dim vColumn As ColumnHeader

            vColumn = .Columns.Add("フォルダ名")
            ' The column Names "File" and "UnderFolder" are the keys used by
            ' btnWatchFolderAdd_Click and livWatchFolder_SelectedIndexChanged to reach sub-items.
            vColumn.Name = "Folder"
            vColumn.Width = 220
            vColumn.TextAlign = HorizontalAlignment.Left

            vColumn = .Columns.Add("ファイル名")
            vColumn.Name = "File"
            vColumn.Width = 120
            vColumn.TextAlign = HorizontalAlignment.Left

            vColumn = .Columns.Add("下位フォルダ検索")
            vColumn.Name = "UnderFolder"
            vColumn.Width = 120
            vColumn.TextAlign = HorizontalAlignment.Left
        End With

        If mSetting.Exists("Home") Then
            If Not mSetting.Thread("Home").Exists("BatchList") Then
                MsgBox("バッチ設定が1件もありません。バッチ設定を追加、設定後に保存して、再度設定画面を開き、スケジュール設定から実行対象を選択してください。")
                Exit Sub
            End If
            With New ComboBoxClass(cmbTargetProc)
                SetProcList(mSetting.Thread("Home").Thread("BatchList"), .DataList)
                .BindData()
                ' A BatchList can exist but still yield no entries after SetProcList, so the empty
                ' combo is checked separately.
                If cmbTargetProc.Items.Count = 0 Then
                    MsgBox("バッチ設定が1件もありません。バッチ設定を追加、設定後に保存して、再度設定画面を開き、スケジュール設定から実行対象を選択してください。")
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Only the interval option is handled here. Checking the time option unchecks this one, which
    ''' raises this same event, so the two panels stay mutually exclusive.
    ''' </summary>
    Private Sub rdoScheduleInterval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoScheduleInterval.CheckedChanged
        Try
            If rdoScheduleInterval.Checked Then
                PanelInterval.Visible = True
                PanelTime.Visible = False
            Else
                PanelInterval.Visible = False
                PanelTime.Visible = True
            End If
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub btnTimeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeAdd.Click
        Try

            With txtTime
                If .Text = "" Then
                    mMsg.MessageOut("時刻が入力されていません。", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf Not IsDate(Format(Today, "yyyy/MM/dd ") & .Text & ":00") Then
                    mMsg.MessageOut("HH:MMの形式で時分を入力して下さい。(例 15:08)", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf lstTime.Items.Contains(txtTime.Text) Then
                    mMsg.MessageOut("既に同じ時刻が追加されています。", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                End If
            End With

            lstTime.Items.Add(txtTime.Text)

            txtTime.Focus()
            txtTime.SelectAll()

        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub btnTimeDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTimeDel.Click
        Try
            With lstTime
                If .SelectedIndex = -1 Then Exit Sub
                .Items.RemoveAt(.SelectedIndex)
                ' After a removal the first item is reselected so repeated clicks keep deleting.
                ' An emptied list stays at index -1.
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub btnOutAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutAdd.Click
        Try

            With txtOutStartTime
                If .Text = "" Then
                    mMsg.MessageOut("時刻が入力されていません。", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf Not IsDate(Format(Today, "yyyy/MM/dd ") & .Text & ":00") And .Text <> "00:00" Then
                    mMsg.MessageOut("HH:MMの形式で時分を入力して下さい。(例 15:08)", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf lstOutInterval.Items.Contains(txtOutStartTime.Text & "～" & txtOutEndTime.Text) Then
                    mMsg.MessageOut("既に同じ時刻が追加されています。", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf txtOutStartTime.Text = txtOutEndTime.Text Then
                    mMsg.MessageOut("開始時刻と終了時刻が同じです。", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf ToMinutes(txtOutEndTime.Text) >= 0 AndAlso ToMinutes(txtOutStartTime.Text) > ToMinutes(txtOutEndTime.Text) Then
                    mMsg.MessageOut("終了時刻は開始時刻以後の時刻を入力してください。" & vbCrLf & _
                                     "24:00をまたがる場合は、以下の様に設定を2つ追加します。" & vbCrLf & _
                                     "22:00～24:00" & vbCrLf & _
                                     "00:00～06:00", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                End If
            End With
            With txtOutEndTime
                If .Text = "" Then
                    mMsg.MessageOut("時刻が入力されていません。", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                ElseIf Not IsDate(Format(Today, "yyyy/MM/dd ") & .Text & ":00") And .Text <> "24:00" Then
                    mMsg.MessageOut("HH:MMの形式で時分を入力して下さい。(例 15:08)", "Err", "")
                    .Focus()
                    .SelectAll()
                    Exit Sub
                End If
            End With

            lstOutInterval.Items.Add(txtOutStartTime.Text & "～" & txtOutEndTime.Text)

            ' Focus returns to the start field so the next range can be typed straight away.
            txtOutStartTime.Focus()

        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    ''' <summary>
    ''' Converts "H:MM" or "HH:MM" to minutes since midnight; returns -1 when the text is not in that form.
    ''' </summary>
    Private Function ToMinutes(ByVal vText As String) As Integer
        ' The hour and minute ranges are not checked: "25:99" splits into 25 and 99 and returns
        ' 1599.
        Dim vParts() As String = vText.Split(":"c)
        Dim vHour As Integer
        Dim vMinute As Integer
        If vParts.Length <> 2 OrElse Not Integer.TryParse(vParts(0), vHour) OrElse Not Integer.TryParse(vParts(1), vMinute) Then Return -1
        Return vHour * 60 + vMinute
    End Function

    Private Sub btnOutDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutDel.Click
        Try
            With lstOutInterval
                If .SelectedIndex = -1 Then Exit Sub
                .Items.RemoveAt(.SelectedIndex)
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets a new time overwrite the old one by typing.
    ''' </summary>
    Private Sub txtOutStartTime_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutStartTime.Enter
        Try
            txtOutStartTime.SelectAll()
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub txtOutEndTime_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutEndTime.Enter
        Try
            txtOutEndTime.SelectAll()
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    ''' <summary>
    ''' A local MessageControlClass is bound to livWatchFolder under the "ファイル検索" key with sub-item
    ''' values taken from the form. The folder path is then sent through MessageOut on that key. The
    ''' watch-folder text box is not validated before this.
    ''' </summary>
    Private Sub btnWatchFolderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWatchFolderAdd.Click
        Try
            Dim vMsg As New MessageControlClass
            vMsg.Form = Me
            Dim vListView As New ListViewMessage(livWatchFolder, "", ListViewMessage.eListSequence.Sequence, -1)
            vListView.NameOfMessage = "Folder"
            vMsg.RegisterObject("ファイル検索", livWatchFolder.Name, vListView)
            Dim vObject As ListViewMessage = CType(vMsg.GetObject("ファイル検索", livWatchFolder.Name), ListViewMessage)
            vObject.SetSubItemMessage("File", txtWatchFolderSearchFile.Text)
            If chkWatchUnderFolder.Checked Then
                ' The literal "する"/"しない" strings are what livWatchFolder_SelectedIndexChanged
                ' compares against when reloading the checkbox.
                vObject.SetSubItemMessage("UnderFolder", "する")
            Else
                vObject.SetSubItemMessage("UnderFolder", "しない")
            End If
            vObject = Nothing
            vMsg.MessageOut(txtWatchFolder.Text, "ファイル検索", txtWatchFolder.Text)
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub btnWatchFolderDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWatchFolderDel.Click
        Try
            With livWatchFolder
                ' Removes every selected row.
                For Each vItem As ListViewItem In .SelectedItems
                    .Items.Remove(vItem)
                Next
            End With
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub btnWatchFolderRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWatchFolderRef.Click
        Try
            Dim vDialog As FolderBrowserDialog

            vDialog = New FolderBrowserDialog

            vDialog.Description = "フォルダを指定してください。"
            ' The browser is rooted at the desktop, and only an OK result overwrites the folder
            ' text box.
            vDialog.RootFolder = Environment.SpecialFolder.Desktop
            vDialog.ShowNewFolderButton = True
            If vDialog.ShowDialog(Me) = DialogResult.OK Then
                txtWatchFolder.Text = vDialog.SelectedPath
            End If
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub

    Private Sub livWatchFolder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livWatchFolder.SelectedIndexChanged
        Try
            With livWatchFolder
                ' With several rows selected, each one overwrites the editors in turn, so the last
                ' selected row is what remains shown.
                For Each vItem As ListViewItem In .SelectedItems
                    txtWatchFolder.Text = vItem.Text
                    txtWatchFolderSearchFile.Text = vItem.SubItems("File").Text
                    ' Any text other than "する" unchecks the subfolder option.
                    If vItem.SubItems("UnderFolder").Text = "する" Then
                        chkWatchUnderFolder.Checked = True
                    Else
                        chkWatchUnderFolder.Checked = False
                    End If
                Next
            End With
        Catch vException As Exception
            ErrorMessage(vException)
        End Try
    End Sub


#End Region 'スケジュール設定用機能


End Class

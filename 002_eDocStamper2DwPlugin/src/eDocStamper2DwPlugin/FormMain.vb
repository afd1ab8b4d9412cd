Imports eDocStamper2Lib

Namespace eDocStamper2DwPlugin
''' <summary>
''' 設定選択画面: the batches this command may run, as chosen in FormConfig; OK hands the selected
''' batches' Text to gExecuteSettings.
''' </summary>
Public Class FormMain

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SetFormLocationCenterParent(Me)
            With gConfigPlugin.Thread("PluginConfigForm_" & gPluginID)
                If .Thread("chkMultiSelect").DataValue("Checked") = "True" Then
                    lstSettingList.SelectionMode = SelectionMode.MultiExtended
                End If
                ' Only the batches checked in FormConfig's list; all of them when none is checked.
                Dim checkedItems = .Thread("lstSettingList").Thread("Items")
                Dim lst = FormConfig.GetProcList()
                If lst.Exists(Function(l) checkedItems.DataValue(l.Key) = "True") Then
                    lst = lst.FindAll(Function(l) checkedItems.DataValue(l.Key) = "True")
                End If

                Dim listBox As New eDocStamper2Lib.ListBoxClass(lstSettingList)
                For Each l In lst
                    listBox.AddItem(l.Key, l.Value)
                Next
                listBox.BindData(Nothing)
            End With
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            If lstSettingList.SelectedItems.Count = 0 Then Return
            ' AppExecClass finds a batch by its Text.
            For Each item As KeyValuePair(Of String, String) In lstSettingList.SelectedItems
                gExecuteSettings.Add(item.Value)
            Next
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace

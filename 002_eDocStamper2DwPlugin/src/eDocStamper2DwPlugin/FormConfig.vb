' Configuration dialog for a plugin. On load it registers an error message box, fills a combo box
' and a list box with batch entries read from gConfig under \Home\BatchList\, and restores saved
' control values from gConfigPlugin. It then syncs the panels' enabled state with the radio
' buttons. OK saves the same control list inside a transaction and closes with an OK result, while
' Cancel closes without saving. LoadFormSetting and SaveFormSetting register identical control
' names under one group key, so values round-trip between sessions.
Imports eDocStamper2Lib

Namespace eDocStamper2DwPlugin
Partial Public Class FormConfig
    Private WithEvents mCtrl As eDocStamper2Lib.CtrlSaveLoadForTreeDBClass
    Private WithEvents mMsg As eDocStamper2Lib.MessageControlClass

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub FormConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Registers an OK-only message box with an error icon under the "Err"/"MsgBox1" names.
            mMsg = New MessageControlClass
            With mMsg
                .Form = Me
                Dim msg As New MsgboxMessage("eDocStamper2", MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
                .RegisterObject("Err", "MsgBox1", msg)
            End With

            mCtrl = New CtrlSaveLoadForTreeDBClass(Me)
            Dim c As New eDocStamper2Lib.ComboBoxClass(cboSettingList)
            ' One GetProcList result feeds both controls in the same order, so an empty result
            ' leaves both unbound.
            Dim lst = GetProcList()
            With c
                For Each l In lst
                    ' The combo box uses the display text as both key and value.
                    .AddItem(l.Value, l.Value)
                Next
                If lst.Count > 0 Then
                    ' Selects the first entry by key, and only when at least one entry exists.
                    .BindData(lst(0).Key, ComboBoxClass.SelectType.KeyName)
                End If
            End With

            Dim listBox As New eDocStamper2Lib.ListBoxClass(lstSettingList)
            With listBox
                For Each l In lst
                    ' The list box is keyed by the batch thread key and shows its Text.
                    .AddItem(l.Key, l.Value)
                Next
                If lst.Count > 0 Then
                    .BindData(Nothing)
                End If
            End With

            ' Saved values are restored after both lists are filled. The two radio handlers are
            ' then called directly, which works because they ignore sender and e, and this makes
            ' the panels match the restored radio state.
            LoadFormSetting()
            rdoExecType1_CheckedChanged(Nothing, Nothing)
            rdoExecType2_CheckedChanged(Nothing, Nothing)
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' OK押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' If saving throws, the catch reports the error, and the dialog stays open with no
            ' result set.
            SaveFormSetting()

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' プロセス一覧取得
    ''' </summary>
    ''' <returns></returns>
    Friend Shared Function GetProcList() As List(Of KeyValuePair(Of String, String))
        ' An empty list is returned when the batch path does not exist.
        Dim lstProcList = New List(Of KeyValuePair(Of String, String))

        If Not gConfig.ExistsOfPath("\Home\BatchList\") Then
            Return lstProcList
        End If

        Dim batchEntity = gConfig.ThreadOfPath("\Home\BatchList\")
        For Each key In batchEntity.Keys
            ' Only child threads are considered, and leaf values under the path are skipped.
            If batchEntity.DataType(key) = TreeDBClass.eDataType.THREAD Then
                Dim entity = batchEntity.Thread(key)
                ' An entry qualifies only when its Tag equals "BatchType". For example, thread
                ' "B1" with Text "Daily" yields the pair ("B1", "Daily").
                If entity.Exists("Tag") AndAlso entity.DataValue("Tag") = "BatchType" Then
                    Dim val = New KeyValuePair(Of String, String)(key, entity.DataValue("Text"))
                    lstProcList.Add(val)
                End If

            End If
        Next

        Return lstProcList
    End Function

    ''' <summary>
    ''' フォームの内容を読込
    ''' </summary>
    Private Sub LoadFormSetting()
        Dim mCtrl = New eDocStamper2Lib.CtrlSaveLoadForTreeDBClass(Me)
        ' The form name is fixed to "FormConfig" before it is registered, so the stored entry name
        ' does not depend on the runtime name.
        Me.Name = "FormConfig"

        ' The group key is per plugin: gPluginID "P1" gives "PluginConfigForm_P1", the same key
        ' SaveFormSetting writes.
        With mCtrl.Group("PluginConfigForm_" + gPluginID)
            .AddControlName(Me.Name)
            .AddControlName("rdoExecType1")
            .AddControlName("rdoExecType2")
            .AddControlName("lstSettingList")
            .AddControlName("cboSettingList")
            .AddControlName("chkAutoCloseForm")
            .AddControlName("txtAutoCloseFormTime")
            .AddControlName("chkMultiSelect")
        End With

        mCtrl.Load(gConfigPlugin, "PluginConfigForm_" + gPluginID, Me.Controls)
    End Sub

    ''' <summary>
    ''' フォームの内容を保存
    ''' </summary>
    Private Sub SaveFormSetting()
        ' This control list must mirror LoadFormSetting, or saved values will not be restored.
        Dim mCtrl = New eDocStamper2Lib.CtrlSaveLoadForTreeDBClass(Me)

        With mCtrl.Group("PluginConfigForm_" + gPluginID)
            .AddControlName(Me.Name)
            .AddControlName("rdoExecType1")
            .AddControlName("rdoExecType2")
            .AddControlName("lstSettingList")
            .AddControlName("cboSettingList")
            .AddControlName("chkAutoCloseForm")
            .AddControlName("txtAutoCloseFormTime")
            .AddControlName("chkMultiSelect")
        End With

        ' The save is wrapped in a transaction, and Commit is reached only if Save does not throw.
        gConfigPlugin.BeginTransaction()
        mCtrl.Save(gConfigPlugin, "PluginConfigForm_" + gPluginID, Me.Controls)
        gConfigPlugin.Commit()
    End Sub

    Private Sub rdoExecType1_CheckedChanged(sender As Object, e As EventArgs) Handles rdoExecType1.CheckedChanged
        Try
            ' PanelSetting1 is editable only while rdoExecType1 is checked.
            If rdoExecType1.Checked Then
                PanelSetting1.Enabled = True
            Else
                PanelSetting1.Enabled = False
            End If
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    Private Sub rdoExecType2_CheckedChanged(sender As Object, e As EventArgs) Handles rdoExecType2.CheckedChanged
        Try
            ' PanelSetting2 is editable only while rdoExecType2 is checked.
            If rdoExecType2.Checked Then
                PanelSetting2.Enabled = True
            Else
                PanelSetting2.Enabled = False
            End If
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    Private Sub chkAutoCloseForm_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoCloseForm.CheckedChanged
        Try
            ' The auto-close time panel is editable only while the checkbox is checked.
            If chkAutoCloseForm.Checked Then
                PanelAutoCloseFormSetting.Enabled = True
            Else
                PanelAutoCloseFormSetting.Enabled = False
            End If
        Catch ex As Exception
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub
End Class
End Namespace

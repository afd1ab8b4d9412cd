' Sets up and drives the batch page of the configuration form. InitializeControlOnBatchType resets
' the description, log mode, log file paths and rotation settings to their defaults. The event
' handlers then show or hide log controls to match the choices. The log-mode combo shows the
' detailed log panel only for OutLog, and the two radio buttons switch between a cyclic maximum
' count and an append period. Exceptions in the handlers go to ErrorMessage instead of
' propagating.
Imports eDocStamper2Lib
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region " Control Panel Initialization"

    ''' <summary>
    ''' vNode is not read here. Defaults are log mode Common, append mode with period Day, and a
    ''' cyclic maximum of 500.
    ''' </summary>
    Private Sub InitializeControlOnBatchType(ByRef vNode As TreeNode)
        Me.txtBatchDescription.Text = ""
        Dim cLog As New ComboBoxClass(Me.cboBatchLog)
        cLog.AddItem("None", "ログを出力しない")
        cLog.AddItem("Common", "共通ログ設定に従う")
        cLog.AddItem("OutLog", "個別設定を行う")
        cLog.BindData("Common", ComboBoxClass.SelectType.Value)

        Me.txtBatchLogCyclicMax.Text = "500"
        Me.rdoBatchLogAppend.Checked = True
        Me.rdoBatchLogCyclic.Checked = False
        Me.txtBatchErrLogFile.Text = ""
        Me.txtBatchLogFile.Text = ""

        Dim cLogAppend As New ComboBoxClass(Me.cboBatchLogAppendType)
        cLogAppend.AddItem("Day", "日単位")
        cLogAppend.AddItem("Month", "月単位")
        cLogAppend.AddItem("Year", "年単位")
        cLogAppend.BindData("Day", ComboBoxClass.SelectType.Value)

        Me.tabBatch.SelectedIndex = 0
        Me.tabBatch.Refresh()
    End Sub

    ''' <summary>
    ''' Only this radio's CheckedChanged is handled, but the event fires when it is unchecked as
    ''' well as when it is checked, so choosing rdoBatchLogAppend also runs this code and reaches
    ''' the second branch.
    ''' </summary>
    Private Sub rdoBatchLogCyclic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBatchLogCyclic.CheckedChanged
        Try
            If Me.rdoBatchLogCyclic.Checked = True Then
                Me.txtBatchLogCyclicMax.Visible = True
                Me.lblBatchLogCyclicMax.Visible = True
                Me.lblBatchLogCyclicMax2.Visible = True
                Me.cboBatchLogAppendType.Visible = False
                Me.lblBatchLogAppendType.Visible = False
            End If
            If Me.rdoBatchLogAppend.Checked = True Then
                Me.txtBatchLogCyclicMax.Visible = False
                Me.lblBatchLogCyclicMax.Visible = False
                Me.lblBatchLogCyclicMax2.Visible = False
                Me.cboBatchLogAppendType.Visible = True
                Me.lblBatchLogAppendType.Visible = True
            End If
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub cboBatchLog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBatchLog.SelectedIndexChanged
        Try
            ' Hiding the panel first means a null or unrecognised value also leaves it hidden.
            ' Only OutLog makes it visible again.
            Me.PanelBatchLogMain.Visible = False

            With cboBatchLog
                If .SelectedValue IsNot Nothing Then
                    Select Case .SelectedValue.ToString
                        Case "None"
                            Me.PanelBatchLogMain.Visible = False
                        Case "Common"
                            Me.PanelBatchLogMain.Visible = False
                        Case "OutLog"
                            Me.PanelBatchLogMain.Visible = True
                    End Select
                End If
            End With
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub btnBatchRefLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatchRefLogFile.Click
        Try
            ' The second argument is the default file name handed to LogFileDialog, which fills
            ' txtBatchLogFile.
            LogFileDialog(txtBatchLogFile, "Log.txt")
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub btnBatchRefErrLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatchRefErrLogFile.Click
        Try
            LogFileDialog(txtBatchErrLogFile, "ErrorLog.txt")
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Forces a repaint of the tab page after a resize.
    ''' </summary>
    Private Sub tabBatchMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabBatchMain.Resize
        tabBatchMain.Refresh()
    End Sub
    Private Sub tabBatchLog_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabBatchLog.Resize
        tabBatchLog.Refresh()
    End Sub
#End Region

End Class

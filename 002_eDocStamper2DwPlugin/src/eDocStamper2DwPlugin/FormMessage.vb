' A form that shows progress and log messages while a batch of executions runs on a background
' task. On load it sets up mMsg so that each message name is routed to a display: the log list,
' message boxes, the status label or one of two progress bars. On show it restores the saved
' layout, starts the list's display control and launches Execute, which runs one AppExecClass per
' entry in gExecuteSettings using mMsg and the database path set by CreateFileList. When the run
' ends the form may close itself after a configured delay, and closing saves the layout back to
' gConfigPlugin.
Imports System.ComponentModel
Imports eDocStamper2Lib

Namespace eDocStamper2DwPlugin
Public Class FormMessage
    Private WithEvents mCtrl As CtrlSaveLoadForTreeDBClass

    Private WithEvents mMsg As MessageControlClass

    Private mAppExec As AppExecClass
    Private mIsRunning As Boolean = False

    Private mFileList As AppFileListClass
    Public ReadOnly Property FileList As AppFileListClass
        Get
            Return mFileList
        End Get
    End Property

    Private mDbFilePath As String
    ''' <summary>
    ''' Execute hands mDbFilePath to every AppExecClass, so this needs to be called before the form
    ''' is shown. The returned list already has a transaction begun, and Execute sets mFileList to
    ''' Nothing when it finishes.
    ''' </summary>
    Public Function CreateFileList(ByVal dbFilePath As String) As AppFileListClass
        mDbFilePath = dbFilePath
        mFileList = New AppFileListClass(mDbFilePath)
        mFileList.BeginTransaction()
        Return mFileList
    End Function

    Private Sub FormMessage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            With ImageList1.Images
                .Add("Err", My.Resources.Error16)
                .Add("Info", My.Resources.Info16)
                .Add("Warning", My.Resources.Warning16)
            End With
            mCtrl = New CtrlSaveLoadForTreeDBClass(Me)

            mMsg = New MessageControlClass
            With mMsg
                .Form = Me

                ' Only this writer is given the form and RefDispControlFlag, so it can query
                ' IsRunning. FormMessage_Shown later fetches this exact object through the "正常"
                ' and livLogList keys to call StartDispControl.
                Dim xListViewMessage As New ListViewMessage(Me, livLogList, "Info", ListViewMessage.eListSequence.Ascending, 100)
                xListViewMessage.SetSubItemMessage("Status", "正常")
                xListViewMessage.SetSubItemDateFormat("Date", "yyyy/MM/dd")
                xListViewMessage.SetSubItemDateFormat("Time", "HH:mm:ss")
                xListViewMessage.RefDispControlFlag = AddressOf IsRunning
                .RegisterObject("正常", livLogList.Name, xListViewMessage)

                ' This one object is registered under two names, so both error message names land
                ' in the same list with the same status text.
                xListViewMessage = New ListViewMessage(livLogList, "Err", ListViewMessage.eListSequence.Ascending, 100)
                xListViewMessage.SetSubItemMessage("Status", "エラー")
                xListViewMessage.SetSubItemDateFormat("Date", "yyyy/MM/dd")
                xListViewMessage.SetSubItemDateFormat("Time", "HH:mm:ss")
                .RegisterObject("エラー", livLogList.Name, xListViewMessage)
                ' Errors meant for the screen only (a log that cannot be set up) go to the same list.
                .RegisterObject("エラー画面のみ", livLogList.Name, xListViewMessage)

                ' The "Err" and "Info" message boxes differ only in their icon.
                Dim xMsgBoxMessage As New MsgboxMessage("eDocStamper2", MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
                .RegisterObject("Err", "MsgBox1", xMsgBoxMessage)
                xMsgBoxMessage = New MsgboxMessage("eDocStamper2", MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                .RegisterObject("Info", "MsgBox2", xMsgBoxMessage)

                Dim xStatusLabelMessage As New StatusLabelMessage(Me.StatusLabel1)
                .RegisterObject("SBar", Me.StatusLabel1.Name, xStatusLabelMessage)

                Dim xProgressBarMessage As New ProgressBarMessage(ToolStripProgressBar1, 10)
                .RegisterObject("プログレスバー1", Me.ToolStripProgressBar1.Name, xProgressBarMessage)

                Dim xProgressBarMessage2 As New ProgressBarMessage(ToolStripProgressBar2, 10)
                .RegisterObject("プログレスバー2", Me.ToolStripProgressBar2.Name, xProgressBarMessage2)

                ' These names have no display object. The form reacts to them in mMsg_eMessageOut
                ' to disable and re-enable the close button.
                .RegisterObject("StartProc", "", Nothing)
                .RegisterObject("EndProc", "", Nothing)
                .RegisterObject("ExecStop", "", Nothing)
            End With

            ' The column Name values "Status", "Date" and "Time" match the subitem keys set on the
            ' list writers above, so the columns must keep those names.
            Me.SetLogListHeader()

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passed as RefDispControlFlag. It reads a field that Execute writes from the background task.
    ''' </summary>
    Private Function IsRunning() As Boolean
        Return mIsRunning
    End Function

    Private Sub SetLogListHeader()
        Dim xColumnHeader As ColumnHeader
        xColumnHeader = livLogList.Columns.Add("種類")
        xColumnHeader.Name = "Status"
        xColumnHeader.Width = 70
        xColumnHeader.TextAlign = HorizontalAlignment.Left
        xColumnHeader = livLogList.Columns.Add("日付")
        xColumnHeader.Name = "Date"
        xColumnHeader.Width = 100
        xColumnHeader.TextAlign = HorizontalAlignment.Left
        xColumnHeader = livLogList.Columns.Add("時刻")
        xColumnHeader.Name = "Time"
        xColumnHeader.Width = 80
        xColumnHeader.TextAlign = HorizontalAlignment.Left
        xColumnHeader = livLogList.Columns.Add("内容")
        xColumnHeader.Name = "Message"
        xColumnHeader.Width = 400
        xColumnHeader.TextAlign = HorizontalAlignment.Left
    End Sub

    Private Sub FormMessage_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Me.LoadFormSetting()
            ' This lookup path mirrors the RegisterObject call for "正常" and livLogList. If either
            ' key changes at registration, this lookup and cast break.
            CType(mMsg.ControlReference.Thread("正常").Thread("livLogList").DataReference("Ref"), ListViewMessage).StartDispControl()
            ' Execute runs off the UI thread, which is why closing the form later goes through
            ' Invoke. Execute catches its own exceptions.
            Task.Run(AddressOf Me.Execute)
        Catch ex As Exception
            mMsg.MessageOut(ex.Message & vbCrLf & ex.StackTrace, "Err", "")
        End Try
    End Sub

    Private Sub Exec(ByVal aNotClearFileList As Boolean)
        Try
            mMsg.MessageOut("処理中", "SBar", "")
            ' Clearing the progress bar stack gives each setting a fresh start. On an exception
            ' the status label keeps its busy text, because the catch only reports the error.
            mMsg.ProgressBarStack.Clear()
            ' aNotClearFileList is True for every setting except the last. For example, with three
            ' settings, xNumber takes the values 1, 2 and 3, giving True, True and False.
            mAppExec.Exec(gFileCount, aNotClearFileList)
            mMsg.MessageOut("", "SBar", "")
        Catch ex As Exception
            mMsg.MessageOut(ex.Message & vbCrLf & ex.StackTrace, "Err", "")
        End Try
    End Sub

    Private Sub Execute()
        Try
            mIsRunning = True
            mMsg.MessageOut("", "StartProc", "")

            Dim xNumber As Integer = 1
            For Each xSetting As String In gExecuteSettings
                ' Each AppExecClass is disposed after its run, so mAppExec still refers to the
                ' last, already disposed instance once the loop ends.
                Using xAppExec As New AppExecClass(xSetting, "", mMsg, mDbFilePath, gConfig, gIni)
                    Me.mAppExec = xAppExec
                    Exec(xNumber <> gExecuteSettings.Count)
                End Using
                xNumber += 1
            Next
        Catch ex As Exception
            mMsg.MessageOut(ex.Message, "Err", "")
        Finally
            ' This runs even after a failure, so EndProc still re-enables the close button.
            mIsRunning = False
            mMsg.MessageOut("", "EndProc", "")
            mFileList = Nothing

            ' 設定
            Dim xSafeAutoClose As Integer = 0
            With gConfigPlugin
                ' The form closes itself only when the config node exists, the checkbox was stored
                ' as "True" and the text parses as an integer number of seconds. For example, "5"
                ' sleeps 5000 ms on the background thread and then closes the form. Any failure in
                ' Invoke is swallowed.
                If .Exists("PluginConfigForm_" & gPluginID) Then
                    With .Thread("PluginConfigForm_" & gPluginID)
                        If .Thread("chkAutoCloseForm").DataValue("Checked") = "True" Then
                            If Integer.TryParse(.Thread("txtAutoCloseFormTime").DataValue("Text"), xSafeAutoClose) Then
                                CommonLibClass.Sleep(xSafeAutoClose * 1000)
                                Try
                                    ' このフォームを生成したスレッドが保有するウィンドウを操作を行う場合
                                    ' そのウィンドウに関する操作は、ウィンドウを生成したスレッドに委譲する必要がある。
                                    Me.Invoke(New CloseDelegate(AddressOf CloseForm))
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End With
                End If
            End With
        End Try
    End Sub

    Delegate Sub CloseDelegate()
    Private Sub CloseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only these three names change the form; all other message names are ignored here. EndProc
    ''' and ExecStop both re-enable the button.
    ''' </summary>
    Private Sub mMsg_eMessageOut(ByVal vName As String, ByVal vContorlName As String, ByVal vMessage As String) Handles mMsg.eMessageOut
        If vName = "StartProc" Then
            btnClose.Enabled = False
            Return
        End If
        If vName = "EndProc" Then
            btnClose.Enabled = True
            Return
        End If
        If vName = "ExecStop" Then
            btnClose.Enabled = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' This group and list option must match SaveFormSetting exactly so that the saved keys line up
    ''' with the loaded ones. Only the list's header layout is restored, not its rows.
    ''' </summary>
    Private Sub LoadFormSetting()
        Dim xCtrlSaveLoad As New CtrlSaveLoadForTreeDBClass(Me)
        With xCtrlSaveLoad.Group("PluginMessageForm_" & gPluginID)
            .AddControlName(Me.Name)
            .AddControlName("livLogList")
        End With
        ' ListViewをヘッダー情報のみ保存
        xCtrlSaveLoad.AddListViewOption("livLogList").HeaderOnly = True
        xCtrlSaveLoad.Load(gConfigPlugin, "PluginMessageForm_" & gPluginID, Me.Controls)
    End Sub

    Private Sub SaveFormSetting()
        Dim xCtrlSaveLoad As New CtrlSaveLoadForTreeDBClass(Me)
        With xCtrlSaveLoad.Group("PluginMessageForm_" & gPluginID)
            .AddControlName(Me.Name)
            .AddControlName("livLogList")
        End With
        'ListViewをヘッダー情報のみ保存
        xCtrlSaveLoad.AddListViewOption("livLogList").HeaderOnly = True
        ' The save is wrapped in a transaction on gConfigPlugin, which is committed straight
        ' after.
        gConfigPlugin.BeginTransaction()
        xCtrlSaveLoad.Save(gConfigPlugin, "PluginMessageForm_" & gPluginID, Me.Controls)
        gConfigPlugin.Commit()
    End Sub

    ''' <summary>
    ''' Errors during the save are swallowed, so a failed save does not stop the form from closing.
    ''' </summary>
    Private Sub FormMessage_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Try
            Me.SaveFormSetting()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' btnClose is disabled between StartProc and EndProc, so this button only closes the form
    ''' outside a run.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
End Namespace

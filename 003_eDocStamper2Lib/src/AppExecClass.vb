' Runs one named batch from a tree-shaped configuration. It finds the batch, registers its log
' files and opens the SQLite file list, then walks the batch's child nodes and hands each one to a
' step class chosen by its Tag. The step classes receive this object, the shared data manager, the
' file list and the message router. Nested steps can call ExcProc again with a deeper level. All
' errors are turned into readable text by GetErrorMessage. Dispose disconnects the file list and
' closes every registered log.
Imports System.Data.SQLite
Imports System.IO
Imports BelvoRo
Imports BelvoRo.QrUtility
Imports System.Net.Mail

''' <summary>
''' Holds the state of one batch run; the constructor must succeed before Exec, ExcProc, ParseMacro
''' or CreateTempFolder are used, since they rely on the fields it fills.
''' </summary>
Public Class AppExecClass
    Implements IDisposable

    Private mCancel As Boolean
    ''' <summary>
    ''' Thread of the batch definition found by SearchSettingName; its DataValue("Text") is the
    ''' batch name shown in start and end messages.
    ''' </summary>
    Private mCurrent As TreeDBClass
    ''' <summary>
    ''' Whole configuration tree; Exec reads schedule options from Home\ScheduleList, and LogRegist
    ''' reads common log settings from Home\HomeType.
    ''' </summary>
    Private mConfig As TreeDBClass

    Private mAppIni As AppIniFileClass

    ''' <summary>
    ''' Name the batch was looked up by; it is passed to every step object and appears in the
    ''' not-found error.
    ''' </summary>
    Private mBatchKey As String
    ''' <summary>
    ''' Empty when the run is not tied to a schedule; Exec then skips the schedule lookup.
    ''' </summary>
    Private mScheduleKey As String

    Private mMsg As MessageControlClass


    Public ReadOnly Property Msg As MessageControlClass
        Get
            Return mMsg
        End Get
    End Property

    ''' <summary>
    ''' Keyed by the macro-expanded log file path, so registrations that resolve to the same file
    ''' share one LogClass instance.
    ''' </summary>
    Private mLog As New Hashtable   '使用するログオブジェクトのリストテーブル

    ''' <summary>
    ''' Stays Nothing until OpenDatabase finds the database file; GetErrorMessage and Exec test for
    ''' Nothing before using it.
    ''' </summary>
    Private mFileList As AppFileListClass

    Public Property Cancel As Boolean
        Get
            Return Me.mCancel
        End Get
        Set(value As Boolean)
            Me.mCancel = value
        End Set
    End Property

    ''' <summary>
    ''' Points at this object at the start of Exec, then at whichever step object ExcProc last
    ''' created, so callers can see the step currently running.
    ''' </summary>
    Private mCurrentProcObject As Object
    Private mSt As StringTokenizerOfeDocArrangementClass
    Private mParse As ParseOfeDocArrangementClass


    Private mAppMacro As AppMacroClass

    Private mDbFilePath As String
    Public ReadOnly Property DbFilePath As String
        Get
            Return mDbFilePath
        End Get
    End Property
    ''' パラメータ得られるユーザーデータ
    Private mUserData As DataClass
    ''' パラメータ得られるユーザーデータ
    Public ReadOnly Property UserData As DataClass
        Get
            Return Me.mUserData
        End Get
    End Property

    Public ReadOnly Property CurrentProcObject As Object
        Get
            Return Me.mCurrentProcObject
        End Get
    End Property

    Public ReadOnly Property AppMacro As AppMacroClass
        Get
            Return Me.mAppMacro
        End Get
    End Property

    Private mDataManager As New AppDataManagerClass
    Public ReadOnly Property DataManager As AppDataManagerClass
        Get
            Return mDataManager
        End Get
    End Property

    Public ReadOnly Property CurrentData As TreeDBClass
        Get
            Return Me.mCurrent
        End Get
    End Property

    Public ReadOnly Property Config As TreeDBClass
        Get
            Return Me.mConfig
        End Get
    End Property

    Public Sub New(aBatchName As String,
                    aScheduleKey As String,
                    aMsg As MessageControlClass,
                    aDbFile As String,
                    aConfig As TreeDBClass,
                    aAppIni As AppIniFileClass)

        '現在アクティブな旧システムでのシークエンスの設定データを探す。
        mBatchKey = aBatchName
        ' Stored so Exec can read this schedule's options; an empty value means no schedule.
        mScheduleKey = aScheduleKey
        mMsg = aMsg
        ' Replaces the instance created by the field initializer, so each run starts with a fresh
        ' data manager.
        mDataManager = New AppDataManagerClass

        '現在のデータベースファイルの名称(完全パス)を設定
        mDbFilePath = aDbFile

        'バッチリストエンティティ
        mConfig = aConfig
        mAppIni = aAppIni
        '指定されたバッチ処理を検索
        mCurrent = SearchSettingName(mConfig.Thread("Home").Thread("BatchList"), aBatchName)

        ' The macro object and the step classes receive this instance, so values stored in it are
        ' visible to later steps of the same run.
        Me.mUserData = New DataClass() 'ユーザーデータオブジェクトを作成
        ' The tokenizer is shared by the parser and the macro object, so ParseMacro only has to
        ' reset its text before each parse.
        mSt = New StringTokenizerOfeDocArrangementClass
        '    //マクロオブジェクトなどの生成
        Me.mAppMacro = New AppMacroClass(mSt, Me, mDataManager, mFileList, mUserData, mMsg, mConfig, False)


        ' Built after mAppMacro because the parser needs mAppMacro.pMacro; reordering these lines
        ' would pass Nothing.
        mParse = New ParseOfeDocArrangementClass(mSt, mAppMacro.pMacro)

        ' Tested only after the macro and parser objects exist, so the exception is raised from a
        ' partly built object; callers must not use it after this throw.
        If mCurrent Is Nothing Then
            Throw New AppException("バッチ処理[" & mBatchKey & "]が見つかりません。" & Environment.NewLine _
                                   & "以前に存在したバッチ処理が削除されたか、リネームされた可能性があります。")
        End If
        'ログの登録
        Call Me.LogRegist()
    End Sub

    '外部でメソッドを呼び出すためのパラーメーターのないコンストラクタ
    Public Sub New()
        ' Leaves mCurrent, mConfig, mSt and mParse as Nothing, so only members that do not touch
        ' them, such as GetErrorMessage with a non-SQLite error, work on an object built this way.
        mDataManager = New AppDataManagerClass
        Me.mDataManager = New AppDataManagerClass
        Me.mUserData = New DataClass()
    End Sub

    ''' <summary>
    ''' Searches depth-first in key order and returns the first BatchType thread whose Text equals
    ''' the name. FolderType threads are searched recursively. Nothing is returned when no match is
    ''' found, and the constructor turns that into an error.
    ''' </summary>
    Private Function SearchSettingName(aThread As TreeDBClass, aSettingName As String) As TreeDBClass

        With aThread
            For Each wKey As String In .Keys
                If .DataType(wKey) = TreeDBClass.eDataType.Thread Then
                    With .Thread(wKey)
                        ' Threads without a Tag, or with any other Tag, are skipped along with
                        ' their children.
                        If .Exists("Tag") AndAlso .DataValue("Tag") = "BatchType" Then
                            If .Exists("Text") AndAlso .DataValue("Text") = aSettingName Then
                                Return aThread.Thread(wKey)
                            End If
                        ElseIf .Exists("Tag") AndAlso .DataValue("Tag") = "FolderType" Then
                            ' Recurses on the folder's own thread; a match inside an earlier
                            ' folder wins over a batch of the same name later in the list.
                            Dim wThread As TreeDBClass = SearchSettingName(aThread.Thread(wKey), aSettingName)
                            If wThread IsNot Nothing Then
                                Return wThread
                            End If
                        End If
                    End With
                End If
            Next
        End With
        Return Nothing

    End Function

    ''' <summary>
    ''' Runs the whole batch once. Nothing is processed when aFileCount is 0. All exceptions are
    ''' reported through mMsg instead of being thrown. The Finally block always commits and releases
    ''' the file list and reports the elapsed time.
    ''' </summary>
    Public Sub Exec(aFileCount As Integer, Optional aNotClearFileList As Boolean = False)
        ' True when the schedule asks for start and end messages even when there are no files to
        ' process.
        Dim WriteLogFlag As Boolean = False
        Dim sw As New Stopwatch()
        sw.Start()

        ' The chain of Thread calls assumes the schedule thread and its chkWriteLogNoFile setting
        ' exist whenever a schedule key is given.
        Try
            If mScheduleKey <> "" AndAlso mConfig.Thread("Home").Thread("ScheduleList").Thread(mScheduleKey).Thread("ScheduleType").
                        Thread("chkWriteLogNoFile").DataValue("Checked") = "True" Then
                WriteLogFlag = True
            End If

            ' Both branches stop at zero files; they differ only in whether the start message
            ' comes first. For example, with the option on and aFileCount 0, "開始" is still
            ' written, and Finally later writes "終了".
            If WriteLogFlag = True Then
                mMsg.MessageOut(mCurrent.DataValue("Text") & ":開始", "正常")
                If aFileCount = 0 Then
                    Exit Sub
                End If
            Else
                If aFileCount = 0 Then
                    Exit Sub
                End If
                mMsg.MessageOut(mCurrent.DataValue("Text") & ":開始", "正常")
            End If

            '実行処理開始
            If mFileList Is Nothing Then
                OpenDatabase()
            End If
            ' Paired with Commit in Finally, so the file list changes from all steps are committed
            ' together, even after an error.
            mFileList.BeginTransaction()
            mCurrentProcObject = Me

            'intdoc2作成で残っていた可能性のあるファイルを削除する
            AppCommonClass.DeleteFileInFolder(CreateTempFolder("marge_xdw"), "*.xdw")

            ' Level 1 marks the top of the step tree, and ExcProc throws there if any step
            ' reported an AppException; the Catch below reports that summary error.
            ExcProc(mCurrent, 1, Me)

        Catch ex As Exception
            ' Reporting through "エラー" may itself fail, for example while writing a log; the
            ' fallback uses "エラー画面のみ" so the failure is still shown.
            Try
                Dim wMsg As String = GetErrorMessage(ex)
                mMsg.MessageOut(wMsg, "エラー")
            Catch ex2 As Exception
                Dim wMsg = GetErrorMessage(ex2)
                mMsg.MessageOut(wMsg, "エラー画面のみ")
            End Try
        Finally
            Try
                sw.Stop()
                ' Runs before the file list is committed, and runs on every exit path, including
                ' the early Exit Sub for zero files.
                mDataManager.AfterProc()
                If mFileList IsNot Nothing Then
                    '対象ファイルリストファイルのクローズ
                    mFileList.Commit()
                    ' aNotClearFileList is passed through unchanged, so the caller decides whether
                    ' the list survives this run.
                    mFileList.ClearAll(aNotClearFileList)
                    mFileList.DisConnect()
                End If
                '一連の処理が終わったのちメッセージ出力
                If WriteLogFlag = True Then
                    mMsg.MessageOut(mCurrent.DataValue("Text") & ":終了" & " 処理時間:" & sw.Elapsed.ToString, "正常")
                ElseIf aFileCount > 0 Then
                    mMsg.MessageOut(mCurrent.DataValue("Text") & ":終了" & " 処理時間:" & sw.Elapsed.ToString, "正常")
                End If

            Catch ex As Exception
                Try
                    Dim wMsg As String = GetErrorMessage(ex)
                    mMsg.MessageOut(wMsg, "エラー")

                Catch ex2 As Exception
                    Dim wMsg = GetErrorMessage(ex2)
                    mMsg.MessageOut(wMsg, "エラー画面のみ")
                End Try
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Closes each registered log but leaves the entries in mLog.
    ''' </summary>
    Public Sub LogClose()
        If mLog.Count > 0 Then
            For Each wLog As LogClass In mLog.Values
                wLog.Close()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs the direct child nodes of vCurrent in key order, keeping going after a step throws
    ''' AppException. It brackets the loop with a push and pop of the data manager's step stack.
    ''' Only a call made with level 1 turns collected errors into one exception; at deeper levels
    ''' each error is counted and reported here, and the loop simply continues.
    ''' </summary>
    Public Sub ExcProc(vCurrent As TreeDBClass, vProcLevel As Integer, vParent As Object)
        Dim ProcName As String = ""
        Dim wError As Boolean = False
        mDataManager.PushProcStack()
        With vCurrent
            For Each wKey As String In .Keys
                If .DataType(wKey) = TreeDBClass.eDataType.Thread Then
                    With .Thread(wKey)
                        ' Only threads marked ThreadType "Node" are steps; any other child thread
                        ' of vCurrent is ignored.
                        If .Exists("ThreadType") AndAlso .DataValue("ThreadType") = "Node" Then
                            Try
                                '    //ノードを処理する処理
                                Me.MessageOut(vCurrent, .DataValue("Text") & "処理中")
                                ProcName = .DataValue("Text")
                                ' START_DATE and GET_SEQ_NO_AND_COUNT_UP read when a step started.
                                mDataManager.AddStringByName(ProcName, Now.ToString("o"), AppDataManagerClass.enumObjectTypeByName.StartTime)

                                ' The step class gets the child thread named after the Tag. For
                                ' example, a child under key k with Tag "IfType" passes
                                ' vCurrent.Thread(k).Thread("IfType"). An unknown Tag runs
                                ' nothing, but the 処理中 and 完了 messages are still written.
                                Select Case .DataValue("Tag")
                                    Case "LoopFileType"
                                        ' Steps such as loops receive vProcLevel and vParent so
                                        ' they can call ExcProc again for their own children.
                                        Dim wProc As New AppLoopFileClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "IfType"
                                        Dim wProc As New AppIfClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "FileMoveType"
                                        '    //ファイル移動処理
                                        Dim wProc As New AppFileMoveCopyClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        ' Move and copy share one class; the Type set after
                                        ' construction and before Exec selects the behaviour.
                                        wProc.Type = AppFileMoveCopyClass.eType.Move
                                        wProc.Exec()
                                    Case "FileCopyType"
                                        '    //ファイルコピー処理
                                        Dim wProc As New AppFileMoveCopyClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Type = AppFileMoveCopyClass.eType.Copy
                                        wProc.Exec()
                                    Case "DeleteFileType"
                                        '    //ファイル削除処理
                                        Dim wProc As New AppDeleteFileClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "MacroType"
                                        '    //マクロ処理ファイル実行処理
                                        Dim wProc As New AppMacroExecClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "SendMailType"
                                        '    //メールの送付処理
                                        Dim wProc As New AppSendMailClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "OpenXdwType"
                                        '    //Xdwファイルを開く処理
                                        Dim wProc As New AppOpenXdwClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "CloseXdwType"
                                        '    //Xdwファイルを閉じる処理
                                        Dim wProc As New AppCloseXdwClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "LoopXdwPageType"
                                        '    //Xdwファイル内の文書の反復処理
                                        Dim wProc As New AppLoopXdwPageClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "PasteAnnoTextType"
                                        '    //テキスト挿入
                                        Dim wProc As New AppPasteTextAnnotationClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "PasteAnnoQrType"
                                        '    //QRコード挿入
                                        Dim wProc As New AppPasteQrAnnotationClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "PasteAnnoImageType"
                                        '    //イメージ挿入
                                        Dim wProc As New AppPasteImageAnnotationClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "PasteAnnoRectType"
                                        '    //長方形挿入
                                        Dim wProc As New AppPasteRectAnnotationClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "PasteAnnoStraightLineType"
                                        '    //直線挿入
                                        Dim wProc As New AppPasteStraightLineAnnotationClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "PrintXdwType"
                                        '    //Xdwファイル印刷処理
                                        Dim wProc As New AppPrintXdwClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                    Case "ImagingXdwType"
                                        '    //Xdwファイルのイメージ化処理
                                        Dim wProc As New AppImagingXdwClass(Me, mBatchKey, vCurrent.Thread(wKey).Thread(.DataValue("Tag")), mDataManager, mFileList, mMsg, vProcLevel, vParent)
                                        mCurrentProcObject = wProc
                                        wProc.Exec()
                                End Select

                                Me.MessageOut(vCurrent, .DataValue("Text") & "完了")
                            Catch exe As AppException
                                ' ProcName holds the Text of the step that failed, so the error
                                ' message can name it.
                                exe.ProcName = ProcName
                                Dim wMsg As String = GetErrorMessage(exe)
                                ' The data manager counts every failed step, including those in
                                ' nested calls that do not throw.
                                mDataManager.CountUpError()
                                mMsg.MessageOut(wMsg, "エラー")
                                wError = True
                            End Try

                        End If
                    End With
                End If

            Next
        End With
        mDataManager.PopProcStack()
        ' For example, if two of five top-level steps fail, all five are attempted, each failure
        ' is reported once, and then this single summary error is thrown.
        If vProcLevel = 1 Then
            If wError Then
                Throw New AppException("処理の一部でエラーが発生しました。")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a 状態 message only for threads that contain a LoopFileType step looping over
    ''' MainFileList. The message is tagged with the file name the data manager resolves from this
    ''' thread's path key; for all other threads it writes nothing.
    ''' </summary>
    Public Sub MessageOut(vCurrent As TreeDBClass, vMessage As String)

        With vCurrent
            If .Exists("LoopFileType") Then
                If .Thread("LoopFileType").Thread("cboLoopTarget").DataValue("SelectedValue") = "MainFileList" Then
                    mMsg.MessageOut(vMessage, "状態", mDataManager.GetFileNameByPathKey(vCurrent.GetPathOfKey))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Expands macros in vText with the shared tokenizer and parser. Callers must not run two
    ''' parses at once, because both use the same tokenizer state.
    ''' </summary>
    Public Function ParseMacro(vText As String) As String
        Try
            ' Clearing first removes tokens left over from the previous call.
            mSt.Clear()
            mSt.Text = vText
            Return mParse.Entry()
        Catch exa As AppException
            ' AppException passes through unchanged so its own title and detail are kept.
            Throw exa
        Catch ex As Exception
            ' Any other failure is wrapped, with the original text as the detail so the faulty
            ' macro can be found.
            Throw New AppException(ex.Message) With {.TitleMessage = "マクロ文の解析でエラー", .DetailMessage = vText}
        End Try

    End Function

    ''' <summary>
    ''' ログを登録
    ''' </summary>
    Private Sub LogRegist()

        'エラーログ
        If mCurrent.ExistsOfPath("\BatchType\cboBatchLog\") Then
            ' SelectedValue "None" registers no logs. "Common" takes the log settings from
            ' Home\HomeType with the prefix Common. "OutLog" takes them from this batch's
            ' BatchType with the prefix Batch. Any other value registers nothing.
            With mCurrent.Thread("BatchType").Thread("cboBatchLog")
                If .DataValue("SelectedValue") <> "None" Then
                    If .DataValue("SelectedValue") = "Common" Then
                        ' Without a common log file setting the common branch registers no logs at
                        ' all.
                        If Not mConfig.ExistsOfPath("\Home\HomeType\txtCommonLogFile\") Then
                            Exit Sub
                        End If
                        'キー生成
                        With mConfig.Thread("Home")
                            ' Each of the three registrations is wrapped on its own, so one bad
                            ' log file setting does not stop the other two from being registered.
                            Try
                                ' Prefix Common with the Err suffix reads txtCommonErrLogFile; it
                                ' is registered as Log1 of the エラー message channel.
                                Call CreateLogClass(.Thread("HomeType"), "エラー", "Log1", "Common", "Err")
                            Catch exh As Exception
                                Dim wMsg As String = GetErrorMessage(exh)
                                mMsg.MessageOut(wMsg, "エラー画面のみ")
                            End Try
                            Try
                                ' Empty suffix reads txtCommonLogFile, so the second error channel
                                ' and the normal channel below write to the same file and share
                                ' one LogClass through mLog.
                                Call CreateLogClass(.Thread("HomeType"), "エラー", "Log2", "Common", "")
                            Catch exh As Exception
                                Dim wMsg As String = GetErrorMessage(exh)
                                mMsg.MessageOut(wMsg, "エラー画面のみ")
                            End Try
                            Try
                                Call CreateLogClass(.Thread("HomeType"), "正常", "Log1", "Common", "")
                            Catch ex As Exception
                                Try
                                    Dim wMsg As String = GetErrorMessage(ex)
                                    mMsg.MessageOut(wMsg, "エラー")

                                Catch ex2 As Exception
                                    Dim wMsg = GetErrorMessage(ex2)
                                    mMsg.MessageOut(wMsg, "エラー画面のみ")
                                End Try

                            End Try
                        End With

                    ElseIf .DataValue("SelectedValue") = "OutLog" Then
                        'キー生成
                        With mCurrent
                            Try
                                ' Same three registrations as the common branch, but read from
                                ' this batch's own txtBatchErrLogFile and txtBatchLogFile
                                ' settings.
                                Call CreateLogClass(.Thread("BatchType"), "エラー", "Log1", "Batch", "Err")
                            Catch exh As Exception
                                Dim wMsg As String = GetErrorMessage(exh)
                                mMsg.MessageOut(wMsg, "エラー画面のみ")
                            End Try
                            Try
                                Call CreateLogClass(.Thread("BatchType"), "エラー", "Log2", "Batch", "")
                            Catch exh As Exception
                                Dim wMsg As String = GetErrorMessage(exh)
                                mMsg.MessageOut(wMsg, "エラー画面のみ")
                            End Try
                            Try
                                Call CreateLogClass(.Thread("BatchType"), "正常", "Log1", "Batch", "")
                            Catch ex As Exception
                                Try
                                    Dim wMsg As String = GetErrorMessage(ex)
                                    mMsg.MessageOut(wMsg, "エラー")

                                Catch ex2 As Exception
                                    Dim wMsg = GetErrorMessage(ex2)
                                    mMsg.MessageOut(wMsg, "エラー画面のみ")
                                End Try

                            End Try

                        End With
                    End If
                End If
            End With


        End If

    End Sub

    ''' <summary>
    ''' Builds or reuses a LogClass for one setting and registers it with mMsg. The setting names
    ''' are assembled from the parts. For example, vThreadName "Batch" with vError "Err" reads
    ''' txtBatchErrLogFile, rdoBatchLogAppend, cboBatchLogAppendType and txtBatchLogCyclicMax. The
    ''' append and cyclic settings are shared by both file names.
    ''' </summary>
    Private Sub CreateLogClass(ByRef vData As TreeDBClass, vMsgName As String, vSubKey As String, vThreadName As String, vError As String)
        With vData
            ' The file name can contain macros, so this runs only after the parser exists; the
            ' expanded path is the key into mLog.
            Dim wLogFile As String = ParseMacro(.Thread("txt" & vThreadName & vError & "LogFile").DataValue("Text"))
            ' An empty expanded path means that log is not used, and nothing is registered.
            If wLogFile.Length > 0 Then
                If .Thread("rdo" & vThreadName & "LogAppend").DataValue("Checked") = "True" Then
                    Select Case .Thread("cbo" & vThreadName & "LogAppendType").DataValue("SelectedValue")
                        Case "Day"
                            ' An existing entry for the same path is reused as is, whatever cycle
                            ' is set here.
                            If mLog.ContainsKey(wLogFile) = False Then
                                Call mLog.Add(wLogFile, New LogClass(wLogFile, LogClass.eLogType.Append, LogClass.eFileCycle.Day))
                            End If
                        Case "Month"
                            If mLog.ContainsKey(wLogFile) = False Then
                                Call mLog.Add(wLogFile, New LogClass(wLogFile, LogClass.eLogType.Append, LogClass.eFileCycle.Month))
                            End If
                        Case "Year"
                            If mLog.ContainsKey(wLogFile) = False Then
                                Call mLog.Add(wLogFile, New LogClass(wLogFile, LogClass.eLogType.Append, LogClass.eFileCycle.Year))
                            End If
                    End Select
                Else
                    ' The cyclic type is always created with a day cycle; the line limit below
                    ' sets its size.
                    If mLog.ContainsKey(wLogFile) = False Then
                        Call mLog.Add(wLogFile, New LogClass(wLogFile, LogClass.eLogType.Cyclic, LogClass.eFileCycle.Day))
                    End If
                    ' Reapplied on every registration, so the last setting read wins for a shared
                    ' file.
                    mLog(wLogFile).MaxLine = .Thread("txt" & vThreadName & "LogCyclicMax").DataValue("Text")
                End If
                ' The same LogClass may be wrapped several times, once per channel and sub key
                ' that names its file.
                mMsg.RegisterObject(vMsgName, vSubKey, New LogClassMessage(CType(mLog(wLogFile), LogClass)))
            End If

        End With
    End Sub

    ''' <summary>
    ''' Opens the file list only if the database file exists; otherwise mFileList keeps its previous
    ''' value. The macro object was built with no file list, so it is given the new one here.
    ''' </summary>
    Public Sub OpenDatabase()

        If File.Exists(mDbFilePath) Then
            mFileList = New AppFileListClass(mDbFilePath)
            If mAppMacro IsNot Nothing Then
                mAppMacro.FileList = mFileList
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns temp\aFolderName beside the process ini file, creating it when missing. For example,
    ''' ini C:\app\proc.ini with "marge_xdw" gives C:\app\temp\marge_xdw.
    ''' </summary>
    Public Function CreateTempFolder(aFolderName As String) As String
        Dim wFolder As String = System.IO.Path.Combine(Path.GetDirectoryName(mAppIni.ProcIniFileName), "temp", aFolderName)
        If Directory.Exists(wFolder) = False Then
            Directory.CreateDirectory(wFolder)
        End If

        Return wFolder

    End Function

    ''' <summary>
    ''' Counts backslash-separated parts minus 4; for example, "\A\B\C\D" splits into five parts (""
    ''' plus four names) and gives 1.
    ''' </summary>
    Protected Function GetTreeLevel(vPath As String) As Integer
        Dim wStr() As String = vPath.Split("\"c)
        Return wStr.Length - 4
    End Function

    ''' <summary>
    ''' Turns any exception into display text. SQLite errors get the file list's last SQL text
    ''' appended when a file list exists. DocuWorksException is rebuilt as an AppException carrying
    ''' its situation, API message and class.method. Other exceptions use their Message.
    ''' </summary>
    Public Function GetErrorMessage(ex As Exception) As String
        If TypeOf (ex) Is SQLiteException Then
            If mFileList Is Nothing Then
                Return ex.Message
            Else
                Return ex.Message & Environment.NewLine & mFileList.SQL.SQL
            End If
        ElseIf TypeOf (ex) Is DocuWorksException Then
            Dim wDwEx As DocuWorksException = CType(ex, DocuWorksException)
            Return (New AppException(wDwEx.ErrorMessageSituation) With {.DwApi = wDwEx.ErrorMessage,
                .DetailMessage = wDwEx.ClassName & "." & wDwEx.MethodName
                }).CreateMessage
        ElseIf TypeOf (ex) Is AppException Then
            Return CType(ex, AppException).CreateMessage
        ElseIf ex.Message.IndexOf("SQLite") > -1 Then
            If mFileList Is Nothing Then
                Return ex.Message
            Else
                Return ex.Message & Environment.NewLine & mFileList.SQL.SQL
            End If
        Else
            Return ex.Message
        End If
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Set after the first Dispose call so that later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' The file list and logs are released only on an explicit Dispose; there is no
            ' finalizer that passes False.
            If disposing Then
                If mFileList IsNot Nothing Then
                    mFileList.DisConnect()
                End If
                Call LogClose()
            End If
        End If

        Me.disposedValue = True
    End Sub


    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disconnects the file list and closes every log in mLog, including logs that several
        ' message channels share.
        Dispose(True)
    End Sub
#End Region


End Class

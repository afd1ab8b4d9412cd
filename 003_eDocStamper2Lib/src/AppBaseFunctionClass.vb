''' <summary>
''' 処理（ステップ）の基底クラス。AppExecClass.ExcProc がノードの Tag ごとに派生クラスを作り、Exec を呼ぶ。
''' mCurrent はノードの Tag と同じ名前の設定スレッド、mCurrent.Parent がノード自身。
''' </summary>
Public MustInherit Class AppBaseFunctionClass

    Protected mAppExec As AppExecClass
    Protected mCurrent As TreeDBClass
    Protected mData As AppDataManagerClass
    Protected mFileList As AppFileListClass
    Protected mMsg As MessageControlClass
    Protected mProcLevel As Integer
    Protected mProcName As String
    Private mParent As Object

    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
                   ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
                   ByVal vProcLevel As Integer, ByVal vParent As Object)
        mAppExec = vAppExec
        mCurrent = vCurrent
        mData = vData
        mFileList = vFileList
        mMsg = vMsg
        mProcLevel = vProcLevel
        mParent = vParent
        ' mCurrent is the settings thread named by the node's Tag, so its Parent is the node
        ' itself, and the node's Text gives the step name used in messages and in results recorded
        ' by name.
        mProcName = mCurrent.Parent.DataValue("Text")
    End Sub

    Public MustOverride Sub Exec()

    ''' <summary>処理名（ノードの Text）</summary>
    Public ReadOnly Property ProcName As String
        Get
            Return mProcName
        End Get
    End Property

    ''' <summary>この処理を呼んだ親の処理（最上位は AppExecClass）</summary>
    Public ReadOnly Property Parrent As Object
        Get
            Return mParent
        End Get
    End Property

    Public Function ParseMacro(ByVal vText As String) As String
        ' Macros are expanded by the running AppExecClass, so a step sees the same macro state as
        ' the rest of the batch.
        Return mAppExec.ParseMacro(vText)
    End Function

    ''' <summary>AppExecClass.GetTreeLevel と同じ式: "\Home\BatchList\Batch1\" は 1。</summary>
    Protected Function GetTreeLevel(ByVal vPath As String) As Integer
        ' Splitting on the backslash leaves an empty first piece and an empty last piece. The
        ' example path therefore gives 5 pieces, and 5 - 4 = 1; each deeper level adds one piece.
        Return vPath.Split("\"c).Length - 4
    End Function

    ''' <summary>
    ''' 繰り返し中のエラー処理。「エラー発生時にループを中止する」(vErrCatch) なら例外を投げて繰り返しを止め、
    ''' そうでなければエラーを記録して次へ進む。エラー処理のマクロ設定 vErrorProcName があれば実行する。
    ''' </summary>
    Protected Sub LoopErrProc(ByVal vTag As String, ByVal vErrorProcName As String, ByVal vTitle As String,
                              ByVal vErrCatch As Boolean, ByVal ex As Exception)
        If mCurrent.Exists(vErrorProcName) Then
            Try
                ' The error macro's result is thrown away, because only its effects matter. If the
                ' macro itself fails, that failure is thrown under vTitle in place of the loop's
                ' error.
                ParseMacro(mCurrent.Thread(vErrorProcName).DataValue("Text"))
            Catch exm As Exception
                Throw New AppException(exm.Message) With {.TitleMessage = vTitle, .ProcName = ProcName}
            End Try
        End If
        If vErrCatch Then
            ' An AppException is rethrown with its own messages, and any other exception is
            ' wrapped with the text from GetErrorMessage.
            If TypeOf ex Is AppException Then Throw ex
            Throw New AppException(mAppExec.GetErrorMessage(ex)) With {.ProcName = ProcName}
        End If
        ' When the loop is not to stop, the error is only counted and written out, and the loop
        ' goes on to the next item.
        mData.CountUpError()
        mMsg.MessageOut(mAppExec.GetErrorMessage(ex), "エラー")
    End Sub

End Class

''' <summary>
''' Chooses one of two child branches of the process tree and runs it. In error mode, a combo value
''' of "0" selects the then-branch when the current error count is 0, and any other value selects it
''' when the count is above 0. Otherwise the condition text is macro-expanded, and only the exact
''' string "True" counts as true. The parent node's IfThen or IfElse thread runs one level deeper
''' with this instance as its parent. AppExceptions propagate unchanged, and any other exception is
''' wrapped under an エラー title.
''' </summary>
Public Class AppIfClass
    Inherits AppBaseFunctionClass

    'エラーの場合に使用
    Private mFileListAfterEdit As DataClass
    Public Sub New(ByVal vAppExec As AppExecClass ,'APP本体
                   ByVal vBatchKey As String ,'/batの/Key
                   ByVal vCurrent As TreeDBClass ,'プロセスツリー
                   ByVal vData As AppDataManagerClass ,'AppData
                   ByVal vFileList As AppFileListClass ,'AppFileList
                   ByVal vMsg As MessageControlClass ,'メッセージコントローラー
                   ByVal vProcLevel As Integer ,'プロセスの階層
                   ByVal vParent As Object )'parent AppBaseFunctionClass)
        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
    End Sub
    Public Overrides Sub Exec()
        Dim IfBool As Boolean = False
        Try
            If mCurrent.Thread("rdoIfError").DataValue("Checked") = "True" Then
                If mCurrent.Thread("cboIfErrorCount").DataValue("SelectedValue") = "0" Then
                    If mData.GetCurrentErrorCount() = 0 Then IfBool = True
                Else
                    If mData.GetCurrentErrorCount() > 0 Then IfBool = True
                End If
            Else
                If ParseMacro(mCurrent.Thread("txtIfCondition").DataValue("Text")) = "True" Then IfBool = True
            End If
            If IfBool Then
                mAppExec.ExcProc(mCurrent.Parent.Thread("IfThen"), mProcLevel + 1, Me)
            Else
                mAppExec.ExcProc(mCurrent.Parent.Thread("IfElse"), mProcLevel + 1, Me)
            End If
        Catch app As AppException
            Throw app
        Catch ex As Exception
            Dim mAppe As New AppException(ex.Message)
            mAppe.TitleMessage = "エラー"
            Throw mAppe
        End Try
    End Sub
End Class

''' <summary>
''' Deletes the file whose full path comes from expanding the macro "{%GET(FullPathFileName)}" with
''' the inherited ParseMacro, then logs the deletion. It records the outcome as ProcResult under
''' ProcName in the shared AppDataManagerClass: True on success and False on any error. It records
''' False before rethrowing. An AppException passes through unchanged, and any other exception is
''' wrapped in a new AppException with a title message.
''' </summary>
Public Class AppDeleteFileClass

    Inherits AppBaseFunctionClass

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Public Sub New(vAppExec As AppExecClass, vBatchKey As String, vCurrent As TreeDBClass, vData As AppDataManagerClass, vFileList As AppFileListClass, vMsg As MessageControlClass, vProcLevel As Integer, vParent As Object)
        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
    End Sub

    Public Overrides Sub Exec()
        Try

            Dim aFileName As String = ""

            aFileName = ParseMacro("{%GET(FullPathFileName)}")
            FileSystemClass.DeleteFile(aFileName, 5)
            mMsg.MessageOut("ファイル削除[" + ProcName + "] ファイル=""" + aFileName + """", "正常", "")

            ' 結果登録
            mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

        Catch aExc As AppException
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw aExc

        Catch ex As Exception
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw New AppException(ex.Message) With {.TitleMessage = "ファイル削除処理でエラー"}

        End Try

    End Sub

End Class

' Opens an XDW file whose path comes from macro-expanded settings, in read-only or read-write
' mode, and records a Boolean process result for this step under its name. On success the result
' is True and the child processes under the parent node run next. On any failure, including one
' from those child processes, the result becomes False and the error leaves as an AppException.
Imports BelvoRo

Public Class AppOpenXdwClass

    Inherits AppBaseXdwFunctionClass

#Region "初期化処理"
    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
          ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
          ByVal vProcLevel As Integer, ByVal vParent As Object)

        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)

    End Sub
#End Region

#Region "実行処理"
    Public Overrides Sub Exec()

        Try
            ' DWオープン処理
            Dim ifilename As String = ParseMacro(mCurrent.Thread("txtOpenXdwInputFile").DataValue("Text"))
            Dim vDocuWorks As DocuWorks = CreateDocuWorks()

            ' Read-write is the starting mode. A combo value other than "ReadOnly" or "ReadWrite",
            ' for example an empty one, keeps read-write.
            Dim vOpenMode As New DocuWorksAPI.XDW_OPEN_MODE_EX(DocuWorksAPI.XDW_OPEN.ReadWrite, DocuWorksAPI.XDW_AUTH.None)
            ' openモードのコントロールの設定値を文字列から変換する。
            Dim vTreeDb As TreeDBClass = mCurrent.Thread("cboOpenXdwOpenMode")
            If vTreeDb.DataValue("SelectedValue") = "ReadOnly" Then
                vOpenMode.Option.Value = DocuWorksAPI.XDW_OPEN.ReadOnly
            ElseIf vTreeDb.DataValue("SelectedValue") = "ReadWrite" Then
                vOpenMode.Option.Value = DocuWorksAPI.XDW_OPEN.ReadWrite
            End If
            vTreeDb = Nothing
            vOpenMode.AuthMode.Value = DocuWorksAPI.XDW_AUTH.None

            ' The parent node's Text is passed as the last argument, after the path and the open
            ' mode.
            vDocuWorks.OpenDocument(ifilename, vOpenMode, Nothing, mCurrent.Parent.DataValue("Text"))

            ' 処理の結果をメッセージに書き込む。
            mMsg.MessageOut("XDW文書オープン(" & ifilename & ")", "正常")

            ' 処理の結果を上位ルーチンに返す。(次の処理を意味する。)
            mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

            mAppExec.ExcProc(mCurrent.Parent, mProcLevel + 1, Me)

        Catch ex As DocuWorksException
            Dim tmp As DocuWorksException = ex
            ' Each catch overwrites the True recorded before the child run, so a failure in a
            ' child process leaves this step marked False.
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw New AppException(tmp.ErrorMessageSituation) With {.DwApi = tmp.ErrorMessage}
        Catch ex As AppException
            Dim tmp As AppException = ex
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw tmp
        Catch ex As Exception
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw New AppException(ex.Message) With {.TitleMessage = "XDW文書オープンでエラー"}
        End Try

    End Sub
#End Region


End Class

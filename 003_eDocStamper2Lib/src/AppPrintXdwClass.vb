Imports BelvoRo
Imports BelvoRo.DocuWorks

Public Class AppPrintXdwClass
	Inherits AppBaseXdwFunctionClass

	Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass, ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass, ByVal vProcLevel As Integer, ByVal vParent As Object)
		MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
	End Sub


	''' <summary>
	''' Exec expands macros in the input path, re-creates the document through ReDocument, logs
	''' success, records True under ProcName and runs the child processes one level deeper.
	''' </summary>
	Public Overrides Sub Exec()
		Dim vInputFileName As String

		Try

			vInputFileName = ParseMacro(mCurrent.Thread("txtPrintXdwInputFile").DataValue("Text"))

			' ドキュワークス文書オブジェクトを作成
			CreateDocuWorks()

			' 再DocuWorks化
			ReDocument(vInputFileName)

			mMsg.MessageOut("再DocuWorks化(" & vInputFileName & ")", "正常")

			' 処理結果をcPにセット
			mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

			' 子プロセスの呼出
			mAppExec.ExcProc(mCurrent.Parent, mProcLevel + 1, Me)

		Catch ex As DocuWorksException
			' Because ExcProc runs inside this Try, a failure in a child process also sets this
			' step's result to False.
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
			Throw New AppException(ex.ErrorMessageSituation) With {.DwApi = ex.ErrorMessage}
		Catch ex As AppException
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
			Throw ex
		Catch ex As Exception
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
			' Exceptions that are neither DocuWorks errors nor AppException are wrapped, with a
			' title naming the re-DocuWorks step.
			Throw New AppException(ex.Message) With {.TitleMessage = "再DocuWorks化でエラー"}
		End Try
	End Sub

End Class

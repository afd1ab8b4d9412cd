Imports BelvoRo
Imports BelvoRo.DocuWorks

Public Class AppImagingXdwClass
	Inherits AppBaseXdwFunctionClass

	Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass, ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass, ByVal vProcLevel As Integer, ByVal vParent As Object)
		MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
	End Sub

	''' <summary>
	''' Exec reads its settings from the current node, converts the input document to an image XDW,
	''' logs success, records a True result under ProcName and then runs the child processes one
	''' level deeper. Any exception, including one thrown while the child processes run, records
	''' False for this step and is rethrown as an AppException.
	''' </summary>
	Public Overrides Sub Exec()
		Dim vInputFileName As String
		Dim vColorForImageXdw As String
		Dim vDpiTypeForImageXdw As String
		Dim vDpiForImageXdw As String
		Dim vColorForAppXdw As String
		Dim vDpiTypeForAppXdw As String
		Dim vDpiForAppXdw As String

		Try

			' パラメータ取得
			vInputFileName = ParseMacro(mCurrent.Thread("txtImagingXdwInputFile").DataValue("Text"))

			vColorForImageXdw = mCurrent.Thread("cboImagingXdwColorForImageXdw").DataValue("SelectedValue")
			vDpiTypeForImageXdw = mCurrent.Thread("cboImagingXdwDpiTypeForImageXdw").DataValue("SelectedValue")
			' Any DPI type other than "指定する", including an empty value, becomes "継承する", so
			' ImagedDocument only ever receives one of these two values.
			If vDpiTypeForImageXdw <> "指定する" Then
				vDpiTypeForImageXdw = "継承する"
			End If
			vDpiForImageXdw = mCurrent.Thread("txtImagingXdwDpiForImageXdw").DataValue("Text")

			vColorForAppXdw = mCurrent.Thread("cboImagingXdwColorForAppXdw").DataValue("SelectedValue")
			vDpiTypeForAppXdw = mCurrent.Thread("cboImagingXdwDpiTypeForAppXdw").DataValue("SelectedValue")
			If vDpiTypeForAppXdw <> "指定する" Then
				vDpiTypeForAppXdw = "継承する"
			End If
			vDpiForAppXdw = mCurrent.Thread("txtImagingXdwDpiForAppXdw").DataValue("Text")


			' ドキュワークス文書オブジェクトを作成
			CreateDocuWorks()

			' イメージXdw化
			ImagedDocument(vInputFileName, vDpiTypeForAppXdw, vDpiTypeForImageXdw, vDpiForAppXdw, vDpiForImageXdw, vColorForAppXdw, vColorForImageXdw)

			' The True result is recorded before ExcProc, so it is already set when the child
			' processes run.
			mMsg.MessageOut("イメージXdw変換(" & vInputFileName & ")", "正常")

			' 処理結果をcPにセット
			mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

			' 子プロセスの呼出
			mAppExec.ExcProc(mCurrent.Parent, mProcLevel + 1, Me)

		Catch ex As DocuWorksException
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
			' DocuWorks errors become an AppException whose message is the situation text, with
			' the API message kept in DwApi.
			Throw New AppException(ex.ErrorMessageSituation) With {.DwApi = ex.ErrorMessage}
		Catch ex As AppException
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
			' An AppException is rethrown as is, after this step's result has been set to False.
			Throw ex
		Catch ex As Exception
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
			' Any other exception is wrapped, and its title names the image conversion step.
			Throw New AppException(ex.Message) With {.TitleMessage = "イメージXdw変換でエラー"}
		End Try
	End Sub

End Class

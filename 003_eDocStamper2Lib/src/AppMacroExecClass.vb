''' <summary>
''' Runs the user-written macro script held in the current node's txtMacroSource text through
''' ParseMacro, only for its side effects, and discards the expanded result.
''' </summary>
Public Class AppMacroExecClass
	Inherits AppBaseFunctionClass

	Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass, ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass, ByVal vProcLevel As Integer, ByVal vParent As Object)
		MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
	End Sub

	Public Overrides Sub Exec()
		Dim vScript As String

		vScript = mCurrent.Thread("txtMacroSource").DataValue("Text")

		' マクロを実行
		ParseMacro(vScript)
	End Sub


End Class

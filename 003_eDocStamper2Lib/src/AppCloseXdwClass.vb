Imports BelvoRo

''' <summary>
''' Closes the document opened under the chosen XDW文書オープン step name, saving it first when
''' cboCloseXdwSaveFile is "Save", and records the step result.
''' </summary>
Public Class AppCloseXdwClass

    Inherits AppBaseXdwFunctionClass

    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
          ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
          ByVal vProcLevel As Integer, ByVal vParent As Object)

        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)

    End Sub

    Public Overrides Sub Exec()

        Try
            ' SelectedValue names the XDW文書オープン step whose document is to be closed. GetDocuWorks
            ' throws when that name has no open document.
            Dim sOpenReference As String = mCurrent.Thread("cboCloseXdwOpenReference").DataValue("SelectedValue")
            Dim vDocument As DocuWorksDocument = GetDocuWorks(sOpenReference).Documents(sOpenReference)

            ' Any other value closes the document without calling Save.
            If mCurrent.Thread("cboCloseXdwSaveFile").DataValue("SelectedValue") = "Save" Then
                vDocument.Save()
            End If
            vDocument.Close()

            mMsg.MessageOut("XDW文書クローズ(" & sOpenReference & ")", "正常")
            ' The outcome is stored as ProcResult under this step's name, so later steps can test
            ' it.
            mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

        Catch ex As DocuWorksException
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw New AppException(ex.ErrorMessageSituation) With {.DwApi = ex.ErrorMessage}
        Catch ex As AppException
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw ex
        Catch ex As Exception
            mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)
            Throw New AppException(ex.Message) With {.TitleMessage = "XDW文書クローズでエラー"}
        End Try

    End Sub

End Class

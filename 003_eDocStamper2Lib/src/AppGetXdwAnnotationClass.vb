' Reads a page number and a list of annotation-type rows from the current node's settings, turns
' the rows into search conditions, and searches that page of an already opened DocuWorks document.
' The result collection is stored in the data manager under this process's name and a success
' message is written. The child processes under the parent node then run, with this object as
' their parent. Any failure, including one raised by those child processes, leaves Exec as an
' AppException.
Imports BelvoRo

Public Class AppGetXdwAnnotationClass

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
            Dim sOpenReference As String = mCurrent.Thread("cboXdwGetAnnotationOpenReference").DataValue("SelectedValue")
            Dim sPage As String = ParseMacro(mCurrent.Thread("txtXdwGetAnnotationPage").DataValue("Text"))
            Dim iPage As Integer
            ' The page text is macro-expanded first, so "3" or a macro that yields "3" is
            ' accepted. Anything else, such as "" or "3a", throws a plain Exception, which the
            ' last Catch wraps with a title.
            If Not Integer.TryParse(sPage, iPage) Then
                Throw New Exception("DWアノテーション取得(" & sOpenReference & ") : ページには数字を指定してください。指定された値:" & sPage)
            End If

            Dim vDocuWorks As DocuWorks = GetDocuWorks(sOpenReference)
            Dim vConditions As New List(Of DocuWorks.AnnotationSearchCondition)

            ' Each list row adds at most one condition. A row whose Text matches none of the cases
            ' below adds nothing.
            With mCurrent.Thread("livXdwGetAnnotationList").Thread("ListViewItem")
                For Each vKey As String In .Keys
                    Dim vItem As TreeDBClass = .Thread(vKey)
                    Dim sText As String = vItem.DataValue("Text")
                    Select Case sText
                        Case "テキスト"
                            Dim sub_vItem As TreeDBClass = vItem.Thread("SubItem")
                            ' Only a text row whose SignEnabled is "する" carries an attribute, a
                            ' sign, a macro-expanded value and an operation; otherwise it matches
                            ' by type alone.
                            If sub_vItem.DataValue("SignEnabled") = "する" Then
                                vConditions.Add(New DocuWorks.AnnotationSearchCondition(sText, sub_vItem.DataValue("Attribute"), sub_vItem.DataValue("Sign"), ParseMacro(sub_vItem.DataValue("Value")), sub_vItem.DataValue("Operation")))
                            Else
                                vConditions.Add(New DocuWorks.AnnotationSearchCondition(sText))
                            End If

                        Case "タイトル", "日付印", "付箋", "直線", "矩形", "楕円", "リンク", "OLE", "ビットマップ", "多角形", "カスタム", "グループ"
                            Dim sub_vItem As TreeDBClass = vItem.Thread("SubItem")
                            vConditions.Add(New DocuWorks.AnnotationSearchCondition(sText))

                        Case "フリーハンド/マーカー"
                            Dim sub_vItem As TreeDBClass = vItem.Thread("SubItem")
                            ' The row label and the type name given to the search differ here, so
                            ' the condition uses "マーカー" rather than the row's Text.
                            vConditions.Add(New DocuWorks.AnnotationSearchCondition("マーカー"))

                    End Select
                Next
            End With

            Dim result As DocuWorksAnnotationSearchResultCollection = vDocuWorks.Documents(sOpenReference).Pages(iPage).Annotations.Search(vConditions)
            mData.AddDocuWorksAnnotationSearchResultCollection(mProcName, result)

            mMsg.MessageOut("DWアノテーション取得(" & sOpenReference & ")", "正常")

            mAppExec.ExcProc(mCurrent.Parent, mProcLevel + 1, Me)

        Catch ex As DocuWorksException
            Dim tmp As DocuWorksException = ex
            Throw New AppException(tmp.ErrorMessageSituation) With {.DwApi = tmp.ErrorMessage}
        Catch ex As AppException
            Dim tmp As AppException = ex
            Throw tmp
        Catch ex As Exception
            Throw New AppException(ex.Message) With {.TitleMessage = "DWアノテーション取得でエラー"}
        End Try
    End Sub

#End Region

End Class

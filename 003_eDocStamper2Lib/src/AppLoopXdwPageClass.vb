' Iterates over the pages of a DocuWorks document that was opened earlier under a chosen reference
' name, forward or in reverse. Each page is stored in the data manager under that name, and the
' child processes under the parent node run for it. A page already stored under the name is saved
' first and put back after the loop ends normally or by its until condition. The document must
' exist before the loop starts. Its page count comes from the document info, and LoopCount exposes
' the current 1-based page number to the child processes.
Imports BelvoRo

Public Class AppLoopXdwPageClass

    Inherits AppBaseFunctionClass

    ''' <summary>
    ''' Page number being processed. It is set at the start of each pass, before the until check.
    ''' </summary>
    Private mLoopCount As Integer

#Region "プロパティー"
    Public ReadOnly Property LoopCount() As Integer
        Get
            Return mLoopCount
        End Get
    End Property
#End Region

#Region "初期化処理"
    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
          ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
          ByVal vProcLevel As Integer, ByVal vParent As Object)

        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)

    End Sub

#End Region

#Region "実行処理"
    Public Overrides Sub Exec()
        Dim li As Long = 1

        ' loopのダイアログに指定されている変数名から参照文字列を得る。
        Dim sdOpenReference As String = mCurrent.Thread("cboLoopXdwPageOpenReference").DataValue("SelectedValue")

        ' 繰り返しのエラー処理に設定されている値を得る。
        Dim bErrCatch As Boolean
        If mCurrent.Thread("chkLoopXdwPageErrCatch").DataValue("Checked") = "True" Then
            bErrCatch = True
        Else
            bErrCatch = False
        End If

        Dim start, last As Integer
        Dim step1 As Integer = 1
        If mCurrent.Thread("cboLoopXdwPageDirection").DataValue("SelectedValue") = "Reverse" Then
            step1 = -1
        End If

        ' ページが既に有る時、待避する。
        Dim page0 As DocuWorksPage = Nothing
        If mData.ExistsTypeByName(sdOpenReference, AppDataManagerClass.enumObjectTypeByName.DwPage) Then
            page0 = mData.GetDwPageByName(sdOpenReference)
        End If

        Dim vDocuWorks As DocuWorks = mData.GetDocuWorks()
        ' This check runs before any page is touched, so a missing open step fails with the
        ' reference name in the message rather than inside the loop.
        If vDocuWorks.Documents.ContainsKey(sdOpenReference) = False Then
            Throw New AppException("指定されたXDW文書オープン処理名が存在しません。処理名=""" & sdOpenReference & """") With {.TitleMessage = "XDW文書のページの繰り返しでエラー(ループ前)"}
        End If

        Dim info As DocuWorksAPI.XDW_DOCUMENT_INFO
        ' Reading the info is wrapped on its own because it runs outside the per-page Try, so its
        ' errors would not reach LoopErrProc.
        Try
            info = vDocuWorks.Documents(sdOpenReference).Info
        Catch ex As DocuWorksException
            Dim tmp As DocuWorksException = ex
            Throw New AppException(tmp.ErrorMessageSituation) With {.DwApi = tmp.ErrorMessage}
        End Try

        ' Example for a 4-page document in reverse: pages 4, 3, 2, 1 are visited and last falls to
        ' 0. A 0-page count runs no pass in either direction.
        If step1 = 1 Then
            start = li
            last = info.Pages.Value
        Else
            li = info.Pages.Value
            start = 1
            last = li
        End If

        Dim [until] As String = Me.mCurrent.Thread("txtLoopXdwPageUntil").DataValue("Text")
        Do While start <= last
            Try
                mLoopCount = li

                If [until] <> "" Then
                    ' The until text is expanded again on each pass. Only "true", in any letter
                    ' case, ends the loop, and the saved page is still restored after that.
                    If ParseMacro([until]).ToLower = "true" Then
                        mMsg.MessageOut("XDW文書のページの繰り返しの中断条件を満たしたため中断しました。")
                        Exit Do
                    End If
                End If

                If mAppExec.Cancel = True Then
                    mMsg.MessageOut("処理をキャンセルしました。", "SBar")
                    mMsg.MessageOut("ユーザーによりキャンセルされました。", "エラー")
                    ' Exit Sub returns here without reaching the page restore at the end of the
                    ' method.
                    Exit Sub
                End If

                ' The page is fetched fresh by the 1-based index li on each pass. It is stored
                ' under the document's reference name, so child steps that read that name see this
                ' page.
                Dim page As DocuWorksPage = vDocuWorks.Documents(sdOpenReference).Pages(li)
                mData.AddDocuWorksPage(sdOpenReference, page)

                mAppExec.ExcProc(mCurrent.Parent, mProcLevel + 1, Me)

            Catch ex As Exception
                LoopErrProc("LoopXdwPageType", "txtLoopXdwPageErrorProc", "XDW文書のページの繰り返しのエラー処理でエラー", bErrCatch, ex)
            Finally
                ' This runs in Finally, so a failed pass still advances to the next page when
                ' LoopErrProc returns.
                li = li + step1
                If step1 = 1 Then
                    start = li
                Else
                    last = li
                End If
            End Try
        Loop

        ' ページ データを復帰する。
        If Not page0 Is Nothing Then
            mData.AddDocuWorksPage(sdOpenReference, page0)
        End If
    End Sub
#End Region

End Class

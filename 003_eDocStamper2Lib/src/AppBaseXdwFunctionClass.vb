Imports BelvoRo
Imports BelvoRo.DocuWorksAPI

''' <summary>
''' DocuWorks を使う処理の基底クラス。DocuWorks オブジェクトはバッチに一つで、AppDataManagerClass に登録し、
''' バッチの終わりに AfterProc がその文書を閉じる。文書は XDW文書オープン処理の名前で参照する。
''' </summary>
Public MustInherit Class AppBaseXdwFunctionClass
    Inherits AppBaseFunctionClass

    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
                   ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
                   ByVal vProcLevel As Integer, ByVal vParent As Object)
        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
    End Sub

    ''' <summary>バッチで共有する DocuWorks オブジェクトを返す。まだなければ作って登録する。</summary>
    Protected Function CreateDocuWorks() As DocuWorks
        ' The object is made on the first DocuWorks step of the batch. Later steps get the same
        ' object from mData, so a document opened by one step can be reached by the next.
        Dim wDocuWorks As DocuWorks = mData.GetDocuWorks()
        If wDocuWorks Is Nothing Then
            wDocuWorks = New DocuWorks()
            mData.AddDocuWorks(wDocuWorks)
        End If
        Return wDocuWorks
    End Function

    ''' <summary>指定された XDW文書オープン処理名の文書を開いている DocuWorks オブジェクトを返す。</summary>
    Protected Function GetDocuWorks(ByVal vOpenReference As String) As DocuWorks
        Dim wDocuWorks As DocuWorks = mData.GetDocuWorks()
        ' Throws both when no DocuWorks step has run yet and when no document was opened under
        ' that step name. OrElse keeps Documents from being read on Nothing.
        If wDocuWorks Is Nothing OrElse Not wDocuWorks.Documents.ContainsKey(vOpenReference) Then
            Throw New AppException("指定されたXDW文書オープン処理名が存在しません。処理名=""" & vOpenReference & """") With {.TitleMessage = ProcName & "でエラー"}
        End If
        Return wDocuWorks
    End Function

    Protected Function CheckInteger(ByVal vText As String, ByVal vMessage As String) As Integer
        Dim wValue As Integer
        ' Text that is not a whole number, such as "12a" or an empty string, throws, and the
        ' offending text goes into DetailMessage.
        If Not Integer.TryParse(vText, wValue) Then
            Throw New AppException(vMessage) With {.DetailMessage = "指定された値 [" & vText & "]"}
        End If
        Return wValue
    End Function

    Protected Sub CheckRange(ByVal vValue As Integer, ByVal vMin As Integer, ByVal vMax As Integer, ByVal vMessage As String)
        ' Both bounds are inclusive: with vMin 1 and vMax 10, the values 1 and 10 pass and 11
        ' throws.
        If vValue < vMin OrElse vValue > vMax Then
            Throw New AppException(vMessage) With {.DetailMessage = "指定された値 [" & vValue & "]"}
        End If
    End Sub

    ''' <summary>基本点の角から注釈の同じ角までの距離 (mm) を初期化情報に設定する。</summary>
    Protected Sub SetPosition(ByVal vPage As DocuWorksPage, ByVal vInitialData As XDW_AA_INITIAL_DATA, ByVal vX As String, ByVal vY As String)
        vInitialData.HorPos.Ja = vX
        vInitialData.VerPos.Ja = vY
    End Sub

    ''' <summary>作成済みの注釈を、貼り付けた基本点からの距離 (mm) に置き直す。</summary>
    Protected Sub SetPositionAttribute(ByVal vPage As DocuWorksPage, ByVal vAnnotation As DocuWorksAnnotation, ByVal vX As String, ByVal vY As String)
        ' Unlike SetPosition, this acts on an annotation already on the page, through its
        ' origin-based position attributes.
        vAnnotation.Attributes.HorPosOrigin.Ja = vX
        vAnnotation.Attributes.VerPosOrigin.Ja = vY
    End Sub

    ''' <summary>注釈に共通の属性（位置の固定）を設定する。</summary>
    Protected Sub SetCommonAttribute(ByVal vPage As DocuWorksPage, ByVal vAnnotation As DocuWorksAnnotation, ByVal vHoldName As String)
        ' The Hold value is the check box's Checked text, read from the thread named by vHoldName.
        vAnnotation.Attributes.Hold.Ja = mCurrent.Thread(vHoldName).DataValue("Checked")
    End Sub

    Protected Function GetOriginForFitOnPage(ByVal vBasePoint As String) As XDW_ORIGIN
        ' The base-point text is turned into an XDW_ORIGIN by DocuWorksAnnotation.PropertyOrigin.
        Return New DocuWorksAnnotation.PropertyOrigin(vBasePoint).Value
    End Function

    ''' <summary>貼り付けの途中で起きた例外: 作りかけの注釈を削除し、処理結果を False にして AppException を投げる。</summary>
    Protected Sub PasteAnnotationException(ByVal ex As Exception, ByVal vAnnotation As DocuWorksAnnotation)
        ' The step result is recorded as False first, so it stays recorded whatever happens in the
        ' cleanup and the throw below.
        mData.AddBooleanByName(ProcName, False)
        If vAnnotation IsNot Nothing Then
            Try
                ' Removing a half-made annotation can itself fail; that failure is only shown, and
                ' it does not replace the exception being handled.
                vAnnotation.Remove()
            Catch exr As Exception
                mMsg.MessageOut("作成途中の注釈を削除できませんでした。" & exr.Message, "エラー画面のみ")
            End Try
        End If
        ' Every exception leaves as one AppException. An AppException passes as it is, a DocuWorks
        ' error keeps its API message in DwApi, and anything else gets the step name in its title.
        If TypeOf ex Is AppException Then Throw ex
        If TypeOf ex Is DocuWorksException Then
            Dim wDwEx As DocuWorksException = CType(ex, DocuWorksException)
            Throw New AppException(wDwEx.ErrorMessageSituation) With {.DwApi = wDwEx.ErrorMessage}
        End If
        Throw New AppException(ex.Message) With {.TitleMessage = ProcName & "でエラー"}
    End Sub

    ''' <summary>再DocuWorks化: DocuWorks プリンタで文書を作り直し、注釈を文書に埋め込む。</summary>
    Protected Sub ReDocument(ByVal vFile As String)
        ' This is a Shared DocuWorks call, so it works on the file by its path rather than through
        ' the batch's DocuWorks object.
        DocuWorks.ReDocument(vFile)
    End Sub

    ''' <summary>イメージXdw化: アプリケーション文書のページとイメージ文書のページそれぞれの解像度と色で画像にする。</summary>
    Protected Sub ImagedDocument(ByVal vFile As String, ByVal vDpiTypeForAppXdw As String, ByVal vDpiTypeForImageXdw As String,
                                 ByVal vDpiForAppXdw As String, ByVal vDpiForImageXdw As String,
                                 ByVal vColorForAppXdw As String, ByVal vColorForImageXdw As String)
        ' The type, dpi and color settings come in pairs, one for application-document pages and
        ' one for image-document pages, and are passed on unchanged.
        DocuWorks.ImagedDocument(vFile, vDpiTypeForAppXdw, vDpiTypeForImageXdw, vDpiForAppXdw, vDpiForImageXdw, vColorForAppXdw, vColorForImageXdw)
    End Sub

End Class

Imports BelvoRo

''' <summary>
''' Pastes an image file as a bitmap annotation on the given page at the given position and base
''' point, then sets its attributes.
''' </summary>
Public Class AppPasteImageAnnotationClass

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

        ' Declared outside Try so PasteAnnotationException receives the annotation. It is Nothing
        ' if Add was not reached.
        Dim page As DocuWorksPage = Nothing
        Dim annotation As DocuWorksAnnotation = Nothing

        Dim bitmap_initial_data As New DocuWorksAPI.XDW_AA_BITMAP_INITIAL_DATA

        Try
            ' openのダイアログに指定されている変数名から参照文字列を得る。
            Dim sOpenReference As String = mCurrent.Thread("cboPasteAnnoImageOpenReference").DataValue("SelectedValue")

            ' ページのテキストボックスに設定されている値を得る。(テンプレートの展開形)
            Dim sPage As String = ParseMacro(mCurrent.Thread("txtPasteAnnoImagePage").DataValue("Text"))

            Dim iPage As Integer = CheckInteger(sPage, "ページには整数を指定してください。")


            Dim vDocuWorks As DocuWorks = GetDocuWorks(sOpenReference)
            page = vDocuWorks.Documents(sOpenReference).Pages(iPage)

            ' 座標を得る。
            SetPosition(page, bitmap_initial_data)

            ' 画像ファイル名を得る。
            bitmap_initial_data.ImagePath.Value = ParseMacro(mCurrent.Thread("txtPasteAnnoImageFile").DataValue("Text"))

            ' バッチに指定されたアノテーションを追加する。
            annotation = page.Annotations.Add(bitmap_initial_data, GetOriginForFitOnPage(mCurrent.Thread("cboPasteAnnoImageBasePoint").DataValue("SelectedValue")))

            ' アノテーションの属性を設定する。
            SetAttribute(page, annotation)

        Catch ex As Exception
            ' The failure path is left to PasteAnnotationException.
            PasteAnnotationException(ex, annotation)
        End Try

        ' Reached after the Try block or after PasteAnnotationException returns, so success is
        ' reported unless that call throws.
        mMsg.MessageOut("DW 画像貼り付け[" & ProcName & "] 画像を貼り付けました。")
        mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

    End Sub

    Private Sub SetAttribute(ByVal aDwPage As DocuWorksPage, ByVal aDwAnnotation As DocuWorksAnnotation)
        '共通属性を設定
        SetCommonAttribute(aDwPage, aDwAnnotation, "chkPasteAnnoImageHold")

        ' Only the exact string "True" sets FitOnPage. It is applied after the annotation has been
        ' added.
        Dim inside = mCurrent.Thread("chkPasteAnnoImageInside").DataValue("Checked") = "True"
        aDwAnnotation.FitOnPage = inside
    End Sub

    ''' <summary>
    ''' Reads the X and Y text with macros expanded and hands the strings to the four-argument
    ''' SetPosition.
    ''' </summary>
    Private Overloads Sub SetPosition(ByVal aDwPage As DocuWorksPage, _
                            ByVal aInitialData As DocuWorksAPI.XDW_AA_BITMAP_INITIAL_DATA)
        Dim x As String
        Dim y As String

        With mCurrent
            ' 座標を得る。(テンプレートの展開形)
            x = ParseMacro(.Thread("txtPasteAnnoImageX").DataValue("Text"))
            y = ParseMacro(.Thread("txtPasteAnnoImageY").DataValue("Text"))
        End With

        Call SetPosition(aDwPage, aInitialData, x, y)
    End Sub
#End Region

End Class

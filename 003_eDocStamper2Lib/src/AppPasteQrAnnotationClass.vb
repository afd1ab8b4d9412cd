Imports System.IO
Imports BelvoRo

''' <summary>
''' Encodes the expanded text as a QR bitmap in a temporary folder, pastes it as a bitmap annotation
''' on the given page, then deletes the bitmap.
''' </summary>
Public Class AppPasteQrAnnotationClass

    Inherits AppBaseXdwFunctionClass
    Private mLKey As String = "YOUR_QR_LICENSE_KEY"

#Region "初期化処理"
    Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass,
          ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass,
          ByVal vProcLevel As Integer, ByVal vParent As Object)

        MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)

    End Sub
#End Region

#Region "実行処理"
    Public Overrides Sub Exec()

        Dim page As DocuWorksPage = Nothing
        Dim annotation As DocuWorksAnnotation = Nothing

        Dim bitmap_initial_data As New DocuWorksAPI.XDW_AA_BITMAP_INITIAL_DATA

        ' Declared outside Try so Finally can delete the bitmap. An empty string means no file
        ' name was made yet.
        Dim sFileName As String = ""
        Try
            ' openのダイアログに指定されている変数名から参照文字列を得る。
            Dim sOpenReference As String = mCurrent.Thread("cboPasteAnnoQrOpenReference").DataValue("SelectedValue")

            ' ページのテキストボックスに設定されている値を得る。(テンプレートの展開形)
            Dim sPage As String = Me.ParseMacro(mCurrent.Thread("txtPasteAnnoQrPage").DataValue("Text"))

            Dim iPage As Integer = CheckInteger(sPage, "ページには整数を指定してください。")

            ' QRコードにすべき文字列
            Dim vText As String
            ' セルサイズ
            Dim wordpercell As Integer
            ' ECCレベル
            Dim wlevel As QrUtilityAPI.QR_LEVEL
            ' マージン 枠に対する余白
            Dim iMargin As Integer = 3
            ' dpi
            Dim iDpi As Integer = 96

            Dim vDocuWorks As DocuWorks = GetDocuWorks(sOpenReference)
            page = vDocuWorks.Documents(sOpenReference).Pages(iPage)

            ' 画像ファイルパスを生成する。
            Dim sPath As String = mAppExec.CreateTempFolder("bmp")
            ' Clears old bitmaps in the temporary folder before a new one is written.
            AppCommonClass.DeleteFileInFolder(sPath, "*.bmp")

            With mCurrent
                vText = Me.ParseMacro(.Thread("txtPasteAnnoQrText").DataValue("Text"))
                ' The text is checked after macro expansion. The detail shows the raw text so an
                ' empty macro result can be traced.
                If vText = "" Then Throw New AppException("QRコードのテキストが空文字です。") With _
                    {.TitleMessage = "DW QRコード貼り付け処理でエラー",
                     .DetailMessage = "マクロ置換前の値 [" & mCurrent.Thread("txtPasteAnnoQrText").DataValue("Text") & "]"}
                Dim WordpercellString As String = Me.ParseMacro(.Thread("txtPasteAnnoQrCellSize").DataValue("Text"))
                If WordpercellString <> "" Then
                    wordpercell = CheckInteger(WordpercellString, "セルサイズには整数を指定してください。")
                End If

                ' EccLevel
                wlevel = CType([Enum].Parse(GetType(QrUtilityAPI.QR_LEVEL), _
                                           .Thread("cboPasteAnnoQrLevel").DataValue("SelectedValue")), _
                         QrUtilityAPI.QR_LEVEL)

                Dim MarginString As String = Me.ParseMacro(.Thread("txtPasteAnnoQrMargin").DataValue("Text"))
                If MarginString <> "" Then
                    ' Inclusive ranges: margin 0 to 100, dpi 1 to 1200.
                    iMargin = CheckInteger(MarginString, "余白には整数を指定してください。(既定値:3)")
                    CheckRange(iMargin, 0, 100, _
                        "余白には0～100の整数を指定してください。(既定値:3)")
                End If

                Dim DpiString As String = Me.ParseMacro(.Thread("txtPasteAnnoQrDpi").DataValue("Text"))
                If DpiString <> "" Then
                    iDpi = CheckInteger(DpiString, "dpiには整数を指定してください。(既定値:96)")
                    CheckRange(iDpi, 1, 1200, _
                        "dpiには1～1200の整数を指定してください。(既定値:96)")
                End If

            End With

            sFileName = FileSystemClass.CreateFileName(Path.Combine(sPath, "qr.bmp"))
            Call New QrUtility(mLKey).EncodeBitmap(sFileName, vText, wordpercell, wlevel, 1, True, iMargin, iDpi)

            ' 座標を得る。
            SetPosition(page, bitmap_initial_data)

            ' 画像ファイル名を得る。
            bitmap_initial_data.ImagePath.Value = sFileName

            ' バッチに指定されたアノテーションを追加する。
            annotation = page.Annotations.Add(bitmap_initial_data, _
                                GetOriginForFitOnPage(mCurrent.Thread("cboPasteAnnoQrBasePoint").DataValue("SelectedValue")))

            ' アノテーションの属性を設定する。
            SetAttribute(page, annotation)

        Catch ex As Exception
            PasteAnnotationException(ex, annotation)
        Finally
            If sFileName <> "" Then
                ' Runs on both success and failure, once a file name has been made.
                FileSystemClass.DeleteFile(sFileName, 5)
            End If
        End Try

        mMsg.MessageOut("DW QRコード貼り付け[" & ProcName & "] QRコードを貼り付けました。")
        ' Reached after the Try block or after PasteAnnotationException returns, so success is
        ' reported unless that call throws.
        mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

    End Sub


    Private Sub SetAttribute(ByVal aDwPage As DocuWorksPage, ByVal aDwAnnotation As DocuWorksAnnotation)
        SetCommonAttribute(aDwPage, aDwAnnotation, "chkPasteAnnoQrHold")

        ' Only the exact string "True" sets FitOnPage.
        Dim inside = mCurrent.Thread("chkPasteAnnoQrInside").DataValue("Checked") = "True"
        aDwAnnotation.FitOnPage = inside
    End Sub

    Private Overloads Sub SetPosition(ByVal aDwPage As DocuWorksPage, _
                            ByVal aInitialData As DocuWorksAPI.XDW_AA_BITMAP_INITIAL_DATA)
        Dim x As String
        Dim y As String

        With mCurrent
            ' 座標を得る。(テンプレートの展開形)
            x = Me.ParseMacro(.Thread("txtPasteAnnoQrX").DataValue("Text"))
            y = Me.ParseMacro(.Thread("txtPasteAnnoQrY").DataValue("Text"))
        End With

        SetPosition(aDwPage, aInitialData, x, y)
    End Sub

#End Region

End Class

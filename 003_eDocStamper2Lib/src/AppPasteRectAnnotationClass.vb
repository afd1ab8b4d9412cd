Imports BelvoRo.DocuWorksAPI
Imports BelvoRo

''' <summary>矩形貼り付け機能クラス</summary>
''' <remarks><see cref="AppBaseXdwFunctionClass"/>を継承したクラス</remarks>
Public Class AppPasteRectAnnotationClass
	Inherits AppBaseXdwFunctionClass

	''' <summary>本機能の初期化コンストラクタ</summary>
	''' <param name="vAppExec">実行本体（主にデータバインドシートSYS_システムのやり取りに使用）</param>
	''' <param name="vBatchKey">バッチを一意に識別するためのキー</param>
	''' <param name="vCurrent">処理中のアプリケーション設定シート（主にデータバインドシートアプリケーション設定のやり取りに使用）</param>
	''' <param name="vData">データ管理クラス</param>
	''' <param name="vFileList">ファイル配列クラス（主に入力・出力ファイル情報の管理に使用）</param>
	''' <param name="vMsg">メッセージ管理クラス</param>
	''' <param name="vProcLevel">処理内容のツリーレベル</param>
	''' <param name="vParent">親プロセス</param>
	''' <remarks>派生クラスには初期化メソッドが存在しないため、親クラスである<see cref="AppBaseFunctionClass"/>の初期化コンストラクタを実行する事で初期化とする</remarks>
	Public Sub New(ByVal vAppExec As AppExecClass,
	               ByVal vBatchKey As String,
	               ByVal vCurrent As TreeDBClass,
	               ByVal vData As AppDataManagerClass,
	               ByVal vFileList As AppFileListClass,
	               ByVal vMsg As MessageControlClass,
	               ByVal vProcLevel As Integer,
	               ByVal vParent As Object)
		MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
	End Sub


	''' <summary>関数を実行する</summary>
	''' <remarks><para>DocuWorks 矩形貼り付けの処理を実行する</para>
	''' <para>処理の実行結果を<see cref="AppDataManagerClass"/>に書き込む</para></remarks>
	Public Overrides Sub Exec()
		' Declared outside the Try so that the handler receives the annotation once Add has
		' returned, and Nothing if the failure came earlier.
		Dim lDwAnnotation As DocuWorksAnnotation = Nothing    ' XDWアノテーションオブジェクト
		Dim lDwRectInitialData As New XDW_AA_RECT_INITIAL_DATA ' 矩形作成用の初期化情報オブジェクト
     Dim lDwPage As DocuWorksPage = Nothing ' トランザクション中XDWページオブジェクト
		Try
       ' The same reference string selects both the DocuWorks instance and the document within
       ' it.
       Dim lOpenReference As String = mCurrent.Thread("cboPasteAnnoRectOpenReference").DataValue("SelectedValue")
       Dim lPageText As String = ParseMacro(mCurrent.Thread("txtPasteAnnoRectPage").DataValue("Text"))
       ' The page text is macro-expanded before it is checked as an integer.
       Dim lPageNo As Integer = CheckInteger(lPageText, "ページには整数を指定してください。")

       ' Position and size go into the initial data before Annotations.Add, because they shape
       ' the new rectangle. Fill, border and hold can only be set afterwards, on the returned
       ' annotation.
       lDwPage = GetDocuWorks(lOpenReference).Documents(lOpenReference).Pages(lPageNo)

       ' 矩形作成時の配置座標を設定
       SetPosition(lDwPage, lDwRectInitialData)
			' 矩形作成時の初期化情報を設定
       SetInitialData(lDwPage, lDwRectInitialData)
			' アノテーションを追加
       lDwAnnotation = lDwPage.Annotations.Add(lDwRectInitialData, GetOriginForFitOnPage(mCurrent.Thread("cboPasteAnnoRectBasePoint").DataValue("SelectedValue")))

			' 作成した矩形に属性値を設定する
			SetAttribute(lDwPage, lDwAnnotation)

     Catch ex As Exception
       PasteAnnotationException(ex, lDwAnnotation)
     End Try

		' These lines follow the Try block, so they run only when PasteAnnotationException
		' returns instead of throwing.
		mMsg.MessageOut("DW 矩形貼り付け[" & ProcName & "] 矩形を貼り付けました。", "正常", "")
		mData.AddBooleanByName(ProcName, True)
	End Sub

	''' <summary>矩形作成時の初期化情報を設定する</summary>
	''' <param name="aDwPage">アノテーションを貼り付けるページオブジェクト</param>
	''' <param name="aInitialData">矩形作成時の初期化情報オブジェクト</param>
	Private Sub SetInitialData(ByVal aDwPage As DocuWorksPage, ByVal aInitialData As XDW_AA_RECT_INITIAL_DATA)
		' Width is checked before height, so an empty width stops here and height is never
		' read. Only emptiness after macro expansion is checked; any other text goes to the Ja
		' setter as it is.
		Dim lSelfData As TreeDBClass = mCurrent
		Dim lWidth As String = ParseMacro(lSelfData.Thread("txtPasteAnnoRectWidth").DataValue("Text"))
		If lWidth <> "" Then
			aInitialData.Width.Ja = lWidth
		Else
			Throw New AppException("幅には実数を指定してください。") With {
				.DetailMessage = "指定された値 [" & lWidth & "]"}
		End If

		Dim lHeight As String = ParseMacro(lSelfData.Thread("txtPasteAnnoRectHeight").DataValue("Text"))
		If lHeight <> "" Then
			aInitialData.Height.Ja = lHeight
		Else
			Throw New AppException("高さには実数を指定してください。") With {
				.DetailMessage = "指定された値 [" & lHeight & "]"}
		End If
	End Sub

	''' <summary>作成した矩形に属性値を設定する</summary>
	''' <param name="aDwPage">貼り付けるアノテーションのページオブジェクト</param>
	''' <param name="aDwAnnotation">属性値を設定するアノテーション</param>
	Private Sub SetAttribute(ByVal aDwPage As DocuWorksPage, ByVal aDwAnnotation As DocuWorksAnnotation)
		SetCommonAttribute(aDwPage, aDwAnnotation, "chkPasteAnnoRectHold")

		With mCurrent
			' Only the literal "True" counts as checked. Fill colour and transparency are
			' written only when fill is on; otherwise they keep what the new annotation
			' already holds.
			If .Thread("chkPasteAnnoRectFill").DataValue("Checked") = "True" Then
				aDwAnnotation.Attributes.FillStyle.Value = XDW_TOGGLE.XDW_TOGGLE_ON
				' Swaps the red and blue bytes of the configured code, e.g. &H0000FF becomes
				' &HFF0000.
				aDwAnnotation.Attributes.FillColor.Value = CInt(AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(.Thread("cboPasteAnnoRectFillColor").DataValue("SelectedValue")))
				aDwAnnotation.Attributes.FillTransparent.Ja = .Thread("chkPasteAnnoRectFillTransparent").DataValue("Checked")
			Else
				aDwAnnotation.Attributes.FillStyle.Value = XDW_TOGGLE.XDW_TOGGLE_OFF
			End If
			' Border colour and width follow the same rule and are written only while the
			' border is on.
			If .Thread("chkPasteAnnoRectBorder").DataValue("Checked") = "True" Then
				aDwAnnotation.Attributes.BorderStyle.Value = XDW_TOGGLE.XDW_TOGGLE_ON
				aDwAnnotation.Attributes.BorderColor.Value = CInt(AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(.Thread("cboPasteAnnoRectBorderColor").DataValue("SelectedValue")))
				aDwAnnotation.Attributes.BorderWidth.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoRectBorderWidth").DataValue("Text"))
			Else
				aDwAnnotation.Attributes.BorderStyle.Value = XDW_TOGGLE.XDW_TOGGLE_OFF
			End If
		End With

		' Only the literal "True" turns this on.
		aDwAnnotation.FitOnPage = mCurrent.Thread("chkPasteAnnoRectInside").DataValue("Checked") = "True"
	End Sub

	''' <summary>矩形作成時の配置座標を設定する</summary>
	''' <param name="aDwPage">アノテーションを貼り付けるページオブジェクト</param>
	''' <param name="aInitialData">矩形作成時の初期化情報オブジェクト</param>
	Private Overloads Sub SetPosition(ByVal aDwPage As DocuWorksPage, ByVal aInitialData As XDW_AA_RECT_INITIAL_DATA)
     Dim lSelfData As TreeDBClass = mCurrent
     Dim lX As String = ParseMacro(lSelfData.Thread("txtPasteAnnoRectX").DataValue("Text"))
     Dim lY As String = ParseMacro(lSelfData.Thread("txtPasteAnnoRectY").DataValue("Text"))
     SetPosition(aDwPage, aInitialData, lX, lY)
   End Sub
End Class

Imports BelvoRo.DocuWorksAPI
Imports BelvoRo

''' <summary>直線貼り付け機能クラス</summary>
''' <remarks><see cref="AppBaseXdwFunctionClass"/>を継承したクラス</remarks>
Public Class AppPasteStraightLineAnnotationClass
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
	''' <remarks><para>DocuWorks 直線貼り付けの処理を実行する</para>
	''' <para>処理の実行結果を<see cref="AppDataManagerClass"/>に書き込む</para></remarks>
	Public Overrides Sub Exec()
		' Declared outside the Try so that the handler receives the annotation once Add has
		' returned, and Nothing if the failure came earlier.
		Dim lDwAnnotation As DocuWorksAnnotation = Nothing                      ' XDWアノテーションオブジェクト
		Dim lDwStraightLineInitialData As New XDW_AA_STRAIGHTLINE_INITIAL_DATA ' 直線作成用の初期化情報オブジェクト
     Dim lDwPage As DocuWorksPage = Nothing ' トランザクション中XDWページオブジェクト
		Try
       Dim lOpenReference As String = mCurrent.Thread("cboPasteAnnoStraightLineOpenReference").DataValue("SelectedValue")
       Dim lPageText As String = ParseMacro(mCurrent.Thread("txtPasteAnnoStraightLinePage").DataValue("Text"))
       Dim lPageNo As Integer = CheckInteger(lPageText, "ページには整数を指定してください。")

       ' The same reference string selects both the DocuWorks instance and the document. The
       ' start point and the vectors must be in the initial data before Annotations.Add; style
       ' attributes need the returned annotation.
       lDwPage = GetDocuWorks(lOpenReference).Documents(lOpenReference).Pages(lPageNo)

       ' 直線作成時の配置座標を設定
       SetPosition(lDwPage, lDwStraightLineInitialData)
			' 直線作成時の初期化情報を設定
       SetInitialData(lDwPage, lDwStraightLineInitialData)
			' アノテーションを追加
       lDwAnnotation = lDwPage.Annotations.Add(lDwStraightLineInitialData, GetOriginForFitOnPage(mCurrent.Thread("cboPasteAnnoStraightLineBasePoint").DataValue("SelectedValue")))

			' 作成した直線に属性値を設定する
			SetAttribute(lDwPage, lDwAnnotation)

     Catch ex As Exception
       PasteAnnotationException(ex, lDwAnnotation)
     End Try

		' Reached only when PasteAnnotationException returns instead of throwing, since these
		' lines follow the Try block.
		mMsg.MessageOut("DW 直線貼り付け[" & ProcName & "] 直線を貼り付けました。", "正常", "")
		mData.AddBooleanByName(ProcName, True)

	End Sub

	''' <summary>直線作成時の初期化情報を設定する</summary>
	''' <param name="aDwPage">アノテーションを貼り付けるページオブジェクト</param>
	''' <param name="aInitialData">直線作成時の初期化情報オブジェクト</param>
	Private Sub SetInitialData(ByVal aDwPage As DocuWorksPage, ByVal aInitialData As XDW_AA_STRAIGHTLINE_INITIAL_DATA)
		' The horizontal vector is checked before the vertical one, so an empty horizontal
		' value stops here. Only emptiness after macro expansion is checked; other text
		' reaches the Ja setter unchanged.
		Dim lSelfData As TreeDBClass = mCurrent
		Dim lHorVec As String = ParseMacro(lSelfData.Thread("txtPasteAnnoStraightLineHorVec").DataValue("Text"))
		If lHorVec <> "" Then
			aInitialData.HorVec.Ja = lHorVec
		Else
			Throw New AppException("水平移動量には実数を指定してください。") With {
				.DetailMessage = "指定された値 [" & lHorVec & "]"}
		End If

		Dim lVerVec As String = ParseMacro(lSelfData.Thread("txtPasteAnnoStraightLineVerVec").DataValue("Text"))
		If lVerVec <> "" Then
			aInitialData.VerVec.Ja = lVerVec
		Else
			Throw New AppException("垂直移動量には実数を指定してください。") With {
				.DetailMessage = "指定された値 [" & lVerVec & "]"}
		End If
	End Sub

	''' <summary>作成した直線に属性値を設定する</summary>
	''' <param name="aDwPage">貼り付けるアノテーションのページオブジェクト</param>
	''' <param name="aDwAnnotation">属性値を設定するアノテーション</param>
	Private Sub SetAttribute(ByVal aDwPage As DocuWorksPage, ByVal aDwAnnotation As DocuWorksAnnotation)
		SetCommonAttribute(aDwPage, aDwAnnotation, "chkPasteAnnoStraightLineHold")
		With mCurrent
			' Unlike the rectangle, a line has no border toggle, so width, colour, type and
			' arrowheads are always written.
			aDwAnnotation.Attributes.BorderWidth.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoStraightLineBorderWidth").DataValue("Text"))
			' Red and blue bytes are swapped, e.g. &H0000FF becomes &HFF0000.
			aDwAnnotation.Attributes.BorderColor.Value = CInt(AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(.Thread("cboPasteAnnoStraightLineBorderColor").DataValue("SelectedValue")))
			aDwAnnotation.Attributes.BorderTransparent.Ja = .Thread("chkPasteAnnoStraightLineBorderTransparent").DataValue("Checked")
			aDwAnnotation.Attributes.BorderType.Ja = .Thread("cboPasteAnnoStraightLineBorderType").DataValue("SelectedValue")
			aDwAnnotation.Attributes.ArrowheadType.Ja = .Thread("cboPasteAnnoStraightLineArrowheadType").DataValue("SelectedValue")
			aDwAnnotation.Attributes.ArrowheadStyle.Ja = .Thread("cboPasteAnnoStraightLineArrowheadStyle").DataValue("SelectedValue")
			' Runs after the style attributes and before FitOnPage, using the same X/Y fields
			' as the initial data.
			SetPositionAttribute(aDwPage, aDwAnnotation)
		End With

		' Only the literal "True" turns this on.
		aDwAnnotation.FitOnPage = mCurrent.Thread("chkPasteAnnoStraightLineInside").DataValue("Checked") = "True"
	End Sub


	''' <summary>直線作成時の配置座標を設定する</summary>
	''' <param name="aDwPage">アノテーションを貼り付けるページオブジェクト</param>
	''' <param name="aInitialData">直線作成時の初期化情報オブジェクト</param>
	Private Overloads Sub SetPosition(ByVal aDwPage As DocuWorksPage, ByVal aInitialData As XDW_AA_STRAIGHTLINE_INITIAL_DATA)
     Dim lSelfData As TreeDBClass = mCurrent
     Dim lX As String = ParseMacro(lSelfData.Thread("txtPasteAnnoStraightLineX").DataValue("Text"))
     Dim lY As String = ParseMacro(lSelfData.Thread("txtPasteAnnoStraightLineY").DataValue("Text"))
     SetPosition(aDwPage, aInitialData, lX, lY)
   End Sub

	''' <summary>
	''' Reads the same X/Y settings as SetPosition and expands their macros again, then applies
	''' them to the created annotation.
	''' </summary>
	Private Overloads Sub SetPositionAttribute(ByVal aDwPage As DocuWorksPage, ByVal aAnnotation As DocuWorksAnnotation)
     Dim lSelfData As TreeDBClass = mCurrent
     Dim lX As String = ParseMacro(lSelfData.Thread("txtPasteAnnoStraightLineX").DataValue("Text"))
     Dim lY As String = ParseMacro(lSelfData.Thread("txtPasteAnnoStraightLineY").DataValue("Text"))
     SetPositionAttribute(aDwPage, aAnnotation, lX, lY)
   End Sub
End Class

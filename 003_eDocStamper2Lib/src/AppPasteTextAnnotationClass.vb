Imports BelvoRo.DocuWorksAPI
Imports BelvoRo

''' <summary>テキスト貼り付け機能クラス</summary>
''' <remarks><see cref="AppBaseXdwFunctionClass"/>を継承したクラス</remarks>
Public Class AppPasteTextAnnotationClass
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
''' <remarks><para>DocuWorks テキスト貼り付けの処理を実行する</para>
''' <para>処理の実行結果を<see cref="AppDataManagerClass"/>に書き込む</para></remarks>
Public Overrides Sub Exec()
	' Declared outside the Try so that the handler receives the annotation once Add has
	' returned, and Nothing if the failure came earlier.
	Dim lDwAnnotation As DocuWorksAnnotation = Nothing ' XDWアノテーションオブジェクト
	Dim lDwTextInitialData As New XDW_AA_TEXT_INITIAL_DATA ' テキスト作成用の初期化情報オブジェクト
    Dim lDwPage As DocuWorksPage = Nothing ' トランザクション中XDWページオブジェクト
	Try
      Dim lOpenReference As String = mCurrent.Thread("cboPasteAnnoTextOpenReference").DataValue("SelectedValue")
      Dim lPageText As String = ParseMacro(mCurrent.Thread("txtPasteAnnoTextPage").DataValue("Text"))
      Dim lPageNo As Integer = CheckInteger(lPageText, "ページには整数を指定してください。")

      ' Text has no size in its initial data; only the position is set before Add. Width and
      ' height are set as attributes afterwards, and only when word wrap is on.
      lDwPage = GetDocuWorks(lOpenReference).Documents(lOpenReference).Pages(lPageNo)

      ' テキスト作成時の配置座標を設定する
      SetPosition(lDwPage, lDwTextInitialData)
      ' アノテーションを追加
      lDwAnnotation = lDwPage.Annotations.Add(lDwTextInitialData, GetOriginForFitOnPage(mCurrent.Thread("cboPasteAnnoTextBasePoint").DataValue("SelectedValue")))

		' 作成されたテキストに属性値を設定する
		SetAttribute(lDwPage, lDwAnnotation)

    Catch ex As Exception
      PasteAnnotationException(ex, lDwAnnotation)
    End Try

    ' Reached only when PasteAnnotationException returns instead of throwing.
    mMsg.MessageOut("DWテキスト貼り付け[" & ProcName & "] テキストを貼り付けました。", "正常", "")
    mData.AddBooleanByName(ProcName, True)
  End Sub

''' <summary>作成されたテキストに属性値を設定する</summary>
''' <param name="aDwPage">貼り付けるアノテーションのページオブジェクト</param>
''' <param name="aDwAnnotation">属性値を設定するアノテーション</param>
''' <remarks>貼り付けるテキストに文字列が空の時、例外を発生させる</remarks>
Private Sub SetAttribute(ByVal aDwPage As DocuWorksPage, ByVal aDwAnnotation As DocuWorksAnnotation)
	Dim lSelfData As TreeDBClass = mCurrent

	' Font settings are applied only when a ListViewItem with a font size entry exists.
	' Once the font size is present, the name, style, and character set entries are read
	' without checking that they exist.
	If lSelfData.Thread("livPasteAnnoTextFont").Exists("ListViewItem") Then
		With lSelfData.Thread("livPasteAnnoTextFont").Thread("ListViewItem")
			' フォント情報(フォントサイズ)
			If .Exists("フォントサイズ") Then
				aDwAnnotation.Attributes.FontSize.Ja = .Thread("フォントサイズ").Thread("SubItem").DataValue("Value")
				' フォント情報としてフォント名を設定
				aDwAnnotation.Attributes.FontName.Value = .Thread("フォント名").Thread("SubItem").DataValue("Value")
				' フォント情報として下線を設定
				If .Thread("下線").Thread("SubItem").DataValue("Value") = "True" Then
					' Style toggles are only ever switched on, never off, so an unchecked
					' style keeps the annotation's existing value.
					aDwAnnotation.Attributes.FontStyleUnderline.Value = XDW_TOGGLE.XDW_TOGGLE_ON
				End If
				' フォント情報として斜体を設定
				If .Thread("斜体").Thread("SubItem").DataValue("Value") = "True" Then
					aDwAnnotation.Attributes.FontStyleItalic.Value = XDW_TOGGLE.XDW_TOGGLE_ON
				End If
				' フォント情報として取り消し線を設定
				If .Thread("取り消し線").Thread("SubItem").DataValue("Value") = "True" Then
					aDwAnnotation.Attributes.FontStyleStrikeOut.Value = XDW_TOGGLE.XDW_TOGGLE_ON
				End If
				' フォント情報として太字を設定
				If .Thread("太字").Thread("SubItem").DataValue("Value") = "True" Then
					aDwAnnotation.Attributes.FontStyleBold.Value = XDW_TOGGLE.XDW_TOGGLE_ON
				End If
				' 文字セットの設定
				aDwAnnotation.Attributes.FontCharSet.Value = CInt(.Thread("文字セット").Thread("SubItem").DataValue("Value"))
			End If
		End With
	End If

	' Red and blue bytes are swapped for both colours, e.g. &H0000FF becomes &HFF0000.
	aDwAnnotation.Attributes.ForeColor.Value = CInt(AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(lSelfData.Thread("cboPasteAnnoTextForeColor").DataValue("SelectedValue")))
	aDwAnnotation.Attributes.BackColor.Value = CInt(AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(lSelfData.Thread("cboPasteAnnoTextBackColor").DataValue("SelectedValue")))
	If lSelfData.Thread("chkPasteAnnoTextWordWrap").DataValue("Checked") = "True" Then
		' Width and height are written only with word wrap on; without it they are left as
		' the annotation has them.
		aDwAnnotation.Attributes.WordWrap.Value = XDW_WW.XDW_WW_ON
		aDwAnnotation.Attributes.Width.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextWordWrapWidth").DataValue("Text"))
		aDwAnnotation.Attributes.Height.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextWordWrapHeight").DataValue("Text"))
		aDwAnnotation.Attributes.TextAutoResizeHeight.Ja = lSelfData.Thread("chkPasteAnnoTextWordWrapAutoHeight").DataValue("Checked")
	End If
	' CInt throws unless the selected direction value is numeric.
	aDwAnnotation.Attributes.TextDirection.Value = CInt(lSelfData.Thread("cboPasteAnnoTextDirection").DataValue("SelectedValue"))

	aDwAnnotation.Attributes.TextOrientation.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextOrientation").DataValue("Text"))
	aDwAnnotation.Attributes.TextSpacing.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextSpacing").DataValue("Text"))
	aDwAnnotation.Attributes.LineSpace.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextLineSpace").DataValue("Text"))
	aDwAnnotation.Attributes.TextTopMargin.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextTopMargin").DataValue("Text"))
	aDwAnnotation.Attributes.TextRightMargin.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextRightMargin").DataValue("Text"))
	aDwAnnotation.Attributes.TextBottomMargin.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextBottomMargin").DataValue("Text"))
	aDwAnnotation.Attributes.TextLeftMargin.Ja = ParseMacro(mCurrent.Thread("txtPasteAnnoTextLeftMargin").DataValue("Text"))
	SetCommonAttribute(aDwPage, aDwAnnotation, "chkPasteAnnoTextHold")

	' The empty check runs after every other attribute, so when it throws, the annotation
	' already exists on the page and is passed to the handler.
	Dim lFormat As String = ParseMacro(lSelfData.Thread("txtPasteAnnoTextFormat").DataValue("Text"))
	If lFormat = "" Then
		' The detail shows the text before macro replacement, so an empty result can be
		' traced to the macro that produced it.
		Throw New AppException("貼り付けるテキストが空文字です。") With {
			.TitleMessage = "エラー",
			.DetailMessage = "マクロ置換前の値 [" & lSelfData.Thread("txtPasteAnnoTextFormat").DataValue("Text") & "]"}
	End If
    aDwAnnotation.Attributes.Text.Value = lFormat

    aDwAnnotation.FitOnPage = lSelfData.Thread("chkPasteAnnoTextInside").DataValue("Checked") = "True"
	
End Sub


  ''' <summary>
  ''' Only X and Y are taken from the settings; both are macro-expanded before use.
  ''' </summary>
  Private Overloads Sub SetPosition(ByVal aDwPage As DocuWorksPage, ByVal aInitialData As XDW_AA_TEXT_INITIAL_DATA)
    Dim lSelfData As TreeDBClass = mCurrent
    Dim lX As String = ParseMacro(lSelfData.Thread("txtPasteAnnoTextX").DataValue("Text"))
    Dim lY As String = ParseMacro(lSelfData.Thread("txtPasteAnnoTextY").DataValue("Text"))
    SetPosition(aDwPage, aInitialData, lX, lY)
  End Sub
End Class

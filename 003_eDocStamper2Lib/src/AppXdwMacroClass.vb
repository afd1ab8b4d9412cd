Imports BelvoRo
Imports BelvoRo.DocuWorksAPI

''' <summary>
''' Runs the DocuWorks (XDW) macros for the macro engine in mAppMacro. Macro dispatches by name to
''' private handlers. Each handler checks its argument count and format first. It then checks that
''' the named document or process is registered in DataManager, then calls the DocuWorks API. Read
''' results are written into a user-data thread. Every handler either returns an empty string or
''' throws AppException.
''' </summary>
Public Class AppXdwMacroClass

	'================================================================================
	'	プライベート フィールド
	'================================================================================
	Private mAppMacro As AppMacroClass

	''' <summary>
	''' Shared by every instance. Only XDW_GET is listed here, so it is the only name added to the
	''' tokenizer's reserved words, even though Macro also accepts the other XDW_ names.
	''' </summary>
	Private Shared mReservedWord As New Dictionary(Of String, Boolean) From {
		{"XDW_GET", True}
		}


	'================================================================================
	'	コンストラクタ
	'================================================================================
	Public Sub New(aAppMacro As AppMacroClass)

		'// コンストラクタ処理
		mAppMacro = aAppMacro
		'// 専用予約語をStringTokenizerに追加
		mAppMacro.StringTokenizer.ReservedWordList.Add(mReservedWord)
	End Sub


	'================================================================================
	'	パブリック メソッド
	'================================================================================
	'

	''' <summary>
	''' XDWマクロを実行
	''' </summary>
	''' <param name="vMacroName">マクロ名</param>
	''' <param name="vArray">引数</param>
	''' <returns>文字列（実行されたマクロの戻り値）</returns>
	Public Function Macro(vMacroName As String, vArray As ArrayList) As String

		'// 受け取ったマクロを判別し、実行する
		Select Case vMacroName
			' The cases are matched exactly and are case-sensitive. Each handler receives the
			' whole argument list unchanged and does its own count check.
			Case "XDW_GET"								'// XDWファイルより属性取得
				Macro = XdwGet(vArray)
			Case "XDW_DOCUMENT_INFO"
				Macro = GetDocumentInfo(vArray)
			Case "XDW_PAGE_INFO"
				Macro = GetPageInfo(vArray)
			Case "XDW_PAGE_COLOR_INFO"
				Macro = GetPageColorInfo(vArray)
			Case "XDW_DELETE_PAGE"
				Macro = DeletePage(vArray)
			Case "XDW_INSERT_DOCUMENT"
				Macro = InsertDocument(vArray)
			Case "XDW_THUMBNAIL_IMAGE"
				Macro = ThumbnailImage(vArray)
			Case "XDW_GET_ANNOTATION_INFO"
				Macro = GetAnnotationInfo(vArray)
			Case "XDW_REMOVE_ANNOTATION"
				Macro = RemoveAnnotation(vArray)
			Case "XDW_GET_TEXT_ANNOTATION_ATTRIBUTE"
				Macro = GetTextAnnotationAttribute(vArray)
			Case "XDW_SET_TEXT_ANNOTATION_ATTRIBUTE"
				Macro = SetTextAnnotationAttribute(vArray)
			Case "XDW_GET_BITMAP_ANNOTATION_ATTRIBUTE"
				Macro = GetBitmapAnnotationAttribute(vArray)
			Case "XDW_SET_BITMAP_ANNOTATION_ATTRIBUTE"
				Macro = SetBitmapAnnotationAttribute(vArray)
			Case "XDW_PASTE_TEXT_ANNOTATION"
				Macro = AddTextAnnotation(vArray)
			Case "XDW_PASTE_BITMAP_ANNOTATION"
				Macro = AddBitmapAnnotation(vArray)
			' An unknown macro name is not an error here: it yields an empty string, and the
			' caller decides what that means.
			Case Else
				Macro = ""
		End Select

	End Function

	'================================================================================
	'	プライベート メソッド
	'================================================================================
	''' <summary>
	''' XDW_GETマクロ
	''' </summary>
	''' <param name="vArray">引渡数字列</param>
	''' <returns>成功、失敗</returns>
	Private Function XdwGet(vArray As ArrayList) As String

		' XDW_GET takes a single selector name, and its result is the macro's return value, unlike
		' the other XDW macros, which write into user data and return an empty string.
		Dim tName As String = ""

		' Only the first argument is read, and any extra arguments are ignored. An empty list
		' makes the ArrayList indexer throw ArgumentOutOfRangeException before the Select is
		' reached.
		tName = vArray(0).ToString
		Select Case tName
			Case "PageLoopCount"
				XdwGet = GetPageLoopCount()
			Case "AnnotationLoopCount"
				XdwGet = GetAnnotationLoopCount()
			Case Else
				' Any selector other than the two loop counters is rejected, and the offending
				' name is quoted in the message.
				Throw New AppException("XDW_GETマクロの引数で指定された名前が未定義です。名前=""" + tName + """")
		End Select
	End Function
	'----------------------------------------------------------------------
	Private Function GetPageLoopCount() As String

		' Typed as Object because the walk visits both loop classes and finally the AppExecClass
		' root.
		Dim pProcObject As Object

		' Starts at the node that is running now and climbs outward, so in nested page loops the
		' innermost enclosing page loop wins.
		pProcObject = mAppMacro.AppExec.CurrentProcObject
		Do While Not TypeOf pProcObject Is AppExecClass
			If TypeOf pProcObject Is AppLoopXdwPageClass Then
				Return CType(pProcObject, AppLoopXdwPageClass).LoopCount.ToString
			End If
			' Every node passed on the way up must be an AppBaseFunctionClass so that its Parrent
			' can be followed. The climb stops when it reaches the AppExecClass root.
			pProcObject = CType(pProcObject, AppBaseFunctionClass).Parrent
		Loop
		' Reached when no page loop encloses the current node, for example when XDW_GET is used at
		' top level. The empty string then becomes the macro result.
		Return ""
	End Function
	'----------------------------------------------------------------------
	Private Function GetAnnotationLoopCount() As String

		' Same upward walk as GetPageLoopCount, except that it stops at the nearest annotation
		' loop.
		Dim pProcObject As Object

		pProcObject = mAppMacro.AppExec.CurrentProcObject
		Do While Not TypeOf pProcObject Is AppExecClass
			If TypeOf pProcObject Is AppLoopXdwAnnotationClass Then
				' LoopCount is converted to text because every macro result is a string.
				Return CType(pProcObject, AppLoopXdwAnnotationClass).LoopCount.ToString
			End If
			pProcObject = CType(pProcObject, AppBaseFunctionClass).Parrent
		Loop
		' No enclosing annotation loop was found, so the result is empty rather than an error.
		Return ""
	End Function
	'----------------------------------------------------------------------
	Private Function GetDocumentInfo(aArgument As ArrayList) As String

		' Two arguments are expected: the name of an open-document process and the name of the
		' user-data thread that receives the fields.
		Const MACRO_NAME As String = "XDW_DOCUMENT_INFO"
		Dim pDwInfo As XDW_DOCUMENT_INFO
		Dim pUserDataFormat As DataClass
		Dim pDwDocumentName As String

		' This count check and the open-document check below both run before the Try, so their
		' AppExceptions reach the caller without the generic error prefix.
		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		pDwDocumentName = CStr(aArgument(0))
		Me.ExistsXdwOpenProc(pDwDocumentName, MACRO_NAME)

		Try
			' The document is looked up by its process name. That key was just confirmed by
			' ExistsXdwOpenProc, so a typo fails there with a clearer message.
			pDwInfo = mAppMacro.DataManager.GetDocuWorks().Documents(pDwDocumentName).Info
			' CreateThread gives the user-data thread into which each AddData call below stores
			' one value under the given key, such as "Pages".
			pUserDataFormat = mAppMacro.UserData.CreateThread(aArgument(1).ToString)
			'// ページ数
			pUserDataFormat.AddData(pDwInfo.Pages.Ja, "Pages")
			'// バージョン
			pUserDataFormat.AddData(pDwInfo.Version.Ja, "Version")
			'// 複合機から読み込まれたデータかを表す整数値（0または1）。1なら複合機から読み込んだデータ。
			pUserDataFormat.AddData(pDwInfo.OriginalData.Ja, "OriginalData")
			'// ドキュメントタイプ
			pUserDataFormat.AddData(pDwInfo.DocType.Ja, "DocType")
			'// 現在の状態と権限（0:複合機から読み込んだ状態（未変換）、1:XDWのみ（読込みのみ）、2:ドキュメントの変更も含めて編集可能）
			pUserDataFormat.AddData(pDwInfo.Permission.Ja, "Permission")
			'// 全アノテーションの表示・非表示の状態（0:非表示、1:表示、-1:混在）
			pUserDataFormat.AddData(pDwInfo.ShowAnnotations.Ja, "ShowAnnotations")
			'// 子文書の数
			pUserDataFormat.AddData(pDwInfo.Documents.Ja, "Documents")
			'// 表紙色
			pUserDataFormat.AddData(pDwInfo.BinderColor.Ja, "BinderColor")
			'// 表紙形状
			pUserDataFormat.AddData(pDwInfo.BinderSize.Ja, "BinderSize")

			' Success gives an empty macro result. The caller reads the values from the user-data
			' thread instead.
			Return ""
		Catch ex As DocuWorksException
			' DocuWorksExceptionProc always throws, so the Return that follows only completes the
			' code path and is never reached.
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			' Any other failure, for example a missing key or a null Info, is re-thrown as
			' AppException with the macro name and the original message.
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	Private Function GetPageInfo(aArgument As ArrayList) As String

		' PageCommon accepts either (process, userdata) inside a page loop or (process, page,
		' userdata) with an explicit page. pArrayIndex tells which argument holds the user-data
		' name.
		Const MACRO_NAME As String = "XDW_PAGE_INFO"
		Dim pDwInfo As XDW_PAGE_INFO_EX
		Dim pUserDataFormat As DataClass
		Dim pDwPage As DocuWorksPage = Nothing
		Dim pDwDocumentName As String = ""
		Dim pUserDataName As String = ""
		Dim pPageNo As Integer = 0
		Dim pArrayIndex As Integer

		' PageCommon fills the document name, the page number, the page object and the index of
		' the next argument through ByRef parameters, and throws on any validation failure.
		Call Me.PageCommon(aArgument, MACRO_NAME, pDwDocumentName, pPageNo, pDwPage, pArrayIndex)

		' This is the argument at index 1 in the two-argument form or index 2 in the
		' three-argument form. For example, ("Open1", "3", "PInfo") reads "PInfo".
		pUserDataName = aArgument(pArrayIndex).ToString

		Try
			' Info is read once into pDwInfo, and all the fields below come from that single
			' snapshot.
			pDwInfo = pDwPage.Info
			pUserDataFormat = mAppMacro.UserData.CreateThread(pUserDataName)
			' The keys match the field names, so a script reads each value back by name from the
			' user-data thread.
			pUserDataFormat.AddData(pDwInfo.Width.Ja, "Width")								'// ページの幅（mm単位）
			pUserDataFormat.AddData(pDwInfo.Height.Ja, "Height")							'// ページの高さ（mm単位）
			pUserDataFormat.AddData(pDwInfo.PageType.Ja, "PageType")						'// ページの形式
			pUserDataFormat.AddData(pDwInfo.HorRes.Ja, "HorRes")							'// 水平方向の解像度
			pUserDataFormat.AddData(pDwInfo.VerRes.Ja, "VerRes")							'// 垂直方向の解像度
			pUserDataFormat.AddData(pDwInfo.CompressType.Ja, "CompressType")				'// ページの画像圧縮タイプ
			pUserDataFormat.AddData(pDwInfo.Annotations.Ja, "Annotations")					'// アノテーションの数
			pUserDataFormat.AddData(pDwInfo.Degree.Ja, "Degree")							'// 回転角度
			pUserDataFormat.AddData(pDwInfo.OrgWidth.Ja, "OrgWidth")						'// ページサイズの幅(mm単位)
			pUserDataFormat.AddData(pDwInfo.OrgHeight.Ja, "OrgHeight")						'// ページサイズの高さ(mm単位)
			pUserDataFormat.AddData(pDwInfo.OrgHorRes.Ja, "OrgHorRes")						'// ページサイズの水平解像度
			pUserDataFormat.AddData(pDwInfo.OrgVerRes.Ja, "OrgVerRes")						'// ページサイズ垂直解像度
			pUserDataFormat.AddData(pDwInfo.ImageWidth.Ja, "ImageWidth")					'// 実画像の幅（ピクセル単位）
			pUserDataFormat.AddData(pDwInfo.ImageHeight.Ja, "ImageHeight")					'// 実画像の高さ（ピクセル単位）
			' The result is empty; the page fields are in the user data.
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	Private Function GetPageColorInfo(aArgument As ArrayList) As String

		' Same argument forms as XDW_PAGE_INFO, but only the page's color information is stored.
		Const MACRO_NAME As String = "XDW_PAGE_COLOR_INFO"
		Dim pDwInfo As XDW_PAGE_COLOR_INFO
		Dim pUserDataFormat As DataClass
		Dim pDwPage As DocuWorksPage = Nothing
		Dim pDwDocumentName As String = ""
		Dim pUserDataName As String = ""
		Dim pPageNo As Integer = 0
		Dim pArrayIndex As Integer

		' Resolves the target page either from an explicit page number or from the page loop now
		' running for the given process.
		Call Me.PageCommon(aArgument, MACRO_NAME, pDwDocumentName, pPageNo, pDwPage, pArrayIndex)

		pUserDataName = aArgument(pArrayIndex).ToString

		Try
			' ColorInfo is a separate query from Info, so this macro does not fill the size or
			' resolution fields.
			pDwInfo = pDwPage.ColorInfo
			pUserDataFormat = mAppMacro.UserData.CreateThread(pUserDataName)
			'// ページがカラーかどうかを表す整数。1なら白黒
			pUserDataFormat.AddData(pDwInfo.Color.Ja, "Color")
			'// 画像色深度
			pUserDataFormat.AddData(pDwInfo.ImageDepth.Ja, "ImageDepth")
			' The result is empty; Color and ImageDepth are stored in the named thread.
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	''' <summary>
	''' ページ指定に関わる処理の共通部
	''' </summary>
	''' <param name="argument">引数</param>
	''' <param name="macroName">マクロ名</param>
	''' <param name="procName">処理名</param>
	''' <param name="page">ページ番号</param>
	''' <param name="dwPage">ページオブジェクト</param>
	''' <param name="nextIndex">引数でのページの次の項目</param>
	Private Sub PageCommon(argument As ArrayList, macroName As String, ByRef procName As String, ByRef page As Integer, ByRef dwPage As DocuWorksPage, ByRef nextIndex As Integer)

		' Holds the DocuWorks root object; it is only needed when an explicit page number is
		' given.
		Dim pDw As DocuWorks = Nothing

		' Accepts exactly 2 or 3 arguments. With 1 or 4 arguments it throws before any document
		' lookup is made.
		If argument.Count < 2 OrElse 3 < argument.Count Then Throw New AppException(macroName + "マクロの引数は2つ又は3つ指定してください。")
		' The first argument is the process name. It is written back to the caller through
		' procName, which some callers store in a variable with a different role name.
		procName = CStr(argument(0))
		' The argument count alone decides the form: three means the middle argument is a page
		' number, and two means the current loop page is used.
		If argument.Count = 3 Then
			'// 3パラメータ
			If Not UInteger.TryParse(CStr(argument(1)), page) Then Throw New AppException(macroName + "マクロの引数(ページ)は数字を指定してください。")
			' With an explicit page the caller's own argument starts at index 2. For example,
			' ("Open1", "2", "C:\t.bmp") gives page 2 and nextIndex 2.
			nextIndex = 2
		Else
			'// 2パラメータ
			nextIndex = 1
		End If

		' Runs after the argument parsing, so a bad page number is reported before an unknown
		' process name.
		Call ExistsXdwOpenProc(procName, macroName)
		Try
			pDw = mAppMacro.DataManager.GetDocuWorks
			If argument.Count = 3 Then
				' The parsed number is passed straight to Pages, and any range check on it is left
				' to the DocuWorks wrapper.
				dwPage = pDw.Documents(procName).Pages(page)
			Else
				'// 現在実行中がページのループかを調べる（処理名で判断）
				If mAppMacro.DataManager.ExistsTypeByName(procName, AppDataManagerClass.enumObjectTypeByName.DwPage) = False Then
					' In the two-argument form the process must have registered a current page
					' object; otherwise there is no page to act on.
					Throw New AppException(macroName + "マクロの引数で指定された処理のループ処理がないためカレントのページを取得できません。ページのループの中に記述するか、マクロの引き数にページを指定してください。 処理名=""" + procName + """")
				End If
				' Gets the page that the enclosing page loop of this process is visiting now.
				dwPage = mAppMacro.DataManager.GetDwPageByName(procName)
			End If

		Catch ex As DocuWorksException
			' Always throws, so dwPage is never left as Nothing when a DocuWorks error occurs.
			DocuWorksExceptionProc(ex, macroName)
		Catch ex As Exception
			' Other failures, including an AppException raised inside this Try, are caught here
			' and re-wrapped with the macro-name prefix.
			Throw New AppException(macroName + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Sub
	'----------------------------------------------------------------------
	Private Function DeletePage(aArgument As ArrayList) As String

		' Two arguments are expected: the open-document process name and the number of the page to
		' delete.
		Const MACRO_NAME As String = "XDW_DELETE_PAGE"
		Dim pDocumentName As String
		Dim pPageNo As UInteger


		' Deleting needs an explicit page. There is no form that uses the current loop page.
		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		pDocumentName = CStr(aArgument(0))
		' An unsigned parse rejects negative numbers and non-numeric text. For example, "-1"
		' throws here and "0" passes on to the API.
		If UInteger.TryParse(CStr(aArgument(1)), pPageNo) = False Then Throw New AppException(MACRO_NAME + "マクロの引数(ページ)は数字を指定してください。")
		Call Me.ExistsXdwOpenProc(pDocumentName, MACRO_NAME)
		Try
			' CInt of a UInteger above Integer.MaxValue throws OverflowException, which the
			' generic Catch turns into an AppException.
			mAppMacro.DataManager.GetDocuWorks.Documents(pDocumentName).Pages.Remove(CInt(pPageNo))
			' A success message naming the deleted page is written through the macro engine's Msg
			' output.
			mAppMacro.Msg.MessageOut(MACRO_NAME + "マクロ : Page " & pPageNo & "を削除しました。", "正常", "")
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'-----------------------------------------------------------------------
	Private Function InsertDocument(aArgument As ArrayList) As String

		' Three arguments are expected: the open-document process name, a page number or "BOTTOM",
		' and the path of the document to insert.
		Const MACRO_NAME As String = "XDW_INSERT_DOCUMENT"
		Dim pDw As DocuWorks
		Dim pDocumentName As String
		Dim pPageNo As UInteger

		' An exact count of three is required; there is no default insert position.
		If aArgument.Count <> 3 Then Throw New AppException(MACRO_NAME + "マクロの引数は3つ指定してください。")
		pDocumentName = CStr(aArgument(0))
		'// ページを検索する
		If aArgument(1) = "BOTTOM" OrElse UInteger.TryParse(CStr(aArgument(1)), pPageNo) Then
		Else
			' Reached when the middle argument is neither "BOTTOM" nor an unsigned integer. The
			' empty Then branch means the valid cases fall through.
			Throw New AppException(MACRO_NAME + "マクロの引数(ページ)は正の整数を指定してください。")
		End If
		' The target document must be open under this process name before any insertion is
		' attempted.
		Call Me.ExistsXdwOpenProc(pDocumentName, MACRO_NAME)

		Try
			pDw = mAppMacro.DataManager.GetDocuWorks
			If aArgument(1) = CStr("BOTTOM") Then
				' BOTTOM maps to one past the current page count, so inserting into a 5-page
				' document targets page 6 and appends.
				pPageNo = CType(pDw.Documents(pDocumentName).Info.Pages.Value + 1, UInteger)
			End If
			' The third argument is passed unchanged as the source path, and it is echoed in the
			' success message below.
			pDw.Documents(pDocumentName).Pages.Insert(CType(pPageNo, Integer), CStr(aArgument(2)))
			mAppMacro.Msg.MessageOut(MACRO_NAME + "マクロ : Page " & pPageNo & "に" & CStr(aArgument(2)) & "を挿入しました。", "正常", "")
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'--------------------------------------------------------------------------------
	Private Function ThumbnailImage(aArgument As ArrayList) As String

		' Uses PageCommon's two forms, and the last argument is the output file path for the
		' thumbnail.
		Const MACRO_NAME As String = "XDW_THUMBNAIL_IMAGE"
		Dim pDwPage As DocuWorksPage = Nothing
		Dim pUserDataName As String = ""
		Dim pFilePath As String = ""
		Dim pPageNo As Integer = 0
		Dim pLastIndex As Integer


		' The process name comes back in pUserDataName, but only the page object and the next
		' index are used afterwards.
		Call Me.PageCommon(aArgument, MACRO_NAME, pUserDataName, pPageNo, pDwPage, pLastIndex)

		' This is the file path that ToThumbnailImageFile writes the page thumbnail to.
		pFilePath = aArgument(pLastIndex).ToString

		Try
			' Produces no user data: the only effect is the image file written by the DocuWorks
			' wrapper.
			pDwPage.ToThumbnailImageFile(pFilePath)
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	Private Function GetAnnotationInfo(aArgument As ArrayList) As String

		' Two arguments are expected: the name of an annotation-producing process and the
		' user-data thread that receives the fields.
		Const MACRO_NAME As String = "XDW_GET_ANNOTATION_INFO"
		Dim pDwAnnotation As DocuWorksAnnotation
		Dim pUserDataFormat As DataClass

		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		' Unlike the page macros, this checks that the name is registered in DataManager at all,
		' not that it is an open document.
		Call Me.ExistsXdwProc(aArgument.Item(0).ToString, MACRO_NAME)

		Try
			'// アノテーション取得
			pDwAnnotation = mAppMacro.DataManager.GetDwAnotationByName(aArgument.Item(0).ToString)
			' The four annotation fields are stored under the keys AnnotationType, Width, Height
			' and ChildAnnotations.
			pUserDataFormat = mAppMacro.UserData.CreateThread(aArgument(1).ToString)
			pUserDataFormat.AddData(pDwAnnotation.Info.AnnotationType.Ja, "AnnotationType")
			pUserDataFormat.AddData(pDwAnnotation.Info.Width.Ja, "Width")
			pUserDataFormat.AddData(pDwAnnotation.Info.Height.Ja, "Height")
			pUserDataFormat.AddData(pDwAnnotation.Info.ChildAnnotations.Ja, "ChildAnnotations")
			' The result is empty; the annotation info is in the named thread.
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	Private Function RemoveAnnotation(aArgument As ArrayList) As String

		' Two arguments are expected: the annotation process name and the number of the annotation
		' to remove from that process's search-result collection.
		Const MACRO_NAME As String = "XDW_REMOVE_ANNOTATION"
		Dim pAnnotationNo As UInteger

		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		' The name is checked before the number is parsed, so an unknown process is reported
		' first.
		Call Me.ExistsXdwProc(aArgument.Item(0).ToString, MACRO_NAME)
		' Negative or non-numeric numbers are rejected here. Large values overflow in the CInt
		' below and are wrapped by the generic Catch.
		If UInteger.TryParse(CStr(aArgument(1)), pAnnotationNo) = False Then Throw New AppException(MACRO_NAME + "マクロの引数(アノテーション番号)は数字を指定してください。")
		Try
			'// アノテーション削除
			mAppMacro.DataManager.GetDwAnotationSearchResultCollectionByName(aArgument.Item(0).ToString).Remove(CInt(pAnnotationNo))
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	''' <summary>
	''' アノテーションからテキスト属性取得する
	''' </summary>
	''' <param name="aArgument">引数</param>
	Private Function GetTextAnnotationAttribute(aArgument As ArrayList) As String

		' Two arguments are expected: the annotation process name and the user-data thread that
		' receives every text attribute.
		Const MACRO_NAME As String = "XDW_GET_TEXT_ANNOTATION_ATTRIBUTE"
		Dim pDwAnnotation As DocuWorksAnnotation
		Dim pUserDataFormat As DataClass

		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		Me.ExistsXdwProc(aArgument.Item(0).ToString, MACRO_NAME)

		Try
			pDwAnnotation = mAppMacro.DataManager.GetDwAnotationByName(aArgument.Item(0).ToString)
			' Thrown inside the Try, so the Catch clauses below handle it, not the caller
			' directly.
			If pDwAnnotation.Info.AnnotationType.Value <> XDW_AID.XDW_AID_TEXT Then Throw New AppException("アノテーションの種類がテキストではありません。")
			pUserDataFormat = mAppMacro.UserData.CreateThread(aArgument(1).ToString)
			' Keys are the XDW_ATN enum member names from ToString, for example "XDW_ATN_TEXT".
			' These are the same keys the setter methods look up, so the output of a get can be
			' used as input to a set.
			pUserDataFormat.AddData(pDwAnnotation.Attributes.Text.Ja, XDW_ATN.XDW_ATN_TEXT.ToString)								'// テキスト
			pUserDataFormat.AddData(pDwAnnotation.Attributes.Height.Ja, XDW_ATN.XDW_ATN_HEIGHT.ToString)							'// アノテーションの高さ
			pUserDataFormat.AddData(pDwAnnotation.Attributes.Width.Ja, XDW_ATN.XDW_ATN_WIDTH.ToString)								'// アノテーションの幅
			pUserDataFormat.AddData(pDwAnnotation.Attributes.HorPos.Ja, XDW_ATN.XDW_ATN_HOR_POS.ToString)							'// アノテーションの水平位置
			pUserDataFormat.AddData(pDwAnnotation.Attributes.VerPos.Ja, XDW_ATN.XDW_ATN_VER_POS.ToString)							'// アノテーションの垂直位置
			pUserDataFormat.AddData(pDwAnnotation.Attributes.FontName.Ja, XDW_ATN.XDW_ATN_FONT_NAME.ToString)						'// フォント
			pUserDataFormat.AddData(pDwAnnotation.Attributes.FontStyle.Ja, XDW_ATN.XDW_ATN_FONT_STYLE.ToString)						'// フォントスタイル
			pUserDataFormat.AddData(pDwAnnotation.Attributes.FontSize.Ja, XDW_ATN.XDW_ATN_FONT_SIZE.ToString)						'// フォントサイズ
			pUserDataFormat.AddData(pDwAnnotation.Attributes.ForeColor.Ja, XDW_ATN.XDW_ATN_FORE_COLOR.ToString)						'// 前景色
			pUserDataFormat.AddData(pDwAnnotation.Attributes.BackColor.Ja, XDW_ATN.XDW_ATN_BACK_COLOR.ToString)						'// 背景色
			pUserDataFormat.AddData(pDwAnnotation.Attributes.WordWrap.Ja, XDW_ATN.XDW_ATN_WORD_WRAP.ToString)						'// wordwrap
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextDirection.Ja, XDW_ATN.XDW_ATN_TEXT_DIRECTION.ToString)				'// テキストの方向
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextOrientation.Ja, XDW_ATN.XDW_ATN_TEXT_ORIENTATION.ToString)			'// テキストの方向(縦横）
			pUserDataFormat.AddData(pDwAnnotation.Attributes.LineSpace.Ja, XDW_ATN.XDW_ATN_LINE_SPACE.ToString)						'// 行間隔
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextSpacing.Ja, XDW_ATN.XDW_ATN_TEXT_SPACING.ToString)					'// 文字間隔
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextTopMargin.Ja, XDW_ATN.XDW_ATN_TEXT_TOP_MARGIN.ToString)			'// テキストの上の空白
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextLeftMargin.Ja, XDW_ATN.XDW_ATN_TEXT_LEFT_MARGIN.ToString)			'// テキストの左の空白
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextBottomMargin.Ja, XDW_ATN.XDW_ATN_TEXT_BOTTOM_MARGIN.ToString)		'// テキストの下の空白
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextRightMargin.Ja, XDW_ATN.XDW_ATN_TEXT_RIGHT_MARGIN.ToString)		'// テキストの右の空白
			pUserDataFormat.AddData(pDwAnnotation.Attributes.TextAutoResizeHeight.Ja, XDW_ATN.XDW_ATN_TEXT_AUTO_RESIZE_HEIGHT.ToString)	'// 長方形の高さを自動調整する
			' The result is empty; all twenty attribute values are in the user data.
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	''' <summary>
	''' アノテーションにテキスト属性を設定する
	''' </summary>
	''' <param name="aArgument">引数</param>
	Private Function SetTextAnnotationAttribute(aArgument As ArrayList) As String

		' Two arguments are expected: the annotation process name and the user-data thread that
		' holds the attributes to apply.
		Const MACRO_NAME = "XDW_SET_TEXT_ANNOTATION_ATTRIBUTE"
		Dim pDwAnnotation As DocuWorksAnnotation

		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		Me.ExistsXdwProc(aArgument.Item(0).ToString, MACRO_NAME)
		Try
			pDwAnnotation = mAppMacro.DataManager.GetDwAnotationByName(aArgument.Item(0).ToString)
			' The type is checked before any attribute is written, so a bitmap annotation is left
			' unchanged.
			If pDwAnnotation.Info.AnnotationType.Value <> XDW_AID.XDW_AID_TEXT Then Throw New AppException("アノテーションの種類がテキストではありません。")
			' Passing False means that HorPos and VerPos from the user data are applied along with
			' the text attributes.
			Call Me.SetTextAnnotationAttribute(aArgument.Item(1).ToString, pDwAnnotation, MACRO_NAME, False)
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	''' <summary>
	''' アノテーションからビットマップ属性を取得する
	''' </summary>
	''' <param name="aArgument">引数</param>
	Private Function GetBitmapAnnotationAttribute(aArgument As ArrayList) As String

		' Reads only the two position attributes of a bitmap annotation into the named thread.
		Const MACRO_NAME As String = "XDW_GET_BITMAP_ANNOTATION_ATTRIBUTE"
		Dim pDwAnnotation As DocuWorksAnnotation
		Dim pUserDataFormat As DataClass

		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		Me.ExistsXdwProc(aArgument.Item(0).ToString, MACRO_NAME)

		Try

			pDwAnnotation = mAppMacro.DataManager.GetDwAnotationByName(aArgument.Item(0).ToString)
			' An annotation of another type is rejected before the user-data thread is created.
			If pDwAnnotation.Info.AnnotationType.Value <> XDW_AID.XDW_AID_BITMAP Then Throw New AppException("アノテーションの種類がビットマップではありません。")
			pUserDataFormat = mAppMacro.UserData.CreateThread(aArgument(1).ToString)
			' The keys are XDW_ATN names, so SetBitmapAnnotationAttribute can read these values
			' back unchanged.
			pUserDataFormat.AddData(pDwAnnotation.Attributes.HorPos.Ja, XDW_ATN.XDW_ATN_HOR_POS.ToString)	'// アノテーションの水平位置
			pUserDataFormat.AddData(pDwAnnotation.Attributes.VerPos.Ja, XDW_ATN.XDW_ATN_VER_POS.ToString)	'// アノテーションの垂直位置
			Return ""

		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	''' <summary>
	''' アノテーションにビットマップ属性を設定する
	''' </summary>
	''' <param name="aArgument">引数</param>
	Private Function SetBitmapAnnotationAttribute(aArgument As ArrayList) As String

		' Two arguments are expected: the bitmap annotation process name and the user-data thread
		' that holds the new positions.
		Const MACRO_NAME = "XDW_SET_BITMAP_ANNOTATION_ATTRIBUTE"
		Dim pDwAnnotation As DocuWorksAnnotation

		If aArgument.Count <> 2 Then Throw New AppException(MACRO_NAME + "マクロの引数は2つ指定してください。")
		Me.ExistsXdwProc(aArgument.Item(0).ToString, MACRO_NAME)
		Try
			pDwAnnotation = mAppMacro.DataManager.GetDwAnotationByName(aArgument.Item(0).ToString)
			' The type check runs before the helper, so positions are never written to a
			' non-bitmap annotation.
			If pDwAnnotation.Info.AnnotationType.Value <> XDW_AID.XDW_AID_BITMAP Then Throw New AppException("アノテーションの種類がビットマップではありません。")
			' The helper applies only the position keys that exist in the thread, and leaves
			' missing ones unchanged.
			Call Me.SetBitmapAnnotationAttribute(aArgument.Item(1).ToString, pDwAnnotation, MACRO_NAME)
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	'----------------------------------------------------------------------
	''' <summary>
	''' ビットマップアノテーションの貼り付け
	''' </summary>
	''' <param name="aArgument">引数</param>
	Private Function AddBitmapAnnotation(aArgument As ArrayList) As String

		' Uses PageCommon to choose the target page. The last argument names a user-data thread,
		' not a file.
		Const MACRO_NAME As String = "XDW_PASTE_BITMAP_ANNOTATION"
		' A fresh initial-data object is created on each call, so no values carry over from an
		' earlier paste.
		Dim pDwBitmapInit As New XDW_AA_BITMAP_INITIAL_DATA
		Dim pDwPage As DocuWorksPage = Nothing
		Dim pUserDataName As String = ""
		Dim pFilePath As String = ""
		Dim pPageNo As Integer = 0
		Dim pLastIndex As Integer

		Call Me.PageCommon(aArgument, MACRO_NAME, pUserDataName, pPageNo, pDwPage, pLastIndex)

		' Despite the variable name, this value is passed on as the user-data name holding
		' ImagePath and the optional positions.
		pFilePath = aArgument(pLastIndex).ToString

		Try
			' Fills the initial data before Add. A missing thread or a missing ImagePath throws,
			' and then nothing is pasted.
			Me.SetBitmapAnnotationInitialData(pFilePath, pDwBitmapInit, MACRO_NAME)
			' The new annotation returned by Add is not kept, because bitmap pastes set no further
			' attributes.
			pDwPage.Annotations.Add(pDwBitmapInit)
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	''' <summary>
	''' Copies the image path and the optional positions from a user-data thread into bitmap initial
	''' data. ImagePath is the only required key.
	''' </summary>
	Private Sub SetBitmapAnnotationInitialData(aUserDataName As String, aInitialData As XDW_AA_BITMAP_INITIAL_DATA, aMacroName As String)

		Dim pUserData As DataClass

		' A missing thread is an error here, not an empty default, because there would be no image
		' to paste.
		If mAppMacro.UserData.Exists(aUserDataName) = False Then
			Throw New AppException(aMacroName + "マクロの引数(属性格納用ユーザーデータ名)で指定されたユーザーデータ""" + aUserDataName + """が存在しません。")
		Else
			pUserData = mAppMacro.UserData.Thread(aUserDataName)
			' ImagePath is assigned through Value, while the positions below are assigned through
			' Ja.
			If pUserData.Exists("ImagePath") Then
				'// ファイルパス
				aInitialData.ImagePath.Value = pUserData.DataValue("ImagePath")
			Else
				Throw New AppException(aMacroName + "マクロの引数(属性格納用ユーザーデータ名)で指定されたユーザーデータ(" + aUserDataName + ")に""ImagePath""が存在しません。")
			End If
			' A position key that is absent leaves that initial-data field at its default.
			If pUserData.Exists(XDW_ATN.XDW_ATN_HOR_POS.ToString) Then
				'// アノテーションの水平位置
				aInitialData.HorPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_HOR_POS.ToString)
			End If
			If pUserData.Exists(XDW_ATN.XDW_ATN_VER_POS.ToString) Then
				'// アノテーションの垂直位置
				aInitialData.VerPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_VER_POS.ToString)
			End If
		End If
		' Clears the local reference at the end of the normal path. The error branch throws before
		' reaching it.
		pUserData = Nothing
	End Sub
	''' <summary>
	''' Applies HorPos and VerPos from a user-data thread to an existing bitmap annotation. Any
	''' other keys in the thread are ignored.
	''' </summary>
	Private Sub SetBitmapAnnotationAttribute(aUserDataName As String, aDwAnnotation As DocuWorksAnnotation, aMacroName As String)

		Dim pUserData As DataClass

		' The thread must exist even if it would contain no position keys.
		If mAppMacro.UserData.Exists(aUserDataName) = False Then
			Throw New AppException(aMacroName + "マクロの引数(属性格納用ユーザーデータ名)で指定されたユーザーデータ""" + aUserDataName + """が存在しません。")
		Else
			pUserData = mAppMacro.UserData.Thread(aUserDataName)
			' Each position is written only when its key is present, so a thread with only
			' XDW_ATN_HOR_POS moves the annotation horizontally only.
			If pUserData.Exists(XDW_ATN.XDW_ATN_HOR_POS.ToString) Then aDwAnnotation.Attributes.HorPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_HOR_POS.ToString) '// アノテーションの水平位置
			If pUserData.Exists(XDW_ATN.XDW_ATN_VER_POS.ToString) Then aDwAnnotation.Attributes.VerPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_VER_POS.ToString) '// アノテーションの垂直位置
		End If
		pUserData = Nothing

	End Sub
	'----------------------------------------------------------------------
	''' <summary>
	''' テキストアノテーションの貼り付け
	''' </summary>
	''' <param name="aArgument">引数</param>
	Private Function AddTextAnnotation(aArgument As ArrayList) As String

		' Uses PageCommon for the page. The last argument names the user-data thread that supplies
		' both the position and the text attributes.
		Const MACRO_NAME As String = "XDW_PASTE_TEXT_ANNOTATION"
		Dim pDwTextInit As New XDW_AA_TEXT_INITIAL_DATA
		Dim pDwPage As DocuWorksPage = Nothing
		Dim pUserDataName As String = ""
		Dim pFilePath As String = ""
		Dim pPageNo As Integer = 0
		Dim pLastIndex As Integer

		' Resolves the page first, so argument-count and page errors come before any user-data
		' lookup.
		Call Me.PageCommon(aArgument, MACRO_NAME, pUserDataName, pPageNo, pDwPage, pLastIndex)

		' The variable name says path, but it holds the user-data name for both the initial-data
		' call and the attribute call below.
		pFilePath = aArgument(pLastIndex).ToString
		Try
			'// アノテーションの初期データを設定
			Call Me.SetTextAnnotationInitialData(pFilePath, pDwTextInit, MACRO_NAME)
			'// アノテーションの追加
			Dim pDwAnnotation As DocuWorksAnnotation = pDwPage.Annotations.Add(pDwTextInit)
			'// アノテーションの属性を設定
			Call Me.SetTextAnnotationAttribute(pFilePath, pDwAnnotation, MACRO_NAME, True)
			' The order is initial data, then Add, then attributes. Attributes can only be set on
			' the annotation object that Add returns.
			Return ""
		Catch ex As DocuWorksException
			DocuWorksExceptionProc(ex, MACRO_NAME)
			Return ""
		Catch ex As Exception
			Throw New AppException(MACRO_NAME + "マクロでエラーが発生しました。 " + ex.Message)
		End Try

	End Function
	''' <summary>
	''' Puts only the position keys into the text initial data, so the annotation is created at the
	''' requested place.
	''' </summary>
	Private Sub SetTextAnnotationInitialData(aUserDataName As String, aInitialData As XDW_AA_TEXT_INITIAL_DATA, aMacroName As String)

		Dim pUserData As DataClass

		' A missing thread throws before Add is called, so no empty annotation is left on the
		' page.
		If mAppMacro.UserData.Exists(aUserDataName) = False Then
			Throw New AppException(aMacroName + "マクロの引数(属性格納用ユーザーデータ名)で指定されたユーザーデータ""" + aUserDataName + """が存在しません。")
		Else
			pUserData = mAppMacro.UserData.Thread(aUserDataName)
			' Positions are optional, and an absent key keeps the default initial-data position.
			If pUserData.Exists(XDW_ATN.XDW_ATN_HOR_POS.ToString) Then aInitialData.HorPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_HOR_POS.ToString) '// アノテーションの水平位置
			If pUserData.Exists(XDW_ATN.XDW_ATN_VER_POS.ToString) Then aInitialData.VerPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_VER_POS.ToString) '// アノテーションの垂直位置
		End If
		pUserData = Nothing

	End Sub
	''' <summary>
	''' Copies every text attribute key found in the thread onto the annotation. aXyWithOut=True
	''' skips the positions because AddTextAnnotation already set them through the initial data.
	''' </summary>
	Private Sub SetTextAnnotationAttribute(aUserDataName As String, aDwAnnotation As DocuWorksAnnotation, aMacroName As String, aXyWithOut As Boolean)

		Dim pUserData As DataClass

		If mAppMacro.UserData.Exists(aUserDataName) = False Then
			Throw New AppException(aMacroName + "マクロの引数(属性格納用ユーザーデータ名)で指定されたユーザーデータ""" + aUserDataName + """が存在しません。")
		Else
			pUserData = mAppMacro.UserData.Thread(aUserDataName)

			' False is passed by the SET macro, which must move the annotation itself. True is
			' passed after a paste.
			If aXyWithOut = False Then
				If pUserData.Exists(XDW_ATN.XDW_ATN_HOR_POS.ToString) Then aDwAnnotation.Attributes.HorPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_HOR_POS.ToString) '// アノテーションの水平位置
				If pUserData.Exists(XDW_ATN.XDW_ATN_VER_POS.ToString) Then aDwAnnotation.Attributes.VerPos.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_VER_POS.ToString) '// アノテーションの垂直位置
			End If
			' Each attribute is set only when its key exists, so a partial thread changes only the
			' listed attributes.
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT.ToString) Then aDwAnnotation.Attributes.Text.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT.ToString) 'テキスト
			If pUserData.Exists(XDW_ATN.XDW_ATN_FONT_NAME.ToString) Then aDwAnnotation.Attributes.FontName.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_FONT_NAME.ToString) 'フォント
			If pUserData.Exists(XDW_ATN.XDW_ATN_FONT_STYLE.ToString) Then aDwAnnotation.Attributes.FontStyle.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_FONT_STYLE.ToString) 'フォントスタイル
			If pUserData.Exists(XDW_ATN.XDW_ATN_FONT_SIZE.ToString) Then aDwAnnotation.Attributes.FontSize.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_FONT_SIZE.ToString) 'フォントサイズ
			If pUserData.Exists(XDW_ATN.XDW_ATN_FORE_COLOR.ToString) Then aDwAnnotation.Attributes.ForeColor.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_FORE_COLOR.ToString) '前景色
			If pUserData.Exists(XDW_ATN.XDW_ATN_BACK_COLOR.ToString) Then aDwAnnotation.Attributes.BackColor.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_BACK_COLOR.ToString) '背景色
			If pUserData.Exists(XDW_ATN.XDW_ATN_WORD_WRAP.ToString) Then aDwAnnotation.Attributes.WordWrap.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_WORD_WRAP.ToString) 'wordwrap
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_DIRECTION.ToString) Then aDwAnnotation.Attributes.TextDirection.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_DIRECTION.ToString) 'テキストの方向
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_ORIENTATION.ToString) Then aDwAnnotation.Attributes.TextOrientation.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_ORIENTATION.ToString) 'テキストの方向(縦横）
			If pUserData.Exists(XDW_ATN.XDW_ATN_LINE_SPACE.ToString) Then aDwAnnotation.Attributes.LineSpace.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_LINE_SPACE.ToString) '行間隔
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_SPACING.ToString) Then aDwAnnotation.Attributes.TextSpacing.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_SPACING.ToString) '文字間隔
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_TOP_MARGIN.ToString) Then aDwAnnotation.Attributes.TextTopMargin.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_TOP_MARGIN.ToString) 'テキストの上の空白
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_RIGHT_MARGIN.ToString) Then aDwAnnotation.Attributes.TextRightMargin.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_RIGHT_MARGIN.ToString) 'テキストの右の空白
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_BOTTOM_MARGIN.ToString) Then aDwAnnotation.Attributes.TextBottomMargin.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_BOTTOM_MARGIN.ToString) 'テキストの下の空白
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_LEFT_MARGIN.ToString) Then aDwAnnotation.Attributes.TextLeftMargin.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_LEFT_MARGIN.ToString) 'テキストの左の空白
			If pUserData.Exists(XDW_ATN.XDW_ATN_TEXT_AUTO_RESIZE_HEIGHT.ToString) Then aDwAnnotation.Attributes.TextAutoResizeHeight.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_TEXT_AUTO_RESIZE_HEIGHT.ToString) '長方形の高さを自動調整する
			' This test reads WordWrap and TextOrientation after the assignments above, so values
			' from the same thread decide whether Width and Height are applied.
			If (aDwAnnotation.Attributes.WordWrap.Value = XDW_WW.XDW_WW_WORD) AndAlso (aDwAnnotation.Attributes.TextOrientation.Value = XDW_ATN_TEXT_ORIENTATION.Horizontal) Then
				'// 自動折り返し が「単語」の場合は、アノテ長方形の幅を指定できるので設定
				'// また、テキストの方向(横書き)の場合のみ幅を指定できる
				If pUserData.Exists(XDW_ATN.XDW_ATN_WIDTH.ToString) Then aDwAnnotation.Attributes.Width.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_WIDTH.ToString) 'アノテーションの幅
				' When the wrap or orientation condition fails, Width and Height in the thread are
				' ignored without an error.
				If pUserData.Exists(XDW_ATN.XDW_ATN_HEIGHT.ToString) Then aDwAnnotation.Attributes.Height.Ja = pUserData.DataValue(XDW_ATN.XDW_ATN_HEIGHT.ToString) 'アノテーションの高さ
			End If
		End If
		pUserData = Nothing

	End Sub
	'----------------------------------------------------------------------
	Private Sub ExistsXdwOpenProc(aProcName As String, aMacroName As String)

		' The "DocuWorks" name must be registered in DataManager first. Without it the macro is
		' reported as needing an open XDW document.
		If mAppMacro.DataManager.ExistsName("DocuWorks") Then
			' The process name must be a key of the open Documents collection, so any other
			' registered name is rejected.
			If mAppMacro.DataManager.GetDocuWorks.Documents.ContainsKey(aProcName) = False Then
				Throw New AppException(aMacroName + "マクロの引数で指定された処理名が見つかりません。処理名=""" + aProcName + """")
			End If
		Else
			Throw New AppException(aMacroName + "マクロを使用する場合はXDW文書オープンが必要です。")
		End If
	End Sub
	'----------------------------------------------------------------------
	Private Sub ExistsXdwProc(aProcName As String, aMacroName As String)

		' Same prerequisite as ExistsXdwOpenProc, but any registered name passes, which lets
		' annotation process names through.
		If mAppMacro.DataManager.ExistsName("DocuWorks") Then
			If mAppMacro.DataManager.ExistsName(aProcName) = False Then
				Throw New AppException(aMacroName + "マクロの引数で指定された処理名が見つかりません。処理名=""" + aProcName + """")
			End If
		Else
			Throw New AppException(aMacroName + "マクロを使用する場合はXDW文書オープンが必要です。")
		End If
	End Sub
	'----------------------------------------------------------------------
	Private Sub DocuWorksExceptionProc(aDwEx As DocuWorksException, aMacroName As String)

		' Always throws. It turns the DocuWorks error into an AppException whose DwApi holds the
		' API message and whose DetailMessage names the failing class and method.
		Throw New AppException(aMacroName + "マクロでエラーが発生しました。 " + aDwEx.ErrorMessageSituation) With {
			.DwApi = aDwEx.ErrorMessage,
			.DetailMessage = aDwEx.ClassName + "." + aDwEx.MethodName
			}

	End Sub

End Class

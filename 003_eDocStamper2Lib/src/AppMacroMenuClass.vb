Imports System
Imports System.Windows.Forms

''' <summary>
''' Context menu that offers macro snippets for text boxes. Choosing an item pastes text into the
''' text box that has focus.
''' </summary>
Public Class AppMacroMenuClass
	Inherits BaseContextMenuClass

	''' <summary>
	''' Settings tree, read to list global data names and to check whether a Home entry exists.
	''' </summary>
	Dim mSettingData As TreeDBClass
	''' <summary>
	''' Tree control, used to enumerate the sequential number names and loop file type names.
	''' </summary>
	Dim mTreeCtrl As TreeAndPanelContorlForTreeDBClass

	Public Sub New(ByVal aForm As Form, ByVal aSettingData As TreeDBClass, ByVal aTreeCtrl As TreeAndPanelContorlForTreeDBClass)
		MyBase.New(aForm)

		mSettingData = aSettingData
		mTreeCtrl = aTreeCtrl
	End Sub


	''' <summary>
	''' Builds the "マクロ" submenu with nested groups. For each AddMenu call the label describes the
	''' macro, and the last argument is the bare macro text. Global data and sequential number
	''' entries are read from the settings each time this runs, so the menu reflects the settings
	''' current at build time. vNode may be Nothing.
	''' </summary>
	Public Sub AddCustomMenuOfTextBox(ByVal vNode As TreeNode)
		Dim vSubMenu As ToolStripMenuItem
		Dim vNestedSubMenu As ToolStripMenuItem
		Dim vLoopFileTypeList As ArrayList
		Dim vSeqNoList As ArrayList

		With mContextMenuStrip
			' メニュー項目「マクロ」の追加
			vSubMenu = AddSubMenu(.Items, "Sub1", "マクロ")

			' メニュー項目「日付」の追加
			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "Date", "日付")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "StartDate1", "処理開始日時取得 {%START_DATE(処理名,書式文字列[,オプション])}", "{%START_DATE(処理名,書式文字列[,オプション])}")
			' The sample in the label comes from Format(Now(), ...) when the menu is built, not
			' when it is clicked. For example, the yyyyMMdd_HHmmss_fff pattern shows 8 digits, an
			' underscore, 6 digits, an underscore and 3 digits.
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "StartDate2", "処理開始日時取得 yyyy/MM/dd   例:" & Format(Now(), "yyyy/MM/dd"), "{%START_DATE(処理名,yyyy/MM/dd)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "StartDate3", "処理開始日時取得 yyyyMMdd_HHmmss_fff  例:" & Format(Now(), "yyyyMMdd_HHmmss_fff"), "{%START_DATE(処理名,yyyyMMdd_HHmmss_fff)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Date1", "日付取得 {%DATE(書式文字列[,オプション])}", "{%DATE(書式文字列[,オプション])}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Date2", "日付取得 yyyy/MM/dd   例:" & Format(Now(), "yyyy/MM/dd"), "{%DATE(yyyy/MM/dd)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Date3", "日付取得 yyyyMMdd   例:" & Format(Now(), "yyyyMMdd"), "{%DATE(yyyyMMdd)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Date4", "日付取得 yyyy/MM/dd HH:mm:ss   例:" & Format(Now(), "yyyy/MM/dd HH:mm:ss"), "{%DATE(yyyy/MM/dd HH:mm:ss)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Date5", "日付取得 yyyyMMdd_HHmmss   例:" & Format(Now(), "yyyyMMdd_HHmmss"), "{%DATE(yyyyMMdd_HHmmss)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Date6", "日付取得 yyyyMMdd_HHmmss_fff  例:" & Format(Now(), "yyyyMMdd_HHmmss_fff"), "{%DATE(yyyyMMdd_HHmmss_fff)}")


			' メニュー項目「処理中ファイル」の追加
			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "AboutFile", "処理中ファイル関連")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FileName", "ファイル名 {%GET(FileName)}", "{%GET(FileName)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FolderPath", "フォルダパス {%GET(FolderPath)}", "{%GET(FolderPath)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FolderName", "フォルダ名 {%GET(FolderName)}", "{%GET(FolderName)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FullPathFileName", "フルパスファイル名 {%GET(FullPathFileName)}", "{%GET(FullPathFileName)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FullPathFiles", "フルパスファイルリスト {%GET(FullPathFiles)}", "{%GET(FullPathFiles)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FileNameWithoutExtension", "拡張子を除いたファイル名 {%GET(FileNameWithoutExtension)}", "{%GET(FileNameWithoutExtension)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "LastWriteTime", "更新日時 {%GET(LastWriteTime)}", "{%GET(LastWriteTime)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "MoveFile", "移動ファイル {%GET(MoveFile,ファイル移動1)}", "{%GET(MoveFile,ファイル移動1)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "MoveFiles", "移動ファイルリスト {%GET(MoveFiles,ファイル移動1)}", "{%GET(MoveFiles,ファイル移動1)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "CopyFile", "コピーファイル {%GET(CopyFile,ファイルコピー1)}", "{%GET(CopyFile,ファイルコピー1)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "CopyFiles", "コピーファイルリスト {%GET(CopyFiles,ファイルコピー1)}", "{%GET(CopyFiles,ファイルコピー1)}")

			' メニュー項目「状態」の追加
			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "AboutStatus", "状態取得関連")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "SettingName", "設定名 {%GET(SettingName)}", "{%GET(SettingName)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "ProcName", "処理名 {%GET(ProcName)}", "{%GET(ProcName)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FileCount", "ファイル数 {%GET(FileCount)}", "{%GET(FileCount)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "FileLoopCount", "ファイルループカウンタ {%GET(FileLoopCount)}", "{%GET(FileLoopCount)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "PageLoopCount", "XDW文書ページループカウンタ {%XDW_GET(PageLoopCount)}", "{%XDW_GET(PageLoopCount)}")

			' メニュー項目「グローバルデータ」の追加
			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "GlobalData", "グローバルデータ")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "GetGlobalData", "グローバルデータ取得 {%GET_GLOBAL_DATA(名前)}", "{%GET_GLOBAL_DATA(名前)}")
			' One entry is added per key under Home\HomeType\livGlobalDataList\ListViewItem. If
			' HomeType is absent, only the generic entry above appears. Every one of these items
			' shares the name "GetGlobalData".
			With mSettingData.Thread("Home")
				If .Exists("HomeType") Then
					With .Thread("HomeType").Thread("livGlobalDataList").Thread("ListViewItem")
						For Each vKey As String In .Keys
							AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "GetGlobalData", "グローバルデータ取得 {%GET_GLOBAL_DATA(" & vKey & ")}", "{%GET_GLOBAL_DATA(" & vKey & ")}")
						Next
					End With
				End If
			End With

			' メニュー項目「連番」の追加
			vSeqNoList = New ArrayList
			With mSettingData
				If .Exists("Home") Then
					' Collects names tagged SequentialNumberType from the
					' \Home\SequentialNumberList node downward. When there is no Home entry the
					' list stays empty, and no named sequence entries are added.
					mTreeCtrl.FindTagEnumerateNamesFromTopToDown("SequentialNumberType", mTreeCtrl.GetNode("\Home\SequentialNumberList"), vSeqNoList)
				End If
			End With

			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "SequentialNumber", "連番")
			' The generic entry is always added, even when Home is absent.
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "SequentialNumber", "連番取得とカウントアップ {%GET_SEQ_NO_AND_COUNT_UP(連番設定名[,リセット判定日時処理名])}", "{%GET_SEQ_NO_AND_COUNT_UP(連番設定名[,リセット判定日時処理名])}")
			With mSettingData
				If .Exists("Home") Then
					' ループファイルタイプ名を取得(vNodeがnothingの場合は取得しない)
					vLoopFileTypeList = New ArrayList
					' When vNode is Nothing the loop file type list stays empty, so each sequence
					' gets only its one-argument entry.
					If vNode IsNot Nothing Then
						mTreeCtrl.FindTagEnumerateNames("LoopFileType", vNode, vLoopFileTypeList)
					End If

					' Each sequence gets one entry without a reset argument, plus one entry per
					' loop file type. For example, 2 sequences and 3 loop file types give 2 × (1 +
					' 3) = 8 entries, after the generic one.
					For Each vSequentialNumberTypeName As String In vSeqNoList
						AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "SequentialNumber", "連番取得とカウントアップ {%GET_SEQ_NO_AND_COUNT_UP(" & vSequentialNumberTypeName & ")}", "{%GET_SEQ_NO_AND_COUNT_UP(" & vSequentialNumberTypeName & ")}")
						For Each vLoopFileTypeName As String In vLoopFileTypeList
							AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "SequentialNumber", "連番取得とカウントアップ {%GET_SEQ_NO_AND_COUNT_UP(" & vSequentialNumberTypeName & "," & vLoopFileTypeName & ")}", "{%GET_SEQ_NO_AND_COUNT_UP(" & vSequentialNumberTypeName & "," & vLoopFileTypeName & ")}")
						Next
					Next
					' The GET_LAST_SEQ_NO entries appear only when Home exists, unlike the generic
					' count-up entry.
					AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "SequentialNumber", "最後の連番取得 {%GET_LAST_SEQ_NO(連番設定名)}", "{%GET_LAST_SEQ_NO(連番設定名)}")
					For Each vSequentialNumberTypeName As String In vSeqNoList
						AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "SequentialNumber", "最後の連番取得 {%GET_LAST_SEQ_NO(" & vSequentialNumberTypeName & ")}", "{%GET_LAST_SEQ_NO(" & vSequentialNumberTypeName & ")}")
					Next
				End If
			End With

			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "Control", "制御")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "If", "条件 {%IF(条件,真,偽)}", "{%IF(条件,真,偽)}")
			' The LOOP snippet is inserted literally as shown, with L1 and 9 in place.
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Loop", "繰り返し {%LOOP L1 9()}", "{%LOOP L1 9()}")

			' メニュー項目「文字列結合」の追加
			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "String", "文字列操作")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Trim", "両端スペース削除 {%TRIM(対象文字列)}", "{%TRIM(対象文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Len", "文字長 {%LEN(文字列)}", "{%LEN(文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Left", "左部分取得 {%LEFT(文字列,文字数)}", "{%LEFT(文字列,文字数)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Right", "右部分取得 {%RIGHT(文字列,文字数)}", "{%RIGHT(文字列,文字数)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Mid", "部分取得 {%MID(対象文字列,開始位置,文字数)}", "{%MID(対象文字列,開始位置,文字数)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "ToUpper", "大文字変換 {%TO_UPPER(文字列)}", "{%TO_UPPER(文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "ToLower", "小文字変換 {%TO_LOWER(文字列)}", "{%TO_LOWER(文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Replace", "置換 {%REPLACE(対象文字列,置換対象文字列,置換文字列)}", "{%REPLACE(対象文字列,置換対象文字列,置換文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "RegexReplace", "正規表現置換 {%REGEX_REPLACE(対象文字列,置換対象文字列,置換文字列)}", "{%REGEX_REPLACE(対象文字列,置換対象文字列,置換文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "RegexCapture", "正規表現文字取得(簡易) {%REGEX_CAPTURE(正規表現,文字列,[オプション])}", "{%REGEX_CAPTURE(正規表現,文字列,[オプション])}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "Format", "フォーマット {%FORMAT(値,書式文字列)}", "{%FORMAT(値,書式文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "String", "文字列複製 {%STRING(文字列,繰り返し回数)}", "{%STRING(文字列,繰り返し回数)}")

			' メニュー項目「その他」の追加
			vNestedSubMenu = AddSubMenu(vSubMenu.DropDownItems, "Other", "その他")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "MesageBox", "メッセージBOX {%MSGBOX(文字列)}", "{%MSGBOX(文字列)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "RaiseError", "エラー出力 {%RAISE_ERROR(エラーメッセージ)}", "{%RAISE_ERROR(エラーメッセージ)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "WriteLog", "ログ出力 {%WRITE_LOG(メッセージ)}", "{%WRITE_LOG(メッセージ)}")
			AddMenu(AddressOf Custom01_Click, vNestedSubMenu.DropDownItems, "WriteErrorLog", "エラーログ出力 {%WRITE_ERROR_LOG(メッセージ)}", "{%WRITE_ERROR_LOG(メッセージ)}")

		End With
	End Sub

	''' <summary>
	''' Shared click handler for every macro item. It pastes the clicked item's Tag text into the
	''' control returned by GetActiveControl for the form's active control. sender is accessed
	''' late-bound.
	''' </summary>
	Friend Sub Custom01_Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim vControl As Control

		vControl = GetActiveControl(mForm.ActiveControl)
		' The check compares the exact runtime type name. A control whose type name is not
		' "TextBox", such as a RichTextBox or a class derived from TextBox, is ignored and nothing
		' is pasted.
		If vControl.GetType().Name = "TextBox" Then
			PasteText(CType(vControl, TextBox), sender.tag.ToString)
		End If
	End Sub
End Class

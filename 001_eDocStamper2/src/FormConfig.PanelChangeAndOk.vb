' Manages the configuration form's right-hand panel and its save and load paths. When the tree
' control reports a panel change, the handler builds that node type's panel once, records it in
' mPanelLoadFlag, and attaches macro context menus to the panel's text boxes. A separate
' initialize event then fills the controls from the node. On OK, the tree and the selected node's
' panel are written into mSetting, the shared sequential-number files are saved, and mSetting is
' committed before the dialog closes. LoadSeqNumberSetting reads each shared file's number and
' last reset day into the settings tree and keeps the values as read in mSeqNumberDataWhenOpened.
Imports eDocStamper2Lib


Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    'パネルを変更した後に行う処理
    Private Sub mTreeCtrl_eChangePanel(ByVal vName As String, ByVal vNode As System.Windows.Forms.TreeNode) Handles mTreeCtrl.eChangePanel
        ' The macro menus are rebuilt on every call, ahead of the loaded-flag check, so this
        ' happens even for panels already built. If building throws, ErrorMessage shows the error
        ' and vName is not added to mPanelLoadFlag, so that type is built again on its next
        ' selection.
        Try

            'マクロメニューをコレクションに追加
            Call CreateContextMenuMacro()
            Call CreateContextMenuMacroInConfig()

            ' Panels are built once per type name; later changes to a node of the same type skip
            ' both creation and the menu assignments below.
            If mPanelLoadFlag.ContainsKey(vName) = True Then Return

            'タグをチェック
            Select Case vName
                Case "HomeType"
                    CreatePanelHome()
                    If mTabPageManager Is Nothing Then
                        mTabPageManager = New TabPageManagerClass(tabCommon)  'パネルのロード時に一度だけ生成する
                    End If

                    'ログファイルパスの共通マクロの設定
                    txtCommonLogFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtCommonErrLogFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "ScheduleListType"
                    CreatePanelScheduleList()
                Case "ScheduleType"
                    CreatePanelSchedule()

                    '監視フォルダパスのマクロ設定
                    txtWatchFolder.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "SequentialNumberListType"
                    CreatePanelSequentialNumberList()
                Case "SequentialNumberType"
                    CreatePanelSequentialNumber()

                    '連番設定の共通マクロ設定
                    txtSeqNumberStep.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtSeqNumberInit.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtSeqNumberLimit.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtSeqNumberLength.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    ' The share-file path box gets the in-config macro menu, unlike the other
                    ' sequential-number fields, which get the general macro menu.
                    txtSeqNumberShareFilePath.ContextMenuStrip = mMacroInConfigContextMenu.ContextMenuStrip

                Case "BatchListType"
                    CreatePanelBatchList()
                Case "BatchType"
                    CreatePanelBatch()

                    'フォルダパスのブラウザマクロ設定
                    txtBatchErrLogFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtBatchLogFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip


                Case "LoopFileType"
                    CreatePanelLoop()

                    'フォルダパスのブラウザマクロ設定
                    txtLoopFileUntil.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                ' Move and copy share the panel made by CreatePanelMoveCopy. The sibling key is
                ' flagged here and vName is flagged at the end, so selecting either type later
                ' returns early instead of building the shared panel twice.
                Case "FileMoveType"
                    CreatePanelMoveCopy()
                    mPanelLoadFlag.Add("FileCopyType", True)  '下の処理でロードが重複する為加えておく

                    '移動元フォルダ、移動先フォルダパスのブラウザマクロ設定
                    txtMoveCopyFolderTo.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtMoveCopyRename.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "FileCopyType"
                    CreatePanelMoveCopy()
                    mPanelLoadFlag.Add("FileMoveType", True)  '下の処理でロードが重複する為加えておく

                    '移動元フォルダ、移動先フォルダパスのブラウザマクロ設定
                    txtMoveCopyFolderTo.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtMoveCopyRename.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                ' The delete-file, If-then, If-else and close panels, like the list panels, are
                ' only built; this handler gives none of their text boxes a macro menu.
                Case "DeleteFileType"
                    CreatePanelDeleteFile()
                Case "MacroType"
                    CreatePanelMacro()

                    'マクロソースのマクロ設定
                    txtMacroSource.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                Case "IfType"
                    CreatePanelIf()

                    'マクロ条件のマクロ設定
                    txtIfCondition.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "IfThenType"
                    CreatePanelIfThen()
                Case "IfElseType"
                    CreatePanelIfElse()
                Case "OpenXdwType"
                    CreatePanelOpenXdw()

                    '入力ファイルパスのマクロ設定
                    txtOpenXdwInputFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "CloseXdwType"
                    CreatePanelCloseXdw()
                Case "LoopXdwPageType"
                    CreatePanelLoopXdwPage()

                    'ループファイルパスの設定
                    txtLoopXdwPageUntil.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "PasteAnnoTextType"
                    CreatePanelPasteAnnoText()

                    'マクロ定義の設定
                    txtPasteAnnoTextPage.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextFormat.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextX.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextY.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextWordWrapWidth.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextWordWrapHeight.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextOrientation.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextLineSpace.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextSpacing.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextTopMargin.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextRightMargin.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextBottomMargin.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoTextLeftMargin.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip


                Case "PasteAnnoQrType"
                    CreatePanelPasteAnnoQr()

                    'マクロ定義の設定
                    txtPasteAnnoQrPage.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoQrText.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoQrX.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoQrY.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoQrCellSize.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoQrMargin.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoQrDpi.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip


                Case "PasteAnnoImageType"
                    CreatePanelPasteAnnoImage()

                    'マクロ定義の設定
                    txtPasteAnnoImagePage.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoImageFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoImageX.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoImageY.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "PasteAnnoRectType"
                    CreatePanelPasteAnnoRect()

                    'マクロ定義の設定
                    txtPasteAnnoRectPage.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoRectX.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoRectY.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoRectWidth.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoRectHeight.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoRectBorderWidth.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "PasteAnnoStraightLineType"
                    CreatePanelPasteAnnoStraightLine()

                    'マクロ定義の設定
                    txtPasteAnnoStraightLinePage.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoStraightLineX.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoStraightLineY.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoStraightLineHorVec.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoStraightLineVerVec.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip
                    txtPasteAnnoStraightLineBorderWidth.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "PrintXdwType"
                    CreatePanelPrintXdw()

                    '入力ファイルパスのマクロ設定
                    txtPrintXdwInputFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

                Case "ImagingXdwType"
                    CreatePanelImagingXdw()

                    '入力ファイルパスのマクロ設定
                    txtImagingXdwInputFile.ContextMenuStrip = mMacroContextMenu.ContextMenuStrip

            End Select

            ' Mono's TextBox shows its own menu ahead of the macro menu until ContextMenu is cleared.
            ClearTextBoxMenu(SplitContainer1.Panel2.Controls)

            'パネルをロードしたフラグをたてる
            Call mPanelLoadFlag.Add(vName, True)

        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first, so text boxes inside nested containers of Panel2 are
    ''' reached. Only text boxes that already have a ContextMenuStrip lose their ContextMenu; boxes
    ''' without a macro menu keep theirs.
    ''' </summary>
    Private Sub ClearTextBoxMenu(ByVal aControls As Control.ControlCollection)
        For Each c As Control In aControls
            If TypeOf c Is TextBox AndAlso c.ContextMenuStrip IsNot Nothing Then c.ContextMenu = Nothing
            ' Recursion runs for every control, not only containers; a control with no children
            ' returns at once.
            ClearTextBoxMenu(c.Controls)
        Next
    End Sub

    '初期化処理
    Private Sub mTreeCtrl_eInitializePanel(ByVal vName As String, ByVal vNode As System.Windows.Forms.TreeNode, ByVal vCurrnetPath As TreeDBClass) Handles mTreeCtrl.eInitializePanel
        Try
            ' The status label is cleared before every initialization, so a message left by the
            ' previous node does not stay on screen.
            ToolStripStatusLabel1.Text = ""

            'タグをチェック
            Select Case vName
                Case "HomeType"
                    Call InitializeControlOnHomeType(vNode)

                Case "ScheduleType"
                    Call InitializeControlOnScheduleType(vNode)

                Case "SequentialNumberType"
                    Call InitializeControlOnSequentialNumberType(vNode)

                Case "BatchListType"
                    Call InitializeControlOnBatchListType(vNode)

                Case "BatchType"
                    Call InitializeControlOnBatchType(vNode)

                Case "LoopFileType"
                    Call InitializeControlOnLoopFileType(vNode)

                Case "FileMoveType"
                    Call InitializeControlOnFileMoveType(vNode)

                Case "FileCopyType"
                    Call InitializeControlOnFileCopyType(vNode)

                Case "MacroType"
                    Call InitializeControlOnMacroType(vNode)

                Case "IfType"
                    Call InitializeControlOnIfType(vNode)

                ' If-then and If-else nodes have no controls to fill, so the handler leaves at
                ' once. Types with no case here, such as the list and delete-file types, also get
                ' no initialization.
                Case "IfThenType"
                    Return

                Case "IfElseType"
                    Return

                Case "OpenXdwType"
                    Call InitializeControlOnOpenXdwType(vNode)

                Case "CloseXdwType"
                    Call InitializeControlOnCloseXdwType(vNode)

                Case "LoopXdwPageType"
                    Call InitializeControlOnLoopXdwPageType(vNode)

                Case "PasteAnnoTextType"
                    ' The text, rectangle and straight-line annotation initializers also receive
                    ' vCurrnetPath; the others get only the node.
                    Call InitializeControlOnPanelPasteAnnoTextType(vNode, vCurrnetPath)

                Case "PasteAnnoQrType"
                    Call InitializeControlOnPanelPasteAnnoQrType(vNode)

                Case "PasteAnnoImageType"
                    Call InitializeControlOnPanelPasteAnnoImageType(vNode)

                Case "PasteAnnoRectType"
                    Call InitializeControlOnPanelPasteAnnoRectType(vNode, vCurrnetPath)

                Case "PasteAnnoStraightLineType"
                    Call InitializeControlOnPanelPasteAnnoStraightLineType(vNode, vCurrnetPath)

                Case "PrintXdwType"
                    Call InitializeControlOnPrintXdwType(vNode)

                Case "ImagingXdwType"
                    Call InitializeControlOnImagingXdwType(vNode)

            End Select

        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

    'OKボタン
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' The tree is saved into mSetting before the selected node's panel is saved through
            ' mTreeCtrl. Both write only to mSetting, which is committed further down; if either
            ' throws, Commit is skipped and the form stays open.
            Call (New TreeViewSaveLoadForTreeDBClass(TreeView1, Nothing) With {.TreeData = mSetting}).Save(Nothing)
            Call mTreeCtrl.SavePanelOfSelectedNode(Me, mSetting, TreeView1.SelectedNode)

            ' A failure saving the shared sequential-number file is reported but does not stop the
            ' OK path: the rest of mSetting is still committed and the dialog still closes with
            ' OK.
            Try
                '連番共有ファイル
                Call SaveSeqNumberShare()
            Catch ex As Exception
                Try
                    ' Throwing and catching the AppException here hands ErrorMessage a message for
                    ' the user, with the underlying exception's text kept in DetailMessage.
                    Throw New AppException("連番共有ファイルの保存でエラーが発生しました。連番共有ファイルのパスやアクセス権を確認してください。連番設定は保存されません。") With {.DetailMessage = ex.Message}
                Catch ex2 As Exception
                    Call ErrorMessage(ex2)
                End Try
            End Try

            Call mSetting.Commit()   'NOTE:コンフィグフォームを閉じる時にコミットする

            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

    '連番設定の共通ファイル読込
    Private Sub LoadSeqNumberSetting()
        ' Reads each shared sequential-number file named in the settings and copies its stored
        ' values into the matching node; without a Home thread nothing is read. Exceptions from
        ' reading a file are rethrown to the caller after rollback.
        If mSetting.Exists("Home") = True Then

            '連番設定の収集
            Dim mSeqNumberCategoryList As TreeDBClass = mSetting.Thread("Home").Thread("SequentialNumberList")
            For Each key In mSeqNumberCategoryList.Keys
                ' Only entries holding child threads are treated as nodes; plain data values under
                ' SequentialNumberList are skipped.
                If mSeqNumberCategoryList.DataType(key) = TreeDBClass.eDataType.ThreadsList Then

                    'ノードタイプをチェック
                    Dim mTypeNodeTmp As TreeDBClass = mSeqNumberCategoryList.Thread(key)
                    If mTypeNodeTmp.Exists("Tag") = True Then
                        ' Entries are matched by their Tag value. The name read from the parent's
                        ' Text keys both maps and the thread inside the shared file.
                        If mTypeNodeTmp.DataValue("Tag") = "SequentialNumberType" Then
                            Dim mSeqNumberTypeNode As TreeDBClass = mTypeNodeTmp.Thread("SequentialNumberType")

                            '連番設定名
                            Dim mSeqNumberName As String = mSeqNumberTypeNode.Parent.DataValue("Text")

                            'IsSeqNumberShareがtrueならパスをチェック
                            If mSeqNumberTypeNode.Thread("chkSeqNumberShare").DataValue("Checked") = "True" Then
                                Dim FilePath As String = ""
                                Dim DirPath As String = ""
                                Dim IsAccess As Boolean = True
                                ' A failure in macro expansion or path parsing leaves DirPath
                                ' empty and IsAccess False. An empty or missing directory also
                                ' fails Directory.Exists, so such an entry is skipped without any
                                ' message.
                                Try
                                    FilePath = ParseMacro(mSeqNumberTypeNode.Thread("txtSeqNumberShareFilePath").DataValue("Text"))
                                    DirPath = System.IO.Path.GetDirectoryName(FilePath)
                                Catch ex As Exception
                                    IsAccess = False
                                End Try
                                If System.IO.Directory.Exists(DirPath) = False Then IsAccess = False

                                If IsAccess = True Then
                                    Dim SeqNumberSetting As New TreeDBClass(FilePath, 256)
                                    ' The path is recorded before reading, so it stays in
                                    ' mSeqNumberSettingPath even if the read below throws.
                                    Call mSeqNumberSettingPath.Add(mSeqNumberName, FilePath)

                                    Try
                                        SeqNumberSetting.BeginTransaction()
                                        ' CreateThread lets a name missing from the file be read
                                        ' as empty values. The transaction around it is rolled
                                        ' back on both the success and the failure path, never
                                        ' committed.
                                        Dim mSeqNumber As TreeDBClass = SeqNumberSetting.CreateThread("連番").CreateThread(mSeqNumberName)
                                        ' LastResetDay receives the value stored under 番号, and
                                        ' LastReadDay receives the value under 最終リセット日.
                                        Dim LastResetDay As String = mSeqNumber.DataValue("番号")
                                        Dim LastReadDay As String = mSeqNumber.DataValue("最終リセット日")
                                        If LastResetDay = "" Then LastResetDay = "1"
                                        SeqNumberSetting.Rollback()

                                        ' The snapshot joins number and reset day with an
                                        ' underscore. Example: a file holding no number and no
                                        ' reset day gives "1_", because the empty number was
                                        ' replaced by "1" above.
                                        mSeqNumberDataWhenOpened.Add(mSeqNumberName, LastResetDay & "_" & LastReadDay)
                                        ' The values read from the shared file are stored as the
                                        ' Text data of txtSeqNumber and txtSeqNumberLastResetDay
                                        ' in this node of mSetting.
                                        mSeqNumberTypeNode.Thread("txtSeqNumber").AddData(LastResetDay, "Text")
                                        mSeqNumberTypeNode.Thread("txtSeqNumberLastResetDay").AddData(LastReadDay, "Text")
                                    Catch ex As Exception
                                        SeqNumberSetting.Rollback()
                                        Throw
                                    Finally
                                        ' Disconnect runs after both success and failure, so each
                                        ' file's connection is closed before the next entry is
                                        ' processed.
                                        SeqNumberSetting.Disconnect()
                                    End Try
                                End If
                            End If

                            mSeqNumberTypeNode = Nothing
                        End If
                    End If

                    mTypeNodeTmp = Nothing
                End If
            Next
            mSeqNumberCategoryList = Nothing
        End If
    End Sub

End Class

' Builds the tree-driven configuration form and creates the right-click menu for its nodes. The
' Load handler sets up shared objects in a fixed order: the message control, then the tokenizer,
' then the macro definitions, the parser and the setting table. Each node tag is then wired to a
' panel, a list of saved control names, and an icon. Finally the stored tree is loaded from
' mSetting, and the Home panel and the last selected node are shown. CreateContextMenu picks the
' menu items for a node from its Tag, using the same tag strings the Load handler registers.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. Later steps depend on objects made by earlier ones: the
    ''' parser needs mSt and the macro table, and the panel, group and node registrations all need
    ''' mTreeCtrl. Everything is wrapped in one Try, so a failure at any step skips every step after
    ''' it.
    ''' </summary>
    Private Sub frmTreeConnfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' A fixed starting size of 640 by 460 pixels, set before the splitter limits below are
            ' applied.
            Me.Width = 640
            Me.Height = 460
            With Me.SplitContainer1
                ' The minimum sizes keep the tree pane at least 150 and the detail pane at least
                ' 460 pixels wide while the splitter is dragged. The tree pane starts 260 pixels
                ' wide.
                .Panel1MinSize = 150
                .Panel2MinSize = 460
                .SplitterDistance = 260
            End With

            'メッセージ制御
            mMsg = New eDocStamper2Lib.MessageControlClass
            ' Ties message output to this form and registers an error message box under
            ' "Err"/"MsgBox1". It has an OK button and an error icon, and its title is
            ' "eDocStamper2".
            With mMsg
                .Form = Me
                ' The form is passed as the last argument as well as through .Form.
                Dim msg As New eDocStamper2Lib.MsgboxMessage("eDocStamper2", MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
                .RegisterObject("Err", "MsgBox1", msg)
            End With

            ' The tokenizer is shared by the macro definitions and the parser created next, so it
            ' must exist before both. The parser also takes the macro table (pMacro), so the macro
            ' definitions must be loaded first. The setting table is then loaded and a transaction
            ' is opened on it before the tree is filled from it.
            mSt = New eDocStamper2Lib.StringTokenizerOfeDocArrangementClass

            '外部マクロ定義の読込
            mAppMacroInConfig = New eDocStamper2Lib.AppMacroInConfigClass(mSt, mMsg, gConfig, False)

            '変数解析クラス
            mParse = New eDocStamper2Lib.ParseOfeDocArrangementClass(mSt, mAppMacroInConfig.pMacro)

            'Settingテーブル読込
            LoadSetting()
            'TreeDBはデフォルトでトランザクション？
            mSetting.BeginTransaction()

            'Tree制御初期化
            mTreeCtrl = New eDocStamper2Lib.TreeAndPanelContorlForTreeDBClass(Me, Me.TreeView1)

            '項目保存のコントロールグループ作成
            mTreeCtrl.CreateControlSaveLoad(Me)

            'パネル登録
            With mTreeCtrl
                '業でオンジェクトを切り替えるコントロールを登録(Visible Falseで切り替え)
                'ノードのタグでフォルダ名を設定、
                '_____マルチページタブを使うためにタグとフォルダ名を一致させておく必要あり______
                '_____コントロールへの保存が必要
                '_____同じ属性をもつタグにたいして個別にパネルを設定（パネル数が何百にもなる）_____

                .RegisterPanel("HomeType", Me.PanelHome)
                ' Each RegisterPanel call maps a node tag to the panel that is made visible when a
                ' node with that tag is selected. The same tag strings are reused for the control
                ' groups, the node registration and the context menu below, so a new node kind
                ' needs its tag added in all of these places.
                .RegisterPanel("ScheduleListType", Me.PanelScheduleList)
                .RegisterPanel("ScheduleType", Me.PanelSchedule)
                .RegisterPanel("SequentialNumberListType", Me.PanelSequentialNumberList)
                .RegisterPanel("SequentialNumberType", Me.PanelSequentialNumber)
                .RegisterPanel("BatchListType", Me.PanelBatchList)
                .RegisterPanel("BatchType", Me.PanelBatch)
                .RegisterPanel("LoopFileType", Me.PanelLoop)
                .RegisterPanel("MacroType", Me.PanelMacro)

                ' Move and copy nodes share PanelMoveCopy, so both kinds are edited with the same
                ' controls. Their control groups further down therefore list identical names.
                .RegisterPanel("FileMoveType", Me.PanelMoveCopy)
                .RegisterPanel("FileCopyType", Me.PanelMoveCopy)
                .RegisterPanel("DeleteFileType", PanelDeleteFile)

                ' The If node and its Then/Else branches each get their own panel.
                .RegisterPanel("IfType", Me.PanelIf)
                .RegisterPanel("IfThenType", Me.PanelIfThen)
                .RegisterPanel("IfElseType", Me.PanelIfElse)

                ' The Xdw document steps have one panel each: open, close and page loop here, then
                ' the paste, print and imaging steps.
                .RegisterPanel("OpenXdwType", Me.PanelOpenXdw)
                .RegisterPanel("CloseXdwType", Me.PanelCloseXdw)
                .RegisterPanel("LoopXdwPageType", Me.PanelLoopXdwPage)

                .RegisterPanel("PasteAnnoTextType", Me.PanelPasteAnnoText)
                .RegisterPanel("PasteAnnoQrType", Me.PanelPasteAnnoQr)
                .RegisterPanel("PasteAnnoImageType", Me.PanelPasteAnnoImage)
                .RegisterPanel("PasteAnnoRectType", Me.PanelPasteAnnoRect)
                .RegisterPanel("PasteAnnoStraightLineType", Me.PanelPasteAnnoStraightLine)

                .RegisterPanel("PrintXdwType", Me.PanelPrintXdw)
                .RegisterPanel("ImagingXdwType", Me.PanelImagingXdw)

            End With

            ' g is reused for every tag. Each Group call returns the save/load group for one tag.
            ' Each AddControlName adds a control, by its Name, whose value is stored with nodes of
            ' that tag and restored when such a node is loaded. A name that does not match the
            ' control's actual Name property will not be linked to that control.
            Dim g As eDocStamper2Lib.CtrlSaveLoadGroupClass

            '
            'Home
            '
            g = mTreeCtrl.Ctrl.Group("HomeType")
            ' Settings stored on the Home node include the tab page, the log options (cyclic or
            ' append, maximum lines, file paths), the global data list and its editor fields, and
            ' the startup and tray-icon switches.
            g.AddControlName("tabCommon")
            g.AddControlName("chkCommonNotListClearBeforeSearch")
            g.AddControlName("chkCommonIconDisable")
            g.AddControlName("chkCommonWriteLog")
            g.AddControlName("cboCommonLogMaxLine")
            g.AddControlName("cboCommonLogAppendType")
            g.AddControlName("txtCommonLogCyclicMax")
            g.AddControlName("rdoCommonLogCyclic")
            g.AddControlName("rdoCommonLogAppend")
            g.AddControlName("txtCommonErrLogFile")
            g.AddControlName("txtCommonLogFile")
            g.AddControlName("splGlobalData")
            g.AddControlName("livGlobalDataList")
            g.AddControlName("txtGlobalDataName")
            g.AddControlName("chkGlobalDataMultiLine")
            g.AddControlName("txtGlobalDataString")
            g.AddControlName("chkCommonNotifyIcon")
            g.AddControlName("chkCommonTimerStart")
            g.AddControlName("chkCommonStartMinimize")
            g.AddControlName("chkCommonEndQuestion")

            'ScheduleList
            g = mTreeCtrl.Ctrl.Group("ScheduleListType")

            '
            'Schedule
            '
            g = mTreeCtrl.Ctrl.Group("ScheduleType")
            ' A Schedule node stores the target process, the fixed times list, the interval and
            ' window fields, and the radio pair that chooses time-based or interval-based
            ' scheduling. It also stores the watch-folder list and its options.
            g.AddControlName("tabSchedule")
            g.AddControlName("cmbTargetProc")  '追加
            g.AddControlName("lstTime")
            g.AddControlName("txtTime")
            g.AddControlName("lstOutInterval")
            g.AddControlName("txtOutEndTime")
            g.AddControlName("txtOutStartTime")
            g.AddControlName("txtIntervalSecond")
            g.AddControlName("txtIntervalMinute")
            g.AddControlName("txtIntervalHour")
            g.AddControlName("rdoScheduleTime")
            g.AddControlName("rdoScheduleInterval")
            g.AddControlName("txtWatchFolderSearchFile")
            g.AddControlName("chkWatchUnderFolder")
            g.AddControlName("txtWatchFolder")
            g.AddControlName("livWatchFolder")
            g.AddControlName("splitWathcFolder")
            g.AddControlName("chkWriteLogNoFile")

            '_____2019/02/01 Append Start_____
            'リストボックスの項目を単純にテーブルに保存している場合（Tableにすると逆にちょっと面倒）
            '保存した値は、IListBox2.Text及びItemsコレクションに復元がなされる
            mTreeCtrl.Ctrl.AddListBoxOption("lstTime").SaveListItems = True
            ' The fixed times and the interval output list keep their item collections, not just a
            ' single value.
            mTreeCtrl.Ctrl.AddListBoxOption("lstOutInterval").SaveListItems = True
            '_____2019/02/01 Append End_____


            'BatchList
            g = mTreeCtrl.Ctrl.Group("BatchListType")
            ' A BatchList node stores only the selected template.
            g.AddControlName("cmbBatchListTemplate")

            '
            'Batch
            '
            g = mTreeCtrl.Ctrl.Group("BatchType")
            ' A Batch node stores its own log settings, which mirror the Home log fields, plus its
            ' description and splitter position.
            g.AddControlName("tabBatch")
            g.AddControlName("cboBatchLogAppendType")
            g.AddControlName("txtBatchLogCyclicMax")
            g.AddControlName("rdoBatchLogAppend")
            g.AddControlName("rdoBatchLogCyclic")
            g.AddControlName("txtBatchErrLogFile")
            g.AddControlName("txtBatchLogFile")
            g.AddControlName("cboBatchLog")
            g.AddControlName("splitBatch")
            g.AddControlName("txtBatchDescription")

            '_____2019/02/01 Append Start_____
            'リストボックスの項目を単純にテーブルに保存している場合（Tableにすると逆にちょっと面倒）
            mTreeCtrl.Ctrl.AddListBoxOption("lstTime").SaveListItems = True
            mTreeCtrl.Ctrl.AddListBoxOption("lstOutInterval").SaveListItems = True
            '_____2019/02/01 Append End_____

            'LoopFile
            g = mTreeCtrl.Ctrl.Group("LoopFileType")
            ' A file loop stores its target, the optional sort (the order, the target, and a
            ' regular expression that is used when sorting is enabled), the error-catch switch and
            ' the until condition.
            g.AddControlName("cboLoopTarget")
            g.AddControlName("cboLoopFileSortOrder")
            g.AddControlName("cboLoopFileSortTarget")
            g.AddControlName("txtLoopFileSortRegEx")
            g.AddControlName("chkLoopFileSort")
            g.AddControlName("chkLoopFileErrCatch")
            g.AddControlName("txtLoopFileUntil")

            'FileMove
            g = mTreeCtrl.Ctrl.Group("FileMoveType")
            ' These four names must stay the same as the FileCopy list because both tags show the
            ' same panel.
            g.AddControlName("txtMoveCopyFolderTo")
            g.AddControlName("chkMoveCopyRename")
            g.AddControlName("txtMoveCopyRename")
            g.AddControlName("cboMoveCopyOverlap")

            'FileCopy
            g = mTreeCtrl.Ctrl.Group("FileCopyType")
            ' Same four controls as FileMove, for the reason given above.
            g.AddControlName("txtMoveCopyFolderTo")
            g.AddControlName("chkMoveCopyRename")
            g.AddControlName("txtMoveCopyRename")
            g.AddControlName("cboMoveCopyOverlap")

            'Macro
            g = mTreeCtrl.Ctrl.Group("MacroType")
            ' A Macro node stores only its source text.
            g.AddControlName("txtMacroSource")

            'RemoveFile
            g = mTreeCtrl.Ctrl.Group("DeleteFileType")

            'OpenXdw
            g = mTreeCtrl.Ctrl.Group("OpenXdwType")
            ' OpenXdw stores the input file path and the open mode.
            g.AddControlName("txtOpenXdwInputFile")
            g.AddControlName("cboOpenXdwOpenMode")

            'CloseXdw
            g = mTreeCtrl.Ctrl.Group("CloseXdwType")
            ' CloseXdw and the later Xdw steps each store an OpenReference combo, which selects
            ' which opened document the step acts on, along with their own fields.
            g.AddControlName("cboCloseXdwOpenReference")
            g.AddControlName("cboCloseXdwSaveFile")

            'LoopXdwPage
            g = mTreeCtrl.Ctrl.Group("LoopXdwPageType")
            ' The page loop stores its direction, until condition and error-catch switch.
            g.AddControlName("cboLoopXdwPageOpenReference")
            g.AddControlName("cboLoopXdwPageDirection")
            g.AddControlName("txtLoopXdwPageUntil")
            g.AddControlName("chkLoopXdwPageErrCatch")

            'If
            g = mTreeCtrl.Ctrl.Group("IfType")
            ' The radio pair chooses between testing an error count (cboIfErrorCount) and testing
            ' a condition expression (txtIfCondition). Both values are stored whichever is
            ' selected.
            g.AddControlName("rdoIfError")
            g.AddControlName("rdoIfCondition")
            g.AddControlName("cboIfErrorCount")
            g.AddControlName("txtIfCondition")


            ' The Then and Else groups are fetched but no control names are added, so their panels
            ' store no values.
            g = mTreeCtrl.Ctrl.Group("IfThenType")

            g = mTreeCtrl.Ctrl.Group("IfElseType")

            'PasteAnnoText
            g = mTreeCtrl.Ctrl.Group("PasteAnnoTextType")
            ' Text annotation stores the font list, the target page, the text format, colours, the
            ' base point with X/Y, the margins, spacing, orientation, direction, and word wrap
            ' with its size fields.
            g.AddControlName("livPasteAnnoTextFont")
            g.AddControlName("cboPasteAnnoTextOpenReference")
            g.AddControlName("txtPasteAnnoTextPage")
            g.AddControlName("TabPasteAnnoText")
            g.AddControlName("txtPasteAnnoTextFormat")
            g.AddControlName("chkPasteAnnoTextFontDisp")
            g.AddControlName("cboPasteAnnoTextBackColor")
            g.AddControlName("cboPasteAnnoTextForeColor")
            g.AddControlName("chkPasteAnnoTextHold")
            g.AddControlName("chkPasteAnnoTextInside")
            g.AddControlName("cboPasteAnnoTextBasePoint")
            g.AddControlName("txtPasteAnnoTextY")
            g.AddControlName("txtPasteAnnoTextX")
            g.AddControlName("txtPasteAnnoTextLeftMargin")
            g.AddControlName("txtPasteAnnoTextBottomMargin")
            g.AddControlName("txtPasteAnnoTextRightMargin")
            g.AddControlName("txtPasteAnnoTextTopMargin")
            g.AddControlName("txtPasteAnnoTextSpacing")
            g.AddControlName("txtPasteAnnoTextLineSpace")
            g.AddControlName("txtPasteAnnoTextOrientation")
            g.AddControlName("cboPasteAnnoTextDirection")
            g.AddControlName("chkPasteAnnoTextWordWrapAutoHeight")
            g.AddControlName("txtPasteAnnoTextWordWrapHeight")
            g.AddControlName("txtPasteAnnoTextWordWrapWidth")
            g.AddControlName("chkPasteAnnoTextWordWrap")

            'PasteAnnoQr
            g = mTreeCtrl.Ctrl.Group("PasteAnnoQrType")
            ' QR annotation stores the text, position, cell size, error level, margin and DPI. The
            ' radio pair chooses between the page's DPI and the custom value in txtPasteAnnoQrDpi.
            g.AddControlName("cboPasteAnnoQrOpenReference")
            g.AddControlName("txtPasteAnnoQrPage")
            g.AddControlName("txtPasteAnnoQrText")
            g.AddControlName("txtPasteAnnoQrX")
            g.AddControlName("txtPasteAnnoQrY")
            g.AddControlName("txtPasteAnnoQrCellSize")
            g.AddControlName("cboPasteAnnoQrLevel")
            g.AddControlName("txtPasteAnnoQrMargin")
            g.AddControlName("txtPasteAnnoQrDpi")
            g.AddControlName("rdoPasteAnnoQrDpiPage")
            g.AddControlName("rdoPasteAnnoQrDpiCustom")
            g.AddControlName("cboPasteAnnoQrBasePoint")
            g.AddControlName("chkPasteAnnoQrHold")
            g.AddControlName("chkPasteAnnoQrInside")

            'PasteAnnoImage
            g = mTreeCtrl.Ctrl.Group("PasteAnnoImageType")
            ' Image annotation stores the image file and the same placement fields (page, X/Y,
            ' base point, hold, inside) used by the other annotation steps.
            g.AddControlName("cboPasteAnnoImageOpenReference")
            g.AddControlName("txtPasteAnnoImagePage")
            g.AddControlName("txtPasteAnnoImageFile")
            g.AddControlName("txtPasteAnnoImageX")
            g.AddControlName("txtPasteAnnoImageY")
            g.AddControlName("cboPasteAnnoImageBasePoint")
            g.AddControlName("chkPasteAnnoImageHold")
            g.AddControlName("chkPasteAnnoImageInside")

            'PasteAnnoRect
            g = mTreeCtrl.Ctrl.Group("PasteAnnoRectType")
            ' Rectangle annotation adds a size, an optional border with colour and width, and an
            ' optional fill with colour and transparency.
            g.AddControlName("cboPasteAnnoRectOpenReference")
            g.AddControlName("txtPasteAnnoRectPage")
            g.AddControlName("txtPasteAnnoRectX")
            g.AddControlName("txtPasteAnnoRectY")
            g.AddControlName("cboPasteAnnoRectBasePoint")
            g.AddControlName("chkPasteAnnoRectHold")
            g.AddControlName("chkPasteAnnoRectInside")
            g.AddControlName("txtPasteAnnoRectWidth")
            g.AddControlName("txtPasteAnnoRectHeight")
            g.AddControlName("chkPasteAnnoRectBorder")
            g.AddControlName("cboPasteAnnoRectBorderColor")
            g.AddControlName("txtPasteAnnoRectBorderWidth")
            g.AddControlName("chkPasteAnnoRectFill")
            g.AddControlName("cboPasteAnnoRectFillColor")
            g.AddControlName("chkPasteAnnoRectFillTransparent")


            'PasteAnnoLine
            g = mTreeCtrl.Ctrl.Group("PasteAnnoStraightLineType")
            ' Line annotation adds horizontal and vertical vectors, border width, type and colour,
            ' a transparency switch, and the arrowhead type and style.
            g.AddControlName("cboPasteAnnoStraightLineOpenReference")
            g.AddControlName("txtPasteAnnoStraightLinePage")
            g.AddControlName("txtPasteAnnoStraightLineX")
            g.AddControlName("txtPasteAnnoStraightLineY")
            g.AddControlName("cboPasteAnnoStraightLineBasePoint")
            g.AddControlName("chkPasteAnnoStraightLineHold")
            g.AddControlName("chkPasteAnnoStraightLineInside")
            g.AddControlName("cboPasteAnnoStraightLineBasePoint")
            g.AddControlName("chkPasteAnnoStraightLineHold")
            g.AddControlName("chkPasteAnnoStraightLineInside")
            g.AddControlName("txtPasteAnnoStraightLineHorVec")
            g.AddControlName("txtPasteAnnoStraightLineVerVec")
            g.AddControlName("txtPasteAnnoStraightLineBorderWidth")
            g.AddControlName("cboPasteAnnoStraightLineBorderType")
            g.AddControlName("cboPasteAnnoStraightLineBorderColor")
            g.AddControlName("chkPasteAnnoStraightLineBorderTransparent")
            g.AddControlName("cboPasteAnnoStraightLineArrowheadType")
            g.AddControlName("cboPasteAnnoStraightLineArrowheadStyle")

            'SeqNumberList
            g = mTreeCtrl.Ctrl.Group("SequentialNumberListType")

            '
            'SeqNumber
            '
            g = mTreeCtrl.Ctrl.Group("SequentialNumberType")
            ' A SequentialNumber node stores the current number, initial value, step, limit,
            ' length and zero padding. It also stores an optional shared file path and the reset
            ' rules: yearly, monthly, daily or on designated dates, plus the last reset day.
            g.AddControlName("tabSeqNumber")
            g.AddControlName("txtSeqNumberShareFilePath")
            g.AddControlName("chkSeqNumberShare")
            g.AddControlName("txtSeqNumberLength")
            g.AddControlName("chkSeqNumberZeroPadding")
            g.AddControlName("txtSeqNumberLimit")
            g.AddControlName("txtSeqNumberInit")
            g.AddControlName("txtSeqNumberStep")
            g.AddControlName("txtSeqNumber")
            g.AddControlName("livSeqNumberReset")
            g.AddControlName("txtSeqNumberResetDesignationInDay")
            g.AddControlName("txtSeqNumberResetMonthInDay")
            g.AddControlName("cboSeqNumberResetYearInMonth")
            g.AddControlName("rdoSeqNumberDesignation")
            g.AddControlName("rdoSeqNumberResetDay")
            g.AddControlName("rdoSeqNumberResetMonth")
            g.AddControlName("rdoSeqNumberResetYear")
            g.AddControlName("txtSeqNumberLastResetDay")
            g.AddControlName("splitSeqNumber")

            'PrintXdw
            g = mTreeCtrl.Ctrl.Group("PrintXdwType")
            ' PrintXdw stores only the input file.
            g.AddControlName("txtPrintXdwInputFile")

            'ImagingXdw
            g = mTreeCtrl.Ctrl.Group("ImagingXdwType")
            ' ImagingXdw stores the colour, DPI and DPI type separately for image-based and
            ' application-based documents.
            g.AddControlName("txtImagingXdwInputFile")
            g.AddControlName("cboImagingXdwColorForImageXdw")
            g.AddControlName("txtImagingXdwDpiForImageXdw")
            g.AddControlName("cboImagingXdwColorForAppXdw")
            g.AddControlName("txtImagingXdwDpiForAppXdw")
            g.AddControlName("cboImagingXdwDpiTypeForAppXdw")
            g.AddControlName("cboImagingXdwDpiTypeForImageXdw")

            'ノード(アイテム)の文字と画像イデックスの登録

            'DBノードへのタグ、画像、説明設定
            With mTreeCtrl
                ' Each RegisterNode call links a node name to the tag used by RegisterPanel and
                ' the groups above, and to an icon key. Every icon key used here is added to
                ' ImageList1 further down. Related node kinds share icons: both list and item
                ' nodes for schedules, numbers and batches, and all three If kinds.
                .RegisterNode("Home", "HomeType", "Home16", "")
                .RegisterNode("ScheduleList", "ScheduleListType", "Timer16", "")
                .RegisterNode("Schedule", "ScheduleType", "Timer16", "")
                .RegisterNode("BatchList", "BatchListType", "Batch16", "")
                .RegisterNode("Batch", "BatchType", "Batch16", "")

                .RegisterNode("SequentialNumberList", "SequentialNumberListType", "Number16", "")
                .RegisterNode("SequentialNumber", "SequentialNumberType", "Number16", "")

                .RegisterNode("Loop", "LoopFileType", "Loop16", "")
                .RegisterNode("FileMove", "FileMoveType", "Move16", "")
                .RegisterNode("FileCopy", "FileCopyType", "Copy16", "")
                .RegisterNode("DeleteFile", "DeleteFileType", "DeleteFile16", "")
                .RegisterNode("If", "IfType", "If16", "")
                .RegisterNode("IfThen", "IfThenType", "If16", "")
                .RegisterNode("IfElse", "IfElseType", "If16", "")
                .RegisterNode("Macro", "MacroType", "Macro16", "")

                .RegisterNode("OpenXdw", "OpenXdwType", "Xdw16", "")
                .RegisterNode("CloseXdw", "CloseXdwType", "Xdw16", "")
                .RegisterNode("LoopXdwPage", "LoopXdwPageType", "Loop16", "")
                .RegisterNode("PasteAnnoText", "PasteAnnoTextType", "PasteAnnoText16", "")
                .RegisterNode("PasteAnnoQr", "PasteAnnoQrType", "PasteAnnoQr16", "")
                .RegisterNode("PasteAnnoImage", "PasteAnnoImageType", "PasteAnnoImage16", "")
                .RegisterNode("PasteAnnoRect", "PasteAnnoRectType", "PasteAnnoRect16", "")
                .RegisterNode("PasteAnnoStraightLine", "PasteAnnoStraightLineType", "PasteAnnoLine16", "")
                .RegisterNode("PrintXdw", "PrintXdwType", "PrintXdw16", "")
                .RegisterNode("ImagingXdw", "ImagingXdwType", "ImagingXdw16", "")

                ' Root key name under which the tree is kept in the setting data.
                .BaseKeyName = "設定"
            End With

            ' The keys added here are the ones named in RegisterNode. Some keys point to resources
            ' with different names; for example, "PasteAnnoText16" loads AnnotationText16.
            With ImageList1.Images
                .Add("Home16", My.Resources.Resources.Home16)
                .Add("Timer16", My.Resources.Resources.Timer16)
                .Add("Batch16", My.Resources.Resources.Batch16)
                .Add("Loop16", My.Resources.Resources.Loop16)

                .Add("Move16", My.Resources.Resources.Move16)
                .Add("Copy16", My.Resources.Resources.Copy16)

                .Add("Loop16", My.Resources.Resources.Loop16)

                .Add("DeleteFile16", My.Resources.Resources.DeleteFile16)

                .Add("Macro16", My.Resources.Resources.Macro16)

                .Add("Info16", My.Resources.Resources.Info16)
                .Add("If16", My.Resources.Resources.If16)
                .Add("Xdw16", My.Resources.Resources.Xdw16)

                .Add("PasteAnnoText16", My.Resources.Resources.AnnotationText16)
                .Add("PasteAnnoQr16", My.Resources.Resources.Qr16)
                .Add("PasteAnnoImage16", My.Resources.Resources.AnnotationBitmap16)
                .Add("PasteAnnoRect16", My.Resources.Resources.AnnotationRectangle16)
                .Add("PasteAnnoLine16", My.Resources.Resources.AnnotationLine16)

                .Add("Number16", My.Resources.Resources.Number16)
                .Add("PrintXdw16", My.Resources.Resources.PrintXdw16)
                .Add("ImagingXdw16", My.Resources.Resources.ImagingXdw16)

            End With

            '既存のノードから設定を読込+すべて展開
            Dim [to] As New eDocStamper2Lib.TreeViewSaveLoadForTreeDBClass(Me.TreeView1, Nothing)
            ' Binds the stored tree data to TreeView1 and fills the view from it. This must follow
            ' LoadSetting so that mSetting already holds the table.
            [to].TreeData = mSetting
            [to].Load(Nothing, CType(0, eDocStamper2Lib.TreeViewSaveLoadForTreeDBClass.eCreateMode), False, "")

            '項目の右クリックメニューセット
            CreateContextMenuMacro()
            ' Builds the right-click menus for the macros, and for the macros defined in the
            ' configuration, once the tree has been filled.
            CreateContextMenuMacroInConfig()

            '起動時の初期選択位置
            If TreeView1.Nodes.Count = 0 Then
                ' When the stored data produced no nodes, a default tree is created. It has a Home
                ' root ("共通設定") with three list nodes for schedules, sequential numbers and
                ' batches. Each node's key matches a name registered above.
                Dim t2 As eDocStamper2Lib.TreeAndPanelContorlForTreeDBClass
                t2 = mTreeCtrl
                Dim nodX As TreeNode
                nodX = t2.AddNode(TreeView1.Nodes, "Home", "共通設定", "Home")
                t2.AddNode(nodX.Nodes, "ScheduleList", "スケジュール設定", "ScheduleList")
                t2.AddNode(nodX.Nodes, "SequentialNumberList", "連番設定", "SequentialNumberList")
                t2.AddNode(nodX.Nodes, "BatchList", "バッチ処理設定", "BatchList")
                ' Selects and expands the new root so the default tree is fully visible.
                TreeView1.SelectedNode = nodX
                nodX.ExpandAll()
            End If

            'ノードが選択されたき、選択された場合のパネル処理を実行するため関数呼び出し
            mTreeCtrl_eChangePanel("HomeType", Nothing)

            ' Restores the saved form settings before the last selected node is reselected.
            LoadFormSetting()
            ' Runs after the Home panel has been shown, so Home is what the user sees if no stored
            ' selection is found.
            [to].LoadSelectedNode("\", "") 'フォームの表示後、最後に選択したノードを読み込む


        Catch ex As Exception
            ' Every failure in the load sequence ends up here, and the form is left with only the
            ' steps that completed before it.
            ModuleMain.ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces mContextMenu with a menu built for the given node, chosen by the node's Tag. Every
    ''' item shares one click delegate that routes to ContextMenu_Click.
    ''' </summary>
    Private Sub CreateContextMenu(ByVal vNode As TreeNode)

        ' A single delegate instance is passed to every Add call, so all items report to the same
        ' handler.
        Dim cl As New eDocStamper2Lib.BaseContextMenuClass.dClick(AddressOf ContextMenu_Click)


        ' The Home node gets no menu. mContextMenu is set to Nothing and nothing is built.
        If vNode.Tag = "HomeType" Then
            'ホームの場合、プロセス追加なし
            mContextMenu = Nothing
            Exit Sub
        End If

        ' A new menu object is created on each call, bound to this form, the node and the tree
        ' controller, so no items carry over from the previous node.
        mContextMenu = New eDocStamper2Lib.AppConfigMenuClass(Me, vNode, mTreeCtrl)

        With mContextMenu
            .MenuItemClear()
            ' List nodes get list-specific menus, and Schedule and SequentialNumber nodes get
            ' their own. Batch, both loop kinds and If share the batch menu, told apart by
            ' "Batch", "Loop" or "If". Every other tag falls through to the process menu; a
            ' FileCopyType node, for example, reaches Case Else.
            Select Case vNode.Tag
                Case "HomeType"
                Case "ScheduleListType" : .AddCustomMenuOfScheduleListNode(cl)
                Case "ScheduleType" : .AddCustomMenuOfScheduleNode(cl)
                Case "SequentialNumberListType" : .AddCustomMenuOfSequentialNumberListNode(cl)
                Case "SequentialNumberType" : .AddCustomMenuOfSequentialNumberNode(cl)
                Case "BatchListType" : .AddCustomMenuOfBatchListNode(cl)
                Case "BatchType" : .AddCustomMenuOfBatchNode(cl, "Batch", vNode)
                ' File loops and Xdw page loops both pass "Loop", so they get the same container
                ' menu.
                Case "LoopFileType", "LoopXdwPageType" : .AddCustomMenuOfBatchNode(cl, "Loop", vNode)
                Case "IfType" : .AddCustomMenuOfBatchNode(cl, "If", vNode)
                Case "IfThenType", "IfElseType"
                    ' Then and Else branches get their own menu builder, which also receives the
                    ' node.
                    .AddCustomMenuOfIfThenElseNode(cl, vNode)
                Case "OpenXdwType"
                    ' An opened Xdw document offers the "AddLoopXdwPage" item through this call.
                    .AddCustomMenuOfProcInOpenXdw("AddLoopXdwPage", cl)
                Case Else
                    ' Move, copy, delete, macro, close, annotation, print and imaging nodes all
                    ' land here.
                    .AddCustomMenuOfProcNode(cl, vNode)
            End Select


        End With
    End Sub
End Class

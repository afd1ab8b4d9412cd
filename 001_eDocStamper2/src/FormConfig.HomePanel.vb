' Builds the home settings area of FormConfig in code: a grey titled PanelHome holding a
' three-page TabControl. The pages hold general start-up and log options, an editable list of
' named global strings, and the run-log and error-log file settings. CreatePanelHome creates every
' control, suspends layout on each container, sets properties and nests controls through
' Controls.Add, resumes layout, and then places PanelHome inside SplitContainer1.Panel2. PanelHome
' and SplitContainer1 are read here but not assigned, so both must already hold instances when the
' method starts. No event handlers, list columns or combo items are set up here, so every control
' starts empty apart from its caption and the append radio button, which starts checked.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Call this once per form instance. A second call would replace every field with new controls
    ''' and add a second Panel1 and Label31 into the same PanelHome. The old controls would stay on
    ''' screen but could no longer be reached through the fields.
    ''' </summary>
    Private Sub CreatePanelHome()
        ' Every control is created before any property is set, so the later Controls.Add calls
        ' never receive a Nothing field. The order of creation has no effect on layout; only the
        ' Controls.Add order below decides docking.
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabCommon = New System.Windows.Forms.TabControl()
        Me.tabCommonMain = New System.Windows.Forms.TabPage()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.chkCommonEndQuestion = New System.Windows.Forms.CheckBox()
        Me.chkCommonStartMinimize = New System.Windows.Forms.CheckBox()
        Me.chkCommonTimerStart = New System.Windows.Forms.CheckBox()
        Me.chkCommonNotifyIcon = New System.Windows.Forms.CheckBox()
        Me.Panel154 = New System.Windows.Forms.Panel()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.cboCommonLogMaxLine = New System.Windows.Forms.ComboBox()
        Me.chkCommonWriteLog = New System.Windows.Forms.CheckBox()
        Me.tabGlobalData = New System.Windows.Forms.TabPage()
        Me.splGlobalData = New System.Windows.Forms.SplitContainer()
        Me.livGlobalDataList = New System.Windows.Forms.ListView()
        Me.Panel89 = New System.Windows.Forms.Panel()
        Me.txtGlobalDataString = New System.Windows.Forms.TextBox()
        Me.chkGlobalDataMultiLine = New System.Windows.Forms.CheckBox()
        Me.Panel87 = New System.Windows.Forms.Panel()
        Me.txtGlobalDataName = New System.Windows.Forms.TextBox()
        Me.Panel88 = New System.Windows.Forms.Panel()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Panel111 = New System.Windows.Forms.Panel()
        Me.btnGlobalDataListUp = New System.Windows.Forms.Button()
        Me.btnGlobalDataListDown = New System.Windows.Forms.Button()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Panel92 = New System.Windows.Forms.Panel()
        Me.btnGlobalDataAdd = New System.Windows.Forms.Button()
        Me.btnGlobalDataUpdate = New System.Windows.Forms.Button()
        Me.btnGlobalDataDelete = New System.Windows.Forms.Button()
        Me.tabCommonLog = New System.Windows.Forms.TabPage()
        Me.HomePanel2 = New System.Windows.Forms.Panel()
        Me.rdoCommonLogCyclic = New System.Windows.Forms.RadioButton()
        Me.lblCommonLogCyclicMax = New System.Windows.Forms.Label()
        Me.lblCommonLogCyclicMax2 = New System.Windows.Forms.Label()
        Me.txtCommonLogCyclicMax = New System.Windows.Forms.TextBox()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.txtCommonErrLogFile = New System.Windows.Forms.TextBox()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.btnCommonRefErrLogFile = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.txtCommonLogFile = New System.Windows.Forms.TextBox()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.btnCommonRefLogFile = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.rdoCommonLogAppend = New System.Windows.Forms.RadioButton()
        Me.lblCommonLogAppendType = New System.Windows.Forms.Label()
        Me.cboCommonLogAppendType = New System.Windows.Forms.ComboBox()
        ' Layout is suspended on each container that gets children, so the many Dock, Size and Add
        ' calls below cause no intermediate layout passes. PanelHome is not created in this
        ' method, so this line throws NullReferenceException if it is still Nothing.
        Me.PanelHome.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabCommon.SuspendLayout()
        Me.tabCommonMain.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel154.SuspendLayout()
        Me.tabGlobalData.SuspendLayout()
        ' SplitContainer implements ISupportInitialize. Wrapping its setup in BeginInit and
        ' EndInit lets SplitterDistance and the two panel minimum sizes be set below without being
        ' checked against a size the container has not reached yet.
        CType(Me.splGlobalData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splGlobalData.Panel1.SuspendLayout()
        Me.splGlobalData.Panel2.SuspendLayout()
        Me.splGlobalData.SuspendLayout()
        Me.Panel89.SuspendLayout()
        Me.Panel87.SuspendLayout()
        Me.Panel88.SuspendLayout()
        Me.Panel111.SuspendLayout()
        Me.Panel92.SuspendLayout()
        Me.tabCommonLog.SuspendLayout()
        Me.HomePanel2.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel24.SuspendLayout()
        ' The form is suspended as well, so the outermost layout pass waits for the final
        ' ResumeLayout at the end of the method.
        Me.SuspendLayout()
        '
        'PanelHome
        '
        Me.PanelHome.Controls.Add(Me.Panel1)
        Me.PanelHome.Controls.Add(Me.Label31)
        ' PanelHome itself is not docked. It keeps this fixed location and size in its parent, so
        ' only its docked descendants follow PanelHome's size.
        Me.PanelHome.Location = New System.Drawing.Point(26, 46)
        Me.PanelHome.Name = "PanelHome"
        Me.PanelHome.Size = New System.Drawing.Size(651, 446)
        Me.PanelHome.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tabCommon)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 18)
        Me.Panel1.Name = "Panel1"
        ' The 10-pixel top padding pushes the Fill-docked tabCommon down to y 10, which leaves a
        ' height of 428 − 10 = 418.
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(651, 428)
        Me.Panel1.TabIndex = 14
        '
        'tabCommon
        '
        Me.tabCommon.Controls.Add(Me.tabCommonMain)
        Me.tabCommon.Controls.Add(Me.tabGlobalData)
        Me.tabCommon.Controls.Add(Me.tabCommonLog)
        Me.tabCommon.Dock = System.Windows.Forms.DockStyle.Fill
        ' The font set on tabCommon is inherited by the pages and by every descendant that does
        ' not set its own Font, such as the Panel45 checkboxes, the buttons and the log radio
        ' buttons. Label31 lies outside tabCommon, so it needs its own Font.
        Me.tabCommon.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabCommon.Location = New System.Drawing.Point(0, 10)
        Me.tabCommon.Name = "tabCommon"
        Me.tabCommon.SelectedIndex = 0
        Me.tabCommon.Size = New System.Drawing.Size(651, 418)
        Me.tabCommon.TabIndex = 0
        '
        'tabCommonMain
        '
        Me.tabCommonMain.Controls.Add(Me.Panel45)
        ' The TabControl positions its pages itself. These values match a header strip ending at y
        ' 29 and 4-pixel borders: 418 − 29 − 4 = 385 high, and 651 − 4 − 4 = 643 wide.
        Me.tabCommonMain.Location = New System.Drawing.Point(4, 29)
        Me.tabCommonMain.Name = "tabCommonMain"
        Me.tabCommonMain.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCommonMain.Size = New System.Drawing.Size(643, 385)
        Me.tabCommonMain.TabIndex = 0
        Me.tabCommonMain.Text = "共通"
        ' A themed page background is drawn because UseVisualStyleBackColor is True. The
        ' transparent checkboxes below let that background show through.
        Me.tabCommonMain.UseVisualStyleBackColor = True
        '
        'Panel45
        '
        Me.Panel45.Controls.Add(Me.chkCommonEndQuestion)
        Me.Panel45.Controls.Add(Me.chkCommonStartMinimize)
        Me.Panel45.Controls.Add(Me.chkCommonTimerStart)
        Me.Panel45.Controls.Add(Me.chkCommonNotifyIcon)
        Me.Panel45.Controls.Add(Me.Panel154)
        Me.Panel45.Controls.Add(Me.chkCommonWriteLog)
        ' Panel45 docks to the top of the page inside its 3-pixel padding at a fixed height of
        ' 202. Its children use absolute coordinates, so widening the page does not move them.
        Me.Panel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel45.Location = New System.Drawing.Point(3, 3)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel45.Size = New System.Drawing.Size(637, 202)
        Me.Panel45.TabIndex = 2
        '
        'chkCommonEndQuestion
        '
        Me.chkCommonEndQuestion.AutoSize = True
        ' BackColor Transparent takes effect only because UseVisualStyleBackColor is set to False
        ' a few lines below. The checkbox then shows Panel45's background instead of its own.
        Me.chkCommonEndQuestion.BackColor = System.Drawing.Color.Transparent
        Me.chkCommonEndQuestion.Location = New System.Drawing.Point(11, 169)
        Me.chkCommonEndQuestion.Name = "chkCommonEndQuestion"
        Me.chkCommonEndQuestion.Size = New System.Drawing.Size(236, 24)
        Me.chkCommonEndQuestion.TabIndex = 9
        Me.chkCommonEndQuestion.Text = "終了時に確認メッセージを表示する"
        Me.chkCommonEndQuestion.UseVisualStyleBackColor = False
        '
        'chkCommonStartMinimize
        '
        Me.chkCommonStartMinimize.AutoSize = True
        Me.chkCommonStartMinimize.BackColor = System.Drawing.Color.Transparent
        Me.chkCommonStartMinimize.Location = New System.Drawing.Point(10, 139)
        Me.chkCommonStartMinimize.Name = "chkCommonStartMinimize"
        Me.chkCommonStartMinimize.Size = New System.Drawing.Size(145, 24)
        Me.chkCommonStartMinimize.TabIndex = 8
        Me.chkCommonStartMinimize.Text = "起動時に最小化する"
        Me.chkCommonStartMinimize.UseVisualStyleBackColor = False
        '
        'chkCommonTimerStart
        '
        Me.chkCommonTimerStart.AutoSize = True
        Me.chkCommonTimerStart.BackColor = System.Drawing.Color.Transparent
        Me.chkCommonTimerStart.Location = New System.Drawing.Point(10, 108)
        Me.chkCommonTimerStart.Name = "chkCommonTimerStart"
        Me.chkCommonTimerStart.Size = New System.Drawing.Size(171, 24)
        Me.chkCommonTimerStart.TabIndex = 7
        Me.chkCommonTimerStart.Text = "起動時に監視を開始する"
        Me.chkCommonTimerStart.UseVisualStyleBackColor = False
        '
        'chkCommonNotifyIcon
        '
        Me.chkCommonNotifyIcon.AutoSize = True
        Me.chkCommonNotifyIcon.BackColor = System.Drawing.Color.Transparent
        Me.chkCommonNotifyIcon.Location = New System.Drawing.Point(10, 77)
        Me.chkCommonNotifyIcon.Name = "chkCommonNotifyIcon"
        Me.chkCommonNotifyIcon.Size = New System.Drawing.Size(249, 24)
        Me.chkCommonNotifyIcon.TabIndex = 6
        Me.chkCommonNotifyIcon.Text = "最小化時にタスクトレイに格納しない"
        Me.chkCommonNotifyIcon.UseVisualStyleBackColor = False
        '
        'Panel154
        '
        Me.Panel154.Controls.Add(Me.Label121)
        Me.Panel154.Controls.Add(Me.Label122)
        Me.Panel154.Controls.Add(Me.cboCommonLogMaxLine)
        ' Panel154 groups the caption, the combo box and the unit label so they move together.
        ' Their coordinates are relative to this panel. The caption runs from x 4 to about 169,
        ' the combo box starts at 175, and the unit label sits at 254, which is 175 + 73 + 6.
        Me.Panel154.Location = New System.Drawing.Point(3, 30)
        Me.Panel154.Name = "Panel154"
        Me.Panel154.Size = New System.Drawing.Size(296, 37)
        Me.Panel154.TabIndex = 5
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label121.Location = New System.Drawing.Point(4, 7)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(165, 20)
        Me.Label121.TabIndex = 5
        Me.Label121.Text = "画面のログの最大表示行数"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label122.Location = New System.Drawing.Point(254, 7)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(22, 20)
        Me.Label122.TabIndex = 7
        Me.Label122.Text = "行"
        '
        'cboCommonLogMaxLine
        '
        Me.cboCommonLogMaxLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonLogMaxLine.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboCommonLogMaxLine.FormattingEnabled = True
        Me.cboCommonLogMaxLine.Location = New System.Drawing.Point(175, 4)
        Me.cboCommonLogMaxLine.Name = "cboCommonLogMaxLine"
        Me.cboCommonLogMaxLine.Size = New System.Drawing.Size(73, 28)
        Me.cboCommonLogMaxLine.TabIndex = 6
        '
        'chkCommonWriteLog
        '
        Me.chkCommonWriteLog.AutoSize = True
        Me.chkCommonWriteLog.BackColor = System.Drawing.Color.Transparent
        Me.chkCommonWriteLog.Location = New System.Drawing.Point(10, 10)
        Me.chkCommonWriteLog.Name = "chkCommonWriteLog"
        Me.chkCommonWriteLog.Size = New System.Drawing.Size(119, 24)
        Me.chkCommonWriteLog.TabIndex = 4
        Me.chkCommonWriteLog.Text = "ログを出力する"
        Me.chkCommonWriteLog.UseVisualStyleBackColor = False
        '
        'tabGlobalData
        '
        Me.tabGlobalData.Controls.Add(Me.splGlobalData)
        Me.tabGlobalData.Controls.Add(Me.Panel111)
        Me.tabGlobalData.Controls.Add(Me.Panel92)
        Me.tabGlobalData.Location = New System.Drawing.Point(4, 29)
        Me.tabGlobalData.Name = "tabGlobalData"
        Me.tabGlobalData.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGlobalData.Size = New System.Drawing.Size(643, 385)
        Me.tabGlobalData.TabIndex = 3
        Me.tabGlobalData.Text = "グローバルデータ"
        Me.tabGlobalData.UseVisualStyleBackColor = True
        '
        'splGlobalData
        '
        Me.splGlobalData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGlobalData.Location = New System.Drawing.Point(3, 38)
        Me.splGlobalData.Name = "splGlobalData"
        ' Horizontal orientation stacks Panel1 above Panel2, so SplitterDistance below is the
        ' height of the upper list area rather than a width.
        Me.splGlobalData.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGlobalData.Panel1
        '
        Me.splGlobalData.Panel1.Controls.Add(Me.livGlobalDataList)
        ' The 5-pixel bottom padding keeps the list off the splitter. It leaves the Fill-docked
        ' list 133 − 5 = 128 high.
        Me.splGlobalData.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.splGlobalData.Panel1MinSize = 80
        '
        'splGlobalData.Panel2
        '
        Me.splGlobalData.Panel2.Controls.Add(Me.Panel89)
        Me.splGlobalData.Panel2.Controls.Add(Me.chkGlobalDataMultiLine)
        Me.splGlobalData.Panel2.Controls.Add(Me.Panel87)
        Me.splGlobalData.Panel2.Controls.Add(Me.Panel88)
        ' With SplitterDistance 133 and the default 4-pixel splitter, Panel2 receives 306 − 133 −
        ' 4 = 169, which matches Panel88's height. The user can drag the splitter only while the
        ' top stays at least 80 and the bottom at least 100. Together those need 184 of the 306
        ' pixels.
        Me.splGlobalData.Panel2MinSize = 100
        Me.splGlobalData.Size = New System.Drawing.Size(637, 306)
        Me.splGlobalData.SplitterDistance = 133
        Me.splGlobalData.TabIndex = 1
        '
        'livGlobalDataList
        '
        Me.livGlobalDataList.Dock = System.Windows.Forms.DockStyle.Fill
        ' FullRowSelect lets a click anywhere on a row select the whole row. Details view shows
        ' nothing until columns are added to Columns, and none are added here.
        Me.livGlobalDataList.FullRowSelect = True
        ' With HideSelection False, the selected row stays highlighted after focus moves to the
        ' name and string boxes or the buttons below.
        Me.livGlobalDataList.HideSelection = False
        Me.livGlobalDataList.Location = New System.Drawing.Point(0, 0)
        Me.livGlobalDataList.Name = "livGlobalDataList"
        Me.livGlobalDataList.Size = New System.Drawing.Size(637, 128)
        Me.livGlobalDataList.TabIndex = 0
        Me.livGlobalDataList.UseCompatibleStateImageBehavior = False
        Me.livGlobalDataList.View = System.Windows.Forms.View.Details
        '
        'Panel89
        '
        Me.Panel89.Controls.Add(Me.txtGlobalDataString)
        Me.Panel89.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel89.Location = New System.Drawing.Point(50, 60)
        Me.Panel89.Name = "Panel89"
        ' This padding places the Fill-docked text box at (10, 5). Its width is 587 − 10 = 577,
        ' with a 5-pixel gap above and below.
        Me.Panel89.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel89.Size = New System.Drawing.Size(587, 109)
        Me.Panel89.TabIndex = 4
        '
        'txtGlobalDataString
        '
        Me.txtGlobalDataString.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGlobalDataString.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGlobalDataString.Location = New System.Drawing.Point(10, 5)
        Me.txtGlobalDataString.Name = "txtGlobalDataString"
        Me.txtGlobalDataString.Size = New System.Drawing.Size(577, 27)
        Me.txtGlobalDataString.TabIndex = 2
        '
        'chkGlobalDataMultiLine
        '
        Me.chkGlobalDataMultiLine.AutoSize = True
        Me.chkGlobalDataMultiLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkGlobalDataMultiLine.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGlobalDataMultiLine.Location = New System.Drawing.Point(50, 36)
        Me.chkGlobalDataMultiLine.Name = "chkGlobalDataMultiLine"
        ' The 15-pixel left padding indents the checkbox so it lines up with the text boxes above
        ' and below it.
        Me.chkGlobalDataMultiLine.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.chkGlobalDataMultiLine.Size = New System.Drawing.Size(587, 24)
        Me.chkGlobalDataMultiLine.TabIndex = 3
        Me.chkGlobalDataMultiLine.Text = "複数行入力"
        Me.chkGlobalDataMultiLine.UseVisualStyleBackColor = True
        '
        'Panel87
        '
        Me.Panel87.Controls.Add(Me.txtGlobalDataName)
        Me.Panel87.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel87.Location = New System.Drawing.Point(50, 0)
        Me.Panel87.Name = "Panel87"
        Me.Panel87.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel87.Size = New System.Drawing.Size(587, 36)
        Me.Panel87.TabIndex = 2
        '
        'txtGlobalDataName
        '
        Me.txtGlobalDataName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGlobalDataName.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGlobalDataName.Location = New System.Drawing.Point(10, 5)
        Me.txtGlobalDataName.Name = "txtGlobalDataName"
        Me.txtGlobalDataName.Size = New System.Drawing.Size(577, 27)
        Me.txtGlobalDataName.TabIndex = 2
        '
        'Panel88
        '
        Me.Panel88.Controls.Add(Me.Label78)
        Me.Panel88.Controls.Add(Me.Label74)
        Me.Panel88.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel88.Location = New System.Drawing.Point(0, 0)
        Me.Panel88.Name = "Panel88"
        Me.Panel88.Size = New System.Drawing.Size(50, 169)
        Me.Panel88.TabIndex = 1
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' Label78 is not docked. It sits at y 59 so that it lines up with the string box, which
        ' begins at y 60 plus 5 pixels of padding. Label74 is docked to the top instead and lines
        ' up with the name box at y 0 plus 5.
        Me.Label78.Location = New System.Drawing.Point(0, 59)
        Me.Label78.Name = "Label78"
        Me.Label78.Padding = New System.Windows.Forms.Padding(0, 8, 10, 5)
        Me.Label78.Size = New System.Drawing.Size(58, 33)
        Me.Label78.TabIndex = 4
        Me.Label78.Text = "文字列"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label74.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label74.Location = New System.Drawing.Point(0, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Padding = New System.Windows.Forms.Padding(0, 8, 10, 5)
        Me.Label74.Size = New System.Drawing.Size(45, 33)
        Me.Label74.TabIndex = 3
        Me.Label74.Text = "名前"
        '
        'Panel111
        '
        Me.Panel111.Controls.Add(Me.btnGlobalDataListUp)
        Me.Panel111.Controls.Add(Me.btnGlobalDataListDown)
        Me.Panel111.Controls.Add(Me.Label79)
        Me.Panel111.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel111.Location = New System.Drawing.Point(3, 3)
        Me.Panel111.Name = "Panel111"
        ' The 5-pixel bottom padding shortens the docked buttons to 30 of the panel's 35 pixels.
        Me.Panel111.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel111.Size = New System.Drawing.Size(637, 35)
        Me.Panel111.TabIndex = 0
        '
        'btnGlobalDataListUp
        '
        Me.btnGlobalDataListUp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnGlobalDataListUp.Location = New System.Drawing.Point(485, 0)
        Me.btnGlobalDataListUp.Name = "btnGlobalDataListUp"
        Me.btnGlobalDataListUp.Size = New System.Drawing.Size(76, 30)
        Me.btnGlobalDataListUp.TabIndex = 0
        Me.btnGlobalDataListUp.Text = "上へ"
        Me.btnGlobalDataListUp.UseVisualStyleBackColor = True
        '
        'btnGlobalDataListDown
        '
        Me.btnGlobalDataListDown.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnGlobalDataListDown.Location = New System.Drawing.Point(561, 0)
        Me.btnGlobalDataListDown.Name = "btnGlobalDataListDown"
        Me.btnGlobalDataListDown.Size = New System.Drawing.Size(76, 30)
        Me.btnGlobalDataListDown.TabIndex = 1
        Me.btnGlobalDataListDown.Text = "下へ"
        Me.btnGlobalDataListDown.UseVisualStyleBackColor = True
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label79.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label79.Location = New System.Drawing.Point(0, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Padding = New System.Windows.Forms.Padding(0, 8, 0, 5)
        Me.Label79.Size = New System.Drawing.Size(87, 33)
        Me.Label79.TabIndex = 8
        Me.Label79.Text = "文字列リスト"
        '
        'Panel92
        '
        Me.Panel92.Controls.Add(Me.btnGlobalDataAdd)
        Me.Panel92.Controls.Add(Me.btnGlobalDataUpdate)
        Me.Panel92.Controls.Add(Me.btnGlobalDataDelete)
        Me.Panel92.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel92.Location = New System.Drawing.Point(3, 344)
        Me.Panel92.Name = "Panel92"
        ' The 12-pixel bottom padding does not move the anchored buttons. It matters only for
        ' controls that dock inside Panel92, and there are none.
        Me.Panel92.Padding = New System.Windows.Forms.Padding(10, 0, 0, 12)
        Me.Panel92.Size = New System.Drawing.Size(637, 38)
        Me.Panel92.TabIndex = 5
        '
        'btnGlobalDataAdd
        '
        Me.btnGlobalDataAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGlobalDataAdd.Location = New System.Drawing.Point(449, 6)
        Me.btnGlobalDataAdd.Name = "btnGlobalDataAdd"
        Me.btnGlobalDataAdd.Size = New System.Drawing.Size(57, 29)
        Me.btnGlobalDataAdd.TabIndex = 6
        Me.btnGlobalDataAdd.Text = "追加"
        Me.btnGlobalDataAdd.UseVisualStyleBackColor = True
        '
        'btnGlobalDataUpdate
        '
        Me.btnGlobalDataUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGlobalDataUpdate.Location = New System.Drawing.Point(514, 6)
        Me.btnGlobalDataUpdate.Name = "btnGlobalDataUpdate"
        Me.btnGlobalDataUpdate.Size = New System.Drawing.Size(57, 29)
        Me.btnGlobalDataUpdate.TabIndex = 7
        Me.btnGlobalDataUpdate.Text = "変更"
        Me.btnGlobalDataUpdate.UseVisualStyleBackColor = True
        '
        'btnGlobalDataDelete
        '
        Me.btnGlobalDataDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGlobalDataDelete.Location = New System.Drawing.Point(577, 6)
        Me.btnGlobalDataDelete.Name = "btnGlobalDataDelete"
        Me.btnGlobalDataDelete.Size = New System.Drawing.Size(57, 29)
        Me.btnGlobalDataDelete.TabIndex = 8
        Me.btnGlobalDataDelete.Text = "削除"
        Me.btnGlobalDataDelete.UseVisualStyleBackColor = True
        '
        'tabCommonLog
        '
        Me.tabCommonLog.Controls.Add(Me.HomePanel2)
        Me.tabCommonLog.Controls.Add(Me.Panel25)
        Me.tabCommonLog.Controls.Add(Me.Label14)
        Me.tabCommonLog.Controls.Add(Me.Panel23)
        Me.tabCommonLog.Controls.Add(Me.Label13)
        Me.tabCommonLog.Location = New System.Drawing.Point(4, 29)
        Me.tabCommonLog.Name = "tabCommonLog"
        Me.tabCommonLog.Size = New System.Drawing.Size(643, 385)
        Me.tabCommonLog.TabIndex = 2
        Me.tabCommonLog.Text = "共通ログ設定"
        Me.tabCommonLog.UseVisualStyleBackColor = True
        '
        'HomePanel2
        '
        Me.HomePanel2.Controls.Add(Me.rdoCommonLogAppend)
        Me.HomePanel2.Controls.Add(Me.lblCommonLogAppendType)
        Me.HomePanel2.Controls.Add(Me.cboCommonLogAppendType)
        Me.HomePanel2.Controls.Add(Me.rdoCommonLogCyclic)
        Me.HomePanel2.Controls.Add(Me.lblCommonLogCyclicMax)
        Me.HomePanel2.Controls.Add(Me.lblCommonLogCyclicMax2)
        Me.HomePanel2.Controls.Add(Me.txtCommonLogCyclicMax)
        ' HomePanel2 is docked to the top, but its children use absolute positions. Because both
        ' radio buttons share this one container, checking either one unchecks the other without
        ' any code.
        Me.HomePanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HomePanel2.Location = New System.Drawing.Point(0, 118)
        Me.HomePanel2.Name = "HomePanel2"
        Me.HomePanel2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.HomePanel2.Size = New System.Drawing.Size(643, 74)
        Me.HomePanel2.TabIndex = 36
        '
        'rdoCommonLogCyclic
        '
        Me.rdoCommonLogCyclic.AutoSize = True
        Me.rdoCommonLogCyclic.Location = New System.Drawing.Point(13, 10)
        Me.rdoCommonLogCyclic.Name = "rdoCommonLogCyclic"
        Me.rdoCommonLogCyclic.Size = New System.Drawing.Size(157, 24)
        Me.rdoCommonLogCyclic.TabIndex = 8
        Me.rdoCommonLogCyclic.Text = "サイクリック書き込み"
        Me.rdoCommonLogCyclic.UseVisualStyleBackColor = True
        '
        'lblCommonLogCyclicMax
        '
        Me.lblCommonLogCyclicMax.AutoSize = True
        Me.lblCommonLogCyclicMax.Location = New System.Drawing.Point(181, 12)
        Me.lblCommonLogCyclicMax.Name = "lblCommonLogCyclicMax"
        Me.lblCommonLogCyclicMax.Size = New System.Drawing.Size(61, 20)
        Me.lblCommonLogCyclicMax.TabIndex = 16
        Me.lblCommonLogCyclicMax.Text = "最大行数"
        '
        'lblCommonLogCyclicMax2
        '
        Me.lblCommonLogCyclicMax2.AutoSize = True
        Me.lblCommonLogCyclicMax2.Location = New System.Drawing.Point(301, 12)
        Me.lblCommonLogCyclicMax2.Name = "lblCommonLogCyclicMax2"
        Me.lblCommonLogCyclicMax2.Size = New System.Drawing.Size(22, 20)
        Me.lblCommonLogCyclicMax2.TabIndex = 35
        Me.lblCommonLogCyclicMax2.Text = "行"
        '
        'txtCommonLogCyclicMax
        '
        Me.txtCommonLogCyclicMax.Location = New System.Drawing.Point(250, 8)
        Me.txtCommonLogCyclicMax.Name = "txtCommonLogCyclicMax"
        Me.txtCommonLogCyclicMax.Size = New System.Drawing.Size(42, 27)
        Me.txtCommonLogCyclicMax.TabIndex = 10
        Me.txtCommonLogCyclicMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.txtCommonErrLogFile)
        Me.Panel25.Controls.Add(Me.Panel26)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel25.Location = New System.Drawing.Point(0, 91)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel25.Size = New System.Drawing.Size(643, 27)
        Me.Panel25.TabIndex = 4
        '
        'txtCommonErrLogFile
        '
        Me.txtCommonErrLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCommonErrLogFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCommonErrLogFile.Location = New System.Drawing.Point(10, 0)
        Me.txtCommonErrLogFile.Name = "txtCommonErrLogFile"
        Me.txtCommonErrLogFile.Size = New System.Drawing.Size(553, 27)
        Me.txtCommonErrLogFile.TabIndex = 5
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.btnCommonRefErrLogFile)
        ' Panel26 is docked right at 80 pixels, so it starts at 643 − 80 = 563. The error-log text
        ' box fills the space between Panel25's 10-pixel left padding and x 563, which gives 553
        ' pixels.
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel26.Location = New System.Drawing.Point(563, 0)
        Me.Panel26.Name = "Panel26"
        ' The 10-pixel padding on both sides of Panel26 leaves its Fill-docked browse button 80 −
        ' 20 = 60 wide at x 10.
        Me.Panel26.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Panel26.Size = New System.Drawing.Size(80, 27)
        Me.Panel26.TabIndex = 6
        '
        'btnCommonRefErrLogFile
        '
        Me.btnCommonRefErrLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCommonRefErrLogFile.Location = New System.Drawing.Point(10, 0)
        Me.btnCommonRefErrLogFile.Name = "btnCommonRefErrLogFile"
        Me.btnCommonRefErrLogFile.Size = New System.Drawing.Size(60, 27)
        Me.btnCommonRefErrLogFile.TabIndex = 7
        Me.btnCommonRefErrLogFile.Text = "参照..."
        Me.btnCommonRefErrLogFile.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Location = New System.Drawing.Point(0, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(10, 4, 10, 5)
        Me.Label14.Size = New System.Drawing.Size(159, 29)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "エラーログファイル名"
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.txtCommonLogFile)
        Me.Panel23.Controls.Add(Me.Panel24)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel23.Location = New System.Drawing.Point(0, 35)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel23.Size = New System.Drawing.Size(643, 27)
        Me.Panel23.TabIndex = 0
        '
        'txtCommonLogFile
        '
        Me.txtCommonLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCommonLogFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommonLogFile.Location = New System.Drawing.Point(10, 0)
        Me.txtCommonLogFile.Name = "txtCommonLogFile"
        Me.txtCommonLogFile.Size = New System.Drawing.Size(553, 27)
        Me.txtCommonLogFile.TabIndex = 1
        '
        'Panel24
        '
        Me.Panel24.Controls.Add(Me.btnCommonRefLogFile)
        ' Panel24 is the same 80-pixel right-docked strip as Panel26, so the two browse buttons
        ' line up vertically.
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel24.Location = New System.Drawing.Point(563, 0)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Panel24.Size = New System.Drawing.Size(80, 27)
        Me.Panel24.TabIndex = 2
        '
        'btnCommonRefLogFile
        '
        Me.btnCommonRefLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCommonRefLogFile.Location = New System.Drawing.Point(10, 0)
        Me.btnCommonRefLogFile.Name = "btnCommonRefLogFile"
        Me.btnCommonRefLogFile.Size = New System.Drawing.Size(60, 27)
        Me.btnCommonRefLogFile.TabIndex = 3
        Me.btnCommonRefLogFile.Text = "参照..."
        Me.btnCommonRefLogFile.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        ' The extra 10-pixel top padding makes Label13 35 high, compared with Label14's 29. That
        ' adds a margin above the first row of the log page.
        Me.Label13.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Label13.Size = New System.Drawing.Size(146, 35)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "実行ログファイル名"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Gray
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label31.Size = New System.Drawing.Size(651, 18)
        Me.Label31.TabIndex = 13
        Me.Label31.Text = "共通設定"
        ' MiddleLeft alignment together with the 5-pixel left padding centres the caption
        ' vertically in the 18-pixel bar, slightly in from the edge.
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoCommonLogAppend
        '
        Me.rdoCommonLogAppend.AutoSize = True
        ' Checked True makes appending the initial mode, and the cyclic button starts unchecked.
        ' TabStop True lets the Tab key reach the radio group through this button.
        Me.rdoCommonLogAppend.Checked = True
        Me.rdoCommonLogAppend.Location = New System.Drawing.Point(13, 40)
        Me.rdoCommonLogAppend.Name = "rdoCommonLogAppend"
        Me.rdoCommonLogAppend.Size = New System.Drawing.Size(105, 24)
        Me.rdoCommonLogAppend.TabIndex = 36
        Me.rdoCommonLogAppend.TabStop = True
        Me.rdoCommonLogAppend.Text = "追加書き込み"
        Me.rdoCommonLogAppend.UseVisualStyleBackColor = True
        '
        'lblCommonLogAppendType
        '
        Me.lblCommonLogAppendType.AutoSize = True
        Me.lblCommonLogAppendType.Location = New System.Drawing.Point(150, 42)
        Me.lblCommonLogAppendType.Name = "lblCommonLogAppendType"
        Me.lblCommonLogAppendType.Size = New System.Drawing.Size(61, 20)
        Me.lblCommonLogAppendType.TabIndex = 38
        Me.lblCommonLogAppendType.Text = "出力単位"
        '
        'cboCommonLogAppendType
        '
        Me.cboCommonLogAppendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonLogAppendType.FormattingEnabled = True
        Me.cboCommonLogAppendType.Location = New System.Drawing.Point(221, 37)
        Me.cboCommonLogAppendType.Name = "cboCommonLogAppendType"
        Me.cboCommonLogAppendType.Size = New System.Drawing.Size(94, 28)
        Me.cboCommonLogAppendType.TabIndex = 37
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelHome)
        ' ResumeLayout(False) re-enables layout without running it immediately. PerformLayout is
        ' then called only on containers whose children are AutoSize or docked, so their sizes are
        ' worked out before the form's own layout.
        Me.PanelHome.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabCommon.ResumeLayout(False)
        Me.tabCommonMain.ResumeLayout(False)
        Me.Panel45.ResumeLayout(False)
        Me.Panel45.PerformLayout()
        Me.Panel154.ResumeLayout(False)
        Me.Panel154.PerformLayout()
        Me.tabGlobalData.ResumeLayout(False)
        Me.splGlobalData.Panel1.ResumeLayout(False)
        Me.splGlobalData.Panel2.ResumeLayout(False)
        Me.splGlobalData.Panel2.PerformLayout()
        ' EndInit is called after both split panels are resumed, so the stored splitter distance
        ' and minimum sizes are applied to a fully populated container before splGlobalData itself
        ' resumes layout.
        CType(Me.splGlobalData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splGlobalData.ResumeLayout(False)
        Me.Panel89.ResumeLayout(False)
        Me.Panel89.PerformLayout()
        Me.Panel87.ResumeLayout(False)
        Me.Panel87.PerformLayout()
        Me.Panel88.ResumeLayout(False)
        Me.Panel88.PerformLayout()
        Me.Panel111.ResumeLayout(False)
        Me.Panel111.PerformLayout()
        Me.Panel92.ResumeLayout(False)
        Me.tabCommonLog.ResumeLayout(False)
        Me.tabCommonLog.PerformLayout()
        Me.HomePanel2.ResumeLayout(False)
        Me.HomePanel2.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        ' Because the form resumes with False, the outer layout runs at the next layout event,
        ' such as when the form is shown. It does not run at the end of this call.
        Me.ResumeLayout(False)

    End Sub

End Class

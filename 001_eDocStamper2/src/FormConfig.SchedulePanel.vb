Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the schedule settings page and attaches it to SplitContainer1.Panel2. It does not
    ''' create PanelSchedule or SplitContainer1, so both must already exist when this runs. Calling
    ''' it twice would replace every child control field and add a second PanelSchedule subtree.
    ''' </summary>
    Private Sub CreatePanelSchedule()
        ' Every control field gets a new instance before any property is set. Later Controls.Add
        ' calls can then refer to controls whose own setup block comes further down, such as
        ' Panel30 adding tabSchedule before tabSchedule is configured.
        Panel30 = New Panel()
        tabSchedule = New TabControl()
        TabPage3 = New TabPage()
        chkWriteLogNoFile = New CheckBox()
        Panel10 = New Panel()
        cmbTargetProc = New ComboBox()
        Label7 = New Label()
        GroupBox1 = New GroupBox()
        PanelInterval = New Panel()
        btnOutDel = New Button()
        lstOutInterval = New ListBox()
        Label6 = New Label()
        btnOutAdd = New Button()
        txtOutEndTime = New TextBox()
        Label5 = New Label()
        txtOutStartTime = New TextBox()
        Label4 = New Label()
        txtIntervalSecond = New TextBox()
        Label8 = New Label()
        txtIntervalMinute = New TextBox()
        Label11 = New Label()
        txtIntervalHour = New TextBox()
        PanelTime = New Panel()
        Label33 = New Label()
        btnTimeDel = New Button()
        lstTime = New ListBox()
        btnTimeAdd = New Button()
        txtTime = New TextBox()
        rdoScheduleTime = New RadioButton()
        rdoScheduleInterval = New RadioButton()
        TabPage4 = New TabPage()
        ' A SplitContainer creates its Panel1 and Panel2 in its constructor, so both panels can be
        ' suspended further down without being created separately here.
        splitWathcFolder = New SplitContainer()
        livWatchFolder = New ListView()
        Panel11 = New Panel()
        btnWatchFolderDel = New Button()
        Panel12 = New Panel()
        txtWatchFolderSearchFile = New TextBox()
        Label34 = New Label()
        Panel13 = New Panel()
        txtWatchFolder = New TextBox()
        Panel27 = New Panel()
        btnWatchFolderAdd = New Button()
        btnWatchFolderRef = New Button()
        Panel28 = New Panel()
        Label35 = New Label()
        chkWatchUnderFolder = New CheckBox()
        Panel29 = New Panel()
        Label56 = New Label()
        Label57 = New Label()
        ' Layout stays suspended while properties are set, so each Dock and Size change does not
        ' trigger its own relayout. Every SuspendLayout here is paired with a ResumeLayout at the
        ' end of the method.
        PanelSchedule.SuspendLayout()
        Panel30.SuspendLayout()
        tabSchedule.SuspendLayout()
        TabPage3.SuspendLayout()
        Panel10.SuspendLayout()
        GroupBox1.SuspendLayout()
        PanelInterval.SuspendLayout()
        PanelTime.SuspendLayout()
        TabPage4.SuspendLayout()
        splitWathcFolder.Panel1.SuspendLayout()
        splitWathcFolder.Panel2.SuspendLayout()
        splitWathcFolder.SuspendLayout()
        Panel11.SuspendLayout()
        Panel12.SuspendLayout()
        Panel13.SuspendLayout()
        Panel27.SuspendLayout()
        Panel28.SuspendLayout()
        Panel29.SuspendLayout()
        ' With no qualifier, SuspendLayout applies to the form itself, so adding PanelSchedule to
        ' SplitContainer1 near the end does not trigger a form-wide layout pass.
        SuspendLayout()
        ' 
        ' PanelSchedule
        ' 
        PanelSchedule.Controls.Add(Panel30)
        ' Docked controls are laid out from the last one added to the first. Label57 therefore
        ' takes the top strip, and Panel30 fills what is left: 471 - 18 = 453 high, starting at y
        ' = 18.
        PanelSchedule.Controls.Add(Label57)
        ' Panel30 sets no Font, so it inherits this one. tabSchedule, Label57 and most labels set
        ' their own font, so descendants of tabSchedule that set none inherit tabSchedule's 9 pt
        ' font instead.
        PanelSchedule.Font = New Font("MS UI Gothic", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ' PanelSchedule is neither docked nor anchored beyond the default, so it keeps this fixed
        ' origin and 582 x 471 size when SplitContainer1.Panel2 is resized.
        PanelSchedule.Location = New Point(12, 21)
        PanelSchedule.Name = "PanelSchedule"
        PanelSchedule.Size = New Size(582, 471)
        PanelSchedule.TabIndex = 41
        ' 
        ' Panel30
        ' 
        Panel30.Controls.Add(tabSchedule)
        Panel30.Dock = DockStyle.Fill
        ' For docked controls, Location and Size are replaced by the docking layout once it runs.
        ' The values written here only need to agree with that result so the first paint does not
        ' jump.
        Panel30.Location = New Point(0, 18)
        Panel30.Name = "Panel30"
        ' The 10 px top padding puts the tab control at y = 10, so it is 453 - 10 = 443 high.
        Panel30.Padding = New Padding(0, 10, 0, 0)
        Panel30.Size = New Size(582, 453)
        Panel30.TabIndex = 14
        ' 
        ' tabSchedule
        ' 
        tabSchedule.Controls.Add(TabPage3)
        ' TabPage3 is added first and becomes tab index 0, so SelectedIndex = 0 opens on the
        ' schedule page rather than the watch-folder page.
        tabSchedule.Controls.Add(TabPage4)
        tabSchedule.Dock = DockStyle.Fill
        tabSchedule.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        tabSchedule.Location = New Point(0, 10)
        tabSchedule.Name = "tabSchedule"
        tabSchedule.SelectedIndex = 0
        tabSchedule.Size = New Size(582, 443)
        tabSchedule.TabIndex = 3
        ' 
        ' TabPage3
        ' 
        TabPage3.Controls.Add(chkWriteLogNoFile)
        TabPage3.Controls.Add(Panel10)
        TabPage3.Controls.Add(GroupBox1)
        ' The tab control computes this page rectangle from its own 582 x 443 area: width 582 - 8
        ' = 574, height 443 - 27 - 4 = 412, starting below the tab strip at y = 27.
        TabPage3.Location = New Point(4, 27)
        TabPage3.Name = "TabPage3"
        ' The 3 px padding insets the docked children, giving them x = 3 and width 574 - 6 = 568.
        TabPage3.Padding = New Padding(3)
        TabPage3.Size = New Size(574, 412)
        TabPage3.TabIndex = 0
        TabPage3.Text = "スケジュール"
        TabPage3.UseVisualStyleBackColor = True
        ' 
        ' chkWriteLogNoFile
        ' 
        chkWriteLogNoFile.AutoSize = True
        chkWriteLogNoFile.Dock = DockStyle.Top
        chkWriteLogNoFile.Location = New Point(3, 218)
        chkWriteLogNoFile.Name = "chkWriteLogNoFile"
        chkWriteLogNoFile.Padding = New Padding(8, 5, 0, 0)
        chkWriteLogNoFile.Size = New Size(568, 27)
        chkWriteLogNoFile.TabIndex = 11
        chkWriteLogNoFile.Text = "ファイルが存在しない場合でも監視実行のログを出力する"
        chkWriteLogNoFile.UseVisualStyleBackColor = True
        ' 
        ' Panel10
        ' 
        Panel10.Controls.Add(cmbTargetProc)
        Panel10.Controls.Add(Label7)
        Panel10.Dock = DockStyle.Top
        Panel10.Location = New Point(3, 182)
        Panel10.Name = "Panel10"
        ' The 5 px top padding shifts both the label and the combo to y = 5 inside the 36 px
        ' strip.
        Panel10.Padding = New Padding(0, 5, 0, 0)
        Panel10.Size = New Size(568, 36)
        Panel10.TabIndex = 8
        ' 
        ' cmbTargetProc
        ' 
        cmbTargetProc.Dock = DockStyle.Fill
        ' DropDownList accepts no typed text, so only an item already in the list can be selected.
        cmbTargetProc.DropDownStyle = ComboBoxStyle.DropDownList
        ' No items are added in this method. Until something fills the list, the drop-down is
        ' empty and nothing can be selected.
        cmbTargetProc.FormattingEnabled = True
        cmbTargetProc.Location = New Point(61, 5)
        cmbTargetProc.Name = "cmbTargetProc"
        cmbTargetProc.Size = New Size(507, 26)
        cmbTargetProc.TabIndex = 7
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Dock = DockStyle.Left
        Label7.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label7.Location = New Point(0, 5)
        Label7.Name = "Label7"
        ' The label's AutoSize width of 61 includes its 5 px right padding, which leaves a gap
        ' between the caption and the combo box.
        Label7.Padding = New Padding(0, 3, 5, 0)
        Label7.Size = New Size(61, 21)
        Label7.TabIndex = 6
        Label7.Text = "実行対象"
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(PanelInterval)
        GroupBox1.Controls.Add(PanelTime)
        GroupBox1.Controls.Add(rdoScheduleTime)
        GroupBox1.Controls.Add(rdoScheduleInterval)
        GroupBox1.Dock = DockStyle.Top
        GroupBox1.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        GroupBox1.Location = New Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(568, 179)
        GroupBox1.TabIndex = 5
        GroupBox1.TabStop = False
        GroupBox1.Text = "スケジュール"
        ' 
        ' PanelInterval
        ' 
        PanelInterval.Controls.Add(btnOutDel)
        ' Inside this panel the rows are: interval boxes at y = 3, the note at y = 31, the
        ' start-end range with its add button at y = 52, and the range list with its delete button
        ' at y = 83. Tab moves hour, minute, second, start, end, add, list, delete, following
        ' TabIndex 0 to 7. Labels carry TabIndex values too, but they are not tab stops and are
        ' skipped.
        PanelInterval.Controls.Add(lstOutInterval)
        PanelInterval.Controls.Add(Label6)
        PanelInterval.Controls.Add(btnOutAdd)
        PanelInterval.Controls.Add(txtOutEndTime)
        PanelInterval.Controls.Add(Label5)
        PanelInterval.Controls.Add(txtOutStartTime)
        PanelInterval.Controls.Add(Label4)
        PanelInterval.Controls.Add(txtIntervalSecond)
        PanelInterval.Controls.Add(Label8)
        PanelInterval.Controls.Add(txtIntervalMinute)
        PanelInterval.Controls.Add(Label11)
        PanelInterval.Controls.Add(txtIntervalHour)
        ' This is the same origin as PanelTime. PanelInterval is 150 high, so it ends at 21 + 150
        ' = 171, inside the 179 px group box.
        PanelInterval.Location = New Point(94, 21)
        PanelInterval.Name = "PanelInterval"
        PanelInterval.Size = New Size(333, 150)
        PanelInterval.TabIndex = 2
        ' 
        ' btnOutDel
        ' 
        btnOutDel.Location = New Point(126, 83)
        btnOutDel.Name = "btnOutDel"
        btnOutDel.Size = New Size(53, 25)
        btnOutDel.TabIndex = 7
        btnOutDel.Text = "削除"
        btnOutDel.UseVisualStyleBackColor = True
        ' 
        ' lstOutInterval
        ' 
        lstOutInterval.FormattingEnabled = True
        ' At 18 px per item, the 58 px height holds three rows: 3 × 18 = 54, plus 4 px for the
        ' border.
        lstOutInterval.ItemHeight = 18
        lstOutInterval.Location = New Point(6, 83)
        lstOutInterval.Name = "lstOutInterval"
        lstOutInterval.Size = New Size(114, 58)
        lstOutInterval.TabIndex = 6
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ' Label6 starts at x = 10 and is 320 wide, so it ends at 330, just inside the panel's 333
        ' px width.
        Label6.Location = New Point(10, 31)
        Label6.Name = "Label6"
        Label6.Size = New Size(320, 18)
        Label6.TabIndex = 10
        Label6.Text = "以下のリストに実行を行わない時間範囲を追加できます。"
        ' 
        ' btnOutAdd
        ' 
        btnOutAdd.Location = New Point(126, 52)
        btnOutAdd.Name = "btnOutAdd"
        btnOutAdd.Size = New Size(53, 25)
        btnOutAdd.TabIndex = 5
        btnOutAdd.Text = "追加"
        btnOutAdd.UseVisualStyleBackColor = True
        ' 
        ' txtOutEndTime
        ' 
        txtOutEndTime.Location = New Point(79, 52)
        txtOutEndTime.Name = "txtOutEndTime"
        txtOutEndTime.Size = New Size(41, 25)
        txtOutEndTime.TabIndex = 4
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label5.Location = New Point(53, 55)
        Label5.Name = "Label5"
        Label5.Size = New Size(20, 18)
        Label5.TabIndex = 7
        Label5.Text = "～"
        ' 
        ' txtOutStartTime
        ' 
        txtOutStartTime.Location = New Point(6, 52)
        txtOutStartTime.Name = "txtOutStartTime"
        txtOutStartTime.Size = New Size(41, 25)
        txtOutStartTime.TabIndex = 3
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label4.Location = New Point(156, 6)
        Label4.Name = "Label4"
        Label4.Size = New Size(20, 18)
        Label4.TabIndex = 5
        Label4.Text = "秒"
        ' 
        ' txtIntervalSecond
        ' 
        txtIntervalSecond.Location = New Point(123, 3)
        txtIntervalSecond.Name = "txtIntervalSecond"
        txtIntervalSecond.Size = New Size(24, 25)
        txtIntervalSecond.TabIndex = 2
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label8.Location = New Point(99, 6)
        Label8.Name = "Label8"
        Label8.Size = New Size(20, 18)
        Label8.TabIndex = 3
        Label8.Text = "分"
        ' 
        ' txtIntervalMinute
        ' 
        txtIntervalMinute.Location = New Point(69, 3)
        txtIntervalMinute.Name = "txtIntervalMinute"
        txtIntervalMinute.Size = New Size(24, 25)
        txtIntervalMinute.TabIndex = 1
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ' The unit labels sit at y = 6 while the boxes sit at y = 3. This roughly centres 18 px of
        ' text against a 25 px box: 3 + (25 - 18) / 2 ≈ 6.
        Label11.Location = New Point(35, 6)
        Label11.Name = "Label11"
        Label11.Size = New Size(32, 18)
        Label11.TabIndex = 1
        Label11.Text = "時間"
        ' 
        ' txtIntervalHour
        ' 
        txtIntervalHour.Location = New Point(6, 3)
        txtIntervalHour.Name = "txtIntervalHour"
        txtIntervalHour.Size = New Size(24, 25)
        txtIntervalHour.TabIndex = 0
        ' 
        ' PanelTime
        ' 
        PanelTime.Controls.Add(Label33)
        PanelTime.Controls.Add(btnTimeDel)
        PanelTime.Controls.Add(lstTime)
        PanelTime.Controls.Add(btnTimeAdd)
        PanelTime.Controls.Add(txtTime)
        ' PanelTime is 119 high, shorter than PanelInterval, so the lower part of PanelInterval is
        ' not covered by it.
        PanelTime.Location = New Point(94, 21)
        PanelTime.Name = "PanelTime"
        PanelTime.Size = New Size(333, 119)
        PanelTime.TabIndex = 3
        ' 
        ' Label33
        ' 
        Label33.AutoSize = True
        Label33.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label33.Location = New Point(7, 6)
        Label33.Name = "Label33"
        Label33.Size = New Size(32, 18)
        Label33.TabIndex = 8
        Label33.Text = "時刻"
        ' 
        ' btnTimeDel
        ' 
        btnTimeDel.Location = New Point(126, 34)
        btnTimeDel.Name = "btnTimeDel"
        btnTimeDel.Size = New Size(53, 25)
        btnTimeDel.TabIndex = 7
        btnTimeDel.Text = "削除"
        btnTimeDel.UseVisualStyleBackColor = True
        ' 
        ' lstTime
        ' 
        lstTime.FormattingEnabled = True
        ' The same sizing rule as lstOutInterval applies, but with four rows: 4 × 18 + 4 = 76.
        lstTime.ItemHeight = 18
        lstTime.Location = New Point(6, 34)
        lstTime.Name = "lstTime"
        lstTime.Size = New Size(114, 76)
        lstTime.TabIndex = 6
        ' 
        ' btnTimeAdd
        ' 
        btnTimeAdd.Location = New Point(126, 3)
        btnTimeAdd.Name = "btnTimeAdd"
        btnTimeAdd.Size = New Size(53, 25)
        btnTimeAdd.TabIndex = 5
        btnTimeAdd.Text = "追加"
        btnTimeAdd.UseVisualStyleBackColor = True
        ' 
        ' txtTime
        ' 
        txtTime.Location = New Point(45, 3)
        txtTime.Name = "txtTime"
        txtTime.Size = New Size(41, 25)
        txtTime.TabIndex = 3
        ' The time box starts with "00:00" as its text. The interval and range boxes start empty.
        txtTime.Text = "00:00"
        ' 
        ' rdoScheduleTime
        ' 
        rdoScheduleTime.AutoSize = True
        rdoScheduleTime.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ' Each radio button is 22 high. The interval button at y = 22 and this one at y = 44 stack
        ' with no gap: 22 + 22 = 44.
        rdoScheduleTime.Location = New Point(13, 44)
        rdoScheduleTime.Name = "rdoScheduleTime"
        rdoScheduleTime.Size = New Size(74, 22)
        rdoScheduleTime.TabIndex = 1
        rdoScheduleTime.Text = "指定時刻"
        rdoScheduleTime.UseVisualStyleBackColor = True
        ' 
        ' rdoScheduleInterval
        ' 
        rdoScheduleInterval.AutoSize = True
        ' Interval mode is the default selection. Both radio buttons sit directly in GroupBox1, so
        ' checking one clears the other.
        rdoScheduleInterval.Checked = True
        rdoScheduleInterval.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        rdoScheduleInterval.Location = New Point(13, 22)
        rdoScheduleInterval.Name = "rdoScheduleInterval"
        rdoScheduleInterval.Size = New Size(74, 22)
        rdoScheduleInterval.TabIndex = 0
        ' TabStop is set only on the checked button, so Tab enters the radio pair at the selected
        ' option.
        rdoScheduleInterval.TabStop = True
        rdoScheduleInterval.Text = "一定間隔"
        rdoScheduleInterval.UseVisualStyleBackColor = True
        ' 
        ' TabPage4
        ' 
        TabPage4.Controls.Add(splitWathcFolder)
        TabPage4.Controls.Add(Panel29)
        TabPage4.Location = New Point(4, 27)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(3)
        TabPage4.Size = New Size(574, 412)
        TabPage4.TabIndex = 1
        TabPage4.Text = "監視フォルダ"
        TabPage4.UseVisualStyleBackColor = True
        ' 
        ' splitWathcFolder
        ' 
        splitWathcFolder.Dock = DockStyle.Fill
        splitWathcFolder.Location = New Point(3, 33)
        splitWathcFolder.Name = "splitWathcFolder"
        ' With horizontal orientation the panels are stacked vertically. SplitterDistance and both
        ' MinSize values are therefore heights in pixels.
        splitWathcFolder.Orientation = Orientation.Horizontal
        ' 
        ' splitWathcFolder.Panel1
        ' 
        splitWathcFolder.Panel1.Controls.Add(livWatchFolder)
        splitWathcFolder.Panel1.Controls.Add(Panel11)
        ' The user cannot drag the splitter up far enough to make the list area shorter than 70
        ' px.
        splitWathcFolder.Panel1MinSize = 70
        ' 
        ' splitWathcFolder.Panel2
        ' 
        splitWathcFolder.Panel2.Controls.Add(Panel12)
        splitWathcFolder.Panel2.Controls.Add(Panel13)
        splitWathcFolder.Panel2.Controls.Add(Panel28)
        splitWathcFolder.Panel2.Controls.Add(chkWatchUnderFolder)
        ' With the default 4 px splitter, 232 + 4 + 140 = 376. Panel2 is therefore already at its
        ' 140 minimum, and the splitter cannot move further down at this height.
        splitWathcFolder.Panel2MinSize = 140
        splitWathcFolder.Size = New Size(568, 376)
        ' Size is set before SplitterDistance, so the distance is applied against the 376 px
        ' height rather than the default size.
        splitWathcFolder.SplitterDistance = 232
        splitWathcFolder.TabIndex = 19
        ' 
        ' livWatchFolder
        ' 
        livWatchFolder.Dock = DockStyle.Fill
        ' With the Details view, FullRowSelect highlights the whole row wherever it is clicked. No
        ' columns are added in this method, so the list starts with no column headers.
        livWatchFolder.FullRowSelect = True
        livWatchFolder.Location = New Point(0, 0)
        livWatchFolder.Name = "livWatchFolder"
        livWatchFolder.Size = New Size(521, 232)
        livWatchFolder.TabIndex = 16
        livWatchFolder.UseCompatibleStateImageBehavior = False
        livWatchFolder.View = View.Details
        ' 
        ' Panel11
        ' 
        Panel11.Controls.Add(btnWatchFolderDel)
        Panel11.Dock = DockStyle.Right
        Panel11.Location = New Point(521, 0)
        Panel11.Name = "Panel11"
        Panel11.Size = New Size(47, 232)
        Panel11.TabIndex = 17
        ' 
        ' btnWatchFolderDel
        ' 
        btnWatchFolderDel.Location = New Point(3, 3)
        btnWatchFolderDel.Name = "btnWatchFolderDel"
        btnWatchFolderDel.Size = New Size(42, 27)
        btnWatchFolderDel.TabIndex = 9
        btnWatchFolderDel.Text = "削除"
        btnWatchFolderDel.UseVisualStyleBackColor = True
        ' 
        ' Panel12
        ' 
        Panel12.Controls.Add(txtWatchFolderSearchFile)
        Panel12.Controls.Add(Label34)
        Panel12.Dock = DockStyle.Top
        Panel12.Location = New Point(0, 65)
        Panel12.Name = "Panel12"
        Panel12.Padding = New Padding(0, 5, 5, 0)
        Panel12.Size = New Size(568, 34)
        Panel12.TabIndex = 1
        ' 
        ' txtWatchFolderSearchFile
        ' 
        txtWatchFolderSearchFile.Dock = DockStyle.Fill
        txtWatchFolderSearchFile.Location = New Point(191, 5)
        txtWatchFolderSearchFile.Name = "txtWatchFolderSearchFile"
        txtWatchFolderSearchFile.Size = New Size(372, 25)
        txtWatchFolderSearchFile.TabIndex = 13
        ' 
        ' Label34
        ' 
        Label34.AutoSize = True
        Label34.Dock = DockStyle.Left
        Label34.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label34.Location = New Point(0, 5)
        Label34.Name = "Label34"
        Label34.Padding = New Padding(0, 3, 5, 0)
        Label34.Size = New Size(191, 21)
        Label34.TabIndex = 15
        Label34.Text = "検索ファイル名(ワイルドカード)"
        ' 
        ' Panel13
        ' 
        Panel13.Controls.Add(txtWatchFolder)
        Panel13.Controls.Add(Panel27)
        Panel13.Dock = DockStyle.Top
        Panel13.Location = New Point(0, 30)
        Panel13.Name = "Panel13"
        Panel13.Padding = New Padding(0, 5, 0, 0)
        Panel13.Size = New Size(568, 35)
        Panel13.TabIndex = 0
        ' 
        ' txtWatchFolder
        ' 
        txtWatchFolder.Dock = DockStyle.Fill
        txtWatchFolder.Location = New Point(0, 5)
        txtWatchFolder.Name = "txtWatchFolder"
        txtWatchFolder.Size = New Size(474, 25)
        txtWatchFolder.TabIndex = 10
        ' 
        ' Panel27
        ' 
        Panel27.Controls.Add(btnWatchFolderAdd)
        ' Inside Panel27 the buttons use fixed positions: the browse button spans 4 to 46 and the
        ' add button spans 50 to 92, which fits the 94 px strip. Their TabIndex values 11 and 12
        ' mean Tab moves from the folder box to browse, then to add.
        Panel27.Controls.Add(btnWatchFolderRef)
        Panel27.Dock = DockStyle.Right
        Panel27.Location = New Point(474, 5)
        Panel27.Name = "Panel27"
        Panel27.Size = New Size(94, 30)
        Panel27.TabIndex = 13
        ' 
        ' btnWatchFolderAdd
        ' 
        btnWatchFolderAdd.Location = New Point(50, 0)
        btnWatchFolderAdd.Name = "btnWatchFolderAdd"
        btnWatchFolderAdd.Size = New Size(42, 27)
        btnWatchFolderAdd.TabIndex = 12
        btnWatchFolderAdd.Text = "追加"
        btnWatchFolderAdd.UseVisualStyleBackColor = True
        ' 
        ' btnWatchFolderRef
        ' 
        btnWatchFolderRef.Location = New Point(4, 0)
        btnWatchFolderRef.Name = "btnWatchFolderRef"
        btnWatchFolderRef.Size = New Size(42, 27)
        btnWatchFolderRef.TabIndex = 11
        btnWatchFolderRef.Text = "参照"
        btnWatchFolderRef.UseVisualStyleBackColor = True
        ' 
        ' Panel28
        ' 
        Panel28.Controls.Add(Label35)
        Panel28.Dock = DockStyle.Top
        Panel28.Location = New Point(0, 0)
        Panel28.Name = "Panel28"
        Panel28.Size = New Size(568, 30)
        Panel28.TabIndex = 16
        ' 
        ' Label35
        ' 
        Label35.AutoSize = True
        Label35.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label35.Location = New Point(3, 0)
        Label35.Name = "Label35"
        Label35.Padding = New Padding(0, 5, 0, 0)
        Label35.Size = New Size(80, 23)
        Label35.TabIndex = 13
        Label35.Text = "監視フォルダ"
        ' 
        ' chkWatchUnderFolder
        ' 
        chkWatchUnderFolder.AutoSize = True
        ' This checkbox is not docked. Its fixed y = 105 sits just below the docked stack, which
        ' ends at 99. If the heights of Panel28, Panel13 or Panel12 grow, the stack can cover it.
        chkWatchUnderFolder.Location = New Point(3, 105)
        chkWatchUnderFolder.Name = "chkWatchUnderFolder"
        chkWatchUnderFolder.Size = New Size(171, 22)
        chkWatchUnderFolder.TabIndex = 2
        chkWatchUnderFolder.Text = "下位フォルダを対象にする"
        chkWatchUnderFolder.UseVisualStyleBackColor = True
        ' 
        ' Panel29
        ' 
        Panel29.Controls.Add(Label56)
        Panel29.Dock = DockStyle.Top
        Panel29.Location = New Point(3, 3)
        Panel29.Name = "Panel29"
        Panel29.Size = New Size(568, 30)
        Panel29.TabIndex = 18
        ' 
        ' Label56
        ' 
        Label56.AutoSize = True
        Label56.Font = New Font("メイリオ", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label56.Location = New Point(3, 0)
        Label56.Name = "Label56"
        Label56.Padding = New Padding(0, 5, 0, 0)
        Label56.Size = New Size(104, 23)
        Label56.TabIndex = 7
        Label56.Text = "監視フォルダ一覧"
        ' 
        ' Label57
        ' 
        Label57.BackColor = Color.Gray
        Label57.Dock = DockStyle.Top
        Label57.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label57.Location = New Point(0, 0)
        Label57.Name = "Label57"
        Label57.Padding = New Padding(5, 0, 0, 0)
        Label57.Size = New Size(582, 18)
        Label57.TabIndex = 13
        Label57.Text = "スケジュール"
        Label57.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(PanelSchedule)
        ' Containers are resumed from the outside in. Each ResumeLayout(False) only lifts the
        ' suspension set at the start of the method.
        PanelSchedule.ResumeLayout(False)
        Panel30.ResumeLayout(False)
        tabSchedule.ResumeLayout(False)
        TabPage3.ResumeLayout(False)
        ' ResumeLayout(False) does not apply layout that is still pending. PerformLayout is called
        ' only on containers that hold AutoSize labels or checkboxes, so those controls get
        ' measured.
        TabPage3.PerformLayout()
        Panel10.ResumeLayout(False)
        Panel10.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        PanelInterval.ResumeLayout(False)
        PanelInterval.PerformLayout()
        PanelTime.ResumeLayout(False)
        PanelTime.PerformLayout()
        TabPage4.ResumeLayout(False)
        splitWathcFolder.Panel1.ResumeLayout(False)
        splitWathcFolder.Panel2.ResumeLayout(False)
        splitWathcFolder.Panel2.PerformLayout()
        ' The split container is resumed after both of its panels, so its panels are already out
        ' of suspension when it resumes.
        splitWathcFolder.ResumeLayout(False)
        Panel11.ResumeLayout(False)
        Panel12.ResumeLayout(False)
        Panel12.PerformLayout()
        Panel13.ResumeLayout(False)
        Panel13.PerformLayout()
        Panel27.ResumeLayout(False)
        Panel28.ResumeLayout(False)
        Panel28.PerformLayout()
        Panel29.ResumeLayout(False)
        Panel29.PerformLayout()
        ' The form resumes without an immediate layout pass. Docked children were already placed
        ' by the calls above.
        ResumeLayout(False)
    End Sub

End Class

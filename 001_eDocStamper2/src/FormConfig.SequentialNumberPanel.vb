' Builds the sequential-number settings page of the configuration form in code and mounts it into
' the second pane of SplitContainer1. CreatePanelSequentialNumber creates every child control and
' suspends layout on each container. It then sets docking, padding, sizes and captions, and
' resumes layout in one pass at the end. The page is a gray header label above a two-tab control.
' The basic tab holds the current number, increment, initial value, upper limit, digit count, zero
' padding and a shared-file path. The reset tab holds a condition list, a reset-period choice with
' its detail fields, a last-reset-date box and add and delete buttons.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PanelSequentialNumber and SplitContainer1 must already be instantiated before this runs,
    ''' because the method calls PanelSequentialNumber.SuspendLayout and adds it to
    ''' SplitContainer1.Panel2 without creating either one. If either is Nothing, a
    ''' NullReferenceException is raised. A second call would add a second Panel53 and header label
    ''' to PanelSequentialNumber beside the first ones, because nothing is removed first. The method
    ''' sets no data: no text values, list rows or combo items are filled here.
    ''' </summary>
    Private Sub CreatePanelSequentialNumber()
        ' All controls are constructed before any property is set, so every reference used in the
        ' blocks below points at a live object. The order of these New calls has no effect on
        ' where anything ends up; only the Controls.Add order and Dock settings decide that.
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.tabSeqNumber = New System.Windows.Forms.TabControl()
        Me.TabSeqNumberBasic = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        ' Text box for the shared-file path on the basic tab. It sits beside btnSeqNumberRefFileTo
        ' in the same row.
        Me.txtSeqNumberShareFilePath = New System.Windows.Forms.TextBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.btnSeqNumberRefFileTo = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.chkSeqNumberShare = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtSeqNumberLength = New System.Windows.Forms.TextBox()
        Me.chkSeqNumberZeroPadding = New System.Windows.Forms.CheckBox()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.txtSeqNumberLimit = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.txtSeqNumberInit = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.txtSeqNumberStep = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        ' Text box for the current number, the first field of the top row on the basic tab.
        Me.txtSeqNumber = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TabSeqNumberReset = New System.Windows.Forms.TabPage()
        Me.splitSeqNumber = New System.Windows.Forms.SplitContainer()
        ' The condition list on the reset tab, filling the upper pane of splitSeqNumber.
        Me.livSeqNumberReset = New System.Windows.Forms.ListView()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtSeqNumberLastResetDay = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.btnSeqNumberAdd = New System.Windows.Forms.Button()
        Me.btnSeqNumberDelete = New System.Windows.Forms.Button()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel57 = New System.Windows.Forms.Panel()
        Me.PanelSeqNumberResetYear = New System.Windows.Forms.Panel()
        Me.Panel54 = New System.Windows.Forms.Panel()
        Me.cboSeqNumberResetYearInMonth = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.PanelSeqNumberResetMonth = New System.Windows.Forms.Panel()
        Me.Panel55 = New System.Windows.Forms.Panel()
        Me.txtSeqNumberResetMonthInDay = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.PanelSeqNumberResetDesignation = New System.Windows.Forms.Panel()
        Me.Panel56 = New System.Windows.Forms.Panel()
        Me.txtSeqNumberResetDesignationInDay = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.rdoSeqNumberDesignation = New System.Windows.Forms.RadioButton()
        Me.rdoSeqNumberResetDay = New System.Windows.Forms.RadioButton()
        Me.rdoSeqNumberResetMonth = New System.Windows.Forms.RadioButton()
        Me.rdoSeqNumberResetYear = New System.Windows.Forms.RadioButton()
        Me.Label46 = New System.Windows.Forms.Label()
        ' Layout is suspended on the outer panel, every container that gets children and the form
        ' itself before any property is touched. This stops each Dock, Size and Controls.Add
        ' change below from triggering its own relayout. The matching ResumeLayout calls come at
        ' the end, so the whole page is laid out once.
        Me.PanelSequentialNumber.SuspendLayout()
        Me.Panel53.SuspendLayout()
        Me.tabSeqNumber.SuspendLayout()
        Me.TabSeqNumberBasic.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel50.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel52.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TabSeqNumberReset.SuspendLayout()
        ' SplitContainer implements ISupportInitialize; BeginInit defers its checks on
        ' Panel1MinSize, Panel2MinSize and SplitterDistance until EndInit. Without it, setting
        ' Panel2MinSize 150 while the container still has its small default size could be rejected
        ' before Size 634x400 is applied.
        CType(Me.splitSeqNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitSeqNumber.Panel1.SuspendLayout()
        Me.splitSeqNumber.Panel2.SuspendLayout()
        Me.splitSeqNumber.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel57.SuspendLayout()
        Me.PanelSeqNumberResetYear.SuspendLayout()
        Me.Panel54.SuspendLayout()
        Me.PanelSeqNumberResetMonth.SuspendLayout()
        Me.Panel55.SuspendLayout()
        Me.PanelSeqNumberResetDesignation.SuspendLayout()
        Me.Panel56.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSequentialNumber
        '
        Me.PanelSequentialNumber.Controls.Add(Me.Panel53)
        Me.PanelSequentialNumber.Controls.Add(Me.Label46)
        ' Font with GDI character-set byte 128. Child controls that set no Font of their own, such
        ' as the check boxes, radio buttons and buttons, inherit from the nearest ancestor that
        ' sets one. Many children below repeat this same font explicitly, so changing the page's
        ' look means editing each of those Font lines as well.
        Me.PanelSequentialNumber.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' PanelSequentialNumber is placed by fixed Location and Size rather than docked. It keeps
        ' 648x467 at (36, 51) inside the pane regardless of the pane's size.
        Me.PanelSequentialNumber.Location = New System.Drawing.Point(36, 51)
        Me.PanelSequentialNumber.Name = "PanelSequentialNumber"
        Me.PanelSequentialNumber.Size = New System.Drawing.Size(648, 467)
        Me.PanelSequentialNumber.TabIndex = 45
        '
        'Panel53
        '
        Me.Panel53.Controls.Add(Me.tabSeqNumber)
        Me.Panel53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel53.Location = New System.Drawing.Point(0, 18)
        Me.Panel53.Name = "Panel53"
        ' The 10-pixel top padding opens a gap under the gray header. tabSeqNumber, docked Fill,
        ' therefore starts at y 10 and is 449 - 10 = 439 high.
        Me.Panel53.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel53.Size = New System.Drawing.Size(648, 449)
        Me.Panel53.TabIndex = 14
        '
        'tabSeqNumber
        '
        Me.tabSeqNumber.Controls.Add(Me.TabSeqNumberBasic)
        Me.tabSeqNumber.Controls.Add(Me.TabSeqNumberReset)
        Me.tabSeqNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSeqNumber.Location = New System.Drawing.Point(0, 10)
        Me.tabSeqNumber.Name = "tabSeqNumber"
        Me.tabSeqNumber.SelectedIndex = 0
        Me.tabSeqNumber.Size = New System.Drawing.Size(648, 439)
        Me.tabSeqNumber.TabIndex = 13
        '
        'TabSeqNumberBasic
        '
        Me.TabSeqNumberBasic.Controls.Add(Me.GroupBox3)
        Me.TabSeqNumberBasic.Controls.Add(Me.GroupBox4)
        Me.TabSeqNumberBasic.Controls.Add(Me.Panel18)
        Me.TabSeqNumberBasic.Controls.Add(Me.Panel6)
        Me.TabSeqNumberBasic.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' The tab control sets each page's bounds to its own display area when it lays out.
        ' Location (4, 29) and Size 640x406 reflect that area inside the 648x439 control, not free
        ' choices.
        Me.TabSeqNumberBasic.Location = New System.Drawing.Point(4, 29)
        Me.TabSeqNumberBasic.Name = "TabSeqNumberBasic"
        Me.TabSeqNumberBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSeqNumberBasic.Size = New System.Drawing.Size(640, 406)
        Me.TabSeqNumberBasic.TabIndex = 0
        ' Caption reads "Basic"; the page's Font here is the one inherited by the check boxes and
        ' button on this tab.
        Me.TabSeqNumberBasic.Text = "基本"
        Me.TabSeqNumberBasic.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label91)
        Me.GroupBox3.Controls.Add(Me.Panel14)
        Me.GroupBox3.Controls.Add(Me.chkSeqNumberShare)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(3, 153)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(634, 94)
        Me.GroupBox3.TabIndex = 5
        ' Group boxes never take focus themselves; TabStop False makes Tab move straight to their
        ' children.
        Me.GroupBox3.TabStop = False
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label91.Location = New System.Drawing.Point(13, 68)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(392, 18)
        Me.Label91.TabIndex = 4
        Me.Label91.Text = "共有ファイルに保存されるのは番号と最終リセット日のみとなります。"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.Panel15)
        Me.Panel14.Controls.Add(Me.Panel16)
        Me.Panel14.Controls.Add(Me.Label48)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(3, 23)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(628, 41)
        Me.Panel14.TabIndex = 3
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.txtSeqNumberShareFilePath)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.Location = New System.Drawing.Point(130, 0)
        Me.Panel15.Name = "Panel15"
        ' The padding insets the Fill-docked text box. Its width becomes 419 - 10 - 5 = 404 at
        ' offset (10, 10), matching the values set on txtSeqNumberShareFilePath.
        Me.Panel15.Padding = New System.Windows.Forms.Padding(10, 10, 5, 5)
        Me.Panel15.Size = New System.Drawing.Size(419, 41)
        Me.Panel15.TabIndex = 14
        '
        'txtSeqNumberShareFilePath
        '
        Me.txtSeqNumberShareFilePath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumberShareFilePath.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberShareFilePath.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumberShareFilePath.Name = "txtSeqNumberShareFilePath"
        Me.txtSeqNumberShareFilePath.Size = New System.Drawing.Size(404, 27)
        Me.txtSeqNumberShareFilePath.TabIndex = 0
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.btnSeqNumberRefFileTo)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel16.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel16.Location = New System.Drawing.Point(549, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Padding = New System.Windows.Forms.Padding(5, 8, 10, 4)
        Me.Panel16.Size = New System.Drawing.Size(79, 41)
        Me.Panel16.TabIndex = 15
        '
        'btnSeqNumberRefFileTo
        '
        Me.btnSeqNumberRefFileTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSeqNumberRefFileTo.Location = New System.Drawing.Point(5, 8)
        Me.btnSeqNumberRefFileTo.Name = "btnSeqNumberRefFileTo"
        Me.btnSeqNumberRefFileTo.Size = New System.Drawing.Size(64, 29)
        Me.btnSeqNumberRefFileTo.TabIndex = 3
        ' Caption "参照..." is a browse button for the shared-file path. No handler is attached to
        ' it in this method.
        Me.btnSeqNumberRefFileTo.Text = "参照..."
        Me.btnSeqNumberRefFileTo.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label48.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label48.Location = New System.Drawing.Point(0, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(10, 13, 5, 5)
        Me.Label48.Size = New System.Drawing.Size(130, 41)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "連番共有ファイル名"
        '
        'chkSeqNumberShare
        '
        Me.chkSeqNumberShare.AutoSize = True
        ' UseVisualStyleBackColor is False below, so this explicit BackColor is what is painted
        ' behind the check box's caption.
        Me.chkSeqNumberShare.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkSeqNumberShare.Location = New System.Drawing.Point(8, 0)
        Me.chkSeqNumberShare.Name = "chkSeqNumberShare"
        Me.chkSeqNumberShare.Size = New System.Drawing.Size(132, 24)
        Me.chkSeqNumberShare.TabIndex = 0
        Me.chkSeqNumberShare.Text = "連番の共有を行う"
        Me.chkSeqNumberShare.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel48)
        Me.GroupBox4.Controls.Add(Me.chkSeqNumberZeroPadding)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(3, 85)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(634, 68)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        '
        'Panel48
        '
        Me.Panel48.Controls.Add(Me.Panel50)
        Me.Panel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel48.Location = New System.Drawing.Point(3, 23)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(628, 41)
        Me.Panel48.TabIndex = 3
        '
        'Panel50
        '
        Me.Panel50.Controls.Add(Me.Label85)
        Me.Panel50.Controls.Add(Me.txtSeqNumberLength)
        Me.Panel50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel50.Location = New System.Drawing.Point(0, 0)
        Me.Panel50.Name = "Panel50"
        Me.Panel50.Padding = New System.Windows.Forms.Padding(10, 10, 5, 5)
        Me.Panel50.Size = New System.Drawing.Size(628, 41)
        Me.Panel50.TabIndex = 14
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label85.Location = New System.Drawing.Point(3, 3)
        Me.Label85.Name = "Label85"
        Me.Label85.Padding = New System.Windows.Forms.Padding(5, 7, 5, 5)
        Me.Label85.Size = New System.Drawing.Size(45, 32)
        Me.Label85.TabIndex = 4
        Me.Label85.Text = "桁数"
        '
        'txtSeqNumberLength
        '
        Me.txtSeqNumberLength.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' x 50 places the box just right of the "桁数" (digit count) label, which ends at 3 + 45 =
        ' 48.
        Me.txtSeqNumberLength.Location = New System.Drawing.Point(50, 6)
        Me.txtSeqNumberLength.Name = "txtSeqNumberLength"
        Me.txtSeqNumberLength.Size = New System.Drawing.Size(125, 27)
        Me.txtSeqNumberLength.TabIndex = 0
        '
        'chkSeqNumberZeroPadding
        '
        Me.chkSeqNumberZeroPadding.AutoSize = True
        Me.chkSeqNumberZeroPadding.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkSeqNumberZeroPadding.Location = New System.Drawing.Point(8, 0)
        Me.chkSeqNumberZeroPadding.Name = "chkSeqNumberZeroPadding"
        Me.chkSeqNumberZeroPadding.Size = New System.Drawing.Size(119, 24)
        Me.chkSeqNumberZeroPadding.TabIndex = 0
        Me.chkSeqNumberZeroPadding.Text = "ゼロ埋めを行う"
        Me.chkSeqNumberZeroPadding.UseVisualStyleBackColor = False
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.Panel31)
        Me.Panel18.Controls.Add(Me.Label83)
        Me.Panel18.Controls.Add(Me.Panel47)
        Me.Panel18.Controls.Add(Me.Label84)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(3, 44)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(634, 41)
        Me.Panel18.TabIndex = 3
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.txtSeqNumberLimit)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel31.Location = New System.Drawing.Point(281, 0)
        Me.Panel31.Name = "Panel31"
        ' Ten pixels of padding on each side give the Fill-docked limit box 156 - 20 = 136 pixels
        ' of width.
        Me.Panel31.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel31.Size = New System.Drawing.Size(156, 41)
        Me.Panel31.TabIndex = 5
        '
        'txtSeqNumberLimit
        '
        Me.txtSeqNumberLimit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumberLimit.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberLimit.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumberLimit.Name = "txtSeqNumberLimit"
        Me.txtSeqNumberLimit.Size = New System.Drawing.Size(136, 27)
        Me.txtSeqNumberLimit.TabIndex = 0
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label83.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label83.Location = New System.Drawing.Point(213, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Padding = New System.Windows.Forms.Padding(10, 13, 10, 5)
        Me.Label83.Size = New System.Drawing.Size(68, 38)
        Me.Label83.TabIndex = 4
        ' Caption reads "upper limit". Like every numeric field on this tab, the box is a plain
        ' TextBox, with no numeric restriction set here.
        Me.Label83.Text = "上限値"
        '
        'Panel47
        '
        Me.Panel47.Controls.Add(Me.txtSeqNumberInit)
        Me.Panel47.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel47.Location = New System.Drawing.Point(68, 0)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel47.Size = New System.Drawing.Size(145, 41)
        Me.Panel47.TabIndex = 1
        '
        'txtSeqNumberInit
        '
        Me.txtSeqNumberInit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumberInit.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberInit.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumberInit.Name = "txtSeqNumberInit"
        Me.txtSeqNumberInit.Size = New System.Drawing.Size(125, 27)
        Me.txtSeqNumberInit.TabIndex = 0
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label84.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label84.Location = New System.Drawing.Point(0, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Padding = New System.Windows.Forms.Padding(10, 13, 10, 5)
        Me.Label84.Size = New System.Drawing.Size(68, 38)
        Me.Label84.TabIndex = 3
        ' Caption reads "initial value".
        Me.Label84.Text = "初期値"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel52)
        Me.Panel6.Controls.Add(Me.Label60)
        Me.Panel6.Controls.Add(Me.Panel8)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(634, 41)
        Me.Panel6.TabIndex = 2
        '
        'Panel52
        '
        Me.Panel52.Controls.Add(Me.txtSeqNumberStep)
        Me.Panel52.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel52.Location = New System.Drawing.Point(243, 0)
        Me.Panel52.Name = "Panel52"
        Me.Panel52.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel52.Size = New System.Drawing.Size(150, 41)
        Me.Panel52.TabIndex = 18
        '
        'txtSeqNumberStep
        '
        Me.txtSeqNumberStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumberStep.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberStep.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumberStep.Name = "txtSeqNumberStep"
        Me.txtSeqNumberStep.Size = New System.Drawing.Size(130, 27)
        Me.txtSeqNumberStep.TabIndex = 0
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label60.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label60.Location = New System.Drawing.Point(188, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Padding = New System.Windows.Forms.Padding(10, 13, 10, 5)
        Me.Label60.Size = New System.Drawing.Size(55, 38)
        Me.Label60.TabIndex = 17
        ' Caption reads "increment"; the field to its right is txtSeqNumberStep.
        Me.Label60.Text = "増分"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.txtSeqNumber)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(55, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel8.Size = New System.Drawing.Size(133, 41)
        Me.Panel8.TabIndex = 1
        '
        'txtSeqNumber
        '
        Me.txtSeqNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumber.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumber.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumber.Name = "txtSeqNumber"
        Me.txtSeqNumber.Size = New System.Drawing.Size(113, 27)
        Me.txtSeqNumber.TabIndex = 0
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label47.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.Location = New System.Drawing.Point(0, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Padding = New System.Windows.Forms.Padding(10, 13, 10, 5)
        Me.Label47.Size = New System.Drawing.Size(55, 38)
        Me.Label47.TabIndex = 3
        ' Caption reads "number", labelling txtSeqNumber, the current sequential number.
        Me.Label47.Text = "番号"
        '
        'TabSeqNumberReset
        '
        Me.TabSeqNumberReset.Controls.Add(Me.splitSeqNumber)
        Me.TabSeqNumberReset.Location = New System.Drawing.Point(4, 29)
        Me.TabSeqNumberReset.Name = "TabSeqNumberReset"
        Me.TabSeqNumberReset.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSeqNumberReset.Size = New System.Drawing.Size(640, 406)
        Me.TabSeqNumberReset.TabIndex = 1
        Me.TabSeqNumberReset.Text = "リセット"
        Me.TabSeqNumberReset.UseVisualStyleBackColor = True
        '
        'splitSeqNumber
        '
        Me.splitSeqNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitSeqNumber.Location = New System.Drawing.Point(3, 3)
        Me.splitSeqNumber.Name = "splitSeqNumber"
        ' Horizontal orientation puts the splitter across the container, so Panel1 is stacked
        ' above Panel2 rather than beside it.
        Me.splitSeqNumber.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitSeqNumber.Panel1
        '
        Me.splitSeqNumber.Panel1.Controls.Add(Me.livSeqNumberReset)
        Me.splitSeqNumber.Panel1.Controls.Add(Me.Label28)
        ' The minimum sizes stop the user dragging the splitter so far that the list drops below
        ' 100 pixels or the editor below 150. With a 400-pixel height and the default 4-pixel
        ' splitter, the distance can range from 100 to 400 - 4 - 150 = 246.
        Me.splitSeqNumber.Panel1MinSize = 100
        '
        'splitSeqNumber.Panel2
        '
        Me.splitSeqNumber.Panel2.Controls.Add(Me.Panel4)
        Me.splitSeqNumber.Panel2.Controls.Add(Me.Panel51)
        Me.splitSeqNumber.Panel2.Controls.Add(Me.Panel17)
        Me.splitSeqNumber.Panel2MinSize = 150
        Me.splitSeqNumber.Size = New System.Drawing.Size(634, 400)
        ' Panel2's height is 400 - 133 - 4 = 263. Panel51, docked Bottom and 38 high, therefore
        ' starts at 263 - 38 = 225, as its Location below records.
        Me.splitSeqNumber.SplitterDistance = 133
        Me.splitSeqNumber.TabIndex = 0
        '
        'livSeqNumberReset
        '
        Me.livSeqNumberReset.Dock = System.Windows.Forms.DockStyle.Fill
        ' Clicking any cell selects the whole condition row, not just its first column.
        Me.livSeqNumberReset.FullRowSelect = True
        Me.livSeqNumberReset.Location = New System.Drawing.Point(0, 33)
        Me.livSeqNumberReset.Name = "livSeqNumberReset"
        Me.livSeqNumberReset.Size = New System.Drawing.Size(634, 100)
        Me.livSeqNumberReset.TabIndex = 10
        Me.livSeqNumberReset.UseCompatibleStateImageBehavior = False
        ' Details view shows rows under column headers. This method adds no columns or items to
        ' the list.
        Me.livSeqNumberReset.View = System.Windows.Forms.View.Details
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label28.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Padding = New System.Windows.Forms.Padding(0, 8, 0, 5)
        Me.Label28.Size = New System.Drawing.Size(74, 33)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "条件リスト"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.Label90)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 108)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(634, 35)
        Me.Panel4.TabIndex = 12
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.txtSeqNumberLastResetDay)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(213, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel5.Size = New System.Drawing.Size(421, 39)
        Me.Panel5.TabIndex = 8
        '
        'txtSeqNumberLastResetDay
        '
        Me.txtSeqNumberLastResetDay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumberLastResetDay.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberLastResetDay.Location = New System.Drawing.Point(5, 5)
        Me.txtSeqNumberLastResetDay.Name = "txtSeqNumberLastResetDay"
        Me.txtSeqNumberLastResetDay.Size = New System.Drawing.Size(411, 27)
        Me.txtSeqNumberLastResetDay.TabIndex = 1
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label90.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label90.Location = New System.Drawing.Point(0, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.Padding = New System.Windows.Forms.Padding(10, 9, 10, 5)
        Me.Label90.Size = New System.Drawing.Size(213, 34)
        Me.Label90.TabIndex = 9
        Me.Label90.Text = "最終リセット日(yyyy/mm/dd)"
        '
        'Panel51
        '
        Me.Panel51.Controls.Add(Me.btnSeqNumberAdd)
        Me.Panel51.Controls.Add(Me.btnSeqNumberDelete)
        Me.Panel51.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel51.Location = New System.Drawing.Point(0, 225)
        Me.Panel51.Name = "Panel51"
        Me.Panel51.Padding = New System.Windows.Forms.Padding(10, 0, 0, 12)
        Me.Panel51.Size = New System.Drawing.Size(634, 38)
        Me.Panel51.TabIndex = 13
        '
        'btnSeqNumberAdd
        '
        Me.btnSeqNumberAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSeqNumberAdd.Location = New System.Drawing.Point(512, 6)
        Me.btnSeqNumberAdd.Name = "btnSeqNumberAdd"
        Me.btnSeqNumberAdd.Size = New System.Drawing.Size(57, 29)
        Me.btnSeqNumberAdd.TabIndex = 13
        Me.btnSeqNumberAdd.Text = "追加"
        Me.btnSeqNumberAdd.UseVisualStyleBackColor = True
        '
        'btnSeqNumberDelete
        '
        Me.btnSeqNumberDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSeqNumberDelete.Location = New System.Drawing.Point(574, 6)
        Me.btnSeqNumberDelete.Name = "btnSeqNumberDelete"
        Me.btnSeqNumberDelete.Size = New System.Drawing.Size(57, 29)
        Me.btnSeqNumberDelete.TabIndex = 14
        Me.btnSeqNumberDelete.Text = "削除"
        Me.btnSeqNumberDelete.UseVisualStyleBackColor = True
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.Panel57)
        Me.Panel17.Controls.Add(Me.Panel7)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(634, 108)
        Me.Panel17.TabIndex = 11
        '
        'Panel57
        '
        Me.Panel57.Controls.Add(Me.PanelSeqNumberResetYear)
        Me.Panel57.Controls.Add(Me.PanelSeqNumberResetMonth)
        Me.Panel57.Controls.Add(Me.PanelSeqNumberResetDesignation)
        Me.Panel57.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel57.Location = New System.Drawing.Point(77, 0)
        Me.Panel57.Name = "Panel57"
        Me.Panel57.Size = New System.Drawing.Size(557, 108)
        Me.Panel57.TabIndex = 2
        '
        'PanelSeqNumberResetYear
        '
        Me.PanelSeqNumberResetYear.Controls.Add(Me.Panel54)
        Me.PanelSeqNumberResetYear.Controls.Add(Me.Label87)
        Me.PanelSeqNumberResetYear.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSeqNumberResetYear.Location = New System.Drawing.Point(0, 96)
        Me.PanelSeqNumberResetYear.Name = "PanelSeqNumberResetYear"
        Me.PanelSeqNumberResetYear.Size = New System.Drawing.Size(557, 49)
        Me.PanelSeqNumberResetYear.TabIndex = 7
        '
        'Panel54
        '
        Me.Panel54.Controls.Add(Me.cboSeqNumberResetYearInMonth)
        Me.Panel54.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel54.Location = New System.Drawing.Point(68, 0)
        Me.Panel54.Name = "Panel54"
        Me.Panel54.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel54.Size = New System.Drawing.Size(489, 45)
        Me.Panel54.TabIndex = 6
        '
        'cboSeqNumberResetYearInMonth
        '
        Me.cboSeqNumberResetYearInMonth.Dock = System.Windows.Forms.DockStyle.Fill
        ' DropDownList lets the user only pick an existing item, never type one. No items are
        ' added to the combo in this method.
        Me.cboSeqNumberResetYearInMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeqNumberResetYearInMonth.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboSeqNumberResetYearInMonth.FormattingEnabled = True
        Me.cboSeqNumberResetYearInMonth.Location = New System.Drawing.Point(10, 10)
        Me.cboSeqNumberResetYearInMonth.Name = "cboSeqNumberResetYearInMonth"
        Me.cboSeqNumberResetYearInMonth.Size = New System.Drawing.Size(469, 28)
        Me.cboSeqNumberResetYearInMonth.TabIndex = 0
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label87.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label87.Location = New System.Drawing.Point(0, 0)
        Me.Label87.Name = "Label87"
        Me.Label87.Padding = New System.Windows.Forms.Padding(10, 14, 10, 5)
        Me.Label87.Size = New System.Drawing.Size(68, 39)
        Me.Label87.TabIndex = 5
        Me.Label87.Text = "実行月"
        '
        'PanelSeqNumberResetMonth
        '
        Me.PanelSeqNumberResetMonth.Controls.Add(Me.Panel55)
        Me.PanelSeqNumberResetMonth.Controls.Add(Me.Label88)
        Me.PanelSeqNumberResetMonth.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSeqNumberResetMonth.Location = New System.Drawing.Point(0, 47)
        Me.PanelSeqNumberResetMonth.Name = "PanelSeqNumberResetMonth"
        Me.PanelSeqNumberResetMonth.Size = New System.Drawing.Size(557, 49)
        Me.PanelSeqNumberResetMonth.TabIndex = 8
        '
        'Panel55
        '
        Me.Panel55.Controls.Add(Me.txtSeqNumberResetMonthInDay)
        Me.Panel55.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel55.Location = New System.Drawing.Point(68, 0)
        Me.Panel55.Name = "Panel55"
        Me.Panel55.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel55.Size = New System.Drawing.Size(489, 45)
        Me.Panel55.TabIndex = 6
        '
        'txtSeqNumberResetMonthInDay
        '
        Me.txtSeqNumberResetMonthInDay.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSeqNumberResetMonthInDay.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberResetMonthInDay.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumberResetMonthInDay.Name = "txtSeqNumberResetMonthInDay"
        Me.txtSeqNumberResetMonthInDay.Size = New System.Drawing.Size(128, 27)
        Me.txtSeqNumberResetMonthInDay.TabIndex = 1
        Me.txtSeqNumberResetMonthInDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label88.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label88.Location = New System.Drawing.Point(0, 0)
        Me.Label88.Name = "Label88"
        Me.Label88.Padding = New System.Windows.Forms.Padding(10, 14, 10, 5)
        Me.Label88.Size = New System.Drawing.Size(68, 39)
        Me.Label88.TabIndex = 5
        Me.Label88.Text = "実行日"
        '
        'PanelSeqNumberResetDesignation
        '
        Me.PanelSeqNumberResetDesignation.Controls.Add(Me.Panel56)
        Me.PanelSeqNumberResetDesignation.Controls.Add(Me.Label89)
        Me.PanelSeqNumberResetDesignation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSeqNumberResetDesignation.Location = New System.Drawing.Point(0, 0)
        Me.PanelSeqNumberResetDesignation.Name = "PanelSeqNumberResetDesignation"
        Me.PanelSeqNumberResetDesignation.Size = New System.Drawing.Size(557, 47)
        Me.PanelSeqNumberResetDesignation.TabIndex = 9
        '
        'Panel56
        '
        Me.Panel56.Controls.Add(Me.txtSeqNumberResetDesignationInDay)
        Me.Panel56.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel56.Location = New System.Drawing.Point(187, 0)
        Me.Panel56.Name = "Panel56"
        Me.Panel56.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel56.Size = New System.Drawing.Size(370, 45)
        Me.Panel56.TabIndex = 8
        '
        'txtSeqNumberResetDesignationInDay
        '
        Me.txtSeqNumberResetDesignationInDay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSeqNumberResetDesignationInDay.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeqNumberResetDesignationInDay.Location = New System.Drawing.Point(10, 10)
        Me.txtSeqNumberResetDesignationInDay.Name = "txtSeqNumberResetDesignationInDay"
        Me.txtSeqNumberResetDesignationInDay.Size = New System.Drawing.Size(350, 27)
        Me.txtSeqNumberResetDesignationInDay.TabIndex = 1
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label89.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label89.Location = New System.Drawing.Point(0, 0)
        Me.Label89.Name = "Label89"
        Me.Label89.Padding = New System.Windows.Forms.Padding(10, 14, 10, 5)
        Me.Label89.Size = New System.Drawing.Size(187, 39)
        Me.Label89.TabIndex = 9
        Me.Label89.Text = "実行年月日(yyyy/mm/dd)"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.rdoSeqNumberDesignation)
        Me.Panel7.Controls.Add(Me.rdoSeqNumberResetDay)
        Me.Panel7.Controls.Add(Me.rdoSeqNumberResetMonth)
        Me.Panel7.Controls.Add(Me.rdoSeqNumberResetYear)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(10, 12, 0, 0)
        Me.Panel7.Size = New System.Drawing.Size(77, 108)
        Me.Panel7.TabIndex = 1
        '
        'rdoSeqNumberDesignation
        '
        Me.rdoSeqNumberDesignation.AutoSize = True
        Me.rdoSeqNumberDesignation.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoSeqNumberDesignation.Location = New System.Drawing.Point(10, 84)
        Me.rdoSeqNumberDesignation.Name = "rdoSeqNumberDesignation"
        Me.rdoSeqNumberDesignation.Size = New System.Drawing.Size(67, 24)
        Me.rdoSeqNumberDesignation.TabIndex = 3
        ' Each radio button has TabStop True. Their TabIndex values 0 to 3 follow the same
        ' top-to-bottom order as the docking.
        Me.rdoSeqNumberDesignation.TabStop = True
        Me.rdoSeqNumberDesignation.Text = "指定日"
        Me.rdoSeqNumberDesignation.UseVisualStyleBackColor = True
        '
        'rdoSeqNumberResetDay
        '
        Me.rdoSeqNumberResetDay.AutoSize = True
        Me.rdoSeqNumberResetDay.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoSeqNumberResetDay.Location = New System.Drawing.Point(10, 60)
        Me.rdoSeqNumberResetDay.Name = "rdoSeqNumberResetDay"
        Me.rdoSeqNumberResetDay.Size = New System.Drawing.Size(67, 24)
        Me.rdoSeqNumberResetDay.TabIndex = 2
        Me.rdoSeqNumberResetDay.TabStop = True
        ' Caption reads "daily". This method gives it no detail row in Panel57, unlike the yearly,
        ' monthly and specified-date choices.
        Me.rdoSeqNumberResetDay.Text = "日毎"
        Me.rdoSeqNumberResetDay.UseVisualStyleBackColor = True
        '
        'rdoSeqNumberResetMonth
        '
        Me.rdoSeqNumberResetMonth.AutoSize = True
        Me.rdoSeqNumberResetMonth.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoSeqNumberResetMonth.Location = New System.Drawing.Point(10, 36)
        Me.rdoSeqNumberResetMonth.Name = "rdoSeqNumberResetMonth"
        Me.rdoSeqNumberResetMonth.Size = New System.Drawing.Size(67, 24)
        Me.rdoSeqNumberResetMonth.TabIndex = 1
        Me.rdoSeqNumberResetMonth.TabStop = True
        Me.rdoSeqNumberResetMonth.Text = "月毎"
        Me.rdoSeqNumberResetMonth.UseVisualStyleBackColor = True
        '
        'rdoSeqNumberResetYear
        '
        Me.rdoSeqNumberResetYear.AutoSize = True
        Me.rdoSeqNumberResetYear.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoSeqNumberResetYear.Location = New System.Drawing.Point(10, 12)
        Me.rdoSeqNumberResetYear.Name = "rdoSeqNumberResetYear"
        Me.rdoSeqNumberResetYear.Size = New System.Drawing.Size(67, 24)
        Me.rdoSeqNumberResetYear.TabIndex = 0
        Me.rdoSeqNumberResetYear.TabStop = True
        Me.rdoSeqNumberResetYear.Text = "年毎"
        Me.rdoSeqNumberResetYear.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Gray
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label46.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label46.Size = New System.Drawing.Size(648, 18)
        Me.Label46.TabIndex = 11
        Me.Label46.Text = "連番"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelSequentialNumber)
        ' Layout resumes in roughly the same parent-to-child order it was suspended.
        ' ResumeLayout(False) clears the suspension without forcing an immediate pass.
        ' PerformLayout follows on containers whose children use AutoSize, so those labels and
        ' check boxes get measured sizes before the form itself resumes.
        Me.PanelSequentialNumber.ResumeLayout(False)
        Me.Panel53.ResumeLayout(False)
        Me.tabSeqNumber.ResumeLayout(False)
        Me.TabSeqNumberBasic.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel48.ResumeLayout(False)
        Me.Panel50.ResumeLayout(False)
        Me.Panel50.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel47.ResumeLayout(False)
        Me.Panel47.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel52.ResumeLayout(False)
        Me.Panel52.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TabSeqNumberReset.ResumeLayout(False)
        Me.splitSeqNumber.Panel1.ResumeLayout(False)
        Me.splitSeqNumber.Panel1.PerformLayout()
        Me.splitSeqNumber.Panel2.ResumeLayout(False)
        ' EndInit runs before splitSeqNumber.ResumeLayout, so the deferred minimum-size and
        ' splitter-distance checks now run against the final 634x400 size.
        CType(Me.splitSeqNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitSeqNumber.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel51.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel57.ResumeLayout(False)
        Me.PanelSeqNumberResetYear.ResumeLayout(False)
        Me.PanelSeqNumberResetYear.PerformLayout()
        Me.Panel54.ResumeLayout(False)
        Me.PanelSeqNumberResetMonth.ResumeLayout(False)
        Me.PanelSeqNumberResetMonth.PerformLayout()
        Me.Panel55.ResumeLayout(False)
        Me.Panel55.PerformLayout()
        Me.PanelSeqNumberResetDesignation.ResumeLayout(False)
        Me.PanelSeqNumberResetDesignation.PerformLayout()
        Me.Panel56.ResumeLayout(False)
        Me.Panel56.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        ' The form resumes last, without forcing layout. The docked and anchored positions traced
        ' above take effect on the form's next layout pass.
        Me.ResumeLayout(False)

    End Sub

End Class

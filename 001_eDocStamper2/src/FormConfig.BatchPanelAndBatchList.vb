' Builds the batch settings panel of the configuration form and drives its batch list template
' picker. CreatePanelBatch creates a two-tab layout under PanelBatch and attaches it to
' SplitContainer1.Panel2. The first tab holds a free-text description. The second tab holds the
' log settings: the execution and error log file paths with browse buttons, a cyclic or append
' mode choice, a maximum line count and an output unit. InitializeControlOnBatchListType fills
' cmbBatchListTemplate with two template names. The selection-change handler and the add-batch
' button handler both branch on those same name strings, so all three methods must stay in step.
Imports System.Drawing
Imports eDocStamper2.eStampConst
Imports System.Security.Principal

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates every child control of the batch panel, suspends layout on each container, sets
    ''' dock, size and text, nests the controls, then hangs PanelBatch under SplitContainer1.Panel2
    ''' and resumes layout. PanelBatch itself is never instantiated here, so it must already exist
    ''' when this runs. A second call would create a fresh set of children and add them to
    ''' PanelBatch beside the first set, so it should run only once per form.
    ''' </summary>
    Private Sub CreatePanelBatch()

        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tabBatch = New System.Windows.Forms.TabControl()
        Me.tabBatchMain = New System.Windows.Forms.TabPage()
        Me.Panel116 = New System.Windows.Forms.Panel()
        Me.txtBatchDescription = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabBatchLog = New System.Windows.Forms.TabPage()
        Me.PanelBatchLogMain = New System.Windows.Forms.Panel()
        Me.lblBatchLogCyclicMax2 = New System.Windows.Forms.Label()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.txtBatchErrLogFile = New System.Windows.Forms.TextBox()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.btnBatchRefErrLogFile = New System.Windows.Forms.Button()
        Me.txtBatchLogCyclicMax = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblBatchLogCyclicMax = New System.Windows.Forms.Label()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.txtBatchLogFile = New System.Windows.Forms.TextBox()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.btnBatchRefLogFile = New System.Windows.Forms.Button()
        Me.cboBatchLogAppendType = New System.Windows.Forms.ComboBox()
        Me.lblBatchLogAppendType = New System.Windows.Forms.Label()
        Me.rdoBatchLogAppend = New System.Windows.Forms.RadioButton()
        Me.rdoBatchLogCyclic = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PanelBatchLogTop = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboBatchLog = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        ' Layout is suspended on every container before Dock, Location and Size are set, so that
        ' each assignment does not trigger its own re-layout pass. The matching ResumeLayout calls
        ' come at the end.
        Me.PanelBatch.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tabBatch.SuspendLayout()
        Me.tabBatchMain.SuspendLayout()
        Me.Panel116.SuspendLayout()
        Me.tabBatchLog.SuspendLayout()
        Me.PanelBatchLogMain.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.PanelBatchLogTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBatch
        '
        Me.PanelBatch.Controls.Add(Me.Panel2)
        ' Docked controls are laid out starting from the one added last. Label32 therefore takes
        ' the top 18 pixels first, and Panel2 fills the rest: 417 - 18 = 399 pixels high, starting
        ' at y 18.
        Me.PanelBatch.Controls.Add(Me.Label32)
        ' Child controls that set no font of their own inherit this Meiryo 9.75 pt font from
        ' PanelBatch.
        Me.PanelBatch.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelBatch.Location = New System.Drawing.Point(43, 38)
        Me.PanelBatch.Name = "PanelBatch"
        Me.PanelBatch.Size = New System.Drawing.Size(595, 417)
        Me.PanelBatch.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tabBatch)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 18)
        Me.Panel2.Name = "Panel2"
        ' The 10-pixel top padding pushes the docked tab control down, so it sits at y 10 with
        ' height 399 - 10 = 389.
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(595, 399)
        Me.Panel2.TabIndex = 14
        '
        'tabBatch
        '
        Me.tabBatch.Controls.Add(Me.tabBatchMain)
        Me.tabBatch.Controls.Add(Me.tabBatchLog)
        Me.tabBatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabBatch.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabBatch.Location = New System.Drawing.Point(0, 10)
        Me.tabBatch.Name = "tabBatch"
        Me.tabBatch.SelectedIndex = 0
        Me.tabBatch.Size = New System.Drawing.Size(595, 389)
        Me.tabBatch.TabIndex = 0
        '
        'tabBatchMain
        '
        Me.tabBatchMain.Controls.Add(Me.Panel116)
        Me.tabBatchMain.Location = New System.Drawing.Point(4, 29)
        Me.tabBatchMain.Name = "tabBatchMain"
        Me.tabBatchMain.Padding = New System.Windows.Forms.Padding(5)
        Me.tabBatchMain.Size = New System.Drawing.Size(587, 356)
        Me.tabBatchMain.TabIndex = 0
        Me.tabBatchMain.Text = "バッチ処理"
        Me.tabBatchMain.UseVisualStyleBackColor = True
        '
        'Panel116
        '
        Me.Panel116.Controls.Add(Me.txtBatchDescription)
        ' Label1 is added after the text box, so it is docked left first. Its width is 95, which
        ' is its text plus 60 pixels of right padding. The filling text box then starts at x 5 +
        ' 95 = 100, with width 577 - 5 - 5 - 95 = 472 and height 346 - 10 = 336.
        Me.Panel116.Controls.Add(Me.Label1)
        Me.Panel116.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel116.Location = New System.Drawing.Point(5, 5)
        Me.Panel116.Name = "Panel116"
        Me.Panel116.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel116.Size = New System.Drawing.Size(577, 346)
        Me.Panel116.TabIndex = 10
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBatchDescription.Location = New System.Drawing.Point(100, 5)
        ' Multiline with scroll bars in both directions lets the description hold text longer and
        ' wider than the 472 by 336 box.
        Me.txtBatchDescription.Multiline = True
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBatchDescription.Size = New System.Drawing.Size(472, 336)
        Me.txtBatchDescription.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 60, 0)
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "説明"
        '
        'tabBatchLog
        '
        Me.tabBatchLog.Controls.Add(Me.PanelBatchLogMain)
        ' PanelBatchLogTop is added last, so it docks first. It occupies y 3 to 45 inside the
        ' 3-pixel tab padding. PanelBatchLogMain then fills from y 45, with height 356 - 3 - 3 -
        ' 42 = 308.
        Me.tabBatchLog.Controls.Add(Me.PanelBatchLogTop)
        Me.tabBatchLog.Location = New System.Drawing.Point(4, 29)
        Me.tabBatchLog.Name = "tabBatchLog"
        Me.tabBatchLog.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBatchLog.Size = New System.Drawing.Size(587, 356)
        Me.tabBatchLog.TabIndex = 1
        Me.tabBatchLog.Text = "ログ設定"
        Me.tabBatchLog.UseVisualStyleBackColor = True
        '
        'PanelBatchLogMain
        '
        Me.PanelBatchLogMain.Controls.Add(Me.lblBatchLogCyclicMax2)
        Me.PanelBatchLogMain.Controls.Add(Me.Panel21)
        Me.PanelBatchLogMain.Controls.Add(Me.txtBatchLogCyclicMax)
        Me.PanelBatchLogMain.Controls.Add(Me.Label22)
        Me.PanelBatchLogMain.Controls.Add(Me.lblBatchLogCyclicMax)
        Me.PanelBatchLogMain.Controls.Add(Me.Panel19)
        Me.PanelBatchLogMain.Controls.Add(Me.cboBatchLogAppendType)
        Me.PanelBatchLogMain.Controls.Add(Me.lblBatchLogAppendType)
        Me.PanelBatchLogMain.Controls.Add(Me.rdoBatchLogAppend)
        Me.PanelBatchLogMain.Controls.Add(Me.rdoBatchLogCyclic)
        ' Only Label23, Panel19, Label22 and Panel21 are docked in this panel, and they stack from
        ' the last added. Label23 sits at y 0 with height 35. Panel19 follows at 35 with height
        ' 27, Label22 at 62 with height 29, and Panel21 at 91 with height 27, ending at 118. The
        ' remaining controls use fixed locations from y 128 down, so they stay below that stack
        ' only while those heights hold.
        Me.PanelBatchLogMain.Controls.Add(Me.Label23)
        Me.PanelBatchLogMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBatchLogMain.Location = New System.Drawing.Point(3, 45)
        Me.PanelBatchLogMain.Name = "PanelBatchLogMain"
        Me.PanelBatchLogMain.Size = New System.Drawing.Size(581, 308)
        Me.PanelBatchLogMain.TabIndex = 3
        '
        'lblBatchLogCyclicMax2
        '
        Me.lblBatchLogCyclicMax2.AutoSize = True
        Me.lblBatchLogCyclicMax2.Location = New System.Drawing.Point(298, 132)
        Me.lblBatchLogCyclicMax2.Name = "lblBatchLogCyclicMax2"
        Me.lblBatchLogCyclicMax2.Size = New System.Drawing.Size(22, 20)
        Me.lblBatchLogCyclicMax2.TabIndex = 34
        Me.lblBatchLogCyclicMax2.Text = "行"
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.txtBatchErrLogFile)
        ' Panel22 is added after the text box, so it docks right first, at x 581 - 82 = 499. The
        ' text box fills from the 10-pixel left padding up to that point, giving x 10 and width
        ' 489. Panel19 and Panel20 repeat the same arithmetic for the execution log row.
        Me.Panel21.Controls.Add(Me.Panel22)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel21.Location = New System.Drawing.Point(0, 91)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel21.Size = New System.Drawing.Size(581, 27)
        Me.Panel21.TabIndex = 23
        '
        'txtBatchErrLogFile
        '
        Me.txtBatchErrLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBatchErrLogFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBatchErrLogFile.Location = New System.Drawing.Point(10, 0)
        Me.txtBatchErrLogFile.Name = "txtBatchErrLogFile"
        Me.txtBatchErrLogFile.Size = New System.Drawing.Size(489, 27)
        Me.txtBatchErrLogFile.TabIndex = 23
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.btnBatchRefErrLogFile)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel22.Location = New System.Drawing.Point(499, 0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Panel22.Size = New System.Drawing.Size(82, 27)
        Me.Panel22.TabIndex = 24
        '
        'btnBatchRefErrLogFile
        '
        Me.btnBatchRefErrLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBatchRefErrLogFile.Location = New System.Drawing.Point(10, 0)
        Me.btnBatchRefErrLogFile.Name = "btnBatchRefErrLogFile"
        Me.btnBatchRefErrLogFile.Size = New System.Drawing.Size(62, 27)
        Me.btnBatchRefErrLogFile.TabIndex = 24
        ' The button fills its panel minus 10 pixels of padding on each side: 82 - 20 = 62 pixels
        ' wide.
        Me.btnBatchRefErrLogFile.Text = "参照..."
        Me.btnBatchRefErrLogFile.UseVisualStyleBackColor = True
        '
        'txtBatchLogCyclicMax
        '
        Me.txtBatchLogCyclicMax.Location = New System.Drawing.Point(252, 128)
        Me.txtBatchLogCyclicMax.Name = "txtBatchLogCyclicMax"
        Me.txtBatchLogCyclicMax.Size = New System.Drawing.Size(42, 27)
        Me.txtBatchLogCyclicMax.TabIndex = 27
        Me.txtBatchLogCyclicMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Location = New System.Drawing.Point(0, 62)
        Me.Label22.Name = "Label22"
        Me.Label22.Padding = New System.Windows.Forms.Padding(10, 4, 10, 5)
        Me.Label22.Size = New System.Drawing.Size(159, 29)
        Me.Label22.TabIndex = 23
        Me.Label22.Text = "エラーログファイル名"
        '
        'lblBatchLogCyclicMax
        '
        Me.lblBatchLogCyclicMax.AutoSize = True
        Me.lblBatchLogCyclicMax.Location = New System.Drawing.Point(185, 132)
        Me.lblBatchLogCyclicMax.Name = "lblBatchLogCyclicMax"
        Me.lblBatchLogCyclicMax.Size = New System.Drawing.Size(61, 20)
        Me.lblBatchLogCyclicMax.TabIndex = 28
        Me.lblBatchLogCyclicMax.Text = "最大行数"
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.txtBatchLogFile)
        Me.Panel19.Controls.Add(Me.Panel20)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 35)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel19.Size = New System.Drawing.Size(581, 27)
        Me.Panel19.TabIndex = 21
        '
        'txtBatchLogFile
        '
        Me.txtBatchLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBatchLogFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBatchLogFile.Location = New System.Drawing.Point(10, 0)
        Me.txtBatchLogFile.Name = "txtBatchLogFile"
        Me.txtBatchLogFile.Size = New System.Drawing.Size(489, 27)
        Me.txtBatchLogFile.TabIndex = 21
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.btnBatchRefLogFile)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel20.Location = New System.Drawing.Point(499, 0)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Panel20.Size = New System.Drawing.Size(82, 27)
        Me.Panel20.TabIndex = 22
        '
        'btnBatchRefLogFile
        '
        Me.btnBatchRefLogFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBatchRefLogFile.Location = New System.Drawing.Point(10, 0)
        Me.btnBatchRefLogFile.Name = "btnBatchRefLogFile"
        Me.btnBatchRefLogFile.Size = New System.Drawing.Size(62, 27)
        Me.btnBatchRefLogFile.TabIndex = 22
        Me.btnBatchRefLogFile.Text = "参照..."
        Me.btnBatchRefLogFile.UseVisualStyleBackColor = True
        '
        'cboBatchLogAppendType
        '
        Me.cboBatchLogAppendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchLogAppendType.FormattingEnabled = True
        Me.cboBatchLogAppendType.Location = New System.Drawing.Point(214, 162)
        Me.cboBatchLogAppendType.Name = "cboBatchLogAppendType"
        Me.cboBatchLogAppendType.Size = New System.Drawing.Size(94, 28)
        Me.cboBatchLogAppendType.TabIndex = 28
        '
        'lblBatchLogAppendType
        '
        Me.lblBatchLogAppendType.AutoSize = True
        Me.lblBatchLogAppendType.Location = New System.Drawing.Point(149, 166)
        Me.lblBatchLogAppendType.Name = "lblBatchLogAppendType"
        Me.lblBatchLogAppendType.Size = New System.Drawing.Size(61, 20)
        Me.lblBatchLogAppendType.TabIndex = 30
        Me.lblBatchLogAppendType.Text = "出力単位"
        '
        'rdoBatchLogAppend
        '
        Me.rdoBatchLogAppend.AutoSize = True
        ' Both radio buttons are direct children of PanelBatchLogMain, so they form one mutually
        ' exclusive group. Append starts checked, and TabStop True makes it the group's keyboard
        ' stop.
        Me.rdoBatchLogAppend.Checked = True
        Me.rdoBatchLogAppend.Location = New System.Drawing.Point(12, 164)
        Me.rdoBatchLogAppend.Name = "rdoBatchLogAppend"
        Me.rdoBatchLogAppend.Size = New System.Drawing.Size(105, 24)
        Me.rdoBatchLogAppend.TabIndex = 26
        Me.rdoBatchLogAppend.TabStop = True
        Me.rdoBatchLogAppend.Text = "追加書き込み"
        Me.rdoBatchLogAppend.UseVisualStyleBackColor = True
        '
        'rdoBatchLogCyclic
        '
        Me.rdoBatchLogCyclic.AutoSize = True
        ' The cyclic option is on row y 130, beside the max-line inputs. The append option is on
        ' row y 164, beside the output unit combo at y 162. This pairs each mode with the setting
        ' drawn next to it.
        Me.rdoBatchLogCyclic.Location = New System.Drawing.Point(12, 130)
        Me.rdoBatchLogCyclic.Name = "rdoBatchLogCyclic"
        Me.rdoBatchLogCyclic.Size = New System.Drawing.Size(157, 24)
        Me.rdoBatchLogCyclic.TabIndex = 25
        Me.rdoBatchLogCyclic.Text = "サイクリック書き込み"
        Me.rdoBatchLogCyclic.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label23.Location = New System.Drawing.Point(0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Label23.Size = New System.Drawing.Size(146, 35)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "実行ログファイル名"
        '
        'PanelBatchLogTop
        '
        Me.PanelBatchLogTop.Controls.Add(Me.Label15)
        Me.PanelBatchLogTop.Controls.Add(Me.cboBatchLog)
        Me.PanelBatchLogTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBatchLogTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelBatchLogTop.Name = "PanelBatchLogTop"
        Me.PanelBatchLogTop.Size = New System.Drawing.Size(581, 42)
        Me.PanelBatchLogTop.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 20)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "動作"
        '
        'cboBatchLog
        '
        Me.cboBatchLog.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchLog.FormattingEnabled = True
        Me.cboBatchLog.Location = New System.Drawing.Point(40, 6)
        Me.cboBatchLog.Name = "cboBatchLog"
        Me.cboBatchLog.Size = New System.Drawing.Size(163, 28)
        Me.cboBatchLog.TabIndex = 8
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Gray
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label32.Size = New System.Drawing.Size(595, 18)
        Me.Label32.TabIndex = 13
        Me.Label32.Text = "バッチ処理"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Me
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelBatch)
        ' ResumeLayout(False) re-enables layout without an immediate pass. The explicit
        ' PerformLayout calls that follow are made only on the containers holding auto-sized
        ' children, forcing those sizes to be applied.
        Me.PanelBatch.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tabBatch.ResumeLayout(False)
        Me.tabBatchMain.ResumeLayout(False)
        Me.Panel116.ResumeLayout(False)
        Me.Panel116.PerformLayout()
        Me.tabBatchLog.ResumeLayout(False)
        Me.PanelBatchLogMain.ResumeLayout(False)
        Me.PanelBatchLogMain.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.PanelBatchLogTop.ResumeLayout(False)
        Me.PanelBatchLogTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#Region "IFパネル関連... ===================================================="

#Region "[概要]バッチ設定パネル==============================================="

	''' <summary>
	''' Wraps cmbBatchListTemplate in ComboBoxClass, adds the two template names, and selects the
	''' first one by key. The exact name strings used here are matched verbatim by the Select Case
	''' blocks in the two handlers below. Renaming or adding a template means changing all three
	''' places together, otherwise the new name falls through every case and does nothing.
	''' </summary>
	Private Sub InitializeControlOnBatchListType(ByRef vNode As TreeNode)
		Dim objCombo = New eDocStamper2Lib.ComboBoxClass(cmbBatchListTemplate)
		objCombo.AddItem("貼り付け(ファイル移動なし)")
		objCombo.AddItem("貼り付け(ファイル移動あり)")
		' The key passed to BindData is the same text as the first AddItem, so the no-move paste
		' template is preselected.
		objCombo.BindData("貼り付け(ファイル移動なし)", eDocStamper2Lib.ComboBoxClass.SelectType.Key)
	End Sub 'InitializeControlOnBatchListType

	'バッチテンプレート変更時
	Private Sub cmbBatchListTemplate_SelectedIndexChanged(sender As Object,
														  e As EventArgs) Handles cmbBatchListTemplate.SelectedIndexChanged
		' Shows a description for the chosen template. For example, picking "貼り付け(ファイル移動あり)" sets
		' the label to text saying it is a general paste setting that moves files after pasting.
		Try
			' A fresh ComboBoxClass wrapper is built on each event just to read the current Key. A
			' key matching neither case leaves the label text unchanged.
			Select Case New eDocStamper2Lib.ComboBoxClass(cmbBatchListTemplate).Key
				Case "貼り付け(ファイル移動なし)"
					lblBatchListDescription.Text = "一般的な貼り付け設定です。ファイル移動は行いません。"
				Case "貼り付け(ファイル移動あり)"
					lblBatchListDescription.Text = "一般的な貼り付け設定です。貼り付け後にファイル移動を行います。"
			End Select


		Catch ex As Exception
			' Any exception is passed to ErrorMessage rather than escaping the event handler, so a
			' failure here does not end the form's message loop.
			ErrorMessage(ex)
		End Try
	End Sub

	''' <summary>
	''' Adds a batch according to the selected template. Each template maps to exactly one creator
	''' routine.
	''' </summary>
	Private Sub btnBatchListAddBatch_Click(sender As Object, e As EventArgs) _
		Handles btnBatchListAddBatch.Click
		Try
			' Key "貼り付け(ファイル移動なし)" runs AddBatch1, and "貼り付け(ファイル移動あり)" runs AddBatch2. Any other
			' key adds nothing and shows no message.
			Select Case New eDocStamper2Lib.ComboBoxClass(cmbBatchListTemplate).Key
				Case "貼り付け(ファイル移動なし)"
					AddBatch1()
				Case "貼り付け(ファイル移動あり)"
					AddBatch2()
			End Select
		Catch ex As Exception
			' Failures from AddBatch1 or AddBatch2 are reported through ErrorMessage, and the
			' click then ends normally.
			ErrorMessage(ex)
		End Try
	End Sub

#End Region

#End Region

End Class

' Builds and resets three settings panels of the FormConfig form: the XDW page loop, macro
' execution, and file move or copy. The Create methods build child controls in code, nest them by
' docking and attach each finished panel to SplitContainer1.Panel2. The InitializeControlOn
' methods take a tree node and put the panel's controls back to their default values. Move and
' copy share one set of controls and differ only in caption text. CreatePanelMacro must run before
' InitializeControlOnMacroType, because that method writes to txtMacroSource, which
' CreatePanelMacro creates.
Imports eDocStamper2Lib

Partial Class FormConfig
    Inherits System.Windows.Forms.Form


    '****************************************************
    '   処理名：ページのループコントロール生成
    '****************************************************
    Private Sub CreatePanelLoopXdwPage()
        ' Only the child controls are created here. PanelLoopXdwPage itself must already exist,
        ' because the lines below suspend its layout and add children to it.
        Me.chkLoopXdwPageErrCatch = New System.Windows.Forms.CheckBox()
        Me.Panel58 = New System.Windows.Forms.Panel()
        Me.txtLoopXdwPageUntil = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Panel135 = New System.Windows.Forms.Panel()
        Me.cboLoopXdwPageDirection = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Panel137 = New System.Windows.Forms.Panel()
        Me.Panel138 = New System.Windows.Forms.Panel()
        Me.cboLoopXdwPageOpenReference = New System.Windows.Forms.ComboBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        ' Layout is suspended on each container so the many property changes below don't each
        ' start a layout pass. ResumeLayout(False) at the end resumes without forcing one.
        Me.PanelLoopXdwPage.SuspendLayout()
        Me.Panel58.SuspendLayout()
        Me.Panel135.SuspendLayout()
        Me.Panel137.SuspendLayout()
        Me.Panel138.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLoopXdwPage
        '
        Me.PanelLoopXdwPage.Controls.Add(Me.chkLoopXdwPageErrCatch)
        ' Top-docked controls stack in the reverse of the order they are added. Label105 is added
        ' last and takes the top 18 px. Below it come Panel137 at y=18, Panel135 at 63 (18+45),
        ' Panel58 at 108 and the checkbox at 153. Changing the order of these Add calls changes
        ' the visual order.
        Me.PanelLoopXdwPage.Controls.Add(Me.Panel58)
        Me.PanelLoopXdwPage.Controls.Add(Me.Panel135)
        Me.PanelLoopXdwPage.Controls.Add(Me.Panel137)
        Me.PanelLoopXdwPage.Controls.Add(Me.Label105)
        Me.PanelLoopXdwPage.Location = New System.Drawing.Point(12, 23)
        Me.PanelLoopXdwPage.Name = "PanelLoopXdwPage"
        Me.PanelLoopXdwPage.Size = New System.Drawing.Size(555, 367)
        Me.PanelLoopXdwPage.TabIndex = 39
        '
        'chkLoopXdwPageErrCatch
        '
        Me.chkLoopXdwPageErrCatch.AutoSize = True
        ' The checkbox sits at the bottom of the stack at y=153. Its caption reads "stop the loop
        ' when an error occurs."
        Me.chkLoopXdwPageErrCatch.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkLoopXdwPageErrCatch.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkLoopXdwPageErrCatch.Location = New System.Drawing.Point(0, 153)
        Me.chkLoopXdwPageErrCatch.Name = "chkLoopXdwPageErrCatch"
        Me.chkLoopXdwPageErrCatch.Padding = New System.Windows.Forms.Padding(13, 5, 5, 5)
        Me.chkLoopXdwPageErrCatch.Size = New System.Drawing.Size(555, 34)
        Me.chkLoopXdwPageErrCatch.TabIndex = 13
        Me.chkLoopXdwPageErrCatch.Text = "エラー発生時にループを中止する"
        Me.chkLoopXdwPageErrCatch.UseVisualStyleBackColor = True
        '
        'Panel58
        '
        Me.Panel58.Controls.Add(Me.txtLoopXdwPageUntil)
        Me.Panel58.Controls.Add(Me.Label92)
        Me.Panel58.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel58.Location = New System.Drawing.Point(0, 108)
        Me.Panel58.Name = "Panel58"
        Me.Panel58.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel58.Size = New System.Drawing.Size(555, 45)
        Me.Panel58.TabIndex = 12
        '
        'txtLoopXdwPageUntil
        '
        Me.txtLoopXdwPageUntil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLoopXdwPageUntil.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLoopXdwPageUntil.Location = New System.Drawing.Point(71, 10)
        Me.txtLoopXdwPageUntil.Name = "txtLoopXdwPageUntil"
        Me.txtLoopXdwPageUntil.Size = New System.Drawing.Size(474, 27)
        Me.txtLoopXdwPageUntil.TabIndex = 8
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label92.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label92.Location = New System.Drawing.Point(10, 10)
        Me.Label92.Name = "Label92"
        Me.Label92.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Label92.Size = New System.Drawing.Size(61, 24)
        Me.Label92.TabIndex = 6
        ' The caption means "stop condition." The text box beside it takes free text.
        Me.Label92.Text = "中断条件"
        '
        'Panel135
        '
        Me.Panel135.Controls.Add(Me.cboLoopXdwPageDirection)
        Me.Panel135.Controls.Add(Me.Label106)
        Me.Panel135.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel135.Location = New System.Drawing.Point(0, 63)
        Me.Panel135.Name = "Panel135"
        Me.Panel135.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel135.Size = New System.Drawing.Size(555, 45)
        Me.Panel135.TabIndex = 2
        '
        'cboLoopXdwPageDirection
        '
        Me.cboLoopXdwPageDirection.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboLoopXdwPageDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLoopXdwPageDirection.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboLoopXdwPageDirection.FormattingEnabled = True
        Me.cboLoopXdwPageDirection.Location = New System.Drawing.Point(97, 10)
        Me.cboLoopXdwPageDirection.Name = "cboLoopXdwPageDirection"
        Me.cboLoopXdwPageDirection.Size = New System.Drawing.Size(122, 28)
        Me.cboLoopXdwPageDirection.TabIndex = 2
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label106.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label106.Location = New System.Drawing.Point(10, 10)
        Me.Label106.Name = "Label106"
        Me.Label106.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Label106.Size = New System.Drawing.Size(87, 24)
        Me.Label106.TabIndex = 4
        Me.Label106.Text = "繰り返し方向"
        '
        'Panel137
        '
        Me.Panel137.AutoSize = True
        Me.Panel137.Controls.Add(Me.Panel138)
        Me.Panel137.Controls.Add(Me.Label104)
        Me.Panel137.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel137.Location = New System.Drawing.Point(0, 18)
        Me.Panel137.Name = "Panel137"
        Me.Panel137.Size = New System.Drawing.Size(555, 45)
        Me.Panel137.TabIndex = 0
        '
        'Panel138
        '
        Me.Panel138.Controls.Add(Me.cboLoopXdwPageOpenReference)
        Me.Panel138.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel138.Location = New System.Drawing.Point(110, 0)
        Me.Panel138.Name = "Panel138"
        Me.Panel138.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel138.Size = New System.Drawing.Size(445, 45)
        Me.Panel138.TabIndex = 0
        '
        'cboLoopXdwPageOpenReference
        '
        Me.cboLoopXdwPageOpenReference.Dock = System.Windows.Forms.DockStyle.Fill
        ' DropDownList means the open step's name can only be chosen from loaded items, not typed
        ' in.
        Me.cboLoopXdwPageOpenReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLoopXdwPageOpenReference.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboLoopXdwPageOpenReference.FormattingEnabled = True
        Me.cboLoopXdwPageOpenReference.Location = New System.Drawing.Point(10, 10)
        Me.cboLoopXdwPageOpenReference.Name = "cboLoopXdwPageOpenReference"
        Me.cboLoopXdwPageOpenReference.Size = New System.Drawing.Size(425, 28)
        Me.cboLoopXdwPageOpenReference.TabIndex = 0
        '
        'Label104
        '
        Me.Label104.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label104.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label104.Location = New System.Drawing.Point(0, 0)
        Me.Label104.Name = "Label104"
        Me.Label104.Padding = New System.Windows.Forms.Padding(10, 14, 10, 5)
        Me.Label104.Size = New System.Drawing.Size(110, 45)
        Me.Label104.TabIndex = 4
        Me.Label104.Text = "オープン処理名"
        '
        'Label105
        '
        Me.Label105.BackColor = System.Drawing.Color.Gray
        Me.Label105.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label105.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label105.Location = New System.Drawing.Point(0, 0)
        Me.Label105.Name = "Label105"
        Me.Label105.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label105.Size = New System.Drawing.Size(555, 18)
        Me.Label105.TabIndex = 11
        Me.Label105.Text = "XDW文書のページの繰り返し処理"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelLoopXdwPage)
        ' The panel is hosted in SplitContainer1's second pane. Layout then resumes on each
        ' container, with PerformLayout applying the docking computed above.
        Me.PanelLoopXdwPage.ResumeLayout(False)
        Me.PanelLoopXdwPage.PerformLayout()
        Me.Panel58.ResumeLayout(False)
        Me.Panel58.PerformLayout()
        Me.Panel135.ResumeLayout(False)
        Me.Panel135.PerformLayout()
        Me.Panel137.ResumeLayout(False)
        Me.Panel138.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Resets the macro panel by clearing the macro source text. txtMacroSource must already have
    ''' been created by CreatePanelMacro, or this assignment fails on a null reference.
    ''' </summary>
    Private Sub InitializeControlOnMacroType(ByRef vNode As Windows.Forms.TreeNode)

        Me.txtMacroSource.Text = ""

    End Sub

    '****************************************************
    '   処理名：マクロ実行設定コントロール
    '****************************************************
    Private Sub CreatePanelMacro()

        ' The controls created here become children of PanelMacro, which is configured but not
        ' created in this method.
        Me.MacroPanel4 = New Windows.Forms.Panel()
        Me.txtMacroSource = New Windows.Forms.TextBox()
        Me.MacroLabel33 = New Windows.Forms.Label()
        Me.MacroLabel34 = New Windows.Forms.Label()

        Me.PanelMacro.SuspendLayout()
        Me.MacroPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMacro
        '
        Me.PanelMacro.Controls.Add(Me.MacroPanel4)
        ' Docking runs in the reverse of the Add order. MacroLabel34 (Top, 18 px) goes first.
        ' MacroLabel33 (Left, 68 px) takes the left edge from y=18. MacroPanel4 (Fill) gets the
        ' rest: 585 - 68 = 517 by 367 - 18 = 349, at (68, 18).
        Me.PanelMacro.Controls.Add(Me.MacroLabel33)
        Me.PanelMacro.Controls.Add(Me.MacroLabel34)
        Me.PanelMacro.Location = New System.Drawing.Point(111, 49)
        Me.PanelMacro.Name = "PanelMacro"
        Me.PanelMacro.Size = New System.Drawing.Size(585, 367)
        Me.PanelMacro.TabIndex = 7
        '
        'MacroPanel4
        '
        Me.MacroPanel4.Controls.Add(Me.txtMacroSource)
        Me.MacroPanel4.Dock = Windows.Forms.DockStyle.Fill
        Me.MacroPanel4.Location = New System.Drawing.Point(68, 18)
        Me.MacroPanel4.Name = "MacroPanel4"
        ' The 10 px padding on every side leaves the text box 517 - 20 = 497 by 349 - 20 = 329.
        Me.MacroPanel4.Padding = New Windows.Forms.Padding(10)
        Me.MacroPanel4.Size = New System.Drawing.Size(517, 349)
        Me.MacroPanel4.TabIndex = 5
        '
        'txtMacroSource
        '
        Me.txtMacroSource.Dock = Windows.Forms.DockStyle.Fill
        Me.txtMacroSource.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMacroSource.Location = New System.Drawing.Point(10, 10)
        ' Multiline with both scrollbars and WordWrap off lets long macro lines scroll sideways
        ' instead of wrapping. The horizontal bar only has an effect because wrapping is off.
        Me.txtMacroSource.Multiline = True
        Me.txtMacroSource.Name = "txtMacroSource"
        Me.txtMacroSource.ScrollBars = Windows.Forms.ScrollBars.Both
        Me.txtMacroSource.Size = New System.Drawing.Size(497, 329)
        Me.txtMacroSource.TabIndex = 0
        Me.txtMacroSource.WordWrap = False
        '
        'MacroLabel33
        '
        Me.MacroLabel33.AutoSize = True
        Me.MacroLabel33.Dock = Windows.Forms.DockStyle.Left
        Me.MacroLabel33.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MacroLabel33.Location = New System.Drawing.Point(0, 18)
        Me.MacroLabel33.Name = "MacroLabel33"
        Me.MacroLabel33.Padding = New Windows.Forms.Padding(10)
        Me.MacroLabel33.Size = New System.Drawing.Size(68, 40)
        Me.MacroLabel33.TabIndex = 4
        Me.MacroLabel33.Text = "マクロ"
        '
        'MacroLabel34
        '
        Me.MacroLabel34.BackColor = System.Drawing.Color.Gray
        Me.MacroLabel34.Dock = Windows.Forms.DockStyle.Top
        Me.MacroLabel34.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MacroLabel34.Location = New System.Drawing.Point(0, 0)
        Me.MacroLabel34.Name = "MacroLabel34"
        Me.MacroLabel34.Padding = New Windows.Forms.Padding(5, 0, 0, 0)
        Me.MacroLabel34.Size = New System.Drawing.Size(585, 18)
        Me.MacroLabel34.TabIndex = 3
        Me.MacroLabel34.Text = "マクロ実行"
        Me.MacroLabel34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelMacro)

        Me.PanelMacro.ResumeLayout(False)
        Me.PanelMacro.PerformLayout()
        Me.MacroPanel4.ResumeLayout(False)
        Me.MacroPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Sets up the shared move/copy controls for a move step. It sets the move captions, clears the
    ''' destination folder and rename text, unticks rename and disables its text box. It then fills
    ''' the overlap combo with three choices and preselects AddSeqNo.
    ''' </summary>
    Private Sub InitializeControlOnFileMoveType(ByRef vNode As Windows.Forms.TreeNode)

        Me.lblMoveCopyTitle.Text = "ファイル移動"
        Me.lblMoveCopyFolderTo.Text = "移動先フォルダ"
        Me.lblMoveCopyOverlap.Text = "移動先に同名のファイルがある場合"
        Me.txtMoveCopyFolderTo.Text = ""
        ' The handler is called directly before Checked is set, so the rename box's Enabled
        ' matches the checkbox's current state. Setting Checked to False raises CheckedChanged
        ' only when it was True, so this call covers the case where it was already False.
        Me.chkMoveCopyRename_CheckedChanged(Nothing, Nothing)
        Me.chkMoveCopyRename.Checked = False
        Me.txtMoveCopyRename.Text = ""

        ' Each AddItem pairs a stored key with display text. BindData with SelectType.Value
        ' selects the entry whose key is "AddSeqNo," meaning "append a sequence number to the file
        ' name."
        Dim ComboClass As New ComboBoxClass(Me.cboMoveCopyOverlap)
        ComboClass.AddItem("AddSeqNo", "ファイル名に連番を付与する")
        ComboClass.AddItem("OverWrite", "上書きする")
        ComboClass.AddItem("None", "移動しない")

        ComboClass.BindData("AddSeqNo", ComboBoxClass.SelectType.Value)

    End Sub

    ''' <summary>
    ''' Does the same reset as the move variant, using copy captions. The two share every control
    ''' and the same combo keys, so a change to one usually belongs in both.
    ''' </summary>
    Private Sub InitializeControlOnFileCopyType(ByRef vNode As Windows.Forms.TreeNode)

        Me.lblMoveCopyTitle.Text = "ファイルコピー"
        Me.lblMoveCopyFolderTo.Text = "コピー先フォルダ"
        Me.lblMoveCopyOverlap.Text = "コピー先に同名のファイルがある場合"
        Me.txtMoveCopyFolderTo.Text = ""
        Me.chkMoveCopyRename_CheckedChanged(Nothing, Nothing)
        Me.chkMoveCopyRename.Checked = False
        Me.txtMoveCopyRename.Text = ""

        Dim ComboClass As New ComboBoxClass(Me.cboMoveCopyOverlap)
        ComboClass.AddItem("AddSeqNo", "ファイル名に連番を付与する")
        ComboClass.AddItem("OverWrite", "上書きする")
        ' The key stays "None" as in move mode, so a saved value reads the same in both modes.
        ' Only the caption changes, here to "do not copy."
        ComboClass.AddItem("None", "コピーしない")

        ComboClass.BindData("AddSeqNo", ComboBoxClass.SelectType.Value)

    End Sub

    '****************************************************
    '   処理名：ファイル名変更CB検査イベント
    '****************************************************
    Private Sub chkMoveCopyRename_CheckedChanged(sender As Object, e As EventArgs) Handles chkMoveCopyRename.CheckedChanged
        ' The rename text box is editable only while the checkbox is ticked. The initialize
        ' methods also call this handler directly with Nothing arguments, which works because
        ' neither sender nor e is read.
        Try
            If Me.chkMoveCopyRename.Checked Then
                Me.txtMoveCopyRename.Enabled = True
            Else
                Me.txtMoveCopyRename.Enabled = False
            End If

        Catch ex As Exception
            ' Exceptions are shown through ErrorMessage instead of propagating out of the event
            ' handler.
            ErrorMessage(ex)
        End Try

    End Sub

    '****************************************************
    '   処理名：フォルダ参照イベント
    '****************************************************
    Private Sub btnMoveCopyRefFolderTo_Click(sender As Object, e As EventArgs) Handles btnMoveCopyRefFolderTo.Click
        Try
            ' The destination text box itself is passed to SelectFolder, which handles the folder
            ' choice for it. Any exception is reported through ErrorMessage, as in the rename
            ' handler.
            Call SelectFolder(txtMoveCopyFolderTo)
        Catch ex As Exception
            ErrorMessage(ex)
        End Try

    End Sub

End Class

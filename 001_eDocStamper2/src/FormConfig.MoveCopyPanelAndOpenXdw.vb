Option Explicit On
Option Strict On
Imports eDocStamper2Lib
Imports EDCONTROLLib
Imports System.Runtime.InteropServices.Marshal
Imports BelvoRo1

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "移動・コピー・別名で保存コントロール作成メソッド"
    ''' <summary>
    ''' Builds the move/copy settings panel and attaches it to SplitContainer1.Panel2. PanelMoveCopy
    ''' is not created here, so it must already be assigned before this runs, or its SuspendLayout
    ''' call throws NullReferenceException.
    ''' </summary>
    Private Sub CreatePanelMoveCopy()
        ' Each call puts brand-new controls into these fields, so text, items or settings held by
        ' earlier instances do not carry over to the new ones.
        Me.Panel156 = New System.Windows.Forms.Panel
        Me.Panel157 = New System.Windows.Forms.Panel
        Me.cboMoveCopyOverlap = New System.Windows.Forms.ComboBox
        Me.lblMoveCopyOverlap = New System.Windows.Forms.Label
        Me.Panel167 = New System.Windows.Forms.Panel
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.txtMoveCopyRename = New System.Windows.Forms.TextBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.chkMoveCopyRename = New System.Windows.Forms.CheckBox
        Me.Panel168 = New System.Windows.Forms.Panel
        Me.Panel169 = New System.Windows.Forms.Panel
        Me.txtMoveCopyFolderTo = New System.Windows.Forms.TextBox
        Me.Panel77 = New System.Windows.Forms.Panel
        Me.btnMoveCopyRefFolderTo = New System.Windows.Forms.Button
        Me.lblMoveCopyFolderTo = New System.Windows.Forms.Label
        Me.lblMoveCopyTitle = New System.Windows.Forms.Label
        ' Every container that gets children is suspended first and resumed at the end, so docking
        ' is worked out once instead of after every Add.
        Me.PanelMoveCopy.SuspendLayout()
        Me.Panel156.SuspendLayout()
        Me.Panel157.SuspendLayout()
        Me.Panel167.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.Panel168.SuspendLayout()
        Me.Panel169.SuspendLayout()
        Me.Panel77.SuspendLayout()
        ' The form is suspended too, last of all, and it is resumed last at the end of the method,
        ' so suspend and resume calls nest in matching order.
        Me.SuspendLayout()
        '
        'PanelMoveCopy
        '
        Me.PanelMoveCopy.Controls.Add(Me.Panel156)
        Me.PanelMoveCopy.Controls.Add(Me.Panel167)
        Me.PanelMoveCopy.Controls.Add(Me.Panel168)
        Me.PanelMoveCopy.Controls.Add(Me.lblMoveCopyTitle)
        ' PanelMoveCopy is given no Dock here, so it keeps this fixed position and its 561 by 414
        ' size. Its docked children take their widths from that 561.
        Me.PanelMoveCopy.Location = New System.Drawing.Point(12, 25)
        Me.PanelMoveCopy.Name = "PanelMoveCopy"
        Me.PanelMoveCopy.Size = New System.Drawing.Size(561, 414)
        Me.PanelMoveCopy.TabIndex = 30
        '
        'Panel156
        '
        Me.Panel156.Controls.Add(Me.Panel157)
        Me.Panel156.Controls.Add(Me.lblMoveCopyOverlap)
        Me.Panel156.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel156.Location = New System.Drawing.Point(0, 134)
        Me.Panel156.Name = "Panel156"
        Me.Panel156.Size = New System.Drawing.Size(561, 41)
        Me.Panel156.TabIndex = 4
        '
        'Panel157
        '
        Me.Panel157.Controls.Add(Me.cboMoveCopyOverlap)
        Me.Panel157.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel157.Location = New System.Drawing.Point(248, 0)
        Me.Panel157.Name = "Panel157"
        ' With Dock Fill inside this padding, the combo is placed at (10,6). Its width is
        ' 313-10-10=293.
        Me.Panel157.Padding = New System.Windows.Forms.Padding(10, 6, 10, 5)
        Me.Panel157.Size = New System.Drawing.Size(313, 45)
        Me.Panel157.TabIndex = 6
        '
        'cboMoveCopyOverlap
        '
        Me.cboMoveCopyOverlap.Dock = System.Windows.Forms.DockStyle.Fill
        ' With DropDownList the clash rule can only be one of the combo's items, never free text.
        Me.cboMoveCopyOverlap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoveCopyOverlap.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboMoveCopyOverlap.FormattingEnabled = True
        Me.cboMoveCopyOverlap.Location = New System.Drawing.Point(10, 6)
        Me.cboMoveCopyOverlap.Name = "cboMoveCopyOverlap"
        Me.cboMoveCopyOverlap.Size = New System.Drawing.Size(293, 28)
        Me.cboMoveCopyOverlap.TabIndex = 2
        '
        'lblMoveCopyOverlap
        '
        Me.lblMoveCopyOverlap.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMoveCopyOverlap.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveCopyOverlap.Location = New System.Drawing.Point(0, 0)
        Me.lblMoveCopyOverlap.Name = "lblMoveCopyOverlap"
        ' The 10 px top padding pushes the label text down so that it lines up roughly with the
        ' combo beside it.
        Me.lblMoveCopyOverlap.Padding = New System.Windows.Forms.Padding(10, 10, 5, 5)
        Me.lblMoveCopyOverlap.Size = New System.Drawing.Size(248, 41)
        Me.lblMoveCopyOverlap.TabIndex = 4
        Me.lblMoveCopyOverlap.Text = "移動先に同名のファイルがある場合"
        '
        'Panel167
        '
        Me.Panel167.AutoSize = True
        Me.Panel167.Controls.Add(Me.GroupBox12)
        Me.Panel167.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel167.Location = New System.Drawing.Point(0, 59)
        Me.Panel167.Name = "Panel167"
        Me.Panel167.Padding = New System.Windows.Forms.Padding(10, 0, 10, 5)
        Me.Panel167.Size = New System.Drawing.Size(561, 75)
        Me.Panel167.TabIndex = 3
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.txtMoveCopyRename)
        Me.GroupBox12.Controls.Add(Me.Label135)
        Me.GroupBox12.Controls.Add(Me.chkMoveCopyRename)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Location = New System.Drawing.Point(10, 0)
        Me.GroupBox12.Name = "GroupBox12"
        ' The 3 px left and right padding leaves 541-6=535 px for the checkbox row, which is the
        ' width set on it below.
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox12.Size = New System.Drawing.Size(541, 70)
        Me.GroupBox12.TabIndex = 12
        ' The group box itself is skipped by the Tab key, but its children keep their own tab
        ' stops.
        Me.GroupBox12.TabStop = False
        '
        'txtMoveCopyRename
        '
        Me.txtMoveCopyRename.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMoveCopyRename.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveCopyRename.Location = New System.Drawing.Point(82, 34)
        Me.txtMoveCopyRename.Name = "txtMoveCopyRename"
        Me.txtMoveCopyRename.Size = New System.Drawing.Size(456, 27)
        Me.txtMoveCopyRename.TabIndex = 6
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label135.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label135.Location = New System.Drawing.Point(3, 34)
        Me.Label135.Name = "Label135"
        Me.Label135.Padding = New System.Windows.Forms.Padding(0, 4, 5, 0)
        Me.Label135.Size = New System.Drawing.Size(79, 24)
        Me.Label135.TabIndex = 4
        Me.Label135.Text = "ファイル名"
        '
        'chkMoveCopyRename
        '
        Me.chkMoveCopyRename.AutoSize = True
        ' BackColor is only honored because UseVisualStyleBackColor is False below. With both set
        ' this way, the group box background shows through the checkbox.
        Me.chkMoveCopyRename.BackColor = System.Drawing.Color.Transparent
        Me.chkMoveCopyRename.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkMoveCopyRename.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkMoveCopyRename.Location = New System.Drawing.Point(3, 12)
        Me.chkMoveCopyRename.Name = "chkMoveCopyRename"
        Me.chkMoveCopyRename.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkMoveCopyRename.Size = New System.Drawing.Size(535, 22)
        Me.chkMoveCopyRename.TabIndex = 5
        ' Nothing in this method links the check state to txtMoveCopyRename, so the text box stays
        ' editable whatever the box shows.
        Me.chkMoveCopyRename.Text = "ファイル名を変更する"
        Me.chkMoveCopyRename.UseVisualStyleBackColor = False
        '
        'Panel168
        '
        Me.Panel168.Controls.Add(Me.Panel169)
        Me.Panel168.Controls.Add(Me.Panel77)
        Me.Panel168.Controls.Add(Me.lblMoveCopyFolderTo)
        Me.Panel168.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel168.Location = New System.Drawing.Point(0, 18)
        Me.Panel168.Name = "Panel168"
        Me.Panel168.Size = New System.Drawing.Size(561, 41)
        Me.Panel168.TabIndex = 2
        '
        'Panel169
        '
        Me.Panel169.Controls.Add(Me.txtMoveCopyFolderTo)
        Me.Panel169.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel169.Location = New System.Drawing.Point(130, 0)
        Me.Panel169.Name = "Panel169"
        ' This padding places the text box at (10,10). Its width is 352-10-5=337.
        Me.Panel169.Padding = New System.Windows.Forms.Padding(10, 10, 5, 5)
        Me.Panel169.Size = New System.Drawing.Size(352, 41)
        Me.Panel169.TabIndex = 14
        '
        'txtMoveCopyFolderTo
        '
        Me.txtMoveCopyFolderTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMoveCopyFolderTo.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveCopyFolderTo.Location = New System.Drawing.Point(10, 10)
        Me.txtMoveCopyFolderTo.Name = "txtMoveCopyFolderTo"
        Me.txtMoveCopyFolderTo.Size = New System.Drawing.Size(337, 27)
        Me.txtMoveCopyFolderTo.TabIndex = 0
        '
        'Panel77
        '
        Me.Panel77.Controls.Add(Me.btnMoveCopyRefFolderTo)
        ' The button sets no font of its own, so it inherits this one from Panel77 as an ambient
        ' property.
        Me.Panel77.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel77.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel77.Location = New System.Drawing.Point(482, 0)
        Me.Panel77.Name = "Panel77"
        ' Inside this padding the button fills 79-5-10=64 by 41-8-4=29, which are its own Size
        ' values.
        Me.Panel77.Padding = New System.Windows.Forms.Padding(5, 8, 10, 4)
        Me.Panel77.Size = New System.Drawing.Size(79, 41)
        Me.Panel77.TabIndex = 15
        '
        'btnMoveCopyRefFolderTo
        '
        Me.btnMoveCopyRefFolderTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMoveCopyRefFolderTo.Location = New System.Drawing.Point(5, 8)
        Me.btnMoveCopyRefFolderTo.Name = "btnMoveCopyRefFolderTo"
        Me.btnMoveCopyRefFolderTo.Size = New System.Drawing.Size(64, 29)
        Me.btnMoveCopyRefFolderTo.TabIndex = 3
        ' No Click handler is attached in this method, so the button does nothing until one is
        ' wired.
        Me.btnMoveCopyRefFolderTo.Text = "参照..."
        Me.btnMoveCopyRefFolderTo.UseVisualStyleBackColor = True
        '
        'lblMoveCopyFolderTo
        '
        Me.lblMoveCopyFolderTo.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMoveCopyFolderTo.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveCopyFolderTo.Location = New System.Drawing.Point(0, 0)
        Me.lblMoveCopyFolderTo.Name = "lblMoveCopyFolderTo"
        Me.lblMoveCopyFolderTo.Padding = New System.Windows.Forms.Padding(10, 13, 5, 5)
        Me.lblMoveCopyFolderTo.Size = New System.Drawing.Size(130, 41)
        Me.lblMoveCopyFolderTo.TabIndex = 3
        Me.lblMoveCopyFolderTo.Text = "コピー先フォルダ"
        '
        'lblMoveCopyTitle
        '
        Me.lblMoveCopyTitle.BackColor = System.Drawing.Color.Gray
        Me.lblMoveCopyTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMoveCopyTitle.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveCopyTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblMoveCopyTitle.Name = "lblMoveCopyTitle"
        Me.lblMoveCopyTitle.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblMoveCopyTitle.Size = New System.Drawing.Size(561, 18)
        Me.lblMoveCopyTitle.TabIndex = 3
        Me.lblMoveCopyTitle.Text = "ファイル移動・コピー"
        Me.lblMoveCopyTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormConfig
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelMoveCopy)
        ' ResumeLayout(False) skips an immediate pass. PerformLayout then runs only on containers
        ' whose size depends on AutoSize children, so each measures once with all children in
        ' place.
        Me.PanelMoveCopy.ResumeLayout(False)
        Me.PanelMoveCopy.PerformLayout()
        Me.Panel156.ResumeLayout(False)
        Me.Panel157.ResumeLayout(False)
        Me.Panel167.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        ' GroupBox12 gets its own PerformLayout because its checkbox and label are AutoSize. Their
        ' measured sizes decide where the text box starts.
        Me.GroupBox12.PerformLayout()
        Me.Panel168.ResumeLayout(False)
        Me.Panel169.ResumeLayout(False)
        Me.Panel169.PerformLayout()
        Me.Panel77.ResumeLayout(False)
        ' The form's layout is not forced here. It happens on the form's next normal layout pass.
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "DocuWorks文書オープンコントロール作成メソッド"

    ''' <summary>
    ''' Puts the defaults for a new open step into the controls: the input file text and read-write
    ''' mode.
    ''' </summary>
    Private Sub InitializeControlOnOpenXdwType(ByRef vNode As System.Windows.Forms.TreeNode)

        ' This is stored as literal text in the box. Nothing here checks that it names an existing
        ' file.
        Me.txtOpenXdwInputFile.Text = "{%GET(FullPathFileName)}"

        ' The key passed to BindData is the same string as the first AddItem argument, and
        ' SelectType.Value says to match on it. If you rename a key, change both places, or the
        ' default no longer matches any item.
        Dim bind_cboOpenXdwOpenMode = New ComboBoxClass(Me.cboOpenXdwOpenMode)
        ' cboOpenXdwOpenMode and txtOpenXdwInputFile are created in CreatePanelOpenXdw, so that
        ' method must run before this one, or these lines hit Nothing.
        bind_cboOpenXdwOpenMode.AddItem("ReadOnly", "読み込み専用")
        bind_cboOpenXdwOpenMode.AddItem("ReadWrite", "読み書き可能")
        bind_cboOpenXdwOpenMode.BindData("ReadWrite", ComboBoxClass.SelectType.Value)

    End Sub

    ''' <summary>
    ''' Builds the document-open panel and attaches it to SplitContainer1.Panel2. As with the
    ''' move/copy panel, PanelOpenXdw must already be assigned before this runs.
    ''' </summary>
    Private Sub CreatePanelOpenXdw()
        ' As in the move/copy panel, only the children are created here. PanelOpenXdw, which
        ' receives them, is used as already assigned.
        Me.Panel132 = New System.Windows.Forms.Panel
        Me.cboOpenXdwOpenMode = New System.Windows.Forms.ComboBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.Panel131 = New System.Windows.Forms.Panel
        Me.txtOpenXdwInputFile = New System.Windows.Forms.TextBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.PanelOpenXdw.SuspendLayout()
        Me.Panel132.SuspendLayout()
        Me.Panel131.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOpenXdw
        '
        Me.PanelOpenXdw.Controls.Add(Me.Panel132)
        Me.PanelOpenXdw.Controls.Add(Me.Panel131)
        Me.PanelOpenXdw.Controls.Add(Me.Label98)
        Me.PanelOpenXdw.Location = New System.Drawing.Point(24, 36)
        Me.PanelOpenXdw.Name = "PanelOpenXdw"
        Me.PanelOpenXdw.Size = New System.Drawing.Size(544, 346)
        Me.PanelOpenXdw.TabIndex = 36
        '
        'Panel132
        '
        Me.Panel132.AutoSize = True
        Me.Panel132.Controls.Add(Me.cboOpenXdwOpenMode)
        Me.Panel132.Controls.Add(Me.Label100)
        Me.Panel132.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel132.Location = New System.Drawing.Point(0, 60)
        Me.Panel132.Name = "Panel132"
        Me.Panel132.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel132.Size = New System.Drawing.Size(544, 45)
        Me.Panel132.TabIndex = 6
        '
        'cboOpenXdwOpenMode
        '
        Me.cboOpenXdwOpenMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOpenXdwOpenMode.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboOpenXdwOpenMode.FormattingEnabled = True
        Me.cboOpenXdwOpenMode.Location = New System.Drawing.Point(117, 9)
        Me.cboOpenXdwOpenMode.Name = "cboOpenXdwOpenMode"
        Me.cboOpenXdwOpenMode.Size = New System.Drawing.Size(122, 28)
        Me.cboOpenXdwOpenMode.TabIndex = 11
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label100.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label100.Location = New System.Drawing.Point(10, 10)
        Me.Label100.Name = "Label100"
        Me.Label100.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Label100.Size = New System.Drawing.Size(100, 24)
        Me.Label100.TabIndex = 4
        Me.Label100.Text = "オープンモード"
        '
        'Panel131
        '
        Me.Panel131.AutoSize = True
        Me.Panel131.Controls.Add(Me.txtOpenXdwInputFile)
        Me.Panel131.Controls.Add(Me.Label97)
        Me.Panel131.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel131.Location = New System.Drawing.Point(0, 18)
        Me.Panel131.Name = "Panel131"
        Me.Panel131.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel131.Size = New System.Drawing.Size(544, 42)
        Me.Panel131.TabIndex = 5
        '
        'txtOpenXdwInputFile
        '
        Me.txtOpenXdwInputFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOpenXdwInputFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOpenXdwInputFile.Location = New System.Drawing.Point(81, 10)
        Me.txtOpenXdwInputFile.Name = "txtOpenXdwInputFile"
        Me.txtOpenXdwInputFile.Size = New System.Drawing.Size(453, 27)
        Me.txtOpenXdwInputFile.TabIndex = 0
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label97.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label97.Location = New System.Drawing.Point(10, 10)
        Me.Label97.Name = "Label97"
        ' The 10 px right padding is what keeps the caption from touching the text box beside it.
        Me.Label97.Padding = New System.Windows.Forms.Padding(0, 4, 10, 0)
        Me.Label97.Size = New System.Drawing.Size(71, 24)
        Me.Label97.TabIndex = 4
        Me.Label97.Text = "ファイル"
        '
        'Label98
        '
        Me.Label98.BackColor = System.Drawing.Color.Gray
        Me.Label98.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label98.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label98.Location = New System.Drawing.Point(0, 0)
        Me.Label98.Name = "Label98"
        Me.Label98.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label98.Size = New System.Drawing.Size(544, 18)
        Me.Label98.TabIndex = 3
        Me.Label98.Text = "DocuWorks文書オープン"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormConfig
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelOpenXdw)
        Me.PanelOpenXdw.ResumeLayout(False)
        Me.PanelOpenXdw.PerformLayout()
        Me.Panel132.ResumeLayout(False)
        ' Panel132 and Panel131 are both AutoSize, so each needs its own PerformLayout to settle
        ' its height before the panel is shown.
        Me.Panel132.PerformLayout()
        Me.Panel131.ResumeLayout(False)
        Me.Panel131.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "アノテーション画像貼り付けコントロール作成メソッド"
#End Region

End Class

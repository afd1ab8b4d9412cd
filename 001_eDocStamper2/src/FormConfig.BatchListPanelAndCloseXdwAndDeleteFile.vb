' Builds three settings panels of FormConfig in code and places each in SplitContainer1.Panel2:
' the batch-list panel, the DocuWorks document close panel and the file-delete panel. Each Create
' method follows the same sequence: construct the child controls, suspend layout on every
' container, set properties and docking, attach the panel to the split container, then resume
' layout. Most placement comes from docking, so the order in which controls are added decides how
' they stack. InitializeControlOnCloseXdwType fills the close panel's two drop-downs from the tree
' and from a fixed pair of choices, so the combos CreatePanelCloseXdw creates must exist before it
' runs.
Imports eDocStamper2Lib

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "バッチ処理一覧パネル"
    ''' <summary>
    ''' Builds the batch-list panel's children and wires them into PanelBatchList. PanelBatchList
    ''' itself is not constructed here, so it must already be assigned before this runs, or the
    ''' SuspendLayout call below fails.
    ''' </summary>
    Private Sub CreatePanelBatchList()
        Me.BatchListPanel2 = New System.Windows.Forms.Panel()
        Me.lblBatchListDescription = New System.Windows.Forms.Label()
        Me.BatchListPanel3 = New System.Windows.Forms.Panel()
        Me.BatchListLabel3 = New System.Windows.Forms.Label()
        Me.BatchLisLabel2 = New System.Windows.Forms.Label()
        Me.BatchListPanel1 = New System.Windows.Forms.Panel()
        Me.cmbBatchListTemplate = New System.Windows.Forms.ComboBox()
        Me.BatchLisLabel1 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.btnBatchListAddBatch = New System.Windows.Forms.Button()
        Me.BatchListPanel4 = New System.Windows.Forms.Panel()

        Me.BatchListPanel5 = New System.Windows.Forms.Panel()

        ' Every container that receives children is suspended first so that the many property
        ' changes below do not each trigger a layout pass; each one is resumed at the end of the
        ' method.
        Me.PanelBatchList.SuspendLayout()
        Me.BatchListPanel2.SuspendLayout()
        Me.BatchListPanel3.SuspendLayout()
        Me.BatchListPanel1.SuspendLayout()
        Me.BatchListPanel4.SuspendLayout()
        Me.BatchListPanel5.SuspendLayout()

        Me.SuspendLayout()
        '
        'PanelBatchList
        '
        Me.PanelBatchList.Controls.Add(Me.BatchListPanel5)
        ' Top-docked siblings are laid out starting from the last one added, so Label64 (added
        ' last) sits at the top, followed by BatchListPanel1, 2, 4 and 5. The Y positions show
        ' this stacking: 0, then 0+18=18, then 18+49=67, then 67+74=141, then 141+41=182.
        Me.PanelBatchList.Controls.Add(Me.BatchListPanel4)
        Me.PanelBatchList.Controls.Add(Me.BatchListPanel2)
        Me.PanelBatchList.Controls.Add(Me.BatchListPanel1)
        Me.PanelBatchList.Controls.Add(Me.Label64)
        ' The whole panel uses the same Meiryo 9.75pt font as every label and combo in this file;
        ' keeping them identical keeps the AutoSize label widths consistent with the fixed offsets
        ' used elsewhere.
        Me.PanelBatchList.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelBatchList.Location = New System.Drawing.Point(25, 43)
        Me.PanelBatchList.Name = "PanelBatchList"
        Me.PanelBatchList.Size = New System.Drawing.Size(574, 301)
        Me.PanelBatchList.TabIndex = 1
        '
        'BatchListPanel2
        '
        Me.BatchListPanel2.Controls.Add(Me.lblBatchListDescription)
        Me.BatchListPanel2.Controls.Add(Me.BatchListPanel3)
        ' BatchListPanel2 holds a left-docked caption box and a fill-docked description label. Its
        ' padding of 10 left, 10 right and 10 bottom shrinks the inner area to 554 by 64.
        Me.BatchListPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BatchListPanel2.Location = New System.Drawing.Point(0, 67)
        Me.BatchListPanel2.Name = "BatchListPanel2"
        Me.BatchListPanel2.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.BatchListPanel2.Size = New System.Drawing.Size(574, 74)
        Me.BatchListPanel2.TabIndex = 14
        '
        'lblBatchListDescription
        '
        Me.lblBatchListDescription.BackColor = System.Drawing.SystemColors.ControlLight
        ' Fill takes whatever BatchListPanel3 leaves: it starts at 10+92=102, and its width is
        ' 574-10-10-92=462. This matches the Location and Size set here.
        Me.lblBatchListDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBatchListDescription.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBatchListDescription.Location = New System.Drawing.Point(102, 0)
        Me.lblBatchListDescription.Name = "lblBatchListDescription"
        Me.lblBatchListDescription.Padding = New System.Windows.Forms.Padding(0, 3, 5, 0)
        Me.lblBatchListDescription.Size = New System.Drawing.Size(462, 64)
        Me.lblBatchListDescription.TabIndex = 8
        Me.lblBatchListDescription.Text = "説明"
        '
        'BatchListPanel3
        '
        Me.BatchListPanel3.Controls.Add(Me.BatchListLabel3)
        ' Added after the description label, so it docks first and claims the left 92 pixels
        ' before the fill label is sized.
        Me.BatchListPanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.BatchListPanel3.Location = New System.Drawing.Point(10, 0)
        Me.BatchListPanel3.Name = "BatchListPanel3"
        Me.BatchListPanel3.Size = New System.Drawing.Size(92, 64)
        Me.BatchListPanel3.TabIndex = 0
        '
        'BatchListLabel3
        '
        Me.BatchListLabel3.AutoSize = True
        Me.BatchListLabel3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BatchListLabel3.Location = New System.Drawing.Point(0, 0)
        Me.BatchListLabel3.Name = "BatchListLabel3"
        Me.BatchListLabel3.Padding = New System.Windows.Forms.Padding(0, 3, 5, 0)
        Me.BatchListLabel3.Size = New System.Drawing.Size(40, 23)
        Me.BatchListLabel3.TabIndex = 7
        Me.BatchListLabel3.Text = "説明"
        '
        'BatchLisLabel2
        '
        Me.BatchLisLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BatchLisLabel2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BatchLisLabel2.Location = New System.Drawing.Point(10, 10)
        Me.BatchLisLabel2.Name = "BatchLisLabel2"
        Me.BatchLisLabel2.Size = New System.Drawing.Size(554, 49)
        Me.BatchLisLabel2.TabIndex = 13
        Me.BatchLisLabel2.Text = "ツリーのノードの右クリックメニューからもバッチ処理を追加できます。"
        '
        'BatchListPanel1
        '
        Me.BatchListPanel1.Controls.Add(Me.cmbBatchListTemplate)
        Me.BatchListPanel1.Controls.Add(Me.BatchLisLabel1)
        ' This panel has the same left-caption, fill-control arrangement as BatchListPanel2, with
        ' padding 10 all round. The 49-pixel height gives the 28-pixel combo room inside the
        ' 10-pixel padding.
        Me.BatchListPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BatchListPanel1.Location = New System.Drawing.Point(0, 18)
        Me.BatchListPanel1.Name = "BatchListPanel1"
        Me.BatchListPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.BatchListPanel1.Size = New System.Drawing.Size(574, 49)
        Me.BatchListPanel1.TabIndex = 12
        '
        'cmbBatchListTemplate
        '
        Me.cmbBatchListTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbBatchListTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBatchListTemplate.FormattingEnabled = True
        Me.cmbBatchListTemplate.Location = New System.Drawing.Point(102, 10)
        Me.cmbBatchListTemplate.Name = "cmbBatchListTemplate"
        Me.cmbBatchListTemplate.Size = New System.Drawing.Size(462, 28)
        Me.cmbBatchListTemplate.TabIndex = 7
        '
        'BatchLisLabel1
        '
        Me.BatchLisLabel1.AutoSize = True
        ' The AutoSize caption docked left sets where the fill combo starts: 10 padding plus 92
        ' width gives the combo's X of 102.
        Me.BatchLisLabel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.BatchLisLabel1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BatchLisLabel1.Location = New System.Drawing.Point(10, 10)
        Me.BatchLisLabel1.Name = "BatchLisLabel1"
        Me.BatchLisLabel1.Padding = New System.Windows.Forms.Padding(0, 3, 5, 0)
        Me.BatchLisLabel1.Size = New System.Drawing.Size(92, 23)
        Me.BatchLisLabel1.TabIndex = 6
        Me.BatchLisLabel1.Text = "テンプレート"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Gray
        ' The gray top-docked strip is the section header. Label101 and Label20 in the other
        ' panels repeat the same 18-pixel header style.
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label64.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label64.Location = New System.Drawing.Point(0, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label64.Size = New System.Drawing.Size(574, 18)
        Me.Label64.TabIndex = 11
        Me.Label64.Text = "バッチ処理設定"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBatchListAddBatch
        '
        Me.btnBatchListAddBatch.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' The button is not docked. It sits at a fixed offset inside BatchListPanel4, which is 41
        ' pixels tall, so 6+28 leaves a 7-pixel margin below it.
        Me.btnBatchListAddBatch.Location = New System.Drawing.Point(10, 6)
        Me.btnBatchListAddBatch.Name = "btnBatchListAddBatch"
        Me.btnBatchListAddBatch.Size = New System.Drawing.Size(150, 28)
        Me.btnBatchListAddBatch.TabIndex = 12
        Me.btnBatchListAddBatch.Text = "バッチ処理の追加"
        Me.btnBatchListAddBatch.UseVisualStyleBackColor = True
        '
        'BatchListPanel4
        '
        Me.BatchListPanel4.Controls.Add(Me.btnBatchListAddBatch)
        ' BatchListPanel4 and BatchListPanel5 are both docked Top, so the add button's row and the
        ' hint text follow the header, template and description rows in add order. The stack ends
        ' at 182+69=251, inside the 301-pixel panel.
        Me.BatchListPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.BatchListPanel4.Location = New System.Drawing.Point(0, 141)
        Me.BatchListPanel4.Name = "BatchListPanel4"
        Me.BatchListPanel4.Size = New System.Drawing.Size(574, 41)
        Me.BatchListPanel4.TabIndex = 15
        '
        'BatchListPanel5
        '
        Me.BatchListPanel5.Controls.Add(Me.BatchLisLabel2)
        Me.BatchListPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.BatchListPanel5.Location = New System.Drawing.Point(0, 182)
        Me.BatchListPanel5.Name = "BatchListPanel5"
        Me.BatchListPanel5.Padding = New System.Windows.Forms.Padding(10)
        Me.BatchListPanel5.Size = New System.Drawing.Size(574, 69)
        Me.BatchListPanel5.TabIndex = 16
        '
        'PanelBatchList
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelBatchList)
        ' ResumeLayout(False) re-enables layout without forcing it. The PerformLayout calls that
        ' follow are made only for panels whose children include AutoSize labels, so those labels
        ' are measured and the docked neighbours shift to match.
        Me.PanelBatchList.ResumeLayout(False)
        Me.BatchListPanel2.ResumeLayout(False)
        Me.BatchListPanel3.ResumeLayout(False)
        Me.BatchListPanel3.PerformLayout()
        Me.BatchListPanel1.ResumeLayout(False)
        Me.BatchListPanel1.PerformLayout()
        Me.BatchListPanel4.ResumeLayout(False)
        Me.BatchListPanel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "バッチ処理設定（Xdwクローズ）"
    ''' <summary>
    ''' Fills the close panel's combos for the tree node being edited. The node is taken ByRef, but
    ''' it is only read here.
    ''' </summary>
    Private Sub InitializeControlOnCloseXdwType(ByRef vNode As TreeNode)

        Dim vResult_OpenTypes As New ArrayList
        ' The search is given vNode.Parent rather than vNode and the tag name "OpenXdwType". The
        ' strings it collects into vResult_OpenTypes become the choices for which open step this
        ' close refers to. If the list comes back empty, the combo is still bound, just with no
        ' items.
        mTreeCtrl.FindTagAllEnumerateNames("OpenXdwType", vNode.Parent, vResult_OpenTypes)
        ' ComboBoxClass wraps the existing combo. Items are collected with AddItem and only pushed
        ' to the control by BindData, so BindData must come after every AddItem.
        Dim objCmbBox As New ComboBoxClass(cboCloseXdwOpenReference)
        For Each cmb As String In vResult_OpenTypes
            objCmbBox.AddItem(cmb)
        Next
        objCmbBox.BindData()
        objCmbBox = Nothing

        ' The save choice uses two-argument items: a fixed key ("Save" or "NotSave") plus the
        ' Japanese text the user sees. The key is what BindData receives below.
        Dim objCmbSave As New ComboBoxClass(cboCloseXdwSaveFile)
        objCmbSave.AddItem("Save", "保存する")
        objCmbSave.AddItem("NotSave", "保存しない")
        ' Passing "Save" makes saving the preset choice, which needs an item with that exact key
        ' added above; renaming the key on only one side would break the preset.
        objCmbSave.BindData("Save")

    End Sub

    ''' <summary>
    ''' Builds the DocuWorks close panel: a header, a row for the open-step reference and a row for
    ''' the save choice. As in CreatePanelBatchList, PanelCloseXdw is not constructed here and must
    ''' already exist.
    ''' </summary>
    Private Sub CreatePanelCloseXdw()
        Me.Panel130 = New System.Windows.Forms.Panel()
        Me.cboCloseXdwSaveFile = New System.Windows.Forms.ComboBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Panel133 = New System.Windows.Forms.Panel()
        Me.Panel134 = New System.Windows.Forms.Panel()
        Me.cboCloseXdwOpenReference = New System.Windows.Forms.ComboBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        ' Only the containers that get children here are suspended. The combos and labels need no
        ' suspension of their own.
        Me.PanelCloseXdw.SuspendLayout()
        Me.Panel130.SuspendLayout()
        Me.Panel133.SuspendLayout()
        Me.Panel134.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelCloseXdw
        '
        Me.PanelCloseXdw.Controls.Add(Me.Panel130)
        ' Label101 is added last, so it docks at the very top, then Panel133 at Y 18, then
        ' Panel130 at 18+45=63.
        Me.PanelCloseXdw.Controls.Add(Me.Panel133)
        Me.PanelCloseXdw.Controls.Add(Me.Label101)
        Me.PanelCloseXdw.Location = New System.Drawing.Point(23, 23)
        Me.PanelCloseXdw.Name = "PanelCloseXdw"
        Me.PanelCloseXdw.Size = New System.Drawing.Size(568, 265)
        Me.PanelCloseXdw.TabIndex = 37
        '
        'Panel130
        '
        Me.Panel130.AutoSize = True
        Me.Panel130.Controls.Add(Me.cboCloseXdwSaveFile)
        Me.Panel130.Controls.Add(Me.Label102)
        Me.Panel130.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel130.Location = New System.Drawing.Point(0, 63)
        Me.Panel130.Name = "Panel130"
        Me.Panel130.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel130.Size = New System.Drawing.Size(568, 45)
        Me.Panel130.TabIndex = 13
        '
        'cboCloseXdwSaveFile
        '
        Me.cboCloseXdwSaveFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCloseXdwSaveFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboCloseXdwSaveFile.FormattingEnabled = True
        ' Unlike the reference combo, the save combo is not docked. It keeps a fixed X of 120,
        ' which clears the left-docked 74-pixel caption plus the 10-pixel padding.
        Me.cboCloseXdwSaveFile.Location = New System.Drawing.Point(120, 9)
        Me.cboCloseXdwSaveFile.Name = "cboCloseXdwSaveFile"
        Me.cboCloseXdwSaveFile.Size = New System.Drawing.Size(122, 28)
        Me.cboCloseXdwSaveFile.TabIndex = 11
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label102.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label102.Location = New System.Drawing.Point(10, 10)
        Me.Label102.Name = "Label102"
        Me.Label102.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Label102.Size = New System.Drawing.Size(74, 24)
        Me.Label102.TabIndex = 4
        Me.Label102.Text = "文書の保存"
        '
        'Panel133
        '
        Me.Panel133.AutoSize = True
        ' Label99 is added after Panel134, so it docks left first and takes 110 pixels. Panel134
        ' then docks Top in the remaining width, starting at X 110 with width 568-110=458.
        Me.Panel133.Controls.Add(Me.Panel134)
        Me.Panel133.Controls.Add(Me.Label99)
        Me.Panel133.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel133.Location = New System.Drawing.Point(0, 18)
        Me.Panel133.Name = "Panel133"
        Me.Panel133.Size = New System.Drawing.Size(568, 45)
        Me.Panel133.TabIndex = 12
        '
        'Panel134
        '
        Me.Panel134.Controls.Add(Me.cboCloseXdwOpenReference)
        Me.Panel134.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel134.Location = New System.Drawing.Point(110, 0)
        Me.Panel134.Name = "Panel134"
        Me.Panel134.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.Panel134.Size = New System.Drawing.Size(458, 45)
        Me.Panel134.TabIndex = 5
        '
        'cboCloseXdwOpenReference
        '
        Me.cboCloseXdwOpenReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCloseXdwOpenReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCloseXdwOpenReference.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboCloseXdwOpenReference.FormattingEnabled = True
        Me.cboCloseXdwOpenReference.Location = New System.Drawing.Point(10, 10)
        Me.cboCloseXdwOpenReference.Name = "cboCloseXdwOpenReference"
        Me.cboCloseXdwOpenReference.Size = New System.Drawing.Size(438, 28)
        Me.cboCloseXdwOpenReference.TabIndex = 2
        '
        'Label99
        '
        Me.Label99.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label99.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label99.Location = New System.Drawing.Point(0, 0)
        Me.Label99.Name = "Label99"
        Me.Label99.Padding = New System.Windows.Forms.Padding(10, 14, 10, 5)
        Me.Label99.Size = New System.Drawing.Size(110, 45)
        Me.Label99.TabIndex = 4
        Me.Label99.Text = "オープン処理名"
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.Gray
        Me.Label101.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label101.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label101.Location = New System.Drawing.Point(0, 0)
        Me.Label101.Name = "Label101"
        Me.Label101.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label101.Size = New System.Drawing.Size(568, 18)
        Me.Label101.TabIndex = 11
        Me.Label101.Text = "DocuWorks文書クローズ"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelCloseXdw
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelCloseXdw)
        Me.PanelCloseXdw.ResumeLayout(False)
        ' PanelCloseXdw and Panel130 get PerformLayout because they contain AutoSize children.
        ' Panel133 and Panel134 are only resumed.
        Me.PanelCloseXdw.PerformLayout()
        Me.Panel130.ResumeLayout(False)
        Me.Panel130.PerformLayout()
        Me.Panel133.ResumeLayout(False)
        Me.Panel134.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "バッチ処理設定（ファイル削除）"
    ''' <summary>
    ''' Builds the file-delete panel. It has no input controls, only a header and a note saying the
    ''' watched file is deleted when the step runs. PanelDeleteFile must already exist before this
    ''' is called.
    ''' </summary>
    Private Sub CreatePanelDeleteFile()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PanelDeleteFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDeleteFile
        '
        Me.PanelDeleteFile.Controls.Add(Me.Label21)
        Me.PanelDeleteFile.Controls.Add(Me.Label20)
        Me.PanelDeleteFile.Location = New System.Drawing.Point(43, 51)
        Me.PanelDeleteFile.Name = "PanelDeleteFile"
        Me.PanelDeleteFile.Size = New System.Drawing.Size(413, 204)
        Me.PanelDeleteFile.TabIndex = 33
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' The note label is not docked. Its fixed Y of 31 places it below the 18-pixel top-docked
        ' header.
        Me.Label21.Location = New System.Drawing.Point(12, 31)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(243, 20)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "実行時に監視ファイルが削除されます。"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Gray
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label20.Size = New System.Drawing.Size(413, 18)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "ファイル削除"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelDeleteFile
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelDeleteFile)
        Me.PanelDeleteFile.ResumeLayout(False)
        ' PerformLayout is needed here because Label21 is AutoSize; without it the label keeps its
        ' preset 243 by 20 size until the next layout pass.
        Me.PanelDeleteFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "共通設定"

#End Region

End Class

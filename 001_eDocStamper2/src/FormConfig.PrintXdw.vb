' Builds and initialises the settings panel for a step that re-creates a DocuWorks document by
' printing to the DocuWorks printer. CreatePanelPrintXdw fills the existing PanelPrintXdw with a
' grey header, a "file" label and text box, and a fixed note, then places the panel in
' SplitContainer1.Panel2. InitializeControlOnPrintXdwType writes the default input-file template
' into that text box. CreatePanelPrintXdw must therefore run first, because it is where
' txtPrintXdwInputFile is created.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    Private WithEvents chkWriteLogNoFile As CheckBox

    ''' <summary>
    ''' Each call overwrites whatever is in the text box with the template token, so earlier edits
    ''' are lost; the passed tree node is not read.
    ''' </summary>
    Private Sub InitializeControlOnPrintXdwType(ByRef vNode As System.Windows.Forms.TreeNode)
        txtPrintXdwInputFile.Text = "{%GET(FullPathFileName)}"
    End Sub

    ''' <summary>
    ''' PanelPrintXdw and SplitContainer1 must already exist, because this method only adds controls
    ''' into them and never creates them.
    ''' </summary>
    Private Sub CreatePanelPrintXdw()
        Me.PrintXdwPanel1 = New System.Windows.Forms.Panel()
        Me.txtPrintXdwInputFile = New System.Windows.Forms.TextBox()
        Me.PrintXdwLabel2 = New System.Windows.Forms.Label()
        Me.PrintXdwLabel3 = New System.Windows.Forms.Label()
        Me.PrintXdwLabel1 = New System.Windows.Forms.Label()
        ' Layout is suspended on both panels and the form so the docking below is computed once,
        ' at the closing ResumeLayout and PerformLayout calls.
        Me.PanelPrintXdw.SuspendLayout()
        Me.PrintXdwPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelPrintXdw
        '
        Me.PanelPrintXdw.Controls.Add(Me.PrintXdwPanel1)
        Me.PanelPrintXdw.Controls.Add(Me.PrintXdwLabel3)
        Me.PanelPrintXdw.Controls.Add(Me.PrintXdwLabel1)
        Me.PanelPrintXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelPrintXdw.Location = New System.Drawing.Point(12, 12)
        Me.PanelPrintXdw.Name = "PanelPrintXdw"
        Me.PanelPrintXdw.Size = New System.Drawing.Size(411, 208)
        Me.PanelPrintXdw.TabIndex = 34
        '
        'PrintXdwPanel1
        '
        Me.PrintXdwPanel1.AutoSize = True
        ' PrintXdwLabel2 is added last, so it docks left first, and the text box then fills the
        ' top of the remaining width.
        Me.PrintXdwPanel1.Controls.Add(Me.txtPrintXdwInputFile)
        Me.PrintXdwPanel1.Controls.Add(Me.PrintXdwLabel2)
        Me.PrintXdwPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrintXdwPanel1.Location = New System.Drawing.Point(0, 18)
        Me.PrintXdwPanel1.Name = "PrintXdwPanel1"
        Me.PrintXdwPanel1.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.PrintXdwPanel1.Size = New System.Drawing.Size(411, 42)
        Me.PrintXdwPanel1.TabIndex = 13
        '
        'txtPrintXdwInputFile
        '
        Me.txtPrintXdwInputFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPrintXdwInputFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' X is 81 = 10 left padding + 71 label width, and the width 320 = 411 - 10 - 71 - 10.
        Me.txtPrintXdwInputFile.Location = New System.Drawing.Point(81, 10)
        Me.txtPrintXdwInputFile.Name = "txtPrintXdwInputFile"
        Me.txtPrintXdwInputFile.Size = New System.Drawing.Size(320, 27)
        Me.txtPrintXdwInputFile.TabIndex = 0
        '
        'PrintXdwLabel2
        '
        Me.PrintXdwLabel2.AutoSize = True
        Me.PrintXdwLabel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.PrintXdwLabel2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintXdwLabel2.Location = New System.Drawing.Point(10, 10)
        Me.PrintXdwLabel2.Name = "PrintXdwLabel2"
        Me.PrintXdwLabel2.Padding = New System.Windows.Forms.Padding(0, 4, 10, 0)
        Me.PrintXdwLabel2.Size = New System.Drawing.Size(71, 24)
        Me.PrintXdwLabel2.TabIndex = 4
        Me.PrintXdwLabel2.Text = "ファイル"
        '
        'PrintXdwLabel3
        '
        Me.PrintXdwLabel3.AutoSize = True
        Me.PrintXdwLabel3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' This label is not docked, so it keeps a fixed position: Y 72 sits 12 pixels below the
        ' inner panel's bottom edge at 18 + 42 = 60.
        Me.PrintXdwLabel3.Location = New System.Drawing.Point(10, 72)
        Me.PrintXdwLabel3.Name = "PrintXdwLabel3"
        Me.PrintXdwLabel3.Size = New System.Drawing.Size(301, 80)
        Me.PrintXdwLabel3.TabIndex = 12
        ' The note says the step prints to the DocuWorks printer and embeds annotations. It cannot
        ' run while the XDW document is open, so it must be placed after the close step.
        Me.PrintXdwLabel3.Text = "実行時にDocuWorksプリンタに印刷を行います。" & vbCrLf & "アノテーションは文書に埋め込まれます。" & vbCrLf & "XDW文書のオープン中は使用できませんので、" & vbCrLf & "クローズの後に配置してください。"
        '
        'PrintXdwLabel1
        '
        Me.PrintXdwLabel1.BackColor = System.Drawing.Color.Gray
        Me.PrintXdwLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrintXdwLabel1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintXdwLabel1.Location = New System.Drawing.Point(0, 0)
        Me.PrintXdwLabel1.Name = "PrintXdwLabel1"
        Me.PrintXdwLabel1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.PrintXdwLabel1.Size = New System.Drawing.Size(411, 18)
        Me.PrintXdwLabel1.TabIndex = 11
        Me.PrintXdwLabel1.Text = "再DocuWorks化"
        Me.PrintXdwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelPrintXdw)
        ' PerformLayout is needed after ResumeLayout(False) so the AutoSize inner panel recomputes
        ' its height from its docked children.
        Me.PanelPrintXdw.ResumeLayout(False)
        Me.PanelPrintXdw.PerformLayout()
        Me.PrintXdwPanel1.ResumeLayout(False)
        Me.PrintXdwPanel1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class

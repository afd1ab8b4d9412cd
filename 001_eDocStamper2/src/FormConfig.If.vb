' Builds and drives the settings panels for a conditional-branch element and its then/else
' branches, all placed in SplitContainer1.Panel2. The Create methods instantiate the child
' controls, lay them out with docking, and attach the PanelIf, PanelIfThen and PanelIfElse
' containers to the split panel. Those three containers are used but not created here, so they
' must exist before these methods run. InitializeControlOnIfType needs CreatePanelIf to have run
' first, because it writes to the combo box, text box and radio buttons that method creates. The
' rdoIfError handler keeps exactly one of the error-count and condition panels visible, depending
' on which radio button is checked.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "条件分岐(If)のエレメント"

    ''' <summary>
    ''' If画面コントロールの初期化
    ''' </summary>
    Private Sub InitializeControlOnIfType(vNode As System.Windows.Forms.TreeNode)
        ' Fills the error-count dropdown with two choices. The first argument of each AddItem is
        ' the key that BindData receives with SelectType.Value, which is "0" here.
        Dim cboClass As New eDocStamper2Lib.ComboBoxClass(cboIfErrorCount)
        cboClass.AddItem("0", "0回")
        cboClass.AddItem("1", "1回以上")
        cboClass.BindData("0", eDocStamper2Lib.ComboBoxClass.SelectType.Value)
        ' Clears the condition text and selects error-count mode, so the screen opens in the same
        ' state whatever was entered before.
        txtIfCondition.Text = ""
        ' CheckedChanged fires only when the value actually changes, so setting True on an
        ' already-checked rdoIfError does not run the handler below.
        rdoIfError.Checked = True
        rdoIfCondition.Checked = False
    End Sub

    ''' <summary>
    ''' Only rdoIfError is handled, yet both choices are covered. When the user picks
    ''' rdoIfCondition, the radio group unchecks rdoIfError, and this event fires with Checked
    ''' False, reaching the second branch.
    ''' </summary>
    Private Sub rdoIfError_CheckedChanged(sender As Object, e As EventArgs) Handles rdoIfError.CheckedChanged
        If rdoIfError.Checked Then
            ' Hiding one Top-docked panel lets the other move up. PanelIfCondition sits at y=104
            ' under PanelIfErrorCount, but moves to y=64 when the error-count panel is hidden.
            PanelIfErrorCount.Visible = True
            PanelIfCondition.Visible = False
            Return
        End If
        PanelIfErrorCount.Visible = False
        PanelIfCondition.Visible = True
    End Sub

    ''' <summary>
    ''' If画面エレメントの構築
    ''' </summary>
    Private Sub CreatePanelIf()
        ' Only the child controls are created here. PanelIf must already exist, since
        ' SuspendLayout and Controls.Add are called on it below.
        Me.PanelIfErrorCount = New System.Windows.Forms.Panel()
        Me.Panel64 = New System.Windows.Forms.Panel()
        Me.cboIfErrorCount = New System.Windows.Forms.ComboBox()
        Me.Panel62 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PanelIfCondition = New System.Windows.Forms.Panel()
        Me.txtIfCondition = New System.Windows.Forms.TextBox()
        Me.IfLabel2 = New System.Windows.Forms.Label()
        Me.rdoIfError = New System.Windows.Forms.RadioButton()
        Me.IfPanel1 = New System.Windows.Forms.Panel()
        Me.rdoIfCondition = New System.Windows.Forms.RadioButton()
        ' Layout is suspended on every container while children and docking are set, so the docked
        ' arrangement is computed once at the end rather than after each change.
        Me.PanelIf.SuspendLayout()
        Me.PanelIfErrorCount.SuspendLayout()
        Me.Panel64.SuspendLayout()
        Me.Panel62.SuspendLayout()
        Me.PanelIfCondition.SuspendLayout()
        Me.IfPanel1.SuspendLayout()
        Me.SuspendLayout()
        'PanelIf
        Me.PanelIf.Controls.Add(Me.PanelIfCondition)
        ' Docked controls are laid out from the last added to the first. Label26, added last,
        ' takes the top 18 pixels. IfPanel1 follows at y=18 with height 46, then PanelIfErrorCount
        ' at y=64 with height 40, then PanelIfCondition at y=104. Changing the order of these Add
        ' calls changes the stacking.
        Me.PanelIf.Controls.Add(Me.PanelIfErrorCount)
        Me.PanelIf.Controls.Add(Me.IfPanel1)
        Me.PanelIf.Controls.Add(Me.Label26)
        Me.PanelIf.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelIf.Location = New System.Drawing.Point(12, 32)
        Me.PanelIf.Name = "PanelIf"
        Me.PanelIf.Size = New System.Drawing.Size(471, 277)
        Me.PanelIf.TabIndex = 35
        'PanelIfErrorCount
        Me.PanelIfErrorCount.Controls.Add(Me.Panel64)
        ' The same reverse order applies horizontally. Panel62 docks left first at x=10, after the
        ' 10-pixel left padding, and its width of 178 pushes Panel64 to x=188.
        Me.PanelIfErrorCount.Controls.Add(Me.Panel62)
        Me.PanelIfErrorCount.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelIfErrorCount.Location = New System.Drawing.Point(0, 64)
        Me.PanelIfErrorCount.Name = "PanelIfErrorCount"
        Me.PanelIfErrorCount.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.PanelIfErrorCount.Size = New System.Drawing.Size(471, 40)
        Me.PanelIfErrorCount.TabIndex = 1
        'Panel64
        Me.Panel64.Controls.Add(Me.cboIfErrorCount)
        Me.Panel64.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel64.Location = New System.Drawing.Point(188, 0)
        Me.Panel64.Name = "Panel64"
        Me.Panel64.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.Panel64.Size = New System.Drawing.Size(99, 40)
        Me.Panel64.TabIndex = 1
        'cboIfErrorCount
        Me.cboIfErrorCount.Dock = System.Windows.Forms.DockStyle.Fill
        ' DropDownList limits the error count to the items added in InitializeControlOnIfType;
        ' nothing can be typed in.
        Me.cboIfErrorCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIfErrorCount.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboIfErrorCount.FormattingEnabled = True
        Me.cboIfErrorCount.Location = New System.Drawing.Point(10, 5)
        Me.cboIfErrorCount.Name = "cboIfErrorCount"
        Me.cboIfErrorCount.Size = New System.Drawing.Size(79, 28)
        Me.cboIfErrorCount.TabIndex = 4
        'Panel62
        Me.Panel62.Controls.Add(Me.Label25)
        Me.Panel62.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel62.Location = New System.Drawing.Point(10, 0)
        Me.Panel62.Name = "Panel62"
        Me.Panel62.Padding = New System.Windows.Forms.Padding(5, 5, 10, 5)
        Me.Panel62.Size = New System.Drawing.Size(178, 40)
        Me.Panel62.TabIndex = 0
        'Label25
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(5, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Padding = New System.Windows.Forms.Padding(0, 4, 0, 5)
        Me.Label25.Size = New System.Drawing.Size(173, 30)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "処理階層内のエラー回数が"
        'Label26
        Me.Label26.BackColor = System.Drawing.Color.Gray
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label26.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label26.Size = New System.Drawing.Size(471, 18)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "条件分岐"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'PanelIfCondition
        Me.PanelIfCondition.AutoSize = True
        Me.PanelIfCondition.Controls.Add(Me.txtIfCondition)
        Me.PanelIfCondition.Controls.Add(Me.IfLabel2)
        Me.PanelIfCondition.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelIfCondition.Location = New System.Drawing.Point(0, 104)
        Me.PanelIfCondition.Name = "PanelIfCondition"
        Me.PanelIfCondition.Padding = New System.Windows.Forms.Padding(15, 10, 10, 5)
        Me.PanelIfCondition.Size = New System.Drawing.Size(471, 42)
        Me.PanelIfCondition.TabIndex = 14
        'txtIfCondition
        Me.txtIfCondition.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtIfCondition.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIfCondition.Location = New System.Drawing.Point(86, 10)
        Me.txtIfCondition.Name = "txtIfCondition"
        Me.txtIfCondition.Size = New System.Drawing.Size(375, 27)
        Me.txtIfCondition.TabIndex = 0
        'IfLabel2
        Me.IfLabel2.AutoSize = True
        Me.IfLabel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.IfLabel2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IfLabel2.Location = New System.Drawing.Point(15, 10)
        Me.IfLabel2.Name = "IfLabel2"
        Me.IfLabel2.Padding = New System.Windows.Forms.Padding(0, 4, 10, 0)
        Me.IfLabel2.Size = New System.Drawing.Size(71, 24)
        Me.IfLabel2.TabIndex = 4
        Me.IfLabel2.Text = "条件"
        'rdoIfError
        Me.rdoIfError.AutoSize = True
        Me.rdoIfError.Location = New System.Drawing.Point(13, 13)
        Me.rdoIfError.Name = "rdoIfError"
        Me.rdoIfError.Size = New System.Drawing.Size(131, 24)
        Me.rdoIfError.TabIndex = 15
        Me.rdoIfError.TabStop = True
        Me.rdoIfError.Text = "エラー回数で判定"
        Me.rdoIfError.UseVisualStyleBackColor = True
        'IfPanel1
        Me.IfPanel1.Controls.Add(Me.rdoIfCondition)
        Me.IfPanel1.Controls.Add(Me.rdoIfError)
        Me.IfPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.IfPanel1.Location = New System.Drawing.Point(0, 18)
        Me.IfPanel1.Name = "IfPanel1"
        Me.IfPanel1.Size = New System.Drawing.Size(471, 46)
        Me.IfPanel1.TabIndex = 16
        'rdoIfCondition
        Me.rdoIfCondition.AutoSize = True
        Me.rdoIfCondition.Location = New System.Drawing.Point(165, 13)
        Me.rdoIfCondition.Name = "rdoIfCondition"
        Me.rdoIfCondition.Size = New System.Drawing.Size(92, 24)
        Me.rdoIfCondition.TabIndex = 16
        Me.rdoIfCondition.TabStop = True
        Me.rdoIfCondition.Text = "条件で判定"
        Me.rdoIfCondition.UseVisualStyleBackColor = True
        'SplitContainer1
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelIf)
        ' ResumeLayout(False) re-enables layout without forcing it. The PerformLayout calls that
        ' follow are made on PanelIf, PanelIfCondition and IfPanel1, which hold AutoSize controls,
        ' so their children are arranged now.
        Me.PanelIf.ResumeLayout(False)
        Me.PanelIf.PerformLayout()
        Me.PanelIfErrorCount.ResumeLayout(False)
        Me.Panel64.ResumeLayout(False)
        Me.Panel62.ResumeLayout(False)
        Me.PanelIfCondition.ResumeLayout(False)
        Me.PanelIfCondition.PerformLayout()
        Me.IfPanel1.ResumeLayout(False)
        Me.IfPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
#Region "条件を満たしていない場合(IfElse)のエレメント"
    ''' <summary>
    ''' If-Else画面エレメントの構築
    ''' </summary>
    Private Sub CreatePanelIfElse()
        ' Only a gray header label is created. PanelIfElse holds no input controls, so this branch
        ' has nothing to set on screen.
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PanelIfElse.SuspendLayout()
        Me.SuspendLayout()
        'PanelIfElse
        Me.PanelIfElse.Controls.Add(Me.Label27)
        Me.PanelIfElse.Location = New System.Drawing.Point(27, 51)
        Me.PanelIfElse.Name = "PanelIfElse"
        Me.PanelIfElse.Size = New System.Drawing.Size(428, 115)
        Me.PanelIfElse.TabIndex = 48
        'Label27
        Me.Label27.BackColor = System.Drawing.Color.Gray
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label27.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label27.Size = New System.Drawing.Size(428, 18)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "条件を満たしていない場合"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'SplitContainer1
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelIfElse)
        Me.PanelIfElse.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "条件を満たしている場合(IfThen)のエレメント"
    ''' <summary>
    ''' If-Then画面エレメントの構築
    ''' </summary>
    Private Sub CreatePanelIfThen()
        ' Follows the same steps as CreatePanelIfElse, with a different header text, size and
        ' position. PanelIfThen must likewise exist before this runs.
        Me.Label115 = New System.Windows.Forms.Label()
        Me.PanelIfThen.SuspendLayout()
        Me.SuspendLayout()
        'PanelIfThen
        Me.PanelIfThen.Controls.Add(Me.Label115)
        Me.PanelIfThen.Location = New System.Drawing.Point(31, 45)
        Me.PanelIfThen.Name = "PanelIfThen"
        Me.PanelIfThen.Size = New System.Drawing.Size(429, 152)
        Me.PanelIfThen.TabIndex = 47
        'Label115
        Me.Label115.BackColor = System.Drawing.Color.Gray
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label115.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label115.Location = New System.Drawing.Point(0, 0)
        Me.Label115.Name = "Label115"
        Me.Label115.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label115.Size = New System.Drawing.Size(429, 18)
        Me.Label115.TabIndex = 11
        Me.Label115.Text = "条件を満たしている場合"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'SplitContainer1
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelIfThen)
        Me.PanelIfThen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "イメージ化(ImagingXdw)のエレメント"
#End Region
End Class

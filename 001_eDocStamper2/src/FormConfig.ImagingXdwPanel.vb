' Builds the image-XDW conversion settings page of the configuration form: it creates each child
' control, nests them into a header, a file row, two option group boxes and a note, and attaches
' the page to SplitContainer1.Panel2. Positions come from WinForms docking, where a parent lays
' out its docked children from the last one added to the first, so the order of each group of
' Controls.Add calls decides placement. Layout is suspended on the containers first and resumed at
' the end so docking is computed once. PanelImagingXdw and SplitContainer1 are only configured
' here, so both must already exist; the combo boxes and text boxes are left empty.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    Private Sub CreatePanelImagingXdw()
        ' Each call assigns newly constructed controls to these fields and replaces any earlier
        ' instances, so a second call would build a second set of controls instead of reusing the
        ' first. Every field used in the property blocks below must be created here first.
        Me.ImagingXdwPanel3 = New System.Windows.Forms.Panel
        Me.ImagingXdwLabel9 = New System.Windows.Forms.Label
        Me.ImagingXdwPanel2 = New System.Windows.Forms.Panel
        Me.ImagingXdwGroupBox2 = New System.Windows.Forms.GroupBox
        Me.ImagingXdwPanel5 = New System.Windows.Forms.Panel
        Me.ImagingXdwPanel8 = New System.Windows.Forms.Panel
        Me.ImagingXdwPanel13 = New System.Windows.Forms.Panel
        ' The two combo boxes and the text box created here make up the image-XDW row: a color
        ' choice, a dpi-type choice and a dpi entry. The App-named trio below repeats the same row
        ' for application XDW targets.
        Me.cboImagingXdwDpiTypeForImageXdw = New System.Windows.Forms.ComboBox
        Me.ImagingXdwLabel13 = New System.Windows.Forms.Label
        Me.txtImagingXdwDpiForImageXdw = New System.Windows.Forms.TextBox
        Me.ImagingXdwLabel8 = New System.Windows.Forms.Label
        Me.ImagingXdwPanel9 = New System.Windows.Forms.Panel
        Me.ImagingXdwPanel7 = New System.Windows.Forms.Panel
        Me.cboImagingXdwColorForImageXdw = New System.Windows.Forms.ComboBox
        Me.ImagingXdwLabel7 = New System.Windows.Forms.Label
        Me.ImagingXdwLabel6 = New System.Windows.Forms.Label
        Me.ImagingXdwGroupBox1 = New System.Windows.Forms.GroupBox
        Me.ImagingXdwPanel4 = New System.Windows.Forms.Panel
        Me.ImagingXdwPanel11 = New System.Windows.Forms.Panel
        Me.ImagingXdwLabel12 = New System.Windows.Forms.Label
        Me.ImagingXdwPanel12 = New System.Windows.Forms.Panel
        Me.cboImagingXdwDpiTypeForAppXdw = New System.Windows.Forms.ComboBox
        Me.txtImagingXdwDpiForAppXdw = New System.Windows.Forms.TextBox
        Me.ImagingXdwLabel5 = New System.Windows.Forms.Label
        Me.ImagingXdwPanel10 = New System.Windows.Forms.Panel
        Me.ImagingXdwPanel6 = New System.Windows.Forms.Panel
        Me.cboImagingXdwColorForAppXdw = New System.Windows.Forms.ComboBox
        Me.ImagingXdwLabel4 = New System.Windows.Forms.Label
        Me.ImagingXdwLabel3 = New System.Windows.Forms.Label
        Me.ImagingXdwPanel1 = New System.Windows.Forms.Panel
        Me.txtImagingXdwInputFile = New System.Windows.Forms.TextBox
        Me.ImagingXdwLabel2 = New System.Windows.Forms.Label
        Me.ImagingXdwLabel1 = New System.Windows.Forms.Label
        ' Each container that gets docked children is suspended separately, because suspending a
        ' parent does not suspend its children. This keeps the many Dock, Size and Controls.Add
        ' changes below from triggering intermediate layout passes.
        Me.PanelImagingXdw.SuspendLayout()
        Me.ImagingXdwPanel3.SuspendLayout()
        Me.ImagingXdwPanel2.SuspendLayout()
        Me.ImagingXdwGroupBox2.SuspendLayout()
        Me.ImagingXdwPanel5.SuspendLayout()
        Me.ImagingXdwPanel8.SuspendLayout()
        Me.ImagingXdwPanel13.SuspendLayout()
        Me.ImagingXdwPanel9.SuspendLayout()
        Me.ImagingXdwPanel7.SuspendLayout()
        Me.ImagingXdwGroupBox1.SuspendLayout()
        Me.ImagingXdwPanel4.SuspendLayout()
        Me.ImagingXdwPanel11.SuspendLayout()
        Me.ImagingXdwPanel12.SuspendLayout()
        Me.ImagingXdwPanel10.SuspendLayout()
        Me.ImagingXdwPanel6.SuspendLayout()
        Me.ImagingXdwPanel1.SuspendLayout()
        ' Suspending the form itself pairs with the final Me.ResumeLayout(False). Suspend and
        ' resume calls must stay balanced, because a container left suspended does not re-run its
        ' layout after later changes.
        Me.SuspendLayout()
        '
        'PanelImagingXdw
        '
        Me.PanelImagingXdw.Controls.Add(Me.ImagingXdwPanel3)
        Me.PanelImagingXdw.Controls.Add(Me.ImagingXdwPanel2)
        Me.PanelImagingXdw.Controls.Add(Me.ImagingXdwPanel1)
        Me.PanelImagingXdw.Controls.Add(Me.ImagingXdwLabel1)
        Me.PanelImagingXdw.Location = New System.Drawing.Point(24, 21)
        Me.PanelImagingXdw.Name = "PanelImagingXdw"
        ' The page is 347 pixels tall, and the stacked sections use 18+42+181+97=338, which leaves
        ' 9 empty pixels at the bottom. Every Top-docked child takes the full 475-pixel width.
        Me.PanelImagingXdw.Size = New System.Drawing.Size(475, 347)
        Me.PanelImagingXdw.TabIndex = 34
        '
        'ImagingXdwPanel3
        '
        Me.ImagingXdwPanel3.Controls.Add(Me.ImagingXdwLabel9)
        ' Because this panel is docked, its Location is recomputed by the layout pass and only
        ' mirrors the 241 that docking produces.
        Me.ImagingXdwPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwPanel3.Location = New System.Drawing.Point(0, 241)
        Me.ImagingXdwPanel3.Name = "ImagingXdwPanel3"
        Me.ImagingXdwPanel3.Size = New System.Drawing.Size(475, 97)
        Me.ImagingXdwPanel3.TabIndex = 25
        '
        'ImagingXdwLabel9
        '
        Me.ImagingXdwLabel9.AutoSize = True
        ' Every control on the page uses the same named face at 9.75 points, with 128 passed as
        ' the GDI character set. A new control added here should repeat this constructor to match.
        Me.ImagingXdwLabel9.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel9.Location = New System.Drawing.Point(9, 13)
        Me.ImagingXdwLabel9.Name = "ImagingXdwLabel9"
        Me.ImagingXdwLabel9.Size = New System.Drawing.Size(379, 80)
        Me.ImagingXdwLabel9.TabIndex = 12
        ' The lines are joined with CR LF pairs for explicit breaks. The text tells the user that
        ' at run time the file is converted to images and then to XDW, producing an image XDW that
        ' includes annotations. It also says the step cannot be used while an XDW document is open
        ' and should be placed after closing it. AutoSize lets the label grow to fit these lines.
        Me.ImagingXdwLabel9.Text = "実行時に画像変換→XDW変換を行い、アノテーションを含めた" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "イメージXDWに変換します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "XDW文書のオープン" & _
            "中は使用できませんので、クローズの後に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "配置してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ImagingXdwPanel2
        '
        Me.ImagingXdwPanel2.Controls.Add(Me.ImagingXdwGroupBox2)
        Me.ImagingXdwPanel2.Controls.Add(Me.ImagingXdwGroupBox1)
        Me.ImagingXdwPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwPanel2.Location = New System.Drawing.Point(0, 60)
        Me.ImagingXdwPanel2.Name = "ImagingXdwPanel2"
        ' Padding of 5 on the left and 10 on the right narrows the docked group boxes to
        ' 475-5-10=460 pixels starting at x=5. This is where both group boxes below get their
        ' Location and Size.
        Me.ImagingXdwPanel2.Padding = New System.Windows.Forms.Padding(5, 0, 10, 0)
        Me.ImagingXdwPanel2.Size = New System.Drawing.Size(475, 181)
        Me.ImagingXdwPanel2.TabIndex = 26
        '
        'ImagingXdwGroupBox2
        '
        Me.ImagingXdwGroupBox2.Controls.Add(Me.ImagingXdwPanel5)
        Me.ImagingXdwGroupBox2.Controls.Add(Me.ImagingXdwLabel6)
        Me.ImagingXdwGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwGroupBox2.Location = New System.Drawing.Point(5, 85)
        Me.ImagingXdwGroupBox2.Name = "ImagingXdwGroupBox2"
        Me.ImagingXdwGroupBox2.Size = New System.Drawing.Size(460, 85)
        Me.ImagingXdwGroupBox2.TabIndex = 22
        Me.ImagingXdwGroupBox2.TabStop = False
        '
        'ImagingXdwPanel5
        '
        Me.ImagingXdwPanel5.Controls.Add(Me.ImagingXdwPanel8)
        Me.ImagingXdwPanel5.Controls.Add(Me.ImagingXdwPanel9)
        Me.ImagingXdwPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwPanel5.Location = New System.Drawing.Point(3, 35)
        Me.ImagingXdwPanel5.Name = "ImagingXdwPanel5"
        Me.ImagingXdwPanel5.Size = New System.Drawing.Size(454, 38)
        Me.ImagingXdwPanel5.TabIndex = 18
        '
        'ImagingXdwPanel8
        '
        Me.ImagingXdwPanel8.Controls.Add(Me.ImagingXdwPanel13)
        Me.ImagingXdwPanel8.Controls.Add(Me.ImagingXdwLabel13)
        Me.ImagingXdwPanel8.Controls.Add(Me.txtImagingXdwDpiForImageXdw)
        Me.ImagingXdwPanel8.Controls.Add(Me.ImagingXdwLabel8)
        Me.ImagingXdwPanel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwPanel8.Location = New System.Drawing.Point(171, 0)
        Me.ImagingXdwPanel8.Name = "ImagingXdwPanel8"
        Me.ImagingXdwPanel8.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.ImagingXdwPanel8.Size = New System.Drawing.Size(272, 38)
        Me.ImagingXdwPanel8.TabIndex = 3
        '
        'ImagingXdwPanel13
        '
        Me.ImagingXdwPanel13.Controls.Add(Me.cboImagingXdwDpiTypeForImageXdw)
        ' This holder is not docked, so its Location is used as given. Its right padding of 10
        ' keeps the filled combo 10 pixels short of the text box.
        Me.ImagingXdwPanel13.Location = New System.Drawing.Point(54, 0)
        Me.ImagingXdwPanel13.Name = "ImagingXdwPanel13"
        Me.ImagingXdwPanel13.Padding = New System.Windows.Forms.Padding(0, 5, 10, 0)
        Me.ImagingXdwPanel13.Size = New System.Drawing.Size(116, 35)
        Me.ImagingXdwPanel13.TabIndex = 12
        '
        'cboImagingXdwDpiTypeForImageXdw
        '
        Me.cboImagingXdwDpiTypeForImageXdw.Dock = System.Windows.Forms.DockStyle.Fill
        ' DropDownList limits the value to the list's items, so nothing can be typed. No items are
        ' added here, so the list stays empty until items are added to it.
        Me.cboImagingXdwDpiTypeForImageXdw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImagingXdwDpiTypeForImageXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboImagingXdwDpiTypeForImageXdw.FormattingEnabled = True
        Me.cboImagingXdwDpiTypeForImageXdw.Location = New System.Drawing.Point(0, 5)
        Me.cboImagingXdwDpiTypeForImageXdw.Name = "cboImagingXdwDpiTypeForImageXdw"
        Me.cboImagingXdwDpiTypeForImageXdw.Size = New System.Drawing.Size(106, 28)
        Me.cboImagingXdwDpiTypeForImageXdw.TabIndex = 13
        '
        'ImagingXdwLabel13
        '
        Me.ImagingXdwLabel13.AutoSize = True
        ' Docking Right ties this trailing unit label to the panel's right edge, so its x follows
        ' the panel width rather than the Location written here.
        Me.ImagingXdwLabel13.Dock = System.Windows.Forms.DockStyle.Right
        Me.ImagingXdwLabel13.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel13.Location = New System.Drawing.Point(239, 5)
        Me.ImagingXdwLabel13.Name = "ImagingXdwLabel13"
        Me.ImagingXdwLabel13.Padding = New System.Windows.Forms.Padding(0, 5, 5, 0)
        Me.ImagingXdwLabel13.Size = New System.Drawing.Size(33, 25)
        Me.ImagingXdwLabel13.TabIndex = 15
        Me.ImagingXdwLabel13.Text = "dpi"
        '
        'txtImagingXdwDpiForImageXdw
        '
        Me.txtImagingXdwDpiForImageXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' This text box has no validation or numeric restriction in this method. Any reader of its
        ' Text must therefore handle empty or non-numeric input.
        Me.txtImagingXdwDpiForImageXdw.Location = New System.Drawing.Point(176, 6)
        Me.txtImagingXdwDpiForImageXdw.Name = "txtImagingXdwDpiForImageXdw"
        Me.txtImagingXdwDpiForImageXdw.Size = New System.Drawing.Size(53, 27)
        Me.txtImagingXdwDpiForImageXdw.TabIndex = 13
        '
        'ImagingXdwLabel8
        '
        Me.ImagingXdwLabel8.AutoSize = True
        ' The leading label docks Left inside the panel's padding, which is why its Location is
        ' (10,5) and not (0,0).
        Me.ImagingXdwLabel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwLabel8.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel8.Location = New System.Drawing.Point(10, 5)
        Me.ImagingXdwLabel8.Name = "ImagingXdwLabel8"
        Me.ImagingXdwLabel8.Padding = New System.Windows.Forms.Padding(0, 5, 10, 0)
        Me.ImagingXdwLabel8.Size = New System.Drawing.Size(38, 25)
        Me.ImagingXdwLabel8.TabIndex = 11
        Me.ImagingXdwLabel8.Text = "dpi"
        '
        'ImagingXdwPanel9
        '
        Me.ImagingXdwPanel9.Controls.Add(Me.ImagingXdwPanel7)
        Me.ImagingXdwPanel9.Controls.Add(Me.ImagingXdwLabel7)
        Me.ImagingXdwPanel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwPanel9.Location = New System.Drawing.Point(0, 0)
        Me.ImagingXdwPanel9.Name = "ImagingXdwPanel9"
        Me.ImagingXdwPanel9.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.ImagingXdwPanel9.Size = New System.Drawing.Size(171, 38)
        Me.ImagingXdwPanel9.TabIndex = 2
        '
        'ImagingXdwPanel7
        '
        Me.ImagingXdwPanel7.Controls.Add(Me.cboImagingXdwColorForImageXdw)
        ' The holder's left padding of 10 leaves a gap after the caption and gives the filled
        ' combo a width of 112-10=102.
        Me.ImagingXdwPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImagingXdwPanel7.Location = New System.Drawing.Point(59, 5)
        Me.ImagingXdwPanel7.Name = "ImagingXdwPanel7"
        Me.ImagingXdwPanel7.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ImagingXdwPanel7.Size = New System.Drawing.Size(112, 28)
        Me.ImagingXdwPanel7.TabIndex = 13
        '
        'cboImagingXdwColorForImageXdw
        '
        Me.cboImagingXdwColorForImageXdw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboImagingXdwColorForImageXdw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImagingXdwColorForImageXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboImagingXdwColorForImageXdw.FormattingEnabled = True
        Me.cboImagingXdwColorForImageXdw.Location = New System.Drawing.Point(10, 0)
        Me.cboImagingXdwColorForImageXdw.Name = "cboImagingXdwColorForImageXdw"
        Me.cboImagingXdwColorForImageXdw.Size = New System.Drawing.Size(102, 28)
        Me.cboImagingXdwColorForImageXdw.TabIndex = 12
        '
        'ImagingXdwLabel7
        '
        Me.ImagingXdwLabel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwLabel7.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel7.Location = New System.Drawing.Point(0, 5)
        Me.ImagingXdwLabel7.Name = "ImagingXdwLabel7"
        Me.ImagingXdwLabel7.Padding = New System.Windows.Forms.Padding(0, 5, 11, 0)
        Me.ImagingXdwLabel7.Size = New System.Drawing.Size(59, 28)
        Me.ImagingXdwLabel7.TabIndex = 11
        Me.ImagingXdwLabel7.Text = "カラー"
        '
        'ImagingXdwLabel6
        '
        Me.ImagingXdwLabel6.AutoSize = True
        ' With AutoSize and Dock Top, the heading's height follows its font, and the row panel
        ' under it moves down to match.
        Me.ImagingXdwLabel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwLabel6.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel6.Location = New System.Drawing.Point(3, 15)
        Me.ImagingXdwLabel6.Name = "ImagingXdwLabel6"
        Me.ImagingXdwLabel6.Size = New System.Drawing.Size(171, 20)
        Me.ImagingXdwLabel6.TabIndex = 19
        Me.ImagingXdwLabel6.Text = "対象がイメージXDWの場合"
        '
        'ImagingXdwGroupBox1
        '
        Me.ImagingXdwGroupBox1.Controls.Add(Me.ImagingXdwPanel4)
        Me.ImagingXdwGroupBox1.Controls.Add(Me.ImagingXdwLabel3)
        Me.ImagingXdwGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwGroupBox1.Location = New System.Drawing.Point(5, 0)
        Me.ImagingXdwGroupBox1.Name = "ImagingXdwGroupBox1"
        Me.ImagingXdwGroupBox1.Size = New System.Drawing.Size(460, 85)
        Me.ImagingXdwGroupBox1.TabIndex = 21
        Me.ImagingXdwGroupBox1.TabStop = False
        '
        'ImagingXdwPanel4
        '
        Me.ImagingXdwPanel4.Controls.Add(Me.ImagingXdwPanel11)
        Me.ImagingXdwPanel4.Controls.Add(Me.ImagingXdwPanel10)
        Me.ImagingXdwPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwPanel4.Location = New System.Drawing.Point(3, 35)
        Me.ImagingXdwPanel4.Name = "ImagingXdwPanel4"
        Me.ImagingXdwPanel4.Size = New System.Drawing.Size(454, 38)
        Me.ImagingXdwPanel4.TabIndex = 18
        '
        'ImagingXdwPanel11
        '
        Me.ImagingXdwPanel11.Controls.Add(Me.ImagingXdwLabel12)
        Me.ImagingXdwPanel11.Controls.Add(Me.ImagingXdwPanel12)
        Me.ImagingXdwPanel11.Controls.Add(Me.txtImagingXdwDpiForAppXdw)
        Me.ImagingXdwPanel11.Controls.Add(Me.ImagingXdwLabel5)
        Me.ImagingXdwPanel11.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwPanel11.Location = New System.Drawing.Point(171, 0)
        Me.ImagingXdwPanel11.Name = "ImagingXdwPanel11"
        Me.ImagingXdwPanel11.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.ImagingXdwPanel11.Size = New System.Drawing.Size(272, 38)
        Me.ImagingXdwPanel11.TabIndex = 3
        '
        'ImagingXdwLabel12
        '
        Me.ImagingXdwLabel12.AutoSize = True
        Me.ImagingXdwLabel12.Dock = System.Windows.Forms.DockStyle.Right
        Me.ImagingXdwLabel12.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel12.Location = New System.Drawing.Point(239, 5)
        Me.ImagingXdwLabel12.Name = "ImagingXdwLabel12"
        Me.ImagingXdwLabel12.Padding = New System.Windows.Forms.Padding(0, 5, 5, 0)
        Me.ImagingXdwLabel12.Size = New System.Drawing.Size(33, 25)
        Me.ImagingXdwLabel12.TabIndex = 14
        Me.ImagingXdwLabel12.Text = "dpi"
        '
        'ImagingXdwPanel12
        '
        Me.ImagingXdwPanel12.Controls.Add(Me.cboImagingXdwDpiTypeForAppXdw)
        ' This holder is 37 pixels tall, against 35 for ImagingXdwPanel13. A 28-pixel combo below
        ' 5 pixels of top padding fits either height, and because the holder is not docked, its
        ' height moves nothing else.
        Me.ImagingXdwPanel12.Location = New System.Drawing.Point(54, 0)
        Me.ImagingXdwPanel12.Name = "ImagingXdwPanel12"
        Me.ImagingXdwPanel12.Padding = New System.Windows.Forms.Padding(0, 5, 10, 0)
        Me.ImagingXdwPanel12.Size = New System.Drawing.Size(116, 37)
        Me.ImagingXdwPanel12.TabIndex = 12
        '
        'cboImagingXdwDpiTypeForAppXdw
        '
        Me.cboImagingXdwDpiTypeForAppXdw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboImagingXdwDpiTypeForAppXdw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImagingXdwDpiTypeForAppXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboImagingXdwDpiTypeForAppXdw.FormattingEnabled = True
        Me.cboImagingXdwDpiTypeForAppXdw.Location = New System.Drawing.Point(0, 5)
        Me.cboImagingXdwDpiTypeForAppXdw.Name = "cboImagingXdwDpiTypeForAppXdw"
        Me.cboImagingXdwDpiTypeForAppXdw.Size = New System.Drawing.Size(106, 28)
        Me.cboImagingXdwDpiTypeForAppXdw.TabIndex = 13
        '
        'txtImagingXdwDpiForAppXdw
        '
        Me.txtImagingXdwDpiForAppXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtImagingXdwDpiForAppXdw.Location = New System.Drawing.Point(176, 6)
        Me.txtImagingXdwDpiForAppXdw.Name = "txtImagingXdwDpiForAppXdw"
        Me.txtImagingXdwDpiForAppXdw.Size = New System.Drawing.Size(53, 27)
        Me.txtImagingXdwDpiForAppXdw.TabIndex = 13
        '
        'ImagingXdwLabel5
        '
        Me.ImagingXdwLabel5.AutoSize = True
        Me.ImagingXdwLabel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwLabel5.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel5.Location = New System.Drawing.Point(10, 5)
        Me.ImagingXdwLabel5.Name = "ImagingXdwLabel5"
        Me.ImagingXdwLabel5.Padding = New System.Windows.Forms.Padding(0, 5, 10, 0)
        Me.ImagingXdwLabel5.Size = New System.Drawing.Size(38, 25)
        Me.ImagingXdwLabel5.TabIndex = 11
        Me.ImagingXdwLabel5.Text = "dpi"
        '
        'ImagingXdwPanel10
        '
        Me.ImagingXdwPanel10.Controls.Add(Me.ImagingXdwPanel6)
        Me.ImagingXdwPanel10.Controls.Add(Me.ImagingXdwLabel4)
        Me.ImagingXdwPanel10.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwPanel10.Location = New System.Drawing.Point(0, 0)
        Me.ImagingXdwPanel10.Name = "ImagingXdwPanel10"
        Me.ImagingXdwPanel10.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.ImagingXdwPanel10.Size = New System.Drawing.Size(171, 38)
        Me.ImagingXdwPanel10.TabIndex = 2
        '
        'ImagingXdwPanel6
        '
        Me.ImagingXdwPanel6.Controls.Add(Me.cboImagingXdwColorForAppXdw)
        Me.ImagingXdwPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImagingXdwPanel6.Location = New System.Drawing.Point(59, 5)
        Me.ImagingXdwPanel6.Name = "ImagingXdwPanel6"
        Me.ImagingXdwPanel6.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ImagingXdwPanel6.Size = New System.Drawing.Size(112, 28)
        Me.ImagingXdwPanel6.TabIndex = 13
        '
        'cboImagingXdwColorForAppXdw
        '
        Me.cboImagingXdwColorForAppXdw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboImagingXdwColorForAppXdw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImagingXdwColorForAppXdw.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboImagingXdwColorForAppXdw.FormattingEnabled = True
        Me.cboImagingXdwColorForAppXdw.Location = New System.Drawing.Point(10, 0)
        Me.cboImagingXdwColorForAppXdw.Name = "cboImagingXdwColorForAppXdw"
        Me.cboImagingXdwColorForAppXdw.Size = New System.Drawing.Size(102, 28)
        Me.cboImagingXdwColorForAppXdw.TabIndex = 12
        '
        'ImagingXdwLabel4
        '
        Me.ImagingXdwLabel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwLabel4.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel4.Location = New System.Drawing.Point(0, 5)
        Me.ImagingXdwLabel4.Name = "ImagingXdwLabel4"
        Me.ImagingXdwLabel4.Padding = New System.Windows.Forms.Padding(0, 5, 11, 0)
        Me.ImagingXdwLabel4.Size = New System.Drawing.Size(59, 28)
        Me.ImagingXdwLabel4.TabIndex = 11
        Me.ImagingXdwLabel4.Text = "カラー"
        '
        'ImagingXdwLabel3
        '
        Me.ImagingXdwLabel3.AutoSize = True
        Me.ImagingXdwLabel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwLabel3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel3.Location = New System.Drawing.Point(3, 15)
        Me.ImagingXdwLabel3.Name = "ImagingXdwLabel3"
        Me.ImagingXdwLabel3.Size = New System.Drawing.Size(223, 20)
        Me.ImagingXdwLabel3.TabIndex = 19
        Me.ImagingXdwLabel3.Text = "対象がアプリケーションXDWの場合"
        '
        'ImagingXdwPanel1
        '
        Me.ImagingXdwPanel1.AutoSize = True
        ' The text box is added before its caption, so the caption docks Left first (x=10, width
        ' 71). The Top-docked text box then takes the rest of the row: x=81, width 475-81-10=384.
        Me.ImagingXdwPanel1.Controls.Add(Me.txtImagingXdwInputFile)
        Me.ImagingXdwPanel1.Controls.Add(Me.ImagingXdwLabel2)
        Me.ImagingXdwPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwPanel1.Location = New System.Drawing.Point(0, 18)
        Me.ImagingXdwPanel1.Name = "ImagingXdwPanel1"
        Me.ImagingXdwPanel1.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.ImagingXdwPanel1.Size = New System.Drawing.Size(475, 42)
        Me.ImagingXdwPanel1.TabIndex = 24
        '
        'txtImagingXdwInputFile
        '
        Me.txtImagingXdwInputFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtImagingXdwInputFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtImagingXdwInputFile.Location = New System.Drawing.Point(81, 10)
        Me.txtImagingXdwInputFile.Name = "txtImagingXdwInputFile"
        Me.txtImagingXdwInputFile.Size = New System.Drawing.Size(384, 27)
        Me.txtImagingXdwInputFile.TabIndex = 0
        '
        'ImagingXdwLabel2
        '
        Me.ImagingXdwLabel2.AutoSize = True
        ' The top padding of 4 lowers the caption text by 4 pixels inside its docked strip, next
        ' to the 27-pixel text box.
        Me.ImagingXdwLabel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagingXdwLabel2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel2.Location = New System.Drawing.Point(10, 10)
        Me.ImagingXdwLabel2.Name = "ImagingXdwLabel2"
        Me.ImagingXdwLabel2.Padding = New System.Windows.Forms.Padding(0, 4, 10, 0)
        Me.ImagingXdwLabel2.Size = New System.Drawing.Size(71, 24)
        Me.ImagingXdwLabel2.TabIndex = 4
        Me.ImagingXdwLabel2.Text = "ファイル"
        '
        'ImagingXdwLabel1
        '
        Me.ImagingXdwLabel1.BackColor = System.Drawing.Color.Gray
        Me.ImagingXdwLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImagingXdwLabel1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ImagingXdwLabel1.Location = New System.Drawing.Point(0, 0)
        Me.ImagingXdwLabel1.Name = "ImagingXdwLabel1"
        Me.ImagingXdwLabel1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ImagingXdwLabel1.Size = New System.Drawing.Size(475, 18)
        Me.ImagingXdwLabel1.TabIndex = 11
        Me.ImagingXdwLabel1.Text = "イメージXdw変換"
        Me.ImagingXdwLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelImagingXdw)
        ' ResumeLayout(False) lifts the suspension without an immediate layout. A following
        ' PerformLayout call appears only for containers that are AutoSize or hold AutoSize
        ' children, which forces them to measure now; ImagingXdwPanel2, ImagingXdwPanel5 and the
        ' combo holders hold none and get no such call.
        Me.PanelImagingXdw.ResumeLayout(False)
        Me.PanelImagingXdw.PerformLayout()
        Me.ImagingXdwPanel3.ResumeLayout(False)
        Me.ImagingXdwPanel3.PerformLayout()
        Me.ImagingXdwPanel2.ResumeLayout(False)
        Me.ImagingXdwGroupBox2.ResumeLayout(False)
        Me.ImagingXdwGroupBox2.PerformLayout()
        Me.ImagingXdwPanel5.ResumeLayout(False)
        Me.ImagingXdwPanel8.ResumeLayout(False)
        Me.ImagingXdwPanel8.PerformLayout()
        Me.ImagingXdwPanel13.ResumeLayout(False)
        Me.ImagingXdwPanel9.ResumeLayout(False)
        Me.ImagingXdwPanel7.ResumeLayout(False)
        Me.ImagingXdwGroupBox1.ResumeLayout(False)
        Me.ImagingXdwGroupBox1.PerformLayout()
        Me.ImagingXdwPanel4.ResumeLayout(False)
        Me.ImagingXdwPanel11.ResumeLayout(False)
        Me.ImagingXdwPanel11.PerformLayout()
        Me.ImagingXdwPanel12.ResumeLayout(False)
        Me.ImagingXdwPanel10.ResumeLayout(False)
        Me.ImagingXdwPanel6.ResumeLayout(False)
        Me.ImagingXdwPanel1.ResumeLayout(False)
        Me.ImagingXdwPanel1.PerformLayout()
        ' The form is resumed after all its children, which matches the suspension made at the
        ' start. Passing False leaves the form's own layout to its next normal pass.
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets methods declared with Handles chkLoopFileErrCatch events receive them once a
    ''' CheckBox is assigned to this field. This method neither creates nor places that control.
    ''' </summary>
    Private WithEvents chkLoopFileErrCatch As CheckBox
End Class

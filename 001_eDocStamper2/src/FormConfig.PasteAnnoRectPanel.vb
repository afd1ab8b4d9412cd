' Builds the settings panel for pasting a rectangle annotation into the configuration form, then
' attaches it to the second pane of SplitContainer1. The panel has a gray title bar and then
' stacked rows: an open-reference drop-down, a page field, X and Y fields, an origin drop-down
' with two position check boxes, width and height fields, and two group boxes for border and fill.
' Rows are stacked with DockStyle.Top and the fields inside each row with DockStyle.Left or Fill,
' so the order of the Controls.Add calls decides where each control ends up, not the Location
' values. Layout is suspended on every container before any property is set and resumed only after
' the whole tree is built, so docking is worked out once rather than after each assignment.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call creates new controls and adds them again, so it is meant to run once per form
    ''' instance. PanelPasteAnnoRect and SplitContainer1 are used here but not created, so they must
    ''' already exist when this runs; otherwise the first SuspendLayout or Controls.Add on them
    ''' throws a NullReferenceException.
    ''' </summary>
    Private Sub CreatePanelPasteAnnoRect()
        ' All controls are created in one block before any Controls.Add refers to them. Moving a
        ' New below its first use would add Nothing or throw on a property set.
        Panel173 = New System.Windows.Forms.Panel()
        GroupBox5 = New GroupBox()
        Panel187 = New Panel()
        Panel188 = New Panel()
        txtPasteAnnoRectBorderWidth = New TextBox()
        Label138 = New Label()
        Panel189 = New Panel()
        Panel190 = New Panel()
        cboPasteAnnoRectBorderColor = New ComboBox()
        panelPasteAnnoRectBorderColor = New Panel()
        Label139 = New Label()
        chkPasteAnnoRectBorder = New CheckBox()
        GroupBox7 = New GroupBox()
        Panel185 = New Panel()
        Panel186 = New Panel()
        chkPasteAnnoRectFillTransparent = New CheckBox()
        Panel192 = New Panel()
        Panel193 = New Panel()
        cboPasteAnnoRectFillColor = New ComboBox()
        panelPasteAnnoRectFillColor = New Panel()
        Label140 = New Label()
        chkPasteAnnoRectFill = New CheckBox()
        Panel179 = New Panel()
        Panel180 = New Panel()
        txtPasteAnnoRectHeight = New TextBox()
        Label131 = New Label()
        Panel184 = New Panel()
        txtPasteAnnoRectWidth = New TextBox()
        Label136 = New Label()
        Panel174 = New Panel()
        chkPasteAnnoRectInside = New CheckBox()
        chkPasteAnnoRectHold = New CheckBox()
        Panel175 = New Panel()
        cboPasteAnnoRectBasePoint = New ComboBox()
        Label128 = New Label()
        Panel176 = New Panel()
        Panel177 = New Panel()
        txtPasteAnnoRectY = New TextBox()
        Label129 = New Label()
        Panel178 = New Panel()
        txtPasteAnnoRectX = New TextBox()
        Label130 = New Label()
        Panel181 = New Panel()
        txtPasteAnnoRectPage = New TextBox()
        Label132 = New Label()
        Panel182 = New Panel()
        Panel183 = New Panel()
        cboPasteAnnoRectOpenReference = New ComboBox()
        Label133 = New Label()
        Label134 = New Label()
        ' Layout is suspended on the outer panel, on every nested container and on the form, so
        ' the many Dock, Size and Padding assignments below do not each start a docking pass. Each
        ' of these calls is paired with a ResumeLayout at the end of the method.
        PanelPasteAnnoRect.SuspendLayout()
        Panel173.SuspendLayout()
        GroupBox5.SuspendLayout()
        Panel187.SuspendLayout()
        Panel188.SuspendLayout()
        Panel189.SuspendLayout()
        Panel190.SuspendLayout()
        GroupBox7.SuspendLayout()
        Panel185.SuspendLayout()
        Panel186.SuspendLayout()
        Panel192.SuspendLayout()
        Panel193.SuspendLayout()
        Panel179.SuspendLayout()
        Panel180.SuspendLayout()
        Panel184.SuspendLayout()
        Panel174.SuspendLayout()
        Panel175.SuspendLayout()
        Panel176.SuspendLayout()
        Panel177.SuspendLayout()
        Panel178.SuspendLayout()
        Panel181.SuspendLayout()
        Panel182.SuspendLayout()
        Panel183.SuspendLayout()
        SuspendLayout()
        ' 
        ' PanelPasteAnnoRect
        ' 
        PanelPasteAnnoRect.Controls.Add(Panel173)
        ' WinForms docks the last-added control first, so Label134 takes the top edge and
        ' Panel173, added first, ends up lowest. Traced through the heights: Label134's 18 puts
        ' Panel182 at y 18, and its 44 puts Panel181 at 62. Then 37 brings Panel176 to 99, 38
        ' brings Panel174 to 137, 38 brings Panel179 to 175 and 38 brings Panel173 to 213,
        ' matching the Location values below. To insert a row, add it at the matching place in
        ' this list.
        PanelPasteAnnoRect.Controls.Add(Panel179)
        PanelPasteAnnoRect.Controls.Add(Panel174)
        PanelPasteAnnoRect.Controls.Add(Panel176)
        PanelPasteAnnoRect.Controls.Add(Panel181)
        PanelPasteAnnoRect.Controls.Add(Panel182)
        PanelPasteAnnoRect.Controls.Add(Label134)
        ' Most children set this same font again explicitly, and a child with its own Font keeps
        ' it when the parent's changes, so a font change must be made on each control.
        PanelPasteAnnoRect.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ' The panel is not docked, so it keeps this fixed offset and size inside
        ' SplitContainer1.Panel2. Its 410-pixel height leaves room below the last row, which ends
        ' at 213 + 151 = 364.
        PanelPasteAnnoRect.Location = New Point(52, 42)
        PanelPasteAnnoRect.Name = "PanelPasteAnnoRect"
        PanelPasteAnnoRect.Size = New Size(569, 410)
        PanelPasteAnnoRect.TabIndex = 50
        ' 
        ' Panel173
        ' 
        Panel173.Controls.Add(GroupBox7)
        ' GroupBox5 is added last, so it docks first at the top, and GroupBox7 docks below it at y
        ' 72, which is GroupBox5's height. The left padding of 5 and right padding of 10 narrow
        ' both boxes to 569 - 15 = 554 pixels.
        Panel173.Controls.Add(GroupBox5)
        Panel173.Dock = DockStyle.Top
        Panel173.Location = New Point(0, 213)
        Panel173.Name = "Panel173"
        Panel173.Padding = New Padding(5, 0, 10, 0)
        Panel173.Size = New Size(569, 151)
        Panel173.TabIndex = 23
        ' 
        ' GroupBox5
        ' 
        GroupBox5.Controls.Add(Panel187)
        ' The border check box has no Dock and sits at (8, 0), so it lies over the group box's top
        ' edge as its heading. No Text is assigned to the GroupBox here, and Panel187 docks below
        ' at y 23 inside the box's display area.
        GroupBox5.Controls.Add(chkPasteAnnoRectBorder)
        GroupBox5.Dock = DockStyle.Top
        GroupBox5.Location = New Point(5, 0)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New Size(554, 72)
        GroupBox5.TabIndex = 21
        ' With TabStop off, the frame itself is not a tab stop; focus passes to the check box and
        ' fields inside it.
        GroupBox5.TabStop = False
        ' 
        ' Panel187
        ' 
        Panel187.Controls.Add(Panel188)
        ' Panel189 is added last, so it docks left first at x 0 with width 200, and Panel188
        ' follows at x 200 with width 210. That leaves 548 - 410 = 138 pixels of Panel187 empty on
        ' the right.
        Panel187.Controls.Add(Panel189)
        Panel187.Dock = DockStyle.Top
        Panel187.Location = New Point(3, 23)
        Panel187.Name = "Panel187"
        Panel187.Size = New Size(548, 38)
        Panel187.TabIndex = 18
        ' 
        ' Panel188
        ' 
        Panel188.Controls.Add(txtPasteAnnoRectBorderWidth)
        Panel188.Controls.Add(Label138)
        Panel188.Dock = DockStyle.Left
        Panel188.Location = New Point(200, 0)
        Panel188.Name = "Panel188"
        ' The left padding of 10 moves the docked label to x 10. With the label's width of 105,
        ' the Fill text box starts at 115 and gets 210 - 115 = 95 pixels, as its Size states.
        Panel188.Padding = New Padding(10, 5, 0, 5)
        Panel188.Size = New Size(210, 38)
        Panel188.TabIndex = 3
        ' 
        ' txtPasteAnnoRectBorderWidth
        ' 
        txtPasteAnnoRectBorderWidth.Dock = DockStyle.Fill
        txtPasteAnnoRectBorderWidth.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoRectBorderWidth.Location = New Point(115, 5)
        txtPasteAnnoRectBorderWidth.Name = "txtPasteAnnoRectBorderWidth"
        txtPasteAnnoRectBorderWidth.Size = New Size(95, 27)
        txtPasteAnnoRectBorderWidth.TabIndex = 12
        ' 
        ' Label138
        ' 
        Label138.AutoSize = True
        Label138.Dock = DockStyle.Left
        Label138.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label138.Location = New Point(10, 5)
        Label138.Name = "Label138"
        Label138.Padding = New Padding(0, 5, 26, 0)
        Label138.Size = New Size(105, 25)
        Label138.TabIndex = 11
        Label138.Text = "線幅(Point)"
        ' 
        ' Panel189
        ' 
        Panel189.Controls.Add(Panel190)
        ' The add order runs Panel190, swatch, label. The label docks first at x 0 with width 59,
        ' the swatch next at 59 with width 38, and Panel190 fills the remaining 200 - 97 = 103
        ' pixels. Height is 38 minus the 5-pixel top and bottom padding, giving 28.
        Panel189.Controls.Add(panelPasteAnnoRectBorderColor)
        Panel189.Controls.Add(Label139)
        Panel189.Dock = DockStyle.Left
        Panel189.Location = New Point(0, 0)
        Panel189.Name = "Panel189"
        Panel189.Padding = New Padding(0, 5, 0, 5)
        Panel189.Size = New Size(200, 38)
        Panel189.TabIndex = 2
        ' 
        ' Panel190
        ' 
        Panel190.Controls.Add(cboPasteAnnoRectBorderColor)
        Panel190.Dock = DockStyle.Fill
        Panel190.Location = New Point(97, 5)
        Panel190.Name = "Panel190"
        ' Panel190's left padding of 10 makes the gap between the swatch and the drop-down, which
        ' is why the combo sits at x 10 with width 93.
        Panel190.Padding = New Padding(10, 0, 0, 0)
        Panel190.Size = New Size(103, 28)
        Panel190.TabIndex = 13
        ' 
        ' cboPasteAnnoRectBorderColor
        ' 
        cboPasteAnnoRectBorderColor.Dock = DockStyle.Fill
        ' DropDownList limits the user to the item list. No items are added in this method, so the
        ' combo offers nothing to pick until items are added.
        cboPasteAnnoRectBorderColor.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoRectBorderColor.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoRectBorderColor.FormattingEnabled = True
        cboPasteAnnoRectBorderColor.Location = New Point(10, 0)
        cboPasteAnnoRectBorderColor.Name = "cboPasteAnnoRectBorderColor"
        cboPasteAnnoRectBorderColor.Size = New Size(93, 28)
        cboPasteAnnoRectBorderColor.TabIndex = 12
        ' 
        ' panelPasteAnnoRectBorderColor
        ' 
        panelPasteAnnoRectBorderColor.BackColor = Color.Black
        panelPasteAnnoRectBorderColor.Dock = DockStyle.Left
        panelPasteAnnoRectBorderColor.ForeColor = SystemColors.ControlText
        panelPasteAnnoRectBorderColor.Location = New Point(59, 5)
        panelPasteAnnoRectBorderColor.Name = "panelPasteAnnoRectBorderColor"
        panelPasteAnnoRectBorderColor.Size = New Size(38, 28)
        panelPasteAnnoRectBorderColor.TabIndex = 12
        ' 
        ' Label139
        ' 
        Label139.Dock = DockStyle.Left
        Label139.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label139.Location = New Point(0, 5)
        Label139.Name = "Label139"
        Label139.Padding = New Padding(0, 5, 11, 0)
        Label139.Size = New Size(59, 28)
        Label139.TabIndex = 11
        Label139.Text = "線色"
        ' 
        ' chkPasteAnnoRectBorder
        ' 
        chkPasteAnnoRectBorder.AutoSize = True
        chkPasteAnnoRectBorder.BackColor = SystemColors.Control
        chkPasteAnnoRectBorder.Location = New Point(8, 0)
        chkPasteAnnoRectBorder.Name = "chkPasteAnnoRectBorder"
        chkPasteAnnoRectBorder.Size = New Size(119, 24)
        chkPasteAnnoRectBorder.TabIndex = 0
        chkPasteAnnoRectBorder.Text = "枠線を表示する"
        chkPasteAnnoRectBorder.UseVisualStyleBackColor = False
        ' 
        ' GroupBox7
        ' 
        GroupBox7.Controls.Add(Panel185)
        ' GroupBox7 has the same structure as GroupBox5: the fill check box sits on the top edge,
        ' and Panel185 holds the colour row and the transparency option.
        GroupBox7.Controls.Add(chkPasteAnnoRectFill)
        GroupBox7.Dock = DockStyle.Top
        GroupBox7.Location = New Point(5, 72)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New Size(554, 72)
        GroupBox7.TabIndex = 22
        GroupBox7.TabStop = False
        ' 
        ' Panel185
        ' 
        Panel185.Controls.Add(Panel186)
        ' Panel192 (colour) docks first at x 0 with width 200, and Panel186 (transparency) follows
        ' at 200 with width 210, mirroring Panel187.
        Panel185.Controls.Add(Panel192)
        Panel185.Dock = DockStyle.Top
        Panel185.Location = New Point(3, 23)
        Panel185.Name = "Panel185"
        Panel185.Size = New Size(548, 38)
        Panel185.TabIndex = 18
        ' 
        ' Panel186
        ' 
        Panel186.Controls.Add(chkPasteAnnoRectFillTransparent)
        Panel186.Dock = DockStyle.Left
        Panel186.Location = New Point(200, 0)
        Panel186.Name = "Panel186"
        Panel186.Padding = New Padding(10, 5, 0, 5)
        Panel186.Size = New Size(210, 38)
        Panel186.TabIndex = 3
        ' 
        ' chkPasteAnnoRectFillTransparent
        ' 
        chkPasteAnnoRectFillTransparent.AutoSize = True
        chkPasteAnnoRectFillTransparent.BackColor = SystemColors.Control
        ' This check box is not docked, so Panel186's padding does not move it; it keeps its
        ' absolute place at (14, 7) inside the panel.
        chkPasteAnnoRectFillTransparent.Location = New Point(14, 7)
        chkPasteAnnoRectFillTransparent.Name = "chkPasteAnnoRectFillTransparent"
        chkPasteAnnoRectFillTransparent.Size = New Size(106, 24)
        chkPasteAnnoRectFillTransparent.TabIndex = 21
        chkPasteAnnoRectFillTransparent.Text = "透過色にする"
        chkPasteAnnoRectFillTransparent.UseVisualStyleBackColor = False
        ' 
        ' Panel192
        ' 
        Panel192.Controls.Add(Panel193)
        ' Same arrangement as Panel189: the label at 0, the swatch at 59 and the combo panel
        ' filling the last 103 pixels.
        Panel192.Controls.Add(panelPasteAnnoRectFillColor)
        Panel192.Controls.Add(Label140)
        Panel192.Dock = DockStyle.Left
        Panel192.Location = New Point(0, 0)
        Panel192.Name = "Panel192"
        Panel192.Padding = New Padding(0, 5, 0, 5)
        Panel192.Size = New Size(200, 38)
        Panel192.TabIndex = 2
        ' 
        ' Panel193
        ' 
        Panel193.Controls.Add(cboPasteAnnoRectFillColor)
        Panel193.Dock = DockStyle.Fill
        Panel193.Location = New Point(97, 5)
        Panel193.Name = "Panel193"
        Panel193.Padding = New Padding(10, 0, 0, 0)
        Panel193.Size = New Size(103, 28)
        Panel193.TabIndex = 13
        ' 
        ' cboPasteAnnoRectFillColor
        ' 
        cboPasteAnnoRectFillColor.Dock = DockStyle.Fill
        cboPasteAnnoRectFillColor.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoRectFillColor.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoRectFillColor.FormattingEnabled = True
        cboPasteAnnoRectFillColor.Location = New Point(10, 0)
        cboPasteAnnoRectFillColor.Name = "cboPasteAnnoRectFillColor"
        cboPasteAnnoRectFillColor.Size = New Size(93, 28)
        cboPasteAnnoRectFillColor.TabIndex = 12
        ' 
        ' panelPasteAnnoRectFillColor
        ' 
        panelPasteAnnoRectFillColor.BackColor = Color.Black
        panelPasteAnnoRectFillColor.Dock = DockStyle.Left
        panelPasteAnnoRectFillColor.ForeColor = SystemColors.ControlText
        panelPasteAnnoRectFillColor.Location = New Point(59, 5)
        panelPasteAnnoRectFillColor.Name = "panelPasteAnnoRectFillColor"
        panelPasteAnnoRectFillColor.Size = New Size(38, 28)
        panelPasteAnnoRectFillColor.TabIndex = 12
        ' 
        ' Label140
        ' 
        Label140.AutoSize = True
        Label140.Dock = DockStyle.Left
        Label140.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label140.Location = New Point(0, 5)
        Label140.Name = "Label140"
        Label140.Padding = New Padding(0, 5, 11, 0)
        Label140.Size = New Size(59, 25)
        Label140.TabIndex = 11
        Label140.Text = "内部色"
        ' 
        ' chkPasteAnnoRectFill
        ' 
        chkPasteAnnoRectFill.AutoSize = True
        chkPasteAnnoRectFill.BackColor = SystemColors.Control
        chkPasteAnnoRectFill.Location = New Point(8, 0)
        chkPasteAnnoRectFill.Name = "chkPasteAnnoRectFill"
        chkPasteAnnoRectFill.Size = New Size(119, 24)
        chkPasteAnnoRectFill.TabIndex = 0
        chkPasteAnnoRectFill.Text = "塗りつぶしする"
        chkPasteAnnoRectFill.UseVisualStyleBackColor = False
        ' 
        ' Panel179
        ' 
        Panel179.Controls.Add(Panel180)
        ' Panel184 (width) docks first at x 0 with width 203, so Panel180 (height) starts at 203,
        ' not at the 200 the colour rows use.
        Panel179.Controls.Add(Panel184)
        Panel179.Dock = DockStyle.Top
        Panel179.Location = New Point(0, 175)
        Panel179.Name = "Panel179"
        Panel179.Size = New Size(569, 38)
        Panel179.TabIndex = 19
        ' 
        ' Panel180
        ' 
        Panel180.Controls.Add(txtPasteAnnoRectHeight)
        Panel180.Controls.Add(Label131)
        Panel180.Dock = DockStyle.Left
        Panel180.Location = New Point(203, 0)
        Panel180.Name = "Panel180"
        ' As in Panel188, the padding of 10 plus the 105-pixel label puts the height box at x 115
        ' with 95 pixels.
        Panel180.Padding = New Padding(10, 5, 0, 5)
        Panel180.Size = New Size(210, 38)
        Panel180.TabIndex = 1
        ' 
        ' txtPasteAnnoRectHeight
        ' 
        txtPasteAnnoRectHeight.Dock = DockStyle.Fill
        txtPasteAnnoRectHeight.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoRectHeight.Location = New Point(115, 5)
        txtPasteAnnoRectHeight.Name = "txtPasteAnnoRectHeight"
        txtPasteAnnoRectHeight.Size = New Size(95, 27)
        txtPasteAnnoRectHeight.TabIndex = 12
        ' 
        ' Label131
        ' 
        Label131.Dock = DockStyle.Left
        Label131.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label131.Location = New Point(10, 5)
        Label131.Name = "Label131"
        Label131.Padding = New Padding(0, 5, 26, 0)
        Label131.Size = New Size(105, 28)
        Label131.TabIndex = 11
        Label131.Text = "高さ(mm)"
        ' 
        ' Panel184
        ' 
        Panel184.Controls.Add(txtPasteAnnoRectWidth)
        Panel184.Controls.Add(Label136)
        Panel184.Dock = DockStyle.Left
        Panel184.Location = New Point(0, 0)
        Panel184.Name = "Panel184"
        ' With no left padding, Label136 starts at 0. Its fixed width of 100 puts the Fill text
        ' box at x 100 with 203 - 100 = 103 pixels.
        Panel184.Padding = New Padding(0, 5, 0, 5)
        Panel184.Size = New Size(203, 38)
        Panel184.TabIndex = 0
        ' 
        ' txtPasteAnnoRectWidth
        ' 
        txtPasteAnnoRectWidth.Dock = DockStyle.Fill
        txtPasteAnnoRectWidth.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoRectWidth.Location = New Point(100, 5)
        txtPasteAnnoRectWidth.Name = "txtPasteAnnoRectWidth"
        txtPasteAnnoRectWidth.Size = New Size(103, 27)
        txtPasteAnnoRectWidth.TabIndex = 12
        ' 
        ' Label136
        ' 
        Label136.Dock = DockStyle.Left
        Label136.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label136.Location = New Point(0, 5)
        Label136.Name = "Label136"
        Label136.Padding = New Padding(0, 5, 36, 0)
        Label136.Size = New Size(100, 28)
        Label136.TabIndex = 11
        Label136.Text = "幅(mm)"
        ' 
        ' Panel174
        ' 
        Panel174.Controls.Add(chkPasteAnnoRectInside)
        Panel174.Controls.Add(chkPasteAnnoRectHold)
        ' Only Panel175 is docked. The two check boxes keep absolute positions at x 191 and 315,
        ' so widening Panel175 past 191 would slide it under them.
        Panel174.Controls.Add(Panel175)
        Panel174.Dock = DockStyle.Top
        Panel174.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Panel174.Location = New Point(0, 137)
        Panel174.Name = "Panel174"
        Panel174.Size = New Size(569, 38)
        Panel174.TabIndex = 16
        ' 
        ' chkPasteAnnoRectInside
        ' 
        chkPasteAnnoRectInside.AutoSize = True
        chkPasteAnnoRectInside.BackColor = SystemColors.Control
        chkPasteAnnoRectInside.Location = New Point(315, 8)
        chkPasteAnnoRectInside.Name = "chkPasteAnnoRectInside"
        chkPasteAnnoRectInside.Size = New Size(132, 24)
        chkPasteAnnoRectInside.TabIndex = 21
        chkPasteAnnoRectInside.Text = "ページ内に収める"
        chkPasteAnnoRectInside.UseVisualStyleBackColor = False
        ' 
        ' chkPasteAnnoRectHold
        ' 
        chkPasteAnnoRectHold.AutoSize = True
        chkPasteAnnoRectHold.BackColor = SystemColors.Control
        chkPasteAnnoRectHold.Location = New Point(191, 8)
        chkPasteAnnoRectHold.Name = "chkPasteAnnoRectHold"
        chkPasteAnnoRectHold.Size = New Size(119, 24)
        chkPasteAnnoRectHold.TabIndex = 20
        chkPasteAnnoRectHold.Text = "位置を固定する"
        chkPasteAnnoRectHold.UseVisualStyleBackColor = False
        ' 
        ' Panel175
        ' 
        Panel175.Controls.Add(cboPasteAnnoRectBasePoint)
        Panel175.Controls.Add(Label128)
        Panel175.Dock = DockStyle.Left
        Panel175.Location = New Point(0, 0)
        Panel175.Name = "Panel175"
        Panel175.Padding = New Padding(0, 5, 0, 5)
        Panel175.Size = New Size(171, 38)
        Panel175.TabIndex = 0
        ' 
        ' cboPasteAnnoRectBasePoint
        ' 
        cboPasteAnnoRectBasePoint.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoRectBasePoint.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoRectBasePoint.FormattingEnabled = True
        cboPasteAnnoRectBasePoint.Location = New Point(101, 5)
        cboPasteAnnoRectBasePoint.Name = "cboPasteAnnoRectBasePoint"
        cboPasteAnnoRectBasePoint.Size = New Size(70, 28)
        cboPasteAnnoRectBasePoint.TabIndex = 13
        ' 
        ' Label128
        ' 
        Label128.AutoSize = True
        Label128.Dock = DockStyle.Left
        Label128.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label128.Location = New Point(0, 5)
        Label128.Name = "Label128"
        Label128.Padding = New Padding(0, 5, 60, 0)
        Label128.Size = New Size(95, 25)
        Label128.TabIndex = 11
        Label128.Text = "原点"
        ' 
        ' Panel176
        ' 
        Panel176.Controls.Add(Panel177)
        Panel176.Controls.Add(Panel178)
        Panel176.Dock = DockStyle.Top
        Panel176.Location = New Point(0, 99)
        Panel176.Name = "Panel176"
        Panel176.Size = New Size(569, 38)
        Panel176.TabIndex = 15
        ' 
        ' Panel177
        ' 
        Panel177.Controls.Add(txtPasteAnnoRectY)
        Panel177.Controls.Add(Label129)
        Panel177.Dock = DockStyle.Left
        Panel177.Location = New Point(210, 0)
        Panel177.Name = "Panel177"
        Panel177.Padding = New Padding(10, 5, 0, 5)
        Panel177.Size = New Size(236, 38)
        Panel177.TabIndex = 2
        ' 
        ' txtPasteAnnoRectY
        ' 
        txtPasteAnnoRectY.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoRectY.Location = New Point(121, 5)
        txtPasteAnnoRectY.Name = "txtPasteAnnoRectY"
        txtPasteAnnoRectY.Size = New Size(109, 27)
        txtPasteAnnoRectY.TabIndex = 12
        ' 
        ' Label129
        ' 
        Label129.AutoSize = True
        Label129.Dock = DockStyle.Left
        Label129.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label129.Location = New Point(10, 5)
        Label129.Name = "Label129"
        Label129.Padding = New Padding(0, 5, 32, 0)
        Label129.Size = New Size(111, 25)
        Label129.TabIndex = 11
        Label129.Text = "Y座標(mm)"
        ' 
        ' Panel178
        ' 
        Panel178.Controls.Add(txtPasteAnnoRectX)
        Panel178.Controls.Add(Label130)
        Panel178.Dock = DockStyle.Left
        Panel178.Location = New Point(0, 0)
        Panel178.Name = "Panel178"
        Panel178.Padding = New Padding(0, 5, 0, 5)
        Panel178.Size = New Size(210, 38)
        Panel178.TabIndex = 1
        ' 
        ' txtPasteAnnoRectX
        ' 
        txtPasteAnnoRectX.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoRectX.Location = New Point(101, 5)
        txtPasteAnnoRectX.Name = "txtPasteAnnoRectX"
        txtPasteAnnoRectX.Size = New Size(109, 27)
        txtPasteAnnoRectX.TabIndex = 12
        ' 
        ' Label130
        ' 
        Label130.AutoSize = True
        Label130.Dock = DockStyle.Left
        Label130.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label130.Location = New Point(0, 5)
        Label130.Name = "Label130"
        Label130.Padding = New Padding(0, 5, 15, 0)
        Label130.Size = New Size(95, 25)
        Label130.TabIndex = 11
        Label130.Text = "X座標(mm)"
        ' 
        ' Panel181
        ' 
        Panel181.Controls.Add(txtPasteAnnoRectPage)
        Panel181.Controls.Add(Label132)
        Panel181.Dock = DockStyle.Top
        Panel181.Location = New Point(0, 62)
        Panel181.Name = "Panel181"
        Panel181.Padding = New Padding(0, 5, 10, 5)
        Panel181.Size = New Size(569, 37)
        Panel181.TabIndex = 13
        ' 
        ' txtPasteAnnoRectPage
        ' 
        txtPasteAnnoRectPage.Dock = DockStyle.Top
        txtPasteAnnoRectPage.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoRectPage.Location = New Point(110, 5)
        txtPasteAnnoRectPage.Name = "txtPasteAnnoRectPage"
        txtPasteAnnoRectPage.Size = New Size(449, 27)
        txtPasteAnnoRectPage.TabIndex = 5
        ' 
        ' Label132
        ' 
        Label132.AutoSize = True
        Label132.Dock = DockStyle.Left
        Label132.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label132.Location = New Point(0, 5)
        Label132.Name = "Label132"
        Label132.Padding = New Padding(0, 4, 62, 5)
        Label132.Size = New Size(110, 29)
        Label132.TabIndex = 6
        Label132.Text = "ページ"
        ' 
        ' Panel182
        ' 
        Panel182.AutoSize = True
        Panel182.Controls.Add(Panel183)
        Panel182.Controls.Add(Label133)
        Panel182.Dock = DockStyle.Top
        Panel182.Location = New Point(0, 18)
        Panel182.Name = "Panel182"
        Panel182.Padding = New Padding(0, 10, 10, 0)
        Panel182.Size = New Size(569, 44)
        Panel182.TabIndex = 12
        ' 
        ' Panel183
        ' 
        Panel183.Controls.Add(cboPasteAnnoRectOpenReference)
        Panel183.Dock = DockStyle.Top
        Panel183.Location = New Point(110, 10)
        Panel183.Name = "Panel183"
        ' The bottom padding of 5 leaves a gap under the Fill-docked drop-down before the page row
        ' starts.
        Panel183.Padding = New Padding(0, 0, 0, 5)
        Panel183.Size = New Size(449, 34)
        Panel183.TabIndex = 5
        ' 
        ' cboPasteAnnoRectOpenReference
        ' 
        cboPasteAnnoRectOpenReference.Dock = DockStyle.Fill
        cboPasteAnnoRectOpenReference.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoRectOpenReference.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoRectOpenReference.FormattingEnabled = True
        cboPasteAnnoRectOpenReference.Location = New Point(0, 0)
        cboPasteAnnoRectOpenReference.Name = "cboPasteAnnoRectOpenReference"
        cboPasteAnnoRectOpenReference.Size = New Size(449, 28)
        cboPasteAnnoRectOpenReference.TabIndex = 2
        ' 
        ' Label133
        ' 
        Label133.Dock = DockStyle.Left
        Label133.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label133.Location = New Point(0, 10)
        Label133.Name = "Label133"
        Label133.Padding = New Padding(0, 4, 10, 5)
        Label133.Size = New Size(110, 34)
        Label133.TabIndex = 4
        Label133.Text = "オープン処理名"
        ' 
        ' Label134
        ' 
        Label134.BackColor = Color.Gray
        Label134.Dock = DockStyle.Top
        Label134.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label134.Location = New Point(0, 0)
        Label134.Name = "Label134"
        Label134.Padding = New Padding(5, 0, 0, 0)
        Label134.Size = New Size(569, 18)
        Label134.TabIndex = 11
        Label134.Text = "アノテーション貼り付け(矩形)"
        Label134.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(PanelPasteAnnoRect)
        ' ResumeLayout(False) turns layout back on without an immediate pass. PerformLayout then
        ' forces the docking of selected containers to be recalculated now; the others are laid
        ' out when their parents next lay out.
        PanelPasteAnnoRect.ResumeLayout(False)
        PanelPasteAnnoRect.PerformLayout()
        Panel173.ResumeLayout(False)
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        Panel187.ResumeLayout(False)
        Panel188.ResumeLayout(False)
        Panel188.PerformLayout()
        Panel189.ResumeLayout(False)
        Panel190.ResumeLayout(False)
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        Panel185.ResumeLayout(False)
        Panel186.ResumeLayout(False)
        Panel186.PerformLayout()
        Panel192.ResumeLayout(False)
        Panel192.PerformLayout()
        Panel193.ResumeLayout(False)
        Panel179.ResumeLayout(False)
        Panel180.ResumeLayout(False)
        Panel180.PerformLayout()
        Panel184.ResumeLayout(False)
        Panel184.PerformLayout()
        Panel174.ResumeLayout(False)
        Panel174.PerformLayout()
        Panel175.ResumeLayout(False)
        Panel175.PerformLayout()
        Panel176.ResumeLayout(False)
        Panel177.ResumeLayout(False)
        Panel177.PerformLayout()
        Panel178.ResumeLayout(False)
        Panel178.PerformLayout()
        Panel181.ResumeLayout(False)
        Panel181.PerformLayout()
        Panel182.ResumeLayout(False)
        Panel183.ResumeLayout(False)
        ' The form's own layout resumes last, after every child container, so pending docking is
        ' applied together when the form next lays out.
        ResumeLayout(False)
    End Sub
End Class

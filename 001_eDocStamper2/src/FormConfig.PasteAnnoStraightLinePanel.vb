' Builds the settings panel for pasting a straight-line annotation and places it in the right half
' of SplitContainer1. CreatePanelPasteAnnoStraightLine first creates the child controls and
' suspends layout on the existing PanelPasteAnnoStraightLine, the new panels and the form. It then
' sets docking, padding, sizes and captions and nests the controls into stacked rows before
' resuming layout. The rows cover the open-process choice, page, X and Y, origin with two position
' check boxes, horizontal and vertical offsets, line width and type, line colour with a
' transparency box, and arrowhead type and style. Only placement and captions are set here: no
' list items, event handlers or data binding appear.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Precondition: PanelPasteAnnoStraightLine and SplitContainer1 are used but not created in
    ''' this method, so both must already exist or the first call on them throws
    ''' NullReferenceException. Each call creates a fresh set of child controls and adds them to
    ''' PanelPasteAnnoStraightLine, so a second call would add a second set of rows beside the
    ''' first.
    ''' </summary>
    Private Sub CreatePanelPasteAnnoStraightLine()
        ' Every control is created before any Controls.Add or SuspendLayout call below refers to
        ' it. Each row is a Panel holding a Label and an input, and most rows split into two
        ' half-row panels.
        Panel195 = New Panel()
        Panel197 = New Panel()
        cboPasteAnnoStraightLineArrowheadStyle = New ComboBox()
        Label141 = New Label()
        Panel196 = New Panel()
        cboPasteAnnoStraightLineArrowheadType = New ComboBox()
        Label137 = New Label()
        Panel200 = New Panel()
        Panel201 = New Panel()
        chkPasteAnnoStraightLineBorderTransparent = New CheckBox()
        Panel202 = New Panel()
        Panel203 = New Panel()
        cboPasteAnnoStraightLineBorderColor = New ComboBox()
        panelPasteAnnoStraightLineBorderColor = New Panel()
        Label142 = New Label()
        Panel191 = New Panel()
        Panel198 = New Panel()
        cboPasteAnnoStraightLineBorderType = New ComboBox()
        Label152 = New Label()
        Panel194 = New Panel()
        txtPasteAnnoStraightLineBorderWidth = New TextBox()
        Label151 = New Label()
        Panel205 = New Panel()
        Panel206 = New Panel()
        txtPasteAnnoStraightLineVerVec = New TextBox()
        Label143 = New Label()
        Panel207 = New Panel()
        txtPasteAnnoStraightLineHorVec = New TextBox()
        Label144 = New Label()
        Panel208 = New Panel()
        chkPasteAnnoStraightLineInside = New CheckBox()
        chkPasteAnnoStraightLineHold = New CheckBox()
        Panel209 = New Panel()
        cboPasteAnnoStraightLineBasePoint = New ComboBox()
        Label145 = New Label()
        Panel210 = New Panel()
        Panel211 = New Panel()
        txtPasteAnnoStraightLineY = New TextBox()
        Label146 = New Label()
        Panel212 = New Panel()
        txtPasteAnnoStraightLineX = New TextBox()
        Label147 = New Label()
        Panel213 = New Panel()
        txtPasteAnnoStraightLinePage = New TextBox()
        Label148 = New Label()
        Panel214 = New Panel()
        Panel215 = New Panel()
        cboPasteAnnoStraightLineOpenReference = New ComboBox()
        Label149 = New Label()
        Label150 = New Label()
        ' Layout is suspended before any property is set, so the many Dock, Size and Controls.Add
        ' changes below do not each start a layout pass. Arrangement waits for the ResumeLayout
        ' and PerformLayout calls at the end, and each SuspendLayout here has a matching
        ' ResumeLayout there.
        PanelPasteAnnoStraightLine.SuspendLayout()
        Panel195.SuspendLayout()
        Panel197.SuspendLayout()
        Panel196.SuspendLayout()
        Panel200.SuspendLayout()
        Panel201.SuspendLayout()
        Panel202.SuspendLayout()
        Panel203.SuspendLayout()
        Panel191.SuspendLayout()
        Panel198.SuspendLayout()
        Panel194.SuspendLayout()
        Panel205.SuspendLayout()
        Panel206.SuspendLayout()
        Panel207.SuspendLayout()
        Panel208.SuspendLayout()
        Panel209.SuspendLayout()
        Panel210.SuspendLayout()
        Panel211.SuspendLayout()
        Panel212.SuspendLayout()
        Panel213.SuspendLayout()
        Panel214.SuspendLayout()
        Panel215.SuspendLayout()
        ' This unqualified call acts on the FormConfig instance itself and is paired with the
        ' final ResumeLayout(False).
        SuspendLayout()
        ' PanelPasteAnnoStraightLine
        PanelPasteAnnoStraightLine.Controls.Add(Panel195)
        ' Docked children are laid out from the last added to the first, so Label150, added last,
        ' takes the top edge and the rows follow in reverse Add order. Worked example: Label150
        ' sits at Y 0 (height 18), Panel214 at 18 (height 44), Panel213 at 62 (height 37) and
        ' Panel210 at 99. The 38-high rows follow: Panel208 at 137, Panel205 at 175, Panel191 at
        ' 213, Panel200 at 251 and Panel195 at 289, matching the Locations below. To move a row,
        ' change its place in this sequence.
        PanelPasteAnnoStraightLine.Controls.Add(Panel200)
        PanelPasteAnnoStraightLine.Controls.Add(Panel191)
        PanelPasteAnnoStraightLine.Controls.Add(Panel205)
        PanelPasteAnnoStraightLine.Controls.Add(Panel208)
        PanelPasteAnnoStraightLine.Controls.Add(Panel210)
        PanelPasteAnnoStraightLine.Controls.Add(Panel213)
        PanelPasteAnnoStraightLine.Controls.Add(Panel214)
        PanelPasteAnnoStraightLine.Controls.Add(Label150)
        ' Controls that set no Font of their own, such as the three check boxes, inherit this one
        ' through their parents. Most children below set the same font explicitly, so a font
        ' change must be repeated on each of them.
        PanelPasteAnnoStraightLine.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ' The outer panel is not docked, so this Location and the 563 by 422 Size fix it inside
        ' SplitContainer1.Panel2. The rows reach only Y 327 (289 + 38), leaving the lower part of
        ' the panel empty.
        PanelPasteAnnoStraightLine.Location = New Point(30, 42)
        PanelPasteAnnoStraightLine.Name = "PanelPasteAnnoStraightLine"
        PanelPasteAnnoStraightLine.Size = New Size(563, 422)
        PanelPasteAnnoStraightLine.TabIndex = 51
        ' Panel195
        Panel195.Controls.Add(Panel197)
        Panel195.Controls.Add(Panel196)
        ' Each row is docked Top with height 38: the half-row panels pad 5 pixels above and below
        ' a 28-high input, and 5 + 28 + 5 = 38.
        Panel195.Dock = DockStyle.Top
        ' On a docked control the docking pass recomputes Location, so this value only records
        ' where the control ends up. The same holds for every docked control below.
        Panel195.Location = New Point(0, 289)
        Panel195.Name = "Panel195"
        Panel195.Size = New Size(563, 38)
        Panel195.TabIndex = 21
        ' Panel197
        Panel197.Controls.Add(cboPasteAnnoStraightLineArrowheadStyle)
        Panel197.Controls.Add(Label141)
        ' Panel196 was added after Panel197, so it docks left first and takes X 0 to 220. Panel197
        ' therefore starts at 220, putting arrowhead style to the right of arrowhead type.
        Panel197.Dock = DockStyle.Left
        Panel197.Location = New Point(220, 0)
        Panel197.Name = "Panel197"
        Panel197.Padding = New Padding(0, 5, 0, 5)
        Panel197.Size = New Size(233, 38)
        Panel197.TabIndex = 2
        ' cboPasteAnnoStraightLineArrowheadStyle
        cboPasteAnnoStraightLineArrowheadStyle.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoStraightLineArrowheadStyle.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoStraightLineArrowheadStyle.FormattingEnabled = True
        ' The combo is not docked and keeps this absolute position, ending at 118 + 108 = 226
        ' inside the 233-wide Panel197.
        cboPasteAnnoStraightLineArrowheadStyle.Location = New Point(118, 5)
        cboPasteAnnoStraightLineArrowheadStyle.Name = "cboPasteAnnoStraightLineArrowheadStyle"
        cboPasteAnnoStraightLineArrowheadStyle.Size = New Size(108, 28)
        ' Both arrowhead combos have TabIndex 13 but sit in different parents. Tab order is
        ' resolved inside each container and then by the containers' own TabIndex, 1 for Panel196
        ' and 2 for Panel197, so arrowhead type is reached before style.
        cboPasteAnnoStraightLineArrowheadStyle.TabIndex = 13
        ' Label141
        Label141.AutoSize = True
        Label141.Dock = DockStyle.Left
        Label141.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label141.Location = New Point(0, 5)
        Label141.Name = "Label141"
        ' Top padding of 5 drops the caption to line up with the combo's text; the label height 25
        ' is that 5 plus the text height.
        Label141.Padding = New Padding(0, 5, 0, 0)
        Label141.Size = New Size(87, 25)
        Label141.TabIndex = 11
        ' This caption reads "arrow style"; Label137 below reads "type of arrow".
        Label141.Text = "矢印スタイル"
        ' Panel196
        Panel196.Controls.Add(cboPasteAnnoStraightLineArrowheadType)
        Panel196.Controls.Add(Label137)
        Panel196.Dock = DockStyle.Left
        Panel196.Location = New Point(0, 0)
        Panel196.Name = "Panel196"
        Panel196.Padding = New Padding(0, 5, 0, 5)
        Panel196.Size = New Size(220, 38)
        Panel196.TabIndex = 1
        ' cboPasteAnnoStraightLineArrowheadType
        cboPasteAnnoStraightLineArrowheadType.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoStraightLineArrowheadType.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoStraightLineArrowheadType.FormattingEnabled = True
        cboPasteAnnoStraightLineArrowheadType.Location = New Point(101, 5)
        cboPasteAnnoStraightLineArrowheadType.Name = "cboPasteAnnoStraightLineArrowheadType"
        ' The type combo ends at 101 + 109 = 210, leaving 10 pixels before Panel197 begins at 220.
        cboPasteAnnoStraightLineArrowheadType.Size = New Size(109, 28)
        cboPasteAnnoStraightLineArrowheadType.TabIndex = 13
        ' Label137
        Label137.AutoSize = True
        Label137.Dock = DockStyle.Left
        Label137.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label137.Location = New Point(0, 5)
        Label137.Name = "Label137"
        Label137.Padding = New Padding(0, 5, 0, 0)
        Label137.Size = New Size(74, 25)
        Label137.TabIndex = 11
        Label137.Text = "矢印の種類"
        ' Panel200
        Panel200.Controls.Add(Panel201)
        Panel200.Controls.Add(Panel202)
        ' This is the line colour row at Y 251, between the width/type row and the arrowhead row.
        Panel200.Dock = DockStyle.Top
        Panel200.Location = New Point(0, 251)
        Panel200.Name = "Panel200"
        Panel200.Size = New Size(563, 38)
        Panel200.TabIndex = 20
        ' Panel201
        Panel201.Controls.Add(chkPasteAnnoStraightLineBorderTransparent)
        ' Panel201 was added before Panel202, so Panel202 docks at X 0 with width 236 and Panel201
        ' starts at 236. Padding only shifts docked children, so the 10-pixel left padding does
        ' not move the undocked check box at 14, 7.
        Panel201.Dock = DockStyle.Left
        Panel201.Location = New Point(236, 0)
        Panel201.Name = "Panel201"
        Panel201.Padding = New Padding(10, 5, 0, 5)
        Panel201.Size = New Size(142, 38)
        Panel201.TabIndex = 3
        ' chkPasteAnnoStraightLineBorderTransparent
        chkPasteAnnoStraightLineBorderTransparent.AutoSize = True
        ' With UseVisualStyleBackColor False, the check box paints the explicit
        ' SystemColors.Control background instead of the visual-style one. The other two check
        ' boxes set the same pair.
        chkPasteAnnoStraightLineBorderTransparent.BackColor = SystemColors.Control
        chkPasteAnnoStraightLineBorderTransparent.Location = New Point(14, 7)
        chkPasteAnnoStraightLineBorderTransparent.Name = "chkPasteAnnoStraightLineBorderTransparent"
        chkPasteAnnoStraightLineBorderTransparent.Size = New Size(106, 24)
        chkPasteAnnoStraightLineBorderTransparent.TabIndex = 21
        ' The caption means "make it a transparent colour".
        chkPasteAnnoStraightLineBorderTransparent.Text = "透過色にする"
        chkPasteAnnoStraightLineBorderTransparent.UseVisualStyleBackColor = False
        ' Panel202
        Panel202.Controls.Add(Panel203)
        ' Inside Panel202, Label142 docks first, then the colour swatch, then Panel203 fills what
        ' remains, because a Fill control is laid out after its edge-docked siblings. Worked
        ' example: the label takes X 0 to 85, the 38-wide swatch 85 to 123, and Panel203 gets 236
        ' - 123 = 113. Panel203 must stay first in the Add order, or it would be laid out before
        ' the others and they would cover it.
        Panel202.Controls.Add(panelPasteAnnoStraightLineBorderColor)
        Panel202.Controls.Add(Label142)
        Panel202.Dock = DockStyle.Left
        Panel202.Location = New Point(0, 0)
        Panel202.Name = "Panel202"
        Panel202.Padding = New Padding(0, 5, 0, 5)
        Panel202.Size = New Size(236, 38)
        Panel202.TabIndex = 2
        ' Panel203
        Panel203.Controls.Add(cboPasteAnnoStraightLineBorderColor)
        Panel203.Dock = DockStyle.Fill
        Panel203.Location = New Point(123, 5)
        Panel203.Name = "Panel203"
        ' The 10-pixel left padding leaves a gap after the swatch. The filling combo starts at X
        ' 10 with width 113 - 10 = 103.
        Panel203.Padding = New Padding(10, 0, 0, 0)
        Panel203.Size = New Size(113, 28)
        Panel203.TabIndex = 13
        ' cboPasteAnnoStraightLineBorderColor
        cboPasteAnnoStraightLineBorderColor.Dock = DockStyle.Fill
        cboPasteAnnoStraightLineBorderColor.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoStraightLineBorderColor.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoStraightLineBorderColor.FormattingEnabled = True
        cboPasteAnnoStraightLineBorderColor.Location = New Point(10, 0)
        cboPasteAnnoStraightLineBorderColor.Name = "cboPasteAnnoStraightLineBorderColor"
        cboPasteAnnoStraightLineBorderColor.Size = New Size(103, 28)
        cboPasteAnnoStraightLineBorderColor.TabIndex = 12
        ' panelPasteAnnoStraightLineBorderColor
        panelPasteAnnoStraightLineBorderColor.BackColor = Color.Black
        panelPasteAnnoStraightLineBorderColor.Dock = DockStyle.Left
        panelPasteAnnoStraightLineBorderColor.ForeColor = SystemColors.ControlText
        panelPasteAnnoStraightLineBorderColor.Location = New Point(85, 5)
        panelPasteAnnoStraightLineBorderColor.Name = "panelPasteAnnoStraightLineBorderColor"
        panelPasteAnnoStraightLineBorderColor.Size = New Size(38, 28)
        panelPasteAnnoStraightLineBorderColor.TabIndex = 12
        ' Label142
        Label142.AutoSize = True
        Label142.Dock = DockStyle.Left
        Label142.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label142.Location = New Point(0, 5)
        Label142.Name = "Label142"
        ' Right padding of 50 widens the auto-sized label to 85, which fixes where the swatch
        ' begins; reducing it moves the swatch and combo left.
        Label142.Padding = New Padding(0, 5, 50, 0)
        Label142.Size = New Size(85, 25)
        Label142.TabIndex = 11
        Label142.Text = "線色"
        ' Panel191
        Panel191.Controls.Add(Panel198)
        Panel191.Controls.Add(Panel194)
        ' This is the line width and type row at Y 213.
        Panel191.Dock = DockStyle.Top
        Panel191.Location = New Point(0, 213)
        Panel191.Name = "Panel191"
        Panel191.Size = New Size(563, 38)
        Panel191.TabIndex = 19
        ' Panel198
        Panel198.Controls.Add(cboPasteAnnoStraightLineBorderType)
        Panel198.Controls.Add(Label152)
        Panel198.Dock = DockStyle.Left
        Panel198.Location = New Point(236, 0)
        Panel198.Name = "Panel198"
        ' Left padding 10 shifts the docked Label152 to X 10, making the gap after the 236-wide
        ' width half. The undocked combo stays at X 118 regardless.
        Panel198.Padding = New Padding(10, 5, 0, 5)
        Panel198.Size = New Size(245, 38)
        Panel198.TabIndex = 3
        ' cboPasteAnnoStraightLineBorderType
        cboPasteAnnoStraightLineBorderType.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoStraightLineBorderType.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoStraightLineBorderType.FormattingEnabled = True
        cboPasteAnnoStraightLineBorderType.Location = New Point(118, 5)
        cboPasteAnnoStraightLineBorderType.Name = "cboPasteAnnoStraightLineBorderType"
        cboPasteAnnoStraightLineBorderType.Size = New Size(117, 28)
        cboPasteAnnoStraightLineBorderType.TabIndex = 13
        ' Label152
        Label152.AutoSize = True
        Label152.Dock = DockStyle.Left
        Label152.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label152.Location = New Point(10, 5)
        Label152.Name = "Label152"
        Label152.Padding = New Padding(0, 5, 0, 0)
        Label152.Size = New Size(61, 25)
        Label152.TabIndex = 11
        Label152.Text = "線の種類"
        ' Panel194
        Panel194.Controls.Add(txtPasteAnnoStraightLineBorderWidth)
        Panel194.Controls.Add(Label151)
        Panel194.Dock = DockStyle.Left
        Panel194.Location = New Point(0, 0)
        Panel194.Name = "Panel194"
        Panel194.Padding = New Padding(0, 5, 0, 5)
        Panel194.Size = New Size(236, 38)
        Panel194.TabIndex = 1
        ' txtPasteAnnoStraightLineBorderWidth
        txtPasteAnnoStraightLineBorderWidth.Dock = DockStyle.Fill
        txtPasteAnnoStraightLineBorderWidth.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoStraightLineBorderWidth.Location = New Point(132, 5)
        txtPasteAnnoStraightLineBorderWidth.Name = "txtPasteAnnoStraightLineBorderWidth"
        txtPasteAnnoStraightLineBorderWidth.Size = New Size(104, 27)
        txtPasteAnnoStraightLineBorderWidth.TabIndex = 12
        ' Label151
        Label151.Dock = DockStyle.Left
        Label151.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label151.Location = New Point(0, 5)
        Label151.Name = "Label151"
        Label151.Padding = New Padding(0, 5, 0, 0)
        Label151.Size = New Size(132, 28)
        Label151.TabIndex = 11
        Label151.Text = "線幅(Point)"
        ' Panel205
        Panel205.Controls.Add(Panel206)
        ' Panel207 was added after Panel206, so it docks first: the horizontal offset sits at X 0
        ' and the vertical offset at 236.
        Panel205.Controls.Add(Panel207)
        Panel205.Dock = DockStyle.Top
        Panel205.Location = New Point(0, 175)
        Panel205.Name = "Panel205"
        Panel205.Size = New Size(563, 38)
        Panel205.TabIndex = 18
        ' Panel206
        Panel206.Controls.Add(txtPasteAnnoStraightLineVerVec)
        Panel206.Controls.Add(Label143)
        Panel206.Dock = DockStyle.Left
        Panel206.Location = New Point(236, 0)
        Panel206.Name = "Panel206"
        Panel206.Padding = New Padding(10, 5, 0, 5)
        Panel206.Size = New Size(235, 38)
        ' TabIndex 1 here and 0 on Panel207 put the horizontal offset ahead of the vertical one in
        ' tab order.
        Panel206.TabIndex = 1
        ' txtPasteAnnoStraightLineVerVec
        txtPasteAnnoStraightLineVerVec.Dock = DockStyle.Fill
        txtPasteAnnoStraightLineVerVec.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoStraightLineVerVec.Location = New Point(139, 5)
        txtPasteAnnoStraightLineVerVec.Name = "txtPasteAnnoStraightLineVerVec"
        txtPasteAnnoStraightLineVerVec.Size = New Size(96, 27)
        txtPasteAnnoStraightLineVerVec.TabIndex = 12
        ' Label143
        Label143.Dock = DockStyle.Left
        Label143.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label143.Location = New Point(10, 5)
        Label143.Name = "Label143"
        Label143.Padding = New Padding(0, 5, 0, 0)
        Label143.Size = New Size(129, 28)
        Label143.TabIndex = 11
        ' This caption reads "vertical offset (mm)" and Label144 "horizontal offset (mm)", so both
        ' offsets are labelled in millimetres.
        Label143.Text = "垂直移動量(mm)"
        ' Panel207
        Panel207.Controls.Add(txtPasteAnnoStraightLineHorVec)
        Panel207.Controls.Add(Label144)
        Panel207.Dock = DockStyle.Left
        Panel207.Location = New Point(0, 0)
        Panel207.Name = "Panel207"
        Panel207.Padding = New Padding(0, 5, 0, 5)
        Panel207.Size = New Size(236, 38)
        Panel207.TabIndex = 0
        ' txtPasteAnnoStraightLineHorVec
        txtPasteAnnoStraightLineHorVec.Dock = DockStyle.Fill
        txtPasteAnnoStraightLineHorVec.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoStraightLineHorVec.Location = New Point(132, 5)
        txtPasteAnnoStraightLineHorVec.Name = "txtPasteAnnoStraightLineHorVec"
        txtPasteAnnoStraightLineHorVec.Size = New Size(104, 27)
        txtPasteAnnoStraightLineHorVec.TabIndex = 12
        ' Label144
        Label144.Dock = DockStyle.Left
        Label144.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label144.Location = New Point(0, 5)
        Label144.Name = "Label144"
        Label144.Padding = New Padding(0, 5, 0, 0)
        Label144.Size = New Size(132, 28)
        Label144.TabIndex = 11
        Label144.Text = "水平移動量(mm)"
        ' Panel208
        Panel208.Controls.Add(chkPasteAnnoStraightLineInside)
        Panel208.Controls.Add(chkPasteAnnoStraightLineHold)
        Panel208.Controls.Add(Panel209)
        Panel208.Dock = DockStyle.Top
        ' This row sets its own font, which the two check boxes inherit because they set none.
        Panel208.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Panel208.Location = New Point(0, 137)
        Panel208.Name = "Panel208"
        Panel208.Size = New Size(563, 38)
        Panel208.TabIndex = 16
        ' chkPasteAnnoStraightLineInside
        chkPasteAnnoStraightLineInside.AutoSize = True
        chkPasteAnnoStraightLineInside.BackColor = SystemColors.Control
        chkPasteAnnoStraightLineInside.Location = New Point(315, 8)
        chkPasteAnnoStraightLineInside.Name = "chkPasteAnnoStraightLineInside"
        chkPasteAnnoStraightLineInside.Size = New Size(132, 24)
        ' Tab order in this row runs Panel209 (0) with its combo, then Hold (20), then Inside
        ' (21). Inside's caption reads "fit within the page" and Hold's "fix the position".
        chkPasteAnnoStraightLineInside.TabIndex = 21
        chkPasteAnnoStraightLineInside.Text = "ページ内に収める"
        chkPasteAnnoStraightLineInside.UseVisualStyleBackColor = False
        ' chkPasteAnnoStraightLineHold
        chkPasteAnnoStraightLineHold.AutoSize = True
        chkPasteAnnoStraightLineHold.BackColor = SystemColors.Control
        chkPasteAnnoStraightLineHold.Location = New Point(191, 8)
        chkPasteAnnoStraightLineHold.Name = "chkPasteAnnoStraightLineHold"
        chkPasteAnnoStraightLineHold.Size = New Size(119, 24)
        chkPasteAnnoStraightLineHold.TabIndex = 20
        chkPasteAnnoStraightLineHold.Text = "位置を固定する"
        chkPasteAnnoStraightLineHold.UseVisualStyleBackColor = False
        ' Panel209
        Panel209.Controls.Add(cboPasteAnnoStraightLineBasePoint)
        Panel209.Controls.Add(Label145)
        Panel209.Dock = DockStyle.Left
        Panel209.Location = New Point(0, 0)
        Panel209.Name = "Panel209"
        Panel209.Padding = New Padding(0, 5, 0, 5)
        Panel209.Size = New Size(171, 38)
        Panel209.TabIndex = 0
        ' cboPasteAnnoStraightLineBasePoint
        cboPasteAnnoStraightLineBasePoint.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoStraightLineBasePoint.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoStraightLineBasePoint.FormattingEnabled = True
        ' The origin combo ends at 101 + 70 = 171, exactly Panel209's width.
        cboPasteAnnoStraightLineBasePoint.Location = New Point(101, 5)
        cboPasteAnnoStraightLineBasePoint.Name = "cboPasteAnnoStraightLineBasePoint"
        cboPasteAnnoStraightLineBasePoint.Size = New Size(70, 28)
        cboPasteAnnoStraightLineBasePoint.TabIndex = 13
        ' Label145
        Label145.AutoSize = True
        Label145.Dock = DockStyle.Left
        Label145.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label145.Location = New Point(0, 5)
        Label145.Name = "Label145"
        ' Right padding 60 makes the auto-sized label 95 wide, so the combo at 101 clears it by 6
        ' pixels.
        Label145.Padding = New Padding(0, 5, 60, 0)
        Label145.Size = New Size(95, 25)
        Label145.TabIndex = 11
        Label145.Text = "原点"
        ' Panel210
        Panel210.Controls.Add(Panel211)
        Panel210.Controls.Add(Panel212)
        Panel210.Dock = DockStyle.Top
        Panel210.Location = New Point(0, 99)
        Panel210.Name = "Panel210"
        Panel210.Size = New Size(563, 38)
        Panel210.TabIndex = 15
        ' Panel211
        Panel211.Controls.Add(txtPasteAnnoStraightLineY)
        Panel211.Controls.Add(Label146)
        Panel211.Dock = DockStyle.Left
        ' Panel212 was added after Panel211, so it docks first and takes 0 to 210, and the Y half
        ' starts at 210. The 10-pixel left padding then pushes Label146 to X 10.
        Panel211.Location = New Point(210, 0)
        Panel211.Name = "Panel211"
        Panel211.Padding = New Padding(10, 5, 0, 5)
        Panel211.Size = New Size(236, 38)
        Panel211.TabIndex = 2
        ' txtPasteAnnoStraightLineY
        txtPasteAnnoStraightLineY.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoStraightLineY.Location = New Point(121, 5)
        txtPasteAnnoStraightLineY.Name = "txtPasteAnnoStraightLineY"
        txtPasteAnnoStraightLineY.Size = New Size(109, 27)
        txtPasteAnnoStraightLineY.TabIndex = 12
        ' Label146
        Label146.AutoSize = True
        Label146.Dock = DockStyle.Left
        Label146.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label146.Location = New Point(10, 5)
        Label146.Name = "Label146"
        ' Right padding 32 makes the label 111 wide, and 10 + 111 = 121 is where the Y box begins.
        Label146.Padding = New Padding(0, 5, 32, 0)
        Label146.Size = New Size(111, 25)
        Label146.TabIndex = 11
        Label146.Text = "Y座標(mm)"
        ' Panel212
        Panel212.Controls.Add(txtPasteAnnoStraightLineX)
        Panel212.Controls.Add(Label147)
        Panel212.Dock = DockStyle.Left
        Panel212.Location = New Point(0, 0)
        Panel212.Name = "Panel212"
        Panel212.Padding = New Padding(0, 5, 0, 5)
        Panel212.Size = New Size(210, 38)
        Panel212.TabIndex = 1
        ' txtPasteAnnoStraightLineX
        txtPasteAnnoStraightLineX.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoStraightLineX.Location = New Point(101, 5)
        txtPasteAnnoStraightLineX.Name = "txtPasteAnnoStraightLineX"
        txtPasteAnnoStraightLineX.Size = New Size(109, 27)
        txtPasteAnnoStraightLineX.TabIndex = 12
        ' Label147
        Label147.AutoSize = True
        Label147.Dock = DockStyle.Left
        Label147.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label147.Location = New Point(0, 5)
        Label147.Name = "Label147"
        ' Right padding 15 gives the X label width 95, leaving 6 pixels before its box at 101.
        Label147.Padding = New Padding(0, 5, 15, 0)
        Label147.Size = New Size(95, 25)
        Label147.TabIndex = 11
        Label147.Text = "X座標(mm)"
        ' Panel213
        Panel213.Controls.Add(txtPasteAnnoStraightLinePage)
        Panel213.Controls.Add(Label148)
        Panel213.Dock = DockStyle.Top
        Panel213.Location = New Point(0, 62)
        Panel213.Name = "Panel213"
        ' The page row is 37 high, not 38: 5 top padding + 27 text box + 5 bottom padding. The
        ' right padding of 10 keeps the box off the right edge.
        Panel213.Padding = New Padding(0, 5, 10, 5)
        Panel213.Size = New Size(563, 37)
        Panel213.TabIndex = 13
        ' txtPasteAnnoStraightLinePage
        txtPasteAnnoStraightLinePage.Dock = DockStyle.Top
        txtPasteAnnoStraightLinePage.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        txtPasteAnnoStraightLinePage.Location = New Point(110, 5)
        txtPasteAnnoStraightLinePage.Name = "txtPasteAnnoStraightLinePage"
        txtPasteAnnoStraightLinePage.Size = New Size(443, 27)
        txtPasteAnnoStraightLinePage.TabIndex = 5
        ' Label148
        Label148.AutoSize = True
        Label148.Dock = DockStyle.Left
        Label148.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label148.Location = New Point(0, 5)
        Label148.Name = "Label148"
        ' Right padding 62 makes the auto-sized label 110 wide, the same as Label149's fixed
        ' width. The page box and the open-process combo therefore both start at X 110.
        Label148.Padding = New Padding(0, 4, 62, 5)
        Label148.Size = New Size(110, 29)
        Label148.TabIndex = 6
        Label148.Text = "ページ"
        ' Panel214
        Panel214.AutoSize = True
        Panel214.Controls.Add(Panel215)
        Panel214.Controls.Add(Label149)
        Panel214.Dock = DockStyle.Top
        Panel214.Location = New Point(0, 18)
        Panel214.Name = "Panel214"
        Panel214.Padding = New Padding(0, 10, 10, 0)
        Panel214.Size = New Size(563, 44)
        Panel214.TabIndex = 12
        ' Panel215
        Panel215.Controls.Add(cboPasteAnnoStraightLineOpenReference)
        Panel215.Dock = DockStyle.Top
        Panel215.Location = New Point(110, 10)
        Panel215.Name = "Panel215"
        Panel215.Padding = New Padding(0, 0, 0, 5)
        Panel215.Size = New Size(443, 34)
        Panel215.TabIndex = 5
        ' cboPasteAnnoStraightLineOpenReference
        cboPasteAnnoStraightLineOpenReference.Dock = DockStyle.Fill
        cboPasteAnnoStraightLineOpenReference.DropDownStyle = ComboBoxStyle.DropDownList
        cboPasteAnnoStraightLineOpenReference.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        cboPasteAnnoStraightLineOpenReference.FormattingEnabled = True
        cboPasteAnnoStraightLineOpenReference.Location = New Point(0, 0)
        cboPasteAnnoStraightLineOpenReference.Name = "cboPasteAnnoStraightLineOpenReference"
        cboPasteAnnoStraightLineOpenReference.Size = New Size(443, 28)
        cboPasteAnnoStraightLineOpenReference.TabIndex = 2
        ' Label149
        Label149.Dock = DockStyle.Left
        Label149.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label149.Location = New Point(0, 10)
        Label149.Name = "Label149"
        Label149.Padding = New Padding(0, 4, 10, 5)
        Label149.Size = New Size(110, 34)
        Label149.TabIndex = 4
        Label149.Text = "オープン処理名"
        ' Label150
        Label150.BackColor = Color.Gray
        Label150.Dock = DockStyle.Top
        Label150.Font = New Font("メイリオ", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label150.Location = New Point(0, 0)
        Label150.Name = "Label150"
        Label150.Padding = New Padding(5, 0, 0, 0)
        Label150.Size = New Size(563, 18)
        Label150.TabIndex = 11
        Label150.Text = "アノテーション貼り付け(直線)"
        Label150.TextAlign = ContentAlignment.MiddleLeft
        ' SplitContainer1 Panel2
        SplitContainer1.Panel2.Controls.Add(PanelPasteAnnoStraightLine)
        ' ResumeLayout(False) lifts the suspension without an immediate layout pass. Where
        ' PerformLayout follows, that container is laid out at once. A SuspendLayout left without
        ' its ResumeLayout would keep that control's layout deferred.
        PanelPasteAnnoStraightLine.ResumeLayout(False)
        PanelPasteAnnoStraightLine.PerformLayout()
        ' Panel195 gets no PerformLayout; its two half-row panels are resumed and laid out just
        ' below.
        Panel195.ResumeLayout(False)
        Panel197.ResumeLayout(False)
        Panel197.PerformLayout()
        Panel196.ResumeLayout(False)
        Panel196.PerformLayout()
        Panel200.ResumeLayout(False)
        Panel201.ResumeLayout(False)
        Panel201.PerformLayout()
        Panel202.ResumeLayout(False)
        Panel202.PerformLayout()
        Panel203.ResumeLayout(False)
        Panel191.ResumeLayout(False)
        Panel198.ResumeLayout(False)
        Panel198.PerformLayout()
        Panel194.ResumeLayout(False)
        Panel194.PerformLayout()
        Panel205.ResumeLayout(False)
        Panel206.ResumeLayout(False)
        Panel206.PerformLayout()
        Panel207.ResumeLayout(False)
        Panel207.PerformLayout()
        Panel208.ResumeLayout(False)
        Panel208.PerformLayout()
        Panel209.ResumeLayout(False)
        Panel209.PerformLayout()
        Panel210.ResumeLayout(False)
        Panel211.ResumeLayout(False)
        Panel211.PerformLayout()
        Panel212.ResumeLayout(False)
        Panel212.PerformLayout()
        Panel213.ResumeLayout(False)
        Panel213.PerformLayout()
        Panel214.ResumeLayout(False)
        Panel215.ResumeLayout(False)
        ' This closes the form's own SuspendLayout from the top. With False, no pass runs here, so
        ' the form arranges itself on its next layout.
        ResumeLayout(False)
    End Sub

End Class

' Builds the settings panel for pasting a QR-code annotation. CreatePanelPasteAnnoQr creates the
' labels, text boxes, combo boxes and check boxes, nests them in row panels inside the existing
' PanelPasteAnnoQr, and places that panel in SplitContainer1.Panel2. Rows stack with Dock = Top,
' and within a row each label/input pair sits in a Left-docked sub-panel, so the order of the
' Controls.Add calls decides the layout, not the Location values. Layout is suspended on the form,
' PanelPasteAnnoQr and each new panel that holds children, then resumed at the end, so the tree is
' laid out as a whole. Only appearance and layout are set here: no event handlers, list items or
' initial input values are assigned.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PanelPasteAnnoQr and SplitContainer1 are used but not created in this method, so both must
    ''' exist before it runs, or the first SuspendLayout call on PanelPasteAnnoQr throws
    ''' NullReferenceException. Each child control is created new on every call, so a second call
    ''' would leave the first set of rows in PanelPasteAnnoQr and add a second set beside them.
    ''' </summary>
    Private Sub CreatePanelPasteAnnoQr()
        ' Every control is created before any is configured, because the property blocks below add
        ' controls to parents that must already exist.
        Me.Panel153 = New System.Windows.Forms.Panel()
        Me.Panel147 = New System.Windows.Forms.Panel()
        Me.Panel160 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrDpi = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Panel149 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrMargin = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Panel163 = New System.Windows.Forms.Panel()
        Me.Panel146 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoQrLevel = New System.Windows.Forms.ComboBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Panel145 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrCellSize = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Panel148 = New System.Windows.Forms.Panel()
        Me.chkPasteAnnoQrInside = New System.Windows.Forms.CheckBox()
        Me.chkPasteAnnoQrHold = New System.Windows.Forms.CheckBox()
        Me.Panel159 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoQrBasePoint = New System.Windows.Forms.ComboBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Panel101 = New System.Windows.Forms.Panel()
        Me.Panel143 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrY = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Panel144 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrX = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Panel105 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrText = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Panel152 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoQrPage = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Panel150 = New System.Windows.Forms.Panel()
        Me.Panel151 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoQrOpenReference = New System.Windows.Forms.ComboBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Panel170 = New System.Windows.Forms.Panel()
        ' SuspendLayout is called on each container that will receive children, so the
        ' Controls.Add and Dock settings below do not each trigger a layout pass. Panel153 and
        ' Panel170 get no call, and nothing is added to them.
        Me.PanelPasteAnnoQr.SuspendLayout()
        Me.Panel147.SuspendLayout()
        Me.Panel160.SuspendLayout()
        Me.Panel149.SuspendLayout()
        Me.Panel163.SuspendLayout()
        Me.Panel146.SuspendLayout()
        Me.Panel145.SuspendLayout()
        Me.Panel148.SuspendLayout()
        Me.Panel159.SuspendLayout()
        Me.Panel101.SuspendLayout()
        Me.Panel143.SuspendLayout()
        Me.Panel144.SuspendLayout()
        Me.Panel105.SuspendLayout()
        Me.Panel152.SuspendLayout()
        Me.Panel150.SuspendLayout()
        Me.Panel151.SuspendLayout()
        ' The form's own layout is suspended last here and resumed last at the end, which brackets
        ' all of the panel work.
        Me.SuspendLayout()
        '
        'PanelPasteAnnoQr
        '
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel153)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel147)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel163)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel148)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel101)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel105)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel152)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel150)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Label117)
        Me.PanelPasteAnnoQr.Controls.Add(Me.Panel170)
        ' Children that set no Font of their own, such as txtPasteAnnoQrText and the two check
        ' boxes, inherit this font through their containers.
        Me.PanelPasteAnnoQr.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' This panel is not docked, so Location and Size fix its place in SplitContainer1.Panel2.
        ' Its height of 420 leaves 32 pixels below the last row, which ends at 388.
        Me.PanelPasteAnnoQr.Location = New System.Drawing.Point(28, 26)
        Me.PanelPasteAnnoQr.Name = "PanelPasteAnnoQr"
        Me.PanelPasteAnnoQr.Size = New System.Drawing.Size(580, 420)
        Me.PanelPasteAnnoQr.TabIndex = 46
        '
        'Panel153
        '
        Me.Panel153.Dock = System.Windows.Forms.DockStyle.Top
        ' Docking recomputes the Location of a docked control at layout time, so editing these
        ' coordinates alone moves nothing.
        Me.Panel153.Location = New System.Drawing.Point(0, 350)
        Me.Panel153.Name = "Panel153"
        Me.Panel153.Size = New System.Drawing.Size(580, 38)
        Me.Panel153.TabIndex = 8
        '
        'Panel147
        '
        Me.Panel147.Controls.Add(Me.Panel160)
        Me.Panel147.Controls.Add(Me.Panel149)
        Me.Panel147.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel147.Location = New System.Drawing.Point(0, 312)
        Me.Panel147.Name = "Panel147"
        Me.Panel147.Size = New System.Drawing.Size(580, 38)
        Me.Panel147.TabIndex = 7
        '
        'Panel160
        '
        Me.Panel160.Controls.Add(Me.txtPasteAnnoQrDpi)
        Me.Panel160.Controls.Add(Me.Label116)
        Me.Panel160.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel160.Location = New System.Drawing.Point(210, 0)
        Me.Panel160.Name = "Panel160"
        ' The left padding of 10 separates the right column from the left one, so Label116 starts
        ' at x 10.
        Me.Panel160.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel160.Size = New System.Drawing.Size(236, 38)
        Me.Panel160.TabIndex = 2
        '
        'txtPasteAnnoQrDpi
        '
        Me.txtPasteAnnoQrDpi.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' This box is not docked, so it stays at x 121 whatever width its label takes. The value
        ' 121 is 10 plus 111, the width of Label109 and Label95, which lines up the dpi,
        ' error-correction and Y inputs in one column.
        Me.txtPasteAnnoQrDpi.Location = New System.Drawing.Point(121, 5)
        Me.txtPasteAnnoQrDpi.Name = "txtPasteAnnoQrDpi"
        Me.txtPasteAnnoQrDpi.Size = New System.Drawing.Size(109, 27)
        ' TabIndex is compared only among siblings, so reusing 12 in several sub-panels causes no
        ' clash. The label's 11 orders it first, but a Label takes no focus, so Tab lands on the
        ' input.
        Me.txtPasteAnnoQrDpi.TabIndex = 12
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label116.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label116.Location = New System.Drawing.Point(10, 5)
        Me.Label116.Name = "Label116"
        ' Top padding of 5 lowers the caption to line up with the box. The right padding widens
        ' the AutoSize label to 47 but does not move the box, which keeps its fixed Location.
        Me.Label116.Padding = New System.Windows.Forms.Padding(0, 5, 19, 0)
        Me.Label116.Size = New System.Drawing.Size(47, 25)
        Me.Label116.TabIndex = 11
        Me.Label116.Text = "dpi"
        '
        'Panel149
        '
        Me.Panel149.Controls.Add(Me.txtPasteAnnoQrMargin)
        Me.Panel149.Controls.Add(Me.Label111)
        Me.Panel149.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel149.Location = New System.Drawing.Point(0, 0)
        Me.Panel149.Name = "Panel149"
        ' There is no left padding, so the left column starts flush at x 0 while the right column
        ' starts at 10.
        Me.Panel149.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel149.Size = New System.Drawing.Size(210, 38)
        Me.Panel149.TabIndex = 1
        '
        'txtPasteAnnoQrMargin
        '
        Me.txtPasteAnnoQrMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoQrMargin.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoQrMargin.Location = New System.Drawing.Point(101, 5)
        Me.txtPasteAnnoQrMargin.Name = "txtPasteAnnoQrMargin"
        Me.txtPasteAnnoQrMargin.Size = New System.Drawing.Size(109, 27)
        Me.txtPasteAnnoQrMargin.TabIndex = 12
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label111.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label111.Location = New System.Drawing.Point(0, 5)
        Me.Label111.Name = "Label111"
        Me.Label111.Padding = New System.Windows.Forms.Padding(0, 5, 5, 0)
        Me.Label111.Size = New System.Drawing.Size(101, 25)
        Me.Label111.TabIndex = 11
        ' The caption reads "margin (CellSize)". The 5-pixel right padding plus the text width
        ' gives the 101-pixel label that sets where the Fill box begins.
        Me.Label111.Text = "余白(CellSize)"
        '
        'Panel163
        '
        Me.Panel163.Controls.Add(Me.Panel146)
        Me.Panel163.Controls.Add(Me.Panel145)
        Me.Panel163.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel163.Location = New System.Drawing.Point(0, 272)
        Me.Panel163.Name = "Panel163"
        Me.Panel163.Size = New System.Drawing.Size(580, 40)
        Me.Panel163.TabIndex = 6
        '
        'Panel146
        '
        Me.Panel146.Controls.Add(Me.cboPasteAnnoQrLevel)
        Me.Panel146.Controls.Add(Me.Label109)
        Me.Panel146.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel146.Location = New System.Drawing.Point(210, 0)
        Me.Panel146.Name = "Panel146"
        Me.Panel146.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel146.Size = New System.Drawing.Size(236, 40)
        Me.Panel146.TabIndex = 2
        '
        'cboPasteAnnoQrLevel
        '
        Me.cboPasteAnnoQrLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoQrLevel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoQrLevel.FormattingEnabled = True
        Me.cboPasteAnnoQrLevel.Location = New System.Drawing.Point(121, 5)
        Me.cboPasteAnnoQrLevel.Name = "cboPasteAnnoQrLevel"
        Me.cboPasteAnnoQrLevel.Size = New System.Drawing.Size(109, 28)
        Me.cboPasteAnnoQrLevel.TabIndex = 17
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label109.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label109.Location = New System.Drawing.Point(10, 5)
        Me.Label109.Name = "Label109"
        ' Right padding of 11 brings this "error-correction level" label to 111 pixels, the same
        ' width as Label95, so 10 + 111 = 121 is where both right-column inputs sit.
        Me.Label109.Padding = New System.Windows.Forms.Padding(0, 5, 11, 0)
        Me.Label109.Size = New System.Drawing.Size(111, 25)
        Me.Label109.TabIndex = 11
        Me.Label109.Text = "誤り訂正レベル"
        '
        'Panel145
        '
        Me.Panel145.Controls.Add(Me.txtPasteAnnoQrCellSize)
        Me.Panel145.Controls.Add(Me.Label107)
        Me.Panel145.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel145.Location = New System.Drawing.Point(0, 0)
        Me.Panel145.Name = "Panel145"
        Me.Panel145.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel145.Size = New System.Drawing.Size(210, 40)
        Me.Panel145.TabIndex = 1
        '
        'txtPasteAnnoQrCellSize
        '
        Me.txtPasteAnnoQrCellSize.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' This box sits at y 7 while its neighbours sit at y 5, so it is two pixels lower within
        ' its 40-pixel row.
        Me.txtPasteAnnoQrCellSize.Location = New System.Drawing.Point(101, 7)
        Me.txtPasteAnnoQrCellSize.Name = "txtPasteAnnoQrCellSize"
        Me.txtPasteAnnoQrCellSize.Size = New System.Drawing.Size(109, 27)
        Me.txtPasteAnnoQrCellSize.TabIndex = 13
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label107.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label107.Location = New System.Drawing.Point(0, 5)
        Me.Label107.Name = "Label107"
        ' Padding brings this "cell size" label to 95 pixels, the width shared by Label96 and
        ' Label110. The undocked boxes at x 101 therefore leave a 6-pixel gap after each of these
        ' labels.
        Me.Label107.Padding = New System.Windows.Forms.Padding(0, 5, 21, 0)
        Me.Label107.Size = New System.Drawing.Size(95, 25)
        Me.Label107.TabIndex = 11
        Me.Label107.Text = "セルサイズ"
        '
        'Panel148
        '
        Me.Panel148.Controls.Add(Me.chkPasteAnnoQrInside)
        Me.Panel148.Controls.Add(Me.chkPasteAnnoQrHold)
        Me.Panel148.Controls.Add(Me.Panel159)
        Me.Panel148.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel148.Location = New System.Drawing.Point(0, 234)
        Me.Panel148.Name = "Panel148"
        Me.Panel148.Size = New System.Drawing.Size(580, 38)
        Me.Panel148.TabIndex = 5
        '
        'chkPasteAnnoQrInside
        '
        Me.chkPasteAnnoQrInside.AutoSize = True
        Me.chkPasteAnnoQrInside.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasteAnnoQrInside.Location = New System.Drawing.Point(315, 8)
        Me.chkPasteAnnoQrInside.Name = "chkPasteAnnoQrInside"
        Me.chkPasteAnnoQrInside.Size = New System.Drawing.Size(132, 24)
        Me.chkPasteAnnoQrInside.TabIndex = 21
        ' The caption reads "fit within the page".
        Me.chkPasteAnnoQrInside.Text = "ページ内に収める"
        Me.chkPasteAnnoQrInside.UseVisualStyleBackColor = False
        '
        'chkPasteAnnoQrHold
        '
        Me.chkPasteAnnoQrHold.AutoSize = True
        Me.chkPasteAnnoQrHold.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasteAnnoQrHold.Location = New System.Drawing.Point(191, 8)
        Me.chkPasteAnnoQrHold.Name = "chkPasteAnnoQrHold"
        Me.chkPasteAnnoQrHold.Size = New System.Drawing.Size(119, 24)
        Me.chkPasteAnnoQrHold.TabIndex = 20
        ' The caption reads "fix the position".
        Me.chkPasteAnnoQrHold.Text = "位置を固定する"
        Me.chkPasteAnnoQrHold.UseVisualStyleBackColor = False
        '
        'Panel159
        '
        Me.Panel159.Controls.Add(Me.cboPasteAnnoQrBasePoint)
        Me.Panel159.Controls.Add(Me.Label110)
        Me.Panel159.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel159.Location = New System.Drawing.Point(0, 0)
        Me.Panel159.Name = "Panel159"
        Me.Panel159.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel159.Size = New System.Drawing.Size(171, 38)
        Me.Panel159.TabIndex = 0
        '
        'cboPasteAnnoQrBasePoint
        '
        Me.cboPasteAnnoQrBasePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoQrBasePoint.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoQrBasePoint.FormattingEnabled = True
        Me.cboPasteAnnoQrBasePoint.Location = New System.Drawing.Point(101, 5)
        Me.cboPasteAnnoQrBasePoint.Name = "cboPasteAnnoQrBasePoint"
        Me.cboPasteAnnoQrBasePoint.Size = New System.Drawing.Size(70, 28)
        Me.cboPasteAnnoQrBasePoint.TabIndex = 13
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label110.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label110.Location = New System.Drawing.Point(0, 5)
        Me.Label110.Name = "Label110"
        ' A right padding of 60 pads the short "origin" caption out to the 95-pixel label width
        ' used in the left column.
        Me.Label110.Padding = New System.Windows.Forms.Padding(0, 5, 60, 0)
        Me.Label110.Size = New System.Drawing.Size(95, 25)
        Me.Label110.TabIndex = 11
        Me.Label110.Text = "原点"
        '
        'Panel101
        '
        Me.Panel101.Controls.Add(Me.Panel143)
        Me.Panel101.Controls.Add(Me.Panel144)
        Me.Panel101.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel101.Location = New System.Drawing.Point(0, 196)
        Me.Panel101.Name = "Panel101"
        Me.Panel101.Size = New System.Drawing.Size(580, 38)
        Me.Panel101.TabIndex = 4
        '
        'Panel143
        '
        Me.Panel143.Controls.Add(Me.txtPasteAnnoQrY)
        Me.Panel143.Controls.Add(Me.Label95)
        Me.Panel143.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel143.Location = New System.Drawing.Point(210, 0)
        Me.Panel143.Name = "Panel143"
        Me.Panel143.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel143.Size = New System.Drawing.Size(236, 38)
        Me.Panel143.TabIndex = 2
        '
        'txtPasteAnnoQrY
        '
        Me.txtPasteAnnoQrY.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoQrY.Location = New System.Drawing.Point(121, 5)
        Me.txtPasteAnnoQrY.Name = "txtPasteAnnoQrY"
        Me.txtPasteAnnoQrY.Size = New System.Drawing.Size(109, 27)
        Me.txtPasteAnnoQrY.TabIndex = 12
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label95.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label95.Location = New System.Drawing.Point(10, 5)
        Me.Label95.Name = "Label95"
        ' Right padding of 32 makes this label 111 wide, like Label109. The caption gives the Y
        ' coordinate in millimetres.
        Me.Label95.Padding = New System.Windows.Forms.Padding(0, 5, 32, 0)
        Me.Label95.Size = New System.Drawing.Size(111, 25)
        Me.Label95.TabIndex = 11
        Me.Label95.Text = "Y座標(mm)"
        '
        'Panel144
        '
        Me.Panel144.Controls.Add(Me.txtPasteAnnoQrX)
        Me.Panel144.Controls.Add(Me.Label96)
        Me.Panel144.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel144.Location = New System.Drawing.Point(0, 0)
        Me.Panel144.Name = "Panel144"
        Me.Panel144.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel144.Size = New System.Drawing.Size(210, 38)
        Me.Panel144.TabIndex = 1
        '
        'txtPasteAnnoQrX
        '
        Me.txtPasteAnnoQrX.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoQrX.Location = New System.Drawing.Point(101, 5)
        Me.txtPasteAnnoQrX.Name = "txtPasteAnnoQrX"
        Me.txtPasteAnnoQrX.Size = New System.Drawing.Size(109, 27)
        Me.txtPasteAnnoQrX.TabIndex = 12
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label96.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label96.Location = New System.Drawing.Point(0, 5)
        Me.Label96.Name = "Label96"
        ' Right padding of 15 brings this label to 95 pixels. The caption gives the X coordinate
        ' in millimetres.
        Me.Label96.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label96.Size = New System.Drawing.Size(95, 25)
        Me.Label96.TabIndex = 11
        Me.Label96.Text = "X座標(mm)"
        '
        'Panel105
        '
        Me.Panel105.Controls.Add(Me.txtPasteAnnoQrText)
        Me.Panel105.Controls.Add(Me.Label93)
        Me.Panel105.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel105.Location = New System.Drawing.Point(0, 100)
        Me.Panel105.Name = "Panel105"
        Me.Panel105.Padding = New System.Windows.Forms.Padding(0, 5, 10, 5)
        Me.Panel105.Size = New System.Drawing.Size(580, 96)
        Me.Panel105.TabIndex = 3
        '
        'txtPasteAnnoQrText
        '
        Me.txtPasteAnnoQrText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoQrText.Location = New System.Drawing.Point(0, 25)
        Me.txtPasteAnnoQrText.Multiline = True
        Me.txtPasteAnnoQrText.Name = "txtPasteAnnoQrText"
        Me.txtPasteAnnoQrText.Size = New System.Drawing.Size(570, 66)
        Me.txtPasteAnnoQrText.TabIndex = 4
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label93.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label93.Location = New System.Drawing.Point(0, 5)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(61, 20)
        Me.Label93.TabIndex = 1
        Me.Label93.Text = "テキスト"
        '
        'Panel152
        '
        Me.Panel152.Controls.Add(Me.txtPasteAnnoQrPage)
        Me.Panel152.Controls.Add(Me.Label114)
        Me.Panel152.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel152.Location = New System.Drawing.Point(0, 62)
        Me.Panel152.Name = "Panel152"
        Me.Panel152.Padding = New System.Windows.Forms.Padding(0, 5, 10, 5)
        Me.Panel152.Size = New System.Drawing.Size(580, 38)
        Me.Panel152.TabIndex = 2
        '
        'txtPasteAnnoQrPage
        '
        Me.txtPasteAnnoQrPage.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPasteAnnoQrPage.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoQrPage.Location = New System.Drawing.Point(110, 5)
        Me.txtPasteAnnoQrPage.Name = "txtPasteAnnoQrPage"
        Me.txtPasteAnnoQrPage.Size = New System.Drawing.Size(460, 27)
        Me.txtPasteAnnoQrPage.TabIndex = 5
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label114.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label114.Location = New System.Drawing.Point(0, 5)
        Me.Label114.Name = "Label114"
        ' Right padding of 62 widens the "page" caption to 110, the fixed width of Label112, so
        ' the page box and the combo above it both start at x 110.
        Me.Label114.Padding = New System.Windows.Forms.Padding(0, 4, 62, 5)
        Me.Label114.Size = New System.Drawing.Size(110, 29)
        Me.Label114.TabIndex = 6
        Me.Label114.Text = "ページ"
        '
        'Panel150
        '
        Me.Panel150.AutoSize = True
        Me.Panel150.Controls.Add(Me.Panel151)
        Me.Panel150.Controls.Add(Me.Label112)
        Me.Panel150.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel150.Location = New System.Drawing.Point(0, 18)
        Me.Panel150.Name = "Panel150"
        Me.Panel150.Padding = New System.Windows.Forms.Padding(0, 10, 10, 0)
        Me.Panel150.Size = New System.Drawing.Size(580, 44)
        Me.Panel150.TabIndex = 1
        '
        'Panel151
        '
        Me.Panel151.Controls.Add(Me.cboPasteAnnoQrOpenReference)
        Me.Panel151.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel151.Location = New System.Drawing.Point(110, 10)
        Me.Panel151.Name = "Panel151"
        Me.Panel151.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel151.Size = New System.Drawing.Size(460, 34)
        Me.Panel151.TabIndex = 5
        '
        'cboPasteAnnoQrOpenReference
        '
        Me.cboPasteAnnoQrOpenReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPasteAnnoQrOpenReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoQrOpenReference.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoQrOpenReference.FormattingEnabled = True
        Me.cboPasteAnnoQrOpenReference.Location = New System.Drawing.Point(0, 0)
        Me.cboPasteAnnoQrOpenReference.Name = "cboPasteAnnoQrOpenReference"
        Me.cboPasteAnnoQrOpenReference.Size = New System.Drawing.Size(460, 28)
        Me.cboPasteAnnoQrOpenReference.TabIndex = 2
        '
        'Label112
        '
        Me.Label112.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label112.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label112.Location = New System.Drawing.Point(0, 10)
        Me.Label112.Name = "Label112"
        Me.Label112.Padding = New System.Windows.Forms.Padding(0, 4, 10, 5)
        Me.Label112.Size = New System.Drawing.Size(110, 34)
        Me.Label112.TabIndex = 4
        Me.Label112.Text = "オープン処理名"
        '
        'Label117
        '
        Me.Label117.BackColor = System.Drawing.Color.Gray
        Me.Label117.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label117.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label117.Location = New System.Drawing.Point(0, 0)
        Me.Label117.Name = "Label117"
        Me.Label117.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label117.Size = New System.Drawing.Size(580, 18)
        Me.Label117.TabIndex = 11
        Me.Label117.Text = "アノテーション貼り付け(QRコード)"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel170
        '
        Me.Panel170.AutoSize = True
        Me.Panel170.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel170.Location = New System.Drawing.Point(0, 0)
        Me.Panel170.Name = "Panel170"
        Me.Panel170.Size = New System.Drawing.Size(580, 0)
        Me.Panel170.TabIndex = 12
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelPasteAnnoQr)
        ' ResumeLayout(False) lifts the suspension without laying out, and PerformLayout then runs
        ' one pass. Only containers with AutoSize children get that pass; Panel147, Panel163,
        ' Panel101, Panel150 and Panel151 just resume and are laid out when their parents are.
        Me.PanelPasteAnnoQr.ResumeLayout(False)
        Me.PanelPasteAnnoQr.PerformLayout()
        Me.Panel147.ResumeLayout(False)
        Me.Panel160.ResumeLayout(False)
        Me.Panel160.PerformLayout()
        Me.Panel149.ResumeLayout(False)
        Me.Panel149.PerformLayout()
        Me.Panel163.ResumeLayout(False)
        Me.Panel146.ResumeLayout(False)
        Me.Panel146.PerformLayout()
        Me.Panel145.ResumeLayout(False)
        Me.Panel145.PerformLayout()
        Me.Panel148.ResumeLayout(False)
        Me.Panel148.PerformLayout()
        Me.Panel159.ResumeLayout(False)
        Me.Panel159.PerformLayout()
        Me.Panel101.ResumeLayout(False)
        Me.Panel143.ResumeLayout(False)
        Me.Panel143.PerformLayout()
        Me.Panel144.ResumeLayout(False)
        Me.Panel144.PerformLayout()
        Me.Panel105.ResumeLayout(False)
        Me.Panel105.PerformLayout()
        Me.Panel152.ResumeLayout(False)
        Me.Panel152.PerformLayout()
        Me.Panel150.ResumeLayout(False)
        Me.Panel151.ResumeLayout(False)
        ' The form resumes last without forcing an immediate pass, so it is laid out the next time
        ' layout is requested.
        Me.ResumeLayout(False)

    End Sub
End Class

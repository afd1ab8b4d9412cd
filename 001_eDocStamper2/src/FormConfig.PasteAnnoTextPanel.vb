' Builds the settings page for pasting a text annotation: a gray title strip above a three-tab
' control (basic, font, detail). Each tab holds rows of labelled text boxes, selection-only combo
' boxes, colour swatches and check boxes, and nearly all of them are arranged by docking rather
' than by fixed positions. The single method constructs the child controls, suspends layout on
' each container, sets properties one container at a time, attaches the finished panel to
' SplitContainer1's second panel, and then resumes layout. It relies on PanelPasteAnnoText and
' SplitContainer1 already existing, because it calls into both without creating either. Docked
' siblings are laid out from the last-added control back to the first, so the order of each
' Controls.Add call decides which row ends up on top and which cell ends up on the left.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the paste-text-annotation controls and places them. Each call assigns fresh
    ''' instances to the fields and adds them to PanelPasteAnnoText without removing earlier
    ''' children, so the layout below assumes the method runs once.
    ''' </summary>
    Private Sub CreatePanelPasteAnnoText()
        ' Every control is constructed before any property is set. This lets each later block add
        ' any field to its container, no matter which block comes first.
        Me.Panel79 = New System.Windows.Forms.Panel()
        Me.TabPasteAnnoText = New System.Windows.Forms.TabControl()
        Me.TabPagePasteAnnoTextBasic = New System.Windows.Forms.TabPage()
        Me.Panel80 = New System.Windows.Forms.Panel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.txtPasteAnnoTextFormat = New System.Windows.Forms.TextBox()
        Me.Panel81 = New System.Windows.Forms.Panel()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Panel78 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextPage = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Panel141 = New System.Windows.Forms.Panel()
        Me.Panel142 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoTextOpenReference = New System.Windows.Forms.ComboBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Panel106 = New System.Windows.Forms.Panel()
        Me.Panel103 = New System.Windows.Forms.Panel()
        Me.Panel104 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoTextBackColor = New System.Windows.Forms.ComboBox()
        Me.PanelPasteAnnoTextBackColor = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Panel86 = New System.Windows.Forms.Panel()
        Me.Panel102 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoTextForeColor = New System.Windows.Forms.ComboBox()
        Me.panelPasteAnnoTextForeColor = New System.Windows.Forms.Panel()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Panel109 = New System.Windows.Forms.Panel()
        Me.chkPasteAnnoTextInside = New System.Windows.Forms.CheckBox()
        Me.chkPasteAnnoTextHold = New System.Windows.Forms.CheckBox()
        Me.Panel117 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoTextBasePoint = New System.Windows.Forms.ComboBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Panel84 = New System.Windows.Forms.Panel()
        Me.Panel108 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextY = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Panel113 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextX = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TabPagePasteAnnoTextFont = New System.Windows.Forms.TabPage()
        Me.Panel107 = New System.Windows.Forms.Panel()
        Me.livPasteAnnoTextFont = New System.Windows.Forms.ListView()
        Me.Panel85 = New System.Windows.Forms.Panel()
        Me.btnPasteAnnoTextFont = New System.Windows.Forms.Button()
        Me.TabPagePasteAnnoTextDetail = New System.Windows.Forms.TabPage()
        Me.Panel119 = New System.Windows.Forms.Panel()
        Me.Panel129 = New System.Windows.Forms.Panel()
        Me.Panel139 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextLeftMargin = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Panel140 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextBottomMargin = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Panel125 = New System.Windows.Forms.Panel()
        Me.Panel126 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextRightMargin = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Panel128 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextTopMargin = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Panel118 = New System.Windows.Forms.Panel()
        Me.Panel122 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextSpacing = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Panel124 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextLineSpace = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Panel120 = New System.Windows.Forms.Panel()
        Me.Panel123 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextOrientation = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Panel121 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoTextDirection = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkPasteAnnoTextWordWrapAutoHeight = New System.Windows.Forms.CheckBox()
        Me.Panel110 = New System.Windows.Forms.Panel()
        Me.Panel114 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextWordWrapHeight = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Panel115 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoTextWordWrapWidth = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.chkPasteAnnoTextWordWrap = New System.Windows.Forms.CheckBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.btnPasteAnnoTextStamperFont = New System.Windows.Forms.Button()
        Me.chkPasteAnnoTextFontDisp = New System.Windows.Forms.CheckBox()
        ' Suspending each container, including PanelPasteAnnoText, which this method does not
        ' create, holds back layout while the Controls.Add and Dock assignments below change the
        ' tree. Layout resumes through the matching calls at the end.
        Me.PanelPasteAnnoText.SuspendLayout()
        Me.Panel79.SuspendLayout()
        Me.TabPasteAnnoText.SuspendLayout()
        Me.TabPagePasteAnnoTextBasic.SuspendLayout()
        Me.Panel80.SuspendLayout()
        ' SplitContainer checks SplitterDistance against its size and its two panel minimums.
        ' BeginInit postpones that check until EndInit, so the order in which those properties are
        ' assigned below cannot raise an out-of-range error.
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        ' The split panels are suspended separately from their container because each one lays out
        ' its own children.
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel81.SuspendLayout()
        Me.Panel78.SuspendLayout()
        Me.Panel141.SuspendLayout()
        Me.Panel142.SuspendLayout()
        Me.Panel106.SuspendLayout()
        Me.Panel103.SuspendLayout()
        Me.Panel104.SuspendLayout()
        Me.Panel86.SuspendLayout()
        Me.Panel102.SuspendLayout()
        Me.Panel109.SuspendLayout()
        Me.Panel117.SuspendLayout()
        Me.Panel84.SuspendLayout()
        Me.Panel108.SuspendLayout()
        Me.Panel113.SuspendLayout()
        Me.TabPagePasteAnnoTextFont.SuspendLayout()
        Me.Panel107.SuspendLayout()
        Me.Panel85.SuspendLayout()
        Me.TabPagePasteAnnoTextDetail.SuspendLayout()
        Me.Panel119.SuspendLayout()
        Me.Panel129.SuspendLayout()
        Me.Panel139.SuspendLayout()
        Me.Panel140.SuspendLayout()
        Me.Panel125.SuspendLayout()
        Me.Panel126.SuspendLayout()
        Me.Panel128.SuspendLayout()
        Me.Panel118.SuspendLayout()
        Me.Panel122.SuspendLayout()
        Me.Panel124.SuspendLayout()
        Me.Panel120.SuspendLayout()
        Me.Panel123.SuspendLayout()
        Me.Panel121.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel110.SuspendLayout()
        Me.Panel114.SuspendLayout()
        Me.Panel115.SuspendLayout()
        ' The form itself is suspended last and, at the end of the method, resumed last.
        Me.SuspendLayout()
        '
        'PanelPasteAnnoText
        '
        Me.PanelPasteAnnoText.Controls.Add(Me.Panel79)
        ' Label61 is added after Panel79, so it docks first and takes the top 18 pixels. Panel79
        ' then fills what remains, which is why it sits at (0, 18) with a height of 458 − 18 =
        ' 440.
        Me.PanelPasteAnnoText.Controls.Add(Me.Label61)
        ' No Dock is set on this panel in the method, so it keeps this fixed position and its 612
        ' × 458 size inside its host.
        Me.PanelPasteAnnoText.Location = New System.Drawing.Point(57, 34)
        Me.PanelPasteAnnoText.Name = "PanelPasteAnnoText"
        Me.PanelPasteAnnoText.Size = New System.Drawing.Size(612, 458)
        Me.PanelPasteAnnoText.TabIndex = 43
        '
        'Panel79
        '
        Me.Panel79.Controls.Add(Me.TabPasteAnnoText)
        Me.Panel79.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel79.Location = New System.Drawing.Point(0, 18)
        Me.Panel79.Name = "Panel79"
        ' The 10-pixel top padding opens a gap under the title strip, so the tab control fills
        ' from y 10 and is 440 − 10 = 430 high.
        Me.Panel79.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel79.Size = New System.Drawing.Size(612, 440)
        Me.Panel79.TabIndex = 15
        '
        'TabPasteAnnoText
        '
        Me.TabPasteAnnoText.Controls.Add(Me.TabPagePasteAnnoTextBasic)
        ' Tab order follows the order of these Add calls: basic, font, detail. The pages' own
        ' TabIndex values (0, 2, 1) do not change that order.
        Me.TabPasteAnnoText.Controls.Add(Me.TabPagePasteAnnoTextFont)
        Me.TabPasteAnnoText.Controls.Add(Me.TabPagePasteAnnoTextDetail)
        Me.TabPasteAnnoText.Dock = System.Windows.Forms.DockStyle.Fill
        ' Children that set no Font of their own inherit this one. That covers the check boxes,
        ' the multiline text box, the list view and the button in the text row. The last argument
        ' is the GDI character-set byte.
        Me.TabPasteAnnoText.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPasteAnnoText.Location = New System.Drawing.Point(0, 10)
        Me.TabPasteAnnoText.Name = "TabPasteAnnoText"
        ' The basic page is the one shown when the form opens.
        Me.TabPasteAnnoText.SelectedIndex = 0
        Me.TabPasteAnnoText.Size = New System.Drawing.Size(612, 430)
        Me.TabPasteAnnoText.TabIndex = 15
        '
        'TabPagePasteAnnoTextBasic
        '
        Me.TabPagePasteAnnoTextBasic.Controls.Add(Me.Panel80)
        ' Page bounds sit below the tab headers: offset (4, 29), and 612 − 8 = 604 wide by 430 −
        ' 29 − 4 = 397 high.
        Me.TabPagePasteAnnoTextBasic.Location = New System.Drawing.Point(4, 29)
        Me.TabPagePasteAnnoTextBasic.Name = "TabPagePasteAnnoTextBasic"
        Me.TabPagePasteAnnoTextBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePasteAnnoTextBasic.Size = New System.Drawing.Size(604, 397)
        Me.TabPagePasteAnnoTextBasic.TabIndex = 0
        ' Tab captions are Japanese; this one reads "Basic".
        Me.TabPagePasteAnnoTextBasic.Text = "基本"
        Me.TabPagePasteAnnoTextBasic.UseVisualStyleBackColor = True
        '
        'Panel80
        '
        Me.Panel80.Controls.Add(Me.SplitContainer3)
        ' Panel80's 10-pixel padding shrinks the fill area. The split container therefore sits at
        ' (10, 10) and measures 598 − 20 = 578 by 391 − 20 = 371.
        Me.Panel80.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel80.Location = New System.Drawing.Point(3, 3)
        Me.Panel80.Name = "Panel80"
        Me.Panel80.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel80.Size = New System.Drawing.Size(598, 391)
        Me.Panel80.TabIndex = 13
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainer3.Name = "SplitContainer3"
        ' Horizontal orientation stacks Panel1 above Panel2 with a splitter dragged up and down.
        ' SplitterDistance and both minimum sizes are therefore heights.
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.txtPasteAnnoTextFormat)
        ' Panel1 docks from the last-added child back to the first. Panel141 takes y 0 to 34,
        ' Panel78 takes 34 to 75 and Panel81 takes 75 to 110. The Fill text box, added first, gets
        ' the remaining 196 − 110 = 86 pixels. Keep it first so it is laid out after the Top rows.
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel81)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel78)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel141)
        ' With 110 pixels of fixed rows, a 140 minimum keeps at least 30 pixels for the text box
        ' when the splitter is dragged up.
        Me.SplitContainer3.Panel1MinSize = 140
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel106)
        ' Docking is again reversed: Panel84 (X/Y) lands at y 0, Panel109 (origin and check boxes)
        ' at 38 and Panel106 (colours) at 76. That is 114 pixels of rows.
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel109)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel84)
        ' A minimum of 120 exceeds the 114 pixels of rows, so dragging the splitter down cannot
        ' hide the colour row. At a height of 371 with the default 4-pixel splitter,
        ' SplitterDistance must stay between 140 and 371 − 120 − 4 = 247.
        Me.SplitContainer3.Panel2MinSize = 120
        Me.SplitContainer3.Size = New System.Drawing.Size(578, 371)
        ' 196 is Panel1's height. Panel2 gets 371 − 196 − 4 = 171 pixels, which leaves room below
        ' its 114 pixels of rows.
        Me.SplitContainer3.SplitterDistance = 196
        Me.SplitContainer3.TabIndex = 0
        '
        'txtPasteAnnoTextFormat
        '
        Me.txtPasteAnnoTextFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextFormat.Location = New System.Drawing.Point(0, 110)
        ' Multiline lets the docked box take the full Fill height. A single-line box keeps the
        ' height set by its font.
        Me.txtPasteAnnoTextFormat.Multiline = True
        Me.txtPasteAnnoTextFormat.Name = "txtPasteAnnoTextFormat"
        Me.txtPasteAnnoTextFormat.Size = New System.Drawing.Size(578, 86)
        Me.txtPasteAnnoTextFormat.TabIndex = 4
        '
        'Panel81
        '
        Me.Panel81.Controls.Add(Me.chkPasteAnnoTextFontDisp)
        Me.Panel81.Controls.Add(Me.btnPasteAnnoTextStamperFont)
        Me.Panel81.Controls.Add(Me.Label62)
        ' A fixed 35-pixel row. Its 5-pixel top padding puts the docked label at y 5.
        Me.Panel81.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel81.Location = New System.Drawing.Point(0, 75)
        Me.Panel81.Name = "Panel81"
        Me.Panel81.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel81.Size = New System.Drawing.Size(578, 35)
        Me.Panel81.TabIndex = 3
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        ' AutoSize together with Dock Top means the label's width follows the panel while its
        ' height, 20 pixels, comes from the font.
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label62.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label62.Location = New System.Drawing.Point(0, 5)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(61, 20)
        Me.Label62.TabIndex = 1
        ' Reads "Text"; it captions the multiline box that fills the area below.
        Me.Label62.Text = "テキスト"
        '
        'Panel78
        '
        Me.Panel78.Controls.Add(Me.txtPasteAnnoTextPage)
        ' Label113 is added last, so it docks Left first and takes 110 pixels. The Top-docked page
        ' box then spans the remaining 578 − 110 = 468 pixels, starting at x 110.
        Me.Panel78.Controls.Add(Me.Label113)
        Me.Panel78.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel78.Location = New System.Drawing.Point(0, 34)
        Me.Panel78.Name = "Panel78"
        Me.Panel78.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel78.Size = New System.Drawing.Size(578, 41)
        Me.Panel78.TabIndex = 2
        '
        'txtPasteAnnoTextPage
        '
        Me.txtPasteAnnoTextPage.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPasteAnnoTextPage.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextPage.Location = New System.Drawing.Point(110, 5)
        Me.txtPasteAnnoTextPage.Name = "txtPasteAnnoTextPage"
        ' Dock Top rather than Fill keeps this single-line box at its 27-pixel font height at the
        ' top of the 41-pixel row.
        Me.txtPasteAnnoTextPage.Size = New System.Drawing.Size(468, 27)
        Me.txtPasteAnnoTextPage.TabIndex = 5
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label113.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label113.Location = New System.Drawing.Point(0, 5)
        Me.Label113.Name = "Label113"
        ' An AutoSize label's width is its text width plus its padding. The 62-pixel right padding
        ' brings this label to 110, the same column edge Label108 gets from its fixed width, so
        ' the page box lines up with the combo above it.
        Me.Label113.Padding = New System.Windows.Forms.Padding(0, 4, 62, 5)
        Me.Label113.Size = New System.Drawing.Size(110, 29)
        Me.Label113.TabIndex = 6
        ' Reads "Page".
        Me.Label113.Text = "ページ"
        '
        'Panel141
        '
        Me.Panel141.AutoSize = True
        ' Label108 is added after Panel142, so the label docks Left first and Panel142 docks Top
        ' in the remaining width. AutoSize on Panel141 takes the row height, 34, from Panel142.
        Me.Panel141.Controls.Add(Me.Panel142)
        Me.Panel141.Controls.Add(Me.Label108)
        Me.Panel141.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel141.Location = New System.Drawing.Point(0, 0)
        Me.Panel141.Name = "Panel141"
        Me.Panel141.Size = New System.Drawing.Size(578, 34)
        Me.Panel141.TabIndex = 1
        '
        'Panel142
        '
        Me.Panel142.Controls.Add(Me.cboPasteAnnoTextOpenReference)
        Me.Panel142.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel142.Location = New System.Drawing.Point(110, 0)
        Me.Panel142.Name = "Panel142"
        ' The 5-pixel bottom padding leaves a gap between the 28-pixel combo and the page row
        ' below.
        Me.Panel142.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel142.Size = New System.Drawing.Size(468, 34)
        Me.Panel142.TabIndex = 5
        '
        'cboPasteAnnoTextOpenReference
        '
        Me.cboPasteAnnoTextOpenReference.Dock = System.Windows.Forms.DockStyle.Fill
        ' DropDownList makes the combo selection-only: its text can only be one of its items, and
        ' this method adds no items.
        Me.cboPasteAnnoTextOpenReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoTextOpenReference.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoTextOpenReference.FormattingEnabled = True
        Me.cboPasteAnnoTextOpenReference.Location = New System.Drawing.Point(0, 0)
        Me.cboPasteAnnoTextOpenReference.Name = "cboPasteAnnoTextOpenReference"
        Me.cboPasteAnnoTextOpenReference.Size = New System.Drawing.Size(468, 28)
        Me.cboPasteAnnoTextOpenReference.TabIndex = 2
        '
        'Label108
        '
        Me.Label108.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label108.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label108.Location = New System.Drawing.Point(0, 0)
        Me.Label108.Name = "Label108"
        Me.Label108.Padding = New System.Windows.Forms.Padding(0, 4, 10, 5)
        ' Without AutoSize this 110-pixel width is fixed rather than derived from the text, which
        ' is what keeps the column edge at x 110.
        Me.Label108.Size = New System.Drawing.Size(110, 34)
        Me.Label108.TabIndex = 4
        ' Reads roughly "Open process name".
        Me.Label108.Text = "オープン処理名"
        '
        'Panel106
        '
        Me.Panel106.Controls.Add(Me.Panel103)
        ' Panel86 (text colour) is added after Panel103 (background colour), so it docks Left
        ' first at x 0 and Panel103 follows at x 200.
        Me.Panel106.Controls.Add(Me.Panel86)
        Me.Panel106.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel106.Location = New System.Drawing.Point(0, 76)
        Me.Panel106.Name = "Panel106"
        Me.Panel106.Size = New System.Drawing.Size(578, 38)
        Me.Panel106.TabIndex = 7
        '
        'Panel103
        '
        Me.Panel103.Controls.Add(Me.Panel104)
        Me.Panel103.Controls.Add(Me.PanelPasteAnnoTextBackColor)
        Me.Panel103.Controls.Add(Me.Label66)
        ' The cell is 210 wide. Its 10-pixel left padding opens the gap between the text-colour
        ' group and the background-colour group.
        Me.Panel103.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel103.Location = New System.Drawing.Point(200, 0)
        Me.Panel103.Name = "Panel103"
        Me.Panel103.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel103.Size = New System.Drawing.Size(210, 38)
        Me.Panel103.TabIndex = 1
        '
        'Panel104
        '
        Me.Panel104.Controls.Add(Me.cboPasteAnnoTextBackColor)
        ' Inside Panel103 the order is reversed again. Label66 docks Left from x 10 to 68, the
        ' swatch docks Left from 68 to 106, and this panel fills the remaining 210 − 106 = 104
        ' pixels.
        Me.Panel104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel104.Location = New System.Drawing.Point(106, 5)
        Me.Panel104.Name = "Panel104"
        ' The 10-pixel left padding separates the combo from the swatch, so the combo is 104 − 10
        ' = 94 wide.
        Me.Panel104.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel104.Size = New System.Drawing.Size(104, 28)
        Me.Panel104.TabIndex = 13
        '
        'cboPasteAnnoTextBackColor
        '
        Me.cboPasteAnnoTextBackColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPasteAnnoTextBackColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoTextBackColor.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoTextBackColor.FormattingEnabled = True
        Me.cboPasteAnnoTextBackColor.Location = New System.Drawing.Point(10, 0)
        Me.cboPasteAnnoTextBackColor.Name = "cboPasteAnnoTextBackColor"
        Me.cboPasteAnnoTextBackColor.Size = New System.Drawing.Size(94, 28)
        Me.cboPasteAnnoTextBackColor.TabIndex = 12
        '
        'PanelPasteAnnoTextBackColor
        '
        Me.PanelPasteAnnoTextBackColor.BackColor = System.Drawing.Color.White
        ' The swatch shows a colour through its BackColor. It starts white here, while the
        ' text-colour swatch starts black.
        Me.PanelPasteAnnoTextBackColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelPasteAnnoTextBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelPasteAnnoTextBackColor.Location = New System.Drawing.Point(68, 5)
        Me.PanelPasteAnnoTextBackColor.Name = "PanelPasteAnnoTextBackColor"
        Me.PanelPasteAnnoTextBackColor.Size = New System.Drawing.Size(38, 28)
        Me.PanelPasteAnnoTextBackColor.TabIndex = 12
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label66.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label66.Location = New System.Drawing.Point(10, 5)
        Me.Label66.Name = "Label66"
        ' The 5-pixel top padding lowers the caption to line up with the 28-pixel combo beside it.
        Me.Label66.Padding = New System.Windows.Forms.Padding(0, 5, 10, 0)
        Me.Label66.Size = New System.Drawing.Size(58, 25)
        Me.Label66.TabIndex = 11
        ' Reads "Background colour".
        Me.Label66.Text = "背景色"
        '
        'Panel86
        '
        Me.Panel86.Controls.Add(Me.Panel102)
        ' Same three-part layout as Panel103 but without left padding: label from 0 to 59, swatch
        ' from 59 to 97, combo panel from 97 to 200.
        Me.Panel86.Controls.Add(Me.panelPasteAnnoTextForeColor)
        Me.Panel86.Controls.Add(Me.Label65)
        Me.Panel86.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel86.Location = New System.Drawing.Point(0, 0)
        Me.Panel86.Name = "Panel86"
        Me.Panel86.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel86.Size = New System.Drawing.Size(200, 38)
        Me.Panel86.TabIndex = 0
        '
        'Panel102
        '
        Me.Panel102.Controls.Add(Me.cboPasteAnnoTextForeColor)
        ' The 10-pixel padding gives the text-colour combo 103 − 10 = 93 pixels.
        Me.Panel102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel102.Location = New System.Drawing.Point(97, 5)
        Me.Panel102.Name = "Panel102"
        Me.Panel102.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel102.Size = New System.Drawing.Size(103, 28)
        Me.Panel102.TabIndex = 13
        '
        'cboPasteAnnoTextForeColor
        '
        Me.cboPasteAnnoTextForeColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPasteAnnoTextForeColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoTextForeColor.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoTextForeColor.FormattingEnabled = True
        Me.cboPasteAnnoTextForeColor.Location = New System.Drawing.Point(10, 0)
        Me.cboPasteAnnoTextForeColor.Name = "cboPasteAnnoTextForeColor"
        Me.cboPasteAnnoTextForeColor.Size = New System.Drawing.Size(93, 28)
        Me.cboPasteAnnoTextForeColor.TabIndex = 12
        '
        'panelPasteAnnoTextForeColor
        '
        Me.panelPasteAnnoTextForeColor.BackColor = System.Drawing.Color.Black
        ' The text-colour swatch starts black.
        Me.panelPasteAnnoTextForeColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelPasteAnnoTextForeColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPasteAnnoTextForeColor.Location = New System.Drawing.Point(59, 5)
        Me.panelPasteAnnoTextForeColor.Name = "panelPasteAnnoTextForeColor"
        Me.panelPasteAnnoTextForeColor.Size = New System.Drawing.Size(38, 28)
        Me.panelPasteAnnoTextForeColor.TabIndex = 12
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label65.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label65.Location = New System.Drawing.Point(0, 5)
        Me.Label65.Name = "Label65"
        Me.Label65.Padding = New System.Windows.Forms.Padding(0, 5, 11, 0)
        Me.Label65.Size = New System.Drawing.Size(59, 25)
        Me.Label65.TabIndex = 11
        ' Reads "Text colour".
        Me.Label65.Text = "文字色"
        '
        'Panel109
        '
        Me.Panel109.Controls.Add(Me.chkPasteAnnoTextInside)
        ' Only Panel117 is docked in this row. The two check boxes are placed by absolute Location
        ' to the right of its 118-pixel width, at x 137 and x 272.
        Me.Panel109.Controls.Add(Me.chkPasteAnnoTextHold)
        Me.Panel109.Controls.Add(Me.Panel117)
        Me.Panel109.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel109.Location = New System.Drawing.Point(0, 38)
        Me.Panel109.Name = "Panel109"
        Me.Panel109.Size = New System.Drawing.Size(578, 38)
        Me.Panel109.TabIndex = 6
        '
        'chkPasteAnnoTextInside
        '
        Me.chkPasteAnnoTextInside.AutoSize = True
        ' UseVisualStyleBackColor is False, so this BackColor is actually painted. Every check box
        ' in this method uses the same pairing.
        Me.chkPasteAnnoTextInside.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkPasteAnnoTextInside.Location = New System.Drawing.Point(272, 8)
        Me.chkPasteAnnoTextInside.Name = "chkPasteAnnoTextInside"
        Me.chkPasteAnnoTextInside.Size = New System.Drawing.Size(132, 24)
        Me.chkPasteAnnoTextInside.TabIndex = 21
        ' Reads "Keep within the page".
        Me.chkPasteAnnoTextInside.Text = "ページ内に収める"
        Me.chkPasteAnnoTextInside.UseVisualStyleBackColor = False
        '
        'chkPasteAnnoTextHold
        '
        Me.chkPasteAnnoTextHold.AutoSize = True
        Me.chkPasteAnnoTextHold.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkPasteAnnoTextHold.Location = New System.Drawing.Point(137, 8)
        Me.chkPasteAnnoTextHold.Name = "chkPasteAnnoTextHold"
        Me.chkPasteAnnoTextHold.Size = New System.Drawing.Size(119, 24)
        Me.chkPasteAnnoTextHold.TabIndex = 20
        ' Reads "Fix the position".
        Me.chkPasteAnnoTextHold.Text = "位置を固定する"
        Me.chkPasteAnnoTextHold.UseVisualStyleBackColor = False
        '
        'Panel117
        '
        Me.Panel117.Controls.Add(Me.cboPasteAnnoTextBasePoint)
        Me.Panel117.Controls.Add(Me.Label69)
        ' A 118-pixel cell: the label runs from 0 to 59 and the origin combo fills 59 to 118.
        Me.Panel117.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel117.Location = New System.Drawing.Point(0, 0)
        Me.Panel117.Name = "Panel117"
        Me.Panel117.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel117.Size = New System.Drawing.Size(118, 38)
        Me.Panel117.TabIndex = 0
        '
        'cboPasteAnnoTextBasePoint
        '
        Me.cboPasteAnnoTextBasePoint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPasteAnnoTextBasePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoTextBasePoint.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoTextBasePoint.FormattingEnabled = True
        Me.cboPasteAnnoTextBasePoint.Location = New System.Drawing.Point(59, 5)
        Me.cboPasteAnnoTextBasePoint.Name = "cboPasteAnnoTextBasePoint"
        Me.cboPasteAnnoTextBasePoint.Size = New System.Drawing.Size(59, 28)
        Me.cboPasteAnnoTextBasePoint.TabIndex = 13
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label69.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label69.Location = New System.Drawing.Point(0, 5)
        Me.Label69.Name = "Label69"
        ' The 24-pixel right padding makes the label 59 wide, which fixes where the origin combo
        ' starts.
        Me.Label69.Padding = New System.Windows.Forms.Padding(0, 5, 24, 0)
        Me.Label69.Size = New System.Drawing.Size(59, 25)
        Me.Label69.TabIndex = 11
        ' Reads "Origin".
        Me.Label69.Text = "原点"
        '
        'Panel84
        '
        Me.Panel84.Controls.Add(Me.Panel108)
        ' Panel113 (X) is added last, so it docks Left first at x 0; Panel108 (Y) follows at x
        ' 200.
        Me.Panel84.Controls.Add(Me.Panel113)
        Me.Panel84.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel84.Location = New System.Drawing.Point(0, 0)
        Me.Panel84.Name = "Panel84"
        Me.Panel84.Size = New System.Drawing.Size(578, 38)
        Me.Panel84.TabIndex = 5
        '
        'Panel108
        '
        Me.Panel108.Controls.Add(Me.txtPasteAnnoTextY)
        Me.Panel108.Controls.Add(Me.Label63)
        Me.Panel108.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel108.Location = New System.Drawing.Point(200, 0)
        Me.Panel108.Name = "Panel108"
        ' With 10 pixels of left padding, the label spans x 10 to 104 and the Y box spans 104 to
        ' 210.
        Me.Panel108.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel108.Size = New System.Drawing.Size(210, 38)
        Me.Panel108.TabIndex = 1
        '
        'txtPasteAnnoTextY
        '
        Me.txtPasteAnnoTextY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextY.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextY.Location = New System.Drawing.Point(104, 5)
        Me.txtPasteAnnoTextY.Name = "txtPasteAnnoTextY"
        ' A single-line box docked Fill keeps its 27-pixel height. In a 38-pixel row with 5 pixels
        ' of padding top and bottom, it sits at y 5 with one pixel to spare.
        Me.txtPasteAnnoTextY.Size = New System.Drawing.Size(106, 27)
        Me.txtPasteAnnoTextY.TabIndex = 12
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label63.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label63.Location = New System.Drawing.Point(10, 5)
        Me.Label63.Name = "Label63"
        Me.Label63.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label63.Size = New System.Drawing.Size(94, 25)
        Me.Label63.TabIndex = 11
        ' Reads "Y coordinate (mm)".
        Me.Label63.Text = "Y座標(mm)"
        '
        'Panel113
        '
        Me.Panel113.Controls.Add(Me.txtPasteAnnoTextX)
        Me.Panel113.Controls.Add(Me.Label67)
        Me.Panel113.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel113.Location = New System.Drawing.Point(0, 0)
        Me.Panel113.Name = "Panel113"
        Me.Panel113.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel113.Size = New System.Drawing.Size(200, 38)
        Me.Panel113.TabIndex = 0
        '
        'txtPasteAnnoTextX
        '
        Me.txtPasteAnnoTextX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextX.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextX.Location = New System.Drawing.Point(95, 5)
        Me.txtPasteAnnoTextX.Name = "txtPasteAnnoTextX"
        Me.txtPasteAnnoTextX.Size = New System.Drawing.Size(105, 27)
        Me.txtPasteAnnoTextX.TabIndex = 12
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label67.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label67.Location = New System.Drawing.Point(0, 5)
        Me.Label67.Name = "Label67"
        Me.Label67.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label67.Size = New System.Drawing.Size(95, 25)
        Me.Label67.TabIndex = 11
        ' Reads "X coordinate (mm)".
        Me.Label67.Text = "X座標(mm)"
        '
        'TabPagePasteAnnoTextFont
        '
        Me.TabPagePasteAnnoTextFont.Controls.Add(Me.Panel107)
        ' Unlike the other two pages, this page sets no Padding, so Panel107 fills it from (0, 0)
        ' at the full 604 × 397.
        Me.TabPagePasteAnnoTextFont.Location = New System.Drawing.Point(4, 29)
        Me.TabPagePasteAnnoTextFont.Name = "TabPagePasteAnnoTextFont"
        Me.TabPagePasteAnnoTextFont.Size = New System.Drawing.Size(604, 397)
        Me.TabPagePasteAnnoTextFont.TabIndex = 2
        ' Reads "Font".
        Me.TabPagePasteAnnoTextFont.Text = "フォント"
        Me.TabPagePasteAnnoTextFont.UseVisualStyleBackColor = True
        '
        'Panel107
        '
        Me.Panel107.Controls.Add(Me.livPasteAnnoTextFont)
        Me.Panel107.Controls.Add(Me.Panel85)
        Me.Panel107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel107.Location = New System.Drawing.Point(0, 0)
        Me.Panel107.Name = "Panel107"
        ' The 10-pixel padding on every side frames both the list and the button strip.
        Me.Panel107.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel107.Size = New System.Drawing.Size(604, 397)
        Me.Panel107.TabIndex = 0
        '
        'livPasteAnnoTextFont
        '
        Me.livPasteAnnoTextFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livPasteAnnoTextFont.FullRowSelect = True
        Me.livPasteAnnoTextFont.GridLines = True
        Me.livPasteAnnoTextFont.Location = New System.Drawing.Point(10, 10)
        Me.livPasteAnnoTextFont.Name = "livPasteAnnoTextFont"
        ' The list fills what the Right-docked strip leaves: 604 − 20 − 70 = 514 wide and 397 − 20
        ' = 377 high.
        Me.livPasteAnnoTextFont.Size = New System.Drawing.Size(514, 377)
        Me.livPasteAnnoTextFont.TabIndex = 7
        Me.livPasteAnnoTextFont.UseCompatibleStateImageBehavior = False
        ' Details view, combined with full-row selection and grid lines, shows each item as a
        ' selectable table row. This method adds no columns.
        Me.livPasteAnnoTextFont.View = System.Windows.Forms.View.Details
        '
        'Panel85
        '
        Me.Panel85.Controls.Add(Me.btnPasteAnnoTextFont)
        ' A 70-pixel strip docked Right. It is added after the list, so it docks before the Fill
        ' list takes the rest.
        Me.Panel85.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel85.Location = New System.Drawing.Point(524, 10)
        Me.Panel85.Name = "Panel85"
        Me.Panel85.Size = New System.Drawing.Size(70, 377)
        Me.Panel85.TabIndex = 8
        '
        'btnPasteAnnoTextFont
        '
        Me.btnPasteAnnoTextFont.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' Not docked. It sits 9 pixels in and 3 pixels down within the 70-pixel strip.
        Me.btnPasteAnnoTextFont.Location = New System.Drawing.Point(9, 3)
        Me.btnPasteAnnoTextFont.Name = "btnPasteAnnoTextFont"
        Me.btnPasteAnnoTextFont.Size = New System.Drawing.Size(58, 32)
        Me.btnPasteAnnoTextFont.TabIndex = 8
        ' Reads "Select".
        Me.btnPasteAnnoTextFont.Text = "選択"
        Me.btnPasteAnnoTextFont.UseVisualStyleBackColor = True
        '
        'TabPagePasteAnnoTextDetail
        '
        Me.TabPagePasteAnnoTextDetail.Controls.Add(Me.Panel119)
        Me.TabPagePasteAnnoTextDetail.Location = New System.Drawing.Point(4, 29)
        Me.TabPagePasteAnnoTextDetail.Name = "TabPagePasteAnnoTextDetail"
        Me.TabPagePasteAnnoTextDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePasteAnnoTextDetail.Size = New System.Drawing.Size(604, 397)
        Me.TabPagePasteAnnoTextDetail.TabIndex = 1
        ' Reads "Detail".
        Me.TabPagePasteAnnoTextDetail.Text = "詳細"
        Me.TabPagePasteAnnoTextDetail.UseVisualStyleBackColor = True
        '
        'Panel119
        '
        Me.Panel119.Controls.Add(Me.Panel129)
        ' Reverse docking stacks the rows from the top: GroupBox6 at y 0 (98 high), then Panel120
        ' at 98, Panel118 at 136, Panel125 at 174 and Panel129 at 212. Each row is 38 pixels, so
        ' the stack ends at 250 inside the 391-pixel panel.
        Me.Panel119.Controls.Add(Me.Panel125)
        Me.Panel119.Controls.Add(Me.Panel118)
        Me.Panel119.Controls.Add(Me.Panel120)
        Me.Panel119.Controls.Add(Me.GroupBox6)
        Me.Panel119.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel119.Location = New System.Drawing.Point(3, 3)
        Me.Panel119.Name = "Panel119"
        Me.Panel119.Size = New System.Drawing.Size(598, 391)
        Me.Panel119.TabIndex = 0
        '
        'Panel129
        '
        Me.Panel129.Controls.Add(Me.Panel139)
        ' The bottom-margin cell is added second, so it docks Left first at x 0, and the
        ' left-margin cell follows at x 200.
        Me.Panel129.Controls.Add(Me.Panel140)
        Me.Panel129.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel129.Location = New System.Drawing.Point(0, 212)
        Me.Panel129.Name = "Panel129"
        Me.Panel129.Size = New System.Drawing.Size(598, 38)
        Me.Panel129.TabIndex = 13
        '
        'Panel139
        '
        Me.Panel139.Controls.Add(Me.txtPasteAnnoTextLeftMargin)
        Me.Panel139.Controls.Add(Me.Label81)
        Me.Panel139.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel139.Location = New System.Drawing.Point(200, 0)
        Me.Panel139.Name = "Panel139"
        Me.Panel139.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel139.Size = New System.Drawing.Size(210, 38)
        Me.Panel139.TabIndex = 1
        '
        'txtPasteAnnoTextLeftMargin
        '
        Me.txtPasteAnnoTextLeftMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextLeftMargin.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' Label81 spans x 10 to 135 (125 wide with its padding), which leaves the box 210 − 135 =
        ' 75 pixels.
        Me.txtPasteAnnoTextLeftMargin.Location = New System.Drawing.Point(135, 5)
        Me.txtPasteAnnoTextLeftMargin.Name = "txtPasteAnnoTextLeftMargin"
        Me.txtPasteAnnoTextLeftMargin.Size = New System.Drawing.Size(75, 27)
        Me.txtPasteAnnoTextLeftMargin.TabIndex = 12
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label81.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label81.Location = New System.Drawing.Point(10, 5)
        Me.Label81.Name = "Label81"
        Me.Label81.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label81.Size = New System.Drawing.Size(125, 25)
        Me.Label81.TabIndex = 11
        ' Reads "Left margin (mm)".
        Me.Label81.Text = "左マージン(mm)"
        '
        'Panel140
        '
        Me.Panel140.Controls.Add(Me.txtPasteAnnoTextBottomMargin)
        Me.Panel140.Controls.Add(Me.Label82)
        Me.Panel140.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel140.Location = New System.Drawing.Point(0, 0)
        Me.Panel140.Name = "Panel140"
        Me.Panel140.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel140.Size = New System.Drawing.Size(200, 38)
        Me.Panel140.TabIndex = 0
        '
        'txtPasteAnnoTextBottomMargin
        '
        Me.txtPasteAnnoTextBottomMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextBottomMargin.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' Label82 is 125 wide, so this box spans x 125 to 200, also 75 pixels.
        Me.txtPasteAnnoTextBottomMargin.Location = New System.Drawing.Point(125, 5)
        Me.txtPasteAnnoTextBottomMargin.Name = "txtPasteAnnoTextBottomMargin"
        Me.txtPasteAnnoTextBottomMargin.Size = New System.Drawing.Size(75, 27)
        Me.txtPasteAnnoTextBottomMargin.TabIndex = 12
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label82.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label82.Location = New System.Drawing.Point(0, 5)
        Me.Label82.Name = "Label82"
        Me.Label82.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label82.Size = New System.Drawing.Size(125, 25)
        Me.Label82.TabIndex = 11
        ' Reads "Bottom margin (mm)".
        Me.Label82.Text = "下マージン(mm)"
        '
        'Panel125
        '
        Me.Panel125.Controls.Add(Me.Panel126)
        ' The top-margin cell docks first at x 0 and the right-margin cell follows at x 200.
        ' Together with the next row, the four margin boxes read top, right, bottom, left.
        Me.Panel125.Controls.Add(Me.Panel128)
        Me.Panel125.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel125.Location = New System.Drawing.Point(0, 174)
        Me.Panel125.Name = "Panel125"
        Me.Panel125.Size = New System.Drawing.Size(598, 38)
        Me.Panel125.TabIndex = 12
        '
        'Panel126
        '
        Me.Panel126.Controls.Add(Me.txtPasteAnnoTextRightMargin)
        Me.Panel126.Controls.Add(Me.Label77)
        Me.Panel126.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel126.Location = New System.Drawing.Point(200, 0)
        Me.Panel126.Name = "Panel126"
        Me.Panel126.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel126.Size = New System.Drawing.Size(210, 38)
        Me.Panel126.TabIndex = 1
        '
        'txtPasteAnnoTextRightMargin
        '
        Me.txtPasteAnnoTextRightMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextRightMargin.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextRightMargin.Location = New System.Drawing.Point(135, 5)
        Me.txtPasteAnnoTextRightMargin.Name = "txtPasteAnnoTextRightMargin"
        Me.txtPasteAnnoTextRightMargin.Size = New System.Drawing.Size(75, 27)
        Me.txtPasteAnnoTextRightMargin.TabIndex = 12
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label77.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label77.Location = New System.Drawing.Point(10, 5)
        Me.Label77.Name = "Label77"
        Me.Label77.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label77.Size = New System.Drawing.Size(125, 25)
        Me.Label77.TabIndex = 11
        ' Reads "Right margin (mm)".
        Me.Label77.Text = "右マージン(mm)"
        '
        'Panel128
        '
        Me.Panel128.Controls.Add(Me.txtPasteAnnoTextTopMargin)
        Me.Panel128.Controls.Add(Me.Label80)
        Me.Panel128.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel128.Location = New System.Drawing.Point(0, 0)
        Me.Panel128.Name = "Panel128"
        Me.Panel128.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel128.Size = New System.Drawing.Size(200, 38)
        Me.Panel128.TabIndex = 0
        '
        'txtPasteAnnoTextTopMargin
        '
        Me.txtPasteAnnoTextTopMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextTopMargin.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextTopMargin.Location = New System.Drawing.Point(125, 5)
        Me.txtPasteAnnoTextTopMargin.Name = "txtPasteAnnoTextTopMargin"
        Me.txtPasteAnnoTextTopMargin.Size = New System.Drawing.Size(75, 27)
        Me.txtPasteAnnoTextTopMargin.TabIndex = 12
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label80.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label80.Location = New System.Drawing.Point(0, 5)
        Me.Label80.Name = "Label80"
        Me.Label80.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label80.Size = New System.Drawing.Size(125, 25)
        Me.Label80.TabIndex = 11
        ' Reads "Top margin (mm)".
        Me.Label80.Text = "上マージン(mm)"
        '
        'Panel118
        '
        Me.Panel118.Controls.Add(Me.Panel122)
        ' The line-spacing cell docks first at x 0 and the character-spacing cell follows at x
        ' 200.
        Me.Panel118.Controls.Add(Me.Panel124)
        Me.Panel118.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel118.Location = New System.Drawing.Point(0, 136)
        Me.Panel118.Name = "Panel118"
        Me.Panel118.Size = New System.Drawing.Size(598, 38)
        Me.Panel118.TabIndex = 11
        '
        'Panel122
        '
        Me.Panel122.Controls.Add(Me.txtPasteAnnoTextSpacing)
        Me.Panel122.Controls.Add(Me.Label75)
        Me.Panel122.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel122.Location = New System.Drawing.Point(200, 0)
        Me.Panel122.Name = "Panel122"
        Me.Panel122.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel122.Size = New System.Drawing.Size(210, 38)
        Me.Panel122.TabIndex = 1
        '
        'txtPasteAnnoTextSpacing
        '
        Me.txtPasteAnnoTextSpacing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextSpacing.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' Label75 is 120 wide, so the box spans x 130 to 210, which is 80 pixels.
        Me.txtPasteAnnoTextSpacing.Location = New System.Drawing.Point(130, 5)
        Me.txtPasteAnnoTextSpacing.Name = "txtPasteAnnoTextSpacing"
        Me.txtPasteAnnoTextSpacing.Size = New System.Drawing.Size(80, 27)
        Me.txtPasteAnnoTextSpacing.TabIndex = 12
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label75.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label75.Location = New System.Drawing.Point(10, 5)
        Me.Label75.Name = "Label75"
        Me.Label75.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label75.Size = New System.Drawing.Size(120, 25)
        Me.Label75.TabIndex = 11
        ' Reads "Character spacing (Point)". This box takes points, while the margin, size and
        ' position boxes are labelled in millimetres.
        Me.Label75.Text = "文字間隔(Point)"
        '
        'Panel124
        '
        Me.Panel124.Controls.Add(Me.txtPasteAnnoTextLineSpace)
        Me.Panel124.Controls.Add(Me.Label76)
        Me.Panel124.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel124.Location = New System.Drawing.Point(0, 0)
        Me.Panel124.Name = "Panel124"
        Me.Panel124.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel124.Size = New System.Drawing.Size(200, 38)
        Me.Panel124.TabIndex = 0
        '
        'txtPasteAnnoTextLineSpace
        '
        Me.txtPasteAnnoTextLineSpace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextLineSpace.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextLineSpace.Location = New System.Drawing.Point(101, 5)
        Me.txtPasteAnnoTextLineSpace.Name = "txtPasteAnnoTextLineSpace"
        Me.txtPasteAnnoTextLineSpace.Size = New System.Drawing.Size(99, 27)
        Me.txtPasteAnnoTextLineSpace.TabIndex = 12
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label76.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label76.Location = New System.Drawing.Point(0, 5)
        Me.Label76.Name = "Label76"
        ' The 28-pixel right padding makes the label 101 wide, so the line-spacing box starts at x
        ' 101.
        Me.Label76.Padding = New System.Windows.Forms.Padding(0, 5, 28, 0)
        Me.Label76.Size = New System.Drawing.Size(101, 25)
        Me.Label76.TabIndex = 11
        ' Reads "Line spacing (lines)": a count of lines rather than a length.
        Me.Label76.Text = "行間隔(行)"
        '
        'Panel120
        '
        Me.Panel120.Controls.Add(Me.Panel123)
        ' The direction combo docks at x 0 and the rotation cell docks at x 200.
        Me.Panel120.Controls.Add(Me.Panel121)
        Me.Panel120.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel120.Location = New System.Drawing.Point(0, 98)
        Me.Panel120.Name = "Panel120"
        Me.Panel120.Size = New System.Drawing.Size(598, 38)
        Me.Panel120.TabIndex = 10
        '
        'Panel123
        '
        Me.Panel123.Controls.Add(Me.txtPasteAnnoTextOrientation)
        Me.Panel123.Controls.Add(Me.Label73)
        Me.Panel123.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel123.Location = New System.Drawing.Point(200, 0)
        Me.Panel123.Name = "Panel123"
        Me.Panel123.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel123.Size = New System.Drawing.Size(210, 38)
        Me.Panel123.TabIndex = 2
        '
        'txtPasteAnnoTextOrientation
        '
        Me.txtPasteAnnoTextOrientation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextOrientation.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextOrientation.Location = New System.Drawing.Point(111, 5)
        Me.txtPasteAnnoTextOrientation.Name = "txtPasteAnnoTextOrientation"
        Me.txtPasteAnnoTextOrientation.Size = New System.Drawing.Size(99, 27)
        Me.txtPasteAnnoTextOrientation.TabIndex = 12
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label73.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label73.Location = New System.Drawing.Point(10, 5)
        Me.Label73.Name = "Label73"
        Me.Label73.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label73.Size = New System.Drawing.Size(101, 25)
        Me.Label73.TabIndex = 11
        ' Reads "Rotation angle (degrees)".
        Me.Label73.Text = "回転角度(度)"
        '
        'Panel121
        '
        Me.Panel121.Controls.Add(Me.cboPasteAnnoTextDirection)
        Me.Panel121.Controls.Add(Me.Label71)
        Me.Panel121.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel121.Location = New System.Drawing.Point(0, 0)
        Me.Panel121.Name = "Panel121"
        Me.Panel121.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel121.Size = New System.Drawing.Size(200, 38)
        Me.Panel121.TabIndex = 0
        '
        'cboPasteAnnoTextDirection
        '
        Me.cboPasteAnnoTextDirection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPasteAnnoTextDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoTextDirection.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoTextDirection.FormattingEnabled = True
        Me.cboPasteAnnoTextDirection.Location = New System.Drawing.Point(76, 5)
        Me.cboPasteAnnoTextDirection.Name = "cboPasteAnnoTextDirection"
        Me.cboPasteAnnoTextDirection.Size = New System.Drawing.Size(124, 28)
        Me.cboPasteAnnoTextDirection.TabIndex = 13
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label71.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label71.Location = New System.Drawing.Point(0, 5)
        Me.Label71.Name = "Label71"
        ' The 41-pixel right padding widens this short caption to 76, so the direction combo spans
        ' x 76 to 200.
        Me.Label71.Padding = New System.Windows.Forms.Padding(0, 5, 41, 0)
        Me.Label71.Size = New System.Drawing.Size(76, 25)
        Me.Label71.TabIndex = 11
        ' Reads "Direction".
        Me.Label71.Text = "向き"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkPasteAnnoTextWordWrapAutoHeight)
        ' Only Panel110 is docked in the frame. The two check boxes are placed absolutely, one on
        ' the frame's top edge and one below the width/height row.
        Me.GroupBox6.Controls.Add(Me.Panel110)
        Me.GroupBox6.Controls.Add(Me.chkPasteAnnoTextWordWrap)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        ' The frame is 98 high. That fits the 38-pixel width/height row from y 23 to 61 and the
        ' 24-pixel auto-height check box from 67 to 91.
        Me.GroupBox6.Size = New System.Drawing.Size(598, 98)
        Me.GroupBox6.TabIndex = 9
        ' TabStop False keeps focus off the frame itself, while its child controls can still take
        ' focus.
        Me.GroupBox6.TabStop = False
        '
        'chkPasteAnnoTextWordWrapAutoHeight
        '
        Me.chkPasteAnnoTextWordWrapAutoHeight.AutoSize = True
        Me.chkPasteAnnoTextWordWrapAutoHeight.BackColor = System.Drawing.SystemColors.ControlLightLight
        ' Placed 6 pixels below the bottom of the width/height row at y 61.
        Me.chkPasteAnnoTextWordWrapAutoHeight.Location = New System.Drawing.Point(7, 67)
        Me.chkPasteAnnoTextWordWrapAutoHeight.Name = "chkPasteAnnoTextWordWrapAutoHeight"
        Me.chkPasteAnnoTextWordWrapAutoHeight.Size = New System.Drawing.Size(106, 24)
        Me.chkPasteAnnoTextWordWrapAutoHeight.TabIndex = 19
        ' Reads "Automatically adjust height".
        Me.chkPasteAnnoTextWordWrapAutoHeight.Text = "高さ自動調整"
        Me.chkPasteAnnoTextWordWrapAutoHeight.UseVisualStyleBackColor = False
        '
        'Panel110
        '
        Me.Panel110.Controls.Add(Me.Panel114)
        Me.Panel110.Controls.Add(Me.Panel115)
        Me.Panel110.Dock = System.Windows.Forms.DockStyle.Top
        ' A control docked inside a GroupBox is placed within the box's display rectangle, which
        ' starts below the caption band and 3 pixels in from each side. That gives (3, 23) and a
        ' width of 598 − 6 = 592.
        Me.Panel110.Location = New System.Drawing.Point(3, 23)
        Me.Panel110.Name = "Panel110"
        Me.Panel110.Size = New System.Drawing.Size(592, 38)
        Me.Panel110.TabIndex = 18
        '
        'Panel114
        '
        Me.Panel114.Controls.Add(Me.txtPasteAnnoTextWordWrapHeight)
        Me.Panel114.Controls.Add(Me.Label68)
        Me.Panel114.Dock = System.Windows.Forms.DockStyle.Left
        ' The height cell follows the 197-wide width cell, so it starts at x 197 instead of the
        ' 200 used by the other rows.
        Me.Panel114.Location = New System.Drawing.Point(197, 0)
        Me.Panel114.Name = "Panel114"
        Me.Panel114.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel114.Size = New System.Drawing.Size(210, 38)
        Me.Panel114.TabIndex = 1
        '
        'txtPasteAnnoTextWordWrapHeight
        '
        Me.txtPasteAnnoTextWordWrapHeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextWordWrapHeight.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' Label68 is 97 wide including its 26-pixel padding, so the height box spans x 107 to 210.
        Me.txtPasteAnnoTextWordWrapHeight.Location = New System.Drawing.Point(107, 5)
        Me.txtPasteAnnoTextWordWrapHeight.Name = "txtPasteAnnoTextWordWrapHeight"
        Me.txtPasteAnnoTextWordWrapHeight.Size = New System.Drawing.Size(103, 27)
        Me.txtPasteAnnoTextWordWrapHeight.TabIndex = 12
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label68.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label68.Location = New System.Drawing.Point(10, 5)
        Me.Label68.Name = "Label68"
        Me.Label68.Padding = New System.Windows.Forms.Padding(0, 5, 26, 0)
        Me.Label68.Size = New System.Drawing.Size(97, 25)
        Me.Label68.TabIndex = 11
        ' Reads "Height (mm)".
        Me.Label68.Text = "高さ(mm)"
        '
        'Panel115
        '
        Me.Panel115.Controls.Add(Me.txtPasteAnnoTextWordWrapWidth)
        Me.Panel115.Controls.Add(Me.Label70)
        Me.Panel115.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel115.Location = New System.Drawing.Point(0, 0)
        Me.Panel115.Name = "Panel115"
        Me.Panel115.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        ' This first cell is 197 wide where the others are 200. With Label70 94 wide, the box gets
        ' 197 − 94 = 103.
        Me.Panel115.Size = New System.Drawing.Size(197, 38)
        Me.Panel115.TabIndex = 0
        '
        'txtPasteAnnoTextWordWrapWidth
        '
        Me.txtPasteAnnoTextWordWrapWidth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoTextWordWrapWidth.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoTextWordWrapWidth.Location = New System.Drawing.Point(94, 5)
        Me.txtPasteAnnoTextWordWrapWidth.Name = "txtPasteAnnoTextWordWrapWidth"
        Me.txtPasteAnnoTextWordWrapWidth.Size = New System.Drawing.Size(103, 27)
        Me.txtPasteAnnoTextWordWrapWidth.TabIndex = 12
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label70.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label70.Location = New System.Drawing.Point(0, 5)
        Me.Label70.Name = "Label70"
        Me.Label70.Padding = New System.Windows.Forms.Padding(0, 5, 36, 0)
        Me.Label70.Size = New System.Drawing.Size(94, 25)
        Me.Label70.TabIndex = 11
        ' Reads "Width (mm)".
        Me.Label70.Text = "幅(mm)"
        '
        'chkPasteAnnoTextWordWrap
        '
        Me.chkPasteAnnoTextWordWrap.AutoSize = True
        Me.chkPasteAnnoTextWordWrap.BackColor = System.Drawing.SystemColors.ControlLightLight
        ' At y 0 the check box sits on the frame's top edge, where a caption would be drawn.
        ' GroupBox6 has no Text set, so the check box acts as its heading.
        Me.chkPasteAnnoTextWordWrap.Location = New System.Drawing.Point(8, 0)
        Me.chkPasteAnnoTextWordWrap.Name = "chkPasteAnnoTextWordWrap"
        Me.chkPasteAnnoTextWordWrap.Size = New System.Drawing.Size(119, 24)
        Me.chkPasteAnnoTextWordWrap.TabIndex = 0
        ' Reads "Wrap text".
        Me.chkPasteAnnoTextWordWrap.Text = "折り返しを行う"
        Me.chkPasteAnnoTextWordWrap.UseVisualStyleBackColor = False
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Gray
        ' A gray strip docked Top serves as the title bar of the whole page.
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label61.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label61.Location = New System.Drawing.Point(0, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        ' This 18-pixel height is what pushes Panel79 down to y 18.
        Me.Label61.Size = New System.Drawing.Size(612, 18)
        Me.Label61.TabIndex = 11
        ' Reads "Annotation paste (text)".
        Me.Label61.Text = "アノテーション貼り付け(テキスト)"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPasteAnnoTextStamperFont
        '
        Me.btnPasteAnnoTextStamperFont.Location = New System.Drawing.Point(257, 0)
        ' No Font is set, so the button inherits the tab control's font. It is placed absolutely
        ' at x 257, just right of the check box, which ends at 80 + 171 = 251.
        Me.btnPasteAnnoTextStamperFont.Name = "btnPasteAnnoTextStamperFont"
        Me.btnPasteAnnoTextStamperFont.Size = New System.Drawing.Size(153, 31)
        Me.btnPasteAnnoTextStamperFont.TabIndex = 3
        Me.btnPasteAnnoTextStamperFont.Text = "eDocStamper Font"
        Me.btnPasteAnnoTextStamperFont.UseVisualStyleBackColor = True
        '
        'chkPasteAnnoTextFontDisp
        '
        Me.chkPasteAnnoTextFontDisp.AutoSize = True
        Me.chkPasteAnnoTextFontDisp.BackColor = System.Drawing.SystemColors.ControlLightLight
        ' The check box starts at x 80, to the right of the 61-pixel "Text" caption it overlaps in
        ' the same row.
        Me.chkPasteAnnoTextFontDisp.Location = New System.Drawing.Point(80, 4)
        Me.chkPasteAnnoTextFontDisp.Name = "chkPasteAnnoTextFontDisp"
        Me.chkPasteAnnoTextFontDisp.Size = New System.Drawing.Size(171, 24)
        Me.chkPasteAnnoTextFontDisp.TabIndex = 2
        ' Reads "Display in the specified font".
        Me.chkPasteAnnoTextFontDisp.Text = "指定フォントで表示する"
        Me.chkPasteAnnoTextFontDisp.UseVisualStyleBackColor = False
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelPasteAnnoText)
        ' Layout resumes only after the panel is placed in SplitContainer1's second panel.
        ' ResumeLayout(False) lifts the suspension without forcing a layout pass. A PerformLayout
        ' call follows only for containers whose direct children include an AutoSize control, so
        ' those sizes are computed now.
        Me.PanelPasteAnnoText.ResumeLayout(False)
        Me.Panel79.ResumeLayout(False)
        Me.TabPasteAnnoText.ResumeLayout(False)
        Me.TabPagePasteAnnoTextBasic.ResumeLayout(False)
        Me.Panel80.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        ' EndInit has to come before SplitContainer3.ResumeLayout. It applies the deferred
        ' SplitterDistance and minimum sizes, and the resumed layout then positions the two panels
        ' from those values.
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel81.ResumeLayout(False)
        Me.Panel81.PerformLayout()
        Me.Panel78.ResumeLayout(False)
        Me.Panel78.PerformLayout()
        Me.Panel141.ResumeLayout(False)
        Me.Panel142.ResumeLayout(False)
        Me.Panel106.ResumeLayout(False)
        Me.Panel103.ResumeLayout(False)
        Me.Panel103.PerformLayout()
        Me.Panel104.ResumeLayout(False)
        Me.Panel86.ResumeLayout(False)
        Me.Panel86.PerformLayout()
        Me.Panel102.ResumeLayout(False)
        Me.Panel109.ResumeLayout(False)
        Me.Panel109.PerformLayout()
        Me.Panel117.ResumeLayout(False)
        Me.Panel117.PerformLayout()
        Me.Panel84.ResumeLayout(False)
        Me.Panel108.ResumeLayout(False)
        Me.Panel108.PerformLayout()
        Me.Panel113.ResumeLayout(False)
        Me.Panel113.PerformLayout()
        Me.TabPagePasteAnnoTextFont.ResumeLayout(False)
        Me.Panel107.ResumeLayout(False)
        Me.Panel85.ResumeLayout(False)
        Me.TabPagePasteAnnoTextDetail.ResumeLayout(False)
        Me.Panel119.ResumeLayout(False)
        Me.Panel129.ResumeLayout(False)
        Me.Panel139.ResumeLayout(False)
        Me.Panel139.PerformLayout()
        Me.Panel140.ResumeLayout(False)
        Me.Panel140.PerformLayout()
        Me.Panel125.ResumeLayout(False)
        Me.Panel126.ResumeLayout(False)
        Me.Panel126.PerformLayout()
        Me.Panel128.ResumeLayout(False)
        Me.Panel128.PerformLayout()
        Me.Panel118.ResumeLayout(False)
        Me.Panel122.ResumeLayout(False)
        Me.Panel122.PerformLayout()
        Me.Panel124.ResumeLayout(False)
        Me.Panel124.PerformLayout()
        Me.Panel120.ResumeLayout(False)
        Me.Panel123.ResumeLayout(False)
        Me.Panel123.PerformLayout()
        Me.Panel121.ResumeLayout(False)
        Me.Panel121.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel110.ResumeLayout(False)
        Me.Panel114.ResumeLayout(False)
        Me.Panel114.PerformLayout()
        Me.Panel115.ResumeLayout(False)
        Me.Panel115.PerformLayout()
        ' The form is resumed last, mirroring the order of the suspend calls, and False means no
        ' layout pass is forced here.
        Me.ResumeLayout(False)

    End Sub

End Class

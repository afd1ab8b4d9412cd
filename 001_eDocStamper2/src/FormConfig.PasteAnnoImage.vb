' Builds and runs the settings panel for a step that pastes an image as an annotation. The step
' takes an open-step reference, a page expression, a bitmap file, X/Y offsets in millimetres, a
' base corner and two flags. CreatePanelPasteAnnoImage creates the controls and places them in
' SplitContainer1's second pane. It must run before InitializeControlOnPanelPasteAnnoImageType,
' which fills both combo boxes and writes defaults into every input for a tree node. The browse
' handler reads and writes the same file text box, so whatever the user typed decides where the
' file dialog opens.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the panel for the given tree node. The open-reference list is rebuilt from names that
    ''' mTreeCtrl.FindTagAllEnumerateNames collects for the tag "OpenXdwType", starting from the
    ''' node's parent rather than the node itself. vNode must not be Nothing, because its Parent
    ''' property is read before the search runs.
    ''' </summary>
    Private Sub InitializeControlOnPanelPasteAnnoImageType(ByVal vNode As TreeNode)
        ' Receives the collected names; if none are found the loop adds nothing and the combo
        ' stays empty.
        Dim aList As New ArrayList
        mTreeCtrl.FindTagAllEnumerateNames("OpenXdwType", vNode.Parent, aList)
        Dim aCombo As New eDocStamper2Lib.ComboBoxClass(Me.cboPasteAnnoImageOpenReference)
        ' Names are added in the order the search put them into the list.
        For Each Name As String In aList
            aCombo.AddItem(Name)
        Next
        ' No preferred value is passed here, only the FirstIndex selection type, unlike the
        ' base-point combo below, which names its default. Because the combo is a DropDownList,
        ' only these names can be picked.
        aCombo.BindData(Nothing, eDocStamper2Lib.ComboBoxClass.SelectType.FirstIndex)
        aCombo = Nothing

        ' The page field defaults to a template expression rather than a fixed page number; here
        ' it is stored as literal text and is not evaluated.
        Me.txtPasteAnnoImagePage.Text = "{%XDW_GET(PageLoopCount)}"
        Me.txtPasteAnnoImageFile.Text = ""
        ' Offsets start at 0 and are held as plain text, so nothing in this method checks that
        ' they parse as numbers; the labels give the unit as millimetres.
        Me.txtPasteAnnoImageY.Text = "0"
        Me.txtPasteAnnoImageX.Text = "0"
        ' The four base-point entries are the page corners in this order: top-left, top-right,
        ' bottom-left, bottom-right. The control is captioned as the origin.
        Dim aCombo2 As New eDocStamper2Lib.ComboBoxClass(Me.cboPasteAnnoImageBasePoint)
        aCombo2.AddItem("左上")
        aCombo2.AddItem("右上")
        aCombo2.AddItem("左下")
        aCombo2.AddItem("右下")
        ' Top-left is passed as the preferred value and is also the first item added, so it and
        ' the FirstIndex choice point at the same entry.
        aCombo2.BindData("左上", eDocStamper2Lib.ComboBoxClass.SelectType.FirstIndex)

        ' Defaults, per the check box captions: the position is not fixed, and the image is kept
        ' inside the page.
        Me.chkPasteAnnoImageHold.Checked = False
        Me.chkPasteAnnoImageInside.Checked = True

    End Sub

    ''' <summary>
    ''' Opens a BMP-only file dialog seeded from the current text and writes the chosen path back.
    ''' Any exception raised while preparing or showing the dialog goes to ErrorMessage instead of
    ''' leaving the event handler.
    ''' </summary>
    Private Sub btnPasteAnnoImageFileRef_Click(sender As Object, e As EventArgs) Handles btnPasteAnnoImageFileRef.Click
        Try
            Dim aOpenFileDialog As OpenFileDialog = New OpenFileDialog

            With aOpenFileDialog
                ' For an existing file the bare name is prefilled and InitialDirectory is set to
                ' the file's folder, so the dialog opens where the file is.
                If System.IO.File.Exists(Me.txtPasteAnnoImageFile.Text) Then
                    ' GetFullPath resolves a relative entry against the process's current
                    ' directory before the folder is taken. For example, "stamp.bmp" yields the
                    ' current directory.
                    .InitialDirectory = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(Me.txtPasteAnnoImageFile.Text))
                    .FileName = System.IO.Path.GetFileName(Me.txtPasteAnnoImageFile.Text)
                End If
                ' Checked separately from the file case. An existing path cannot be both a file
                ' and a folder, so at most one branch applies. An empty or nonexistent entry
                ' leaves the dialog's own starting folder.
                If System.IO.Directory.Exists(Me.txtPasteAnnoImageFile.Text) Then
                    .InitialDirectory = Me.txtPasteAnnoImageFile.Text
                End If
                ' Only .bmp files are offered; FilterIndex is 1-based, so 1 selects this single
                ' filter entry.
                .Filter = "BMPファイル(*.bmp)|*.bmp"
                .FilterIndex = 1
            End With

            ' The result of OpenFile is treated as the chosen full path string.
            Dim aFilePath As String = OpenFile(aOpenFileDialog)

            ' A zero-length result leaves the text box unchanged, so an existing entry is not
            ' wiped.
            If aFilePath.Length > 0 Then
                Me.txtPasteAnnoImageFile.Text = aFilePath
            End If

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Creates this panel's controls and nests them inside PanelPasteAnnoImage. PanelPasteAnnoImage
    ''' and SplitContainer1 are referenced here but not created, so both must exist before the call.
    ''' Layout is suspended on every container first, so the many property changes below do not each
    ''' trigger a layout pass; it resumes once the whole tree is built.
    ''' </summary>
    Private Sub CreatePanelPasteAnnoImage()
        Me.Panel164 = New System.Windows.Forms.Panel()
        Me.chkPasteAnnoImageInside = New System.Windows.Forms.CheckBox()
        Me.chkPasteAnnoImageHold = New System.Windows.Forms.CheckBox()
        Me.Panel165 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoImageBasePoint = New System.Windows.Forms.ComboBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Panel166 = New System.Windows.Forms.Panel()
        Me.Panel171 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoImageY = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Panel172 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoImageX = New System.Windows.Forms.TextBox()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Panel162 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoImageFile = New System.Windows.Forms.TextBox()
        Me.Panel60 = New System.Windows.Forms.Panel()
        Me.btnPasteAnnoImageFileRef = New System.Windows.Forms.Button()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Panel61 = New System.Windows.Forms.Panel()
        Me.txtPasteAnnoImagePage = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Panel158 = New System.Windows.Forms.Panel()
        Me.Panel161 = New System.Windows.Forms.Panel()
        Me.cboPasteAnnoImageOpenReference = New System.Windows.Forms.ComboBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.PanelPasteAnnoImage.SuspendLayout()
        Me.Panel164.SuspendLayout()
        Me.Panel165.SuspendLayout()
        Me.Panel166.SuspendLayout()
        Me.Panel171.SuspendLayout()
        Me.Panel172.SuspendLayout()
        Me.Panel162.SuspendLayout()
        Me.Panel60.SuspendLayout()
        Me.Panel61.SuspendLayout()
        Me.Panel158.SuspendLayout()
        Me.Panel161.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelPasteAnnoImage
        '
        Me.PanelPasteAnnoImage.Controls.Add(Me.Panel164)
        ' Add order matters here. Every row is docked Top, and docking lays out the last-added
        ' control first, so the rows stack in reverse of the Add order. Label119 sits at Y 0 (18
        ' high), then Panel158 at 18 (44 high), Panel61 at 62, Panel162 at 99, Panel166 at 136 and
        ' Panel164 at 174, matching the Location values below.
        Me.PanelPasteAnnoImage.Controls.Add(Me.Panel166)
        Me.PanelPasteAnnoImage.Controls.Add(Me.Panel162)
        Me.PanelPasteAnnoImage.Controls.Add(Me.Panel61)
        Me.PanelPasteAnnoImage.Controls.Add(Me.Panel158)
        Me.PanelPasteAnnoImage.Controls.Add(Me.Label119)
        ' Position and size inside SplitContainer1's Panel2. The 589-pixel width is what every
        ' Top-docked row below spans.
        Me.PanelPasteAnnoImage.Location = New System.Drawing.Point(34, 32)
        Me.PanelPasteAnnoImage.Name = "PanelPasteAnnoImage"
        Me.PanelPasteAnnoImage.Size = New System.Drawing.Size(589, 403)
        Me.PanelPasteAnnoImage.TabIndex = 49
        '
        'Panel164
        '
        Me.Panel164.Controls.Add(Me.chkPasteAnnoImageInside)
        ' Only Panel165 is docked in this row. The two check boxes sit at fixed X positions 191
        ' and 315, just right of Panel165's 171-pixel width.
        Me.Panel164.Controls.Add(Me.chkPasteAnnoImageHold)
        Me.Panel164.Controls.Add(Me.Panel165)
        Me.Panel164.Dock = System.Windows.Forms.DockStyle.Top
        ' The two check boxes set no font of their own, so they take this one from Panel164.
        Me.Panel164.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel164.Location = New System.Drawing.Point(0, 174)
        Me.Panel164.Name = "Panel164"
        Me.Panel164.Size = New System.Drawing.Size(589, 38)
        Me.Panel164.TabIndex = 16
        '
        'chkPasteAnnoImageInside
        '
        Me.chkPasteAnnoImageInside.AutoSize = True
        Me.chkPasteAnnoImageInside.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasteAnnoImageInside.Location = New System.Drawing.Point(315, 8)
        Me.chkPasteAnnoImageInside.Name = "chkPasteAnnoImageInside"
        Me.chkPasteAnnoImageInside.Size = New System.Drawing.Size(132, 24)
        ' Tab order is per container, so 20 and 21 put the check boxes after Panel165 (index 0)
        ' within this row.
        Me.chkPasteAnnoImageInside.TabIndex = 21
        Me.chkPasteAnnoImageInside.Text = "ページ内に収める"
        Me.chkPasteAnnoImageInside.UseVisualStyleBackColor = False
        '
        'chkPasteAnnoImageHold
        '
        Me.chkPasteAnnoImageHold.AutoSize = True
        Me.chkPasteAnnoImageHold.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasteAnnoImageHold.Location = New System.Drawing.Point(191, 8)
        Me.chkPasteAnnoImageHold.Name = "chkPasteAnnoImageHold"
        Me.chkPasteAnnoImageHold.Size = New System.Drawing.Size(119, 24)
        Me.chkPasteAnnoImageHold.TabIndex = 20
        Me.chkPasteAnnoImageHold.Text = "位置を固定する"
        Me.chkPasteAnnoImageHold.UseVisualStyleBackColor = False
        '
        'Panel165
        '
        Me.Panel165.Controls.Add(Me.cboPasteAnnoImageBasePoint)
        Me.Panel165.Controls.Add(Me.Label125)
        Me.Panel165.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel165.Location = New System.Drawing.Point(0, 0)
        Me.Panel165.Name = "Panel165"
        ' Top and bottom padding of 5 around the 28-pixel combo fill the 38-pixel row exactly (5 +
        ' 28 + 5).
        Me.Panel165.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel165.Size = New System.Drawing.Size(171, 38)
        Me.Panel165.TabIndex = 0
        '
        'cboPasteAnnoImageBasePoint
        '
        Me.cboPasteAnnoImageBasePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoImageBasePoint.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoImageBasePoint.FormattingEnabled = True
        Me.cboPasteAnnoImageBasePoint.Location = New System.Drawing.Point(101, 5)
        Me.cboPasteAnnoImageBasePoint.Name = "cboPasteAnnoImageBasePoint"
        Me.cboPasteAnnoImageBasePoint.Size = New System.Drawing.Size(70, 28)
        Me.cboPasteAnnoImageBasePoint.TabIndex = 13
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label125.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label125.Location = New System.Drawing.Point(0, 5)
        Me.Label125.Name = "Label125"
        ' The 60-pixel right padding widens the auto-sized label to 95 pixels, keeping the caption
        ' clear of the combo at X 101.
        Me.Label125.Padding = New System.Windows.Forms.Padding(0, 5, 60, 0)
        Me.Label125.Size = New System.Drawing.Size(95, 25)
        Me.Label125.TabIndex = 11
        Me.Label125.Text = "原点"
        '
        'Panel166
        '
        Me.Panel166.Controls.Add(Me.Panel171)
        ' Both children are docked Left. Panel172 was added last, so it docks first at X 0 (210
        ' wide), and Panel171 follows at X 210, which places X before Y.
        Me.Panel166.Controls.Add(Me.Panel172)
        Me.Panel166.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel166.Location = New System.Drawing.Point(0, 136)
        Me.Panel166.Name = "Panel166"
        Me.Panel166.Size = New System.Drawing.Size(589, 38)
        Me.Panel166.TabIndex = 15
        '
        'Panel171
        '
        Me.Panel171.Controls.Add(Me.txtPasteAnnoImageY)
        Me.Panel171.Controls.Add(Me.Label126)
        Me.Panel171.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel171.Location = New System.Drawing.Point(210, 0)
        Me.Panel171.Name = "Panel171"
        ' The 10-pixel left padding puts the Y label at X 10. The text box then starts at 121,
        ' after the 111-wide label.
        Me.Panel171.Padding = New System.Windows.Forms.Padding(10, 5, 0, 5)
        Me.Panel171.Size = New System.Drawing.Size(236, 38)
        Me.Panel171.TabIndex = 2
        '
        'txtPasteAnnoImageY
        '
        Me.txtPasteAnnoImageY.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoImageY.Location = New System.Drawing.Point(121, 5)
        Me.txtPasteAnnoImageY.Name = "txtPasteAnnoImageY"
        Me.txtPasteAnnoImageY.Size = New System.Drawing.Size(109, 27)
        Me.txtPasteAnnoImageY.TabIndex = 12
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label126.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label126.Location = New System.Drawing.Point(10, 5)
        Me.Label126.Name = "Label126"
        Me.Label126.Padding = New System.Windows.Forms.Padding(0, 5, 32, 0)
        Me.Label126.Size = New System.Drawing.Size(111, 25)
        Me.Label126.TabIndex = 11
        Me.Label126.Text = "Y座標(mm)"
        '
        'Panel172
        '
        Me.Panel172.Controls.Add(Me.txtPasteAnnoImageX)
        Me.Panel172.Controls.Add(Me.Label127)
        Me.Panel172.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel172.Location = New System.Drawing.Point(0, 0)
        Me.Panel172.Name = "Panel172"
        Me.Panel172.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Panel172.Size = New System.Drawing.Size(210, 38)
        Me.Panel172.TabIndex = 1
        '
        'txtPasteAnnoImageX
        '
        Me.txtPasteAnnoImageX.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoImageX.Location = New System.Drawing.Point(101, 5)
        Me.txtPasteAnnoImageX.Name = "txtPasteAnnoImageX"
        Me.txtPasteAnnoImageX.Size = New System.Drawing.Size(109, 27)
        Me.txtPasteAnnoImageX.TabIndex = 12
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label127.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label127.Location = New System.Drawing.Point(0, 5)
        Me.Label127.Name = "Label127"
        Me.Label127.Padding = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.Label127.Size = New System.Drawing.Size(95, 25)
        Me.Label127.TabIndex = 11
        Me.Label127.Text = "X座標(mm)"
        '
        'Panel162
        '
        Me.Panel162.Controls.Add(Me.txtPasteAnnoImageFile)
        ' Three docks share this row: Label124 on the Left (110 wide), Panel60 on the Right, and
        ' the text box as Fill. The usable width is 589 minus the 10-pixel right padding, or 579.
        ' Panel60 (68 wide) therefore starts at 579 − 68 = 511, and the text box spans from 110 to
        ' 511, a width of 401.
        Me.Panel162.Controls.Add(Me.Panel60)
        Me.Panel162.Controls.Add(Me.Label124)
        Me.Panel162.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel162.Location = New System.Drawing.Point(0, 99)
        Me.Panel162.Name = "Panel162"
        Me.Panel162.Padding = New System.Windows.Forms.Padding(0, 5, 10, 5)
        Me.Panel162.Size = New System.Drawing.Size(589, 37)
        Me.Panel162.TabIndex = 14
        '
        'txtPasteAnnoImageFile
        '
        Me.txtPasteAnnoImageFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasteAnnoImageFile.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoImageFile.Location = New System.Drawing.Point(110, 5)
        Me.txtPasteAnnoImageFile.Name = "txtPasteAnnoImageFile"
        Me.txtPasteAnnoImageFile.Size = New System.Drawing.Size(401, 27)
        Me.txtPasteAnnoImageFile.TabIndex = 5
        '
        'Panel60
        '
        Me.Panel60.Controls.Add(Me.btnPasteAnnoImageFileRef)
        Me.Panel60.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel60.Location = New System.Drawing.Point(511, 5)
        Me.Panel60.Name = "Panel60"
        ' The 10-pixel left padding leaves a gap between the text box and the button, which sits
        ' at X 10 and is 58 wide.
        Me.Panel60.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel60.Size = New System.Drawing.Size(68, 27)
        Me.Panel60.TabIndex = 7
        '
        'btnPasteAnnoImageFileRef
        '
        Me.btnPasteAnnoImageFileRef.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPasteAnnoImageFileRef.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPasteAnnoImageFileRef.Location = New System.Drawing.Point(10, 0)
        Me.btnPasteAnnoImageFileRef.Name = "btnPasteAnnoImageFileRef"
        Me.btnPasteAnnoImageFileRef.Size = New System.Drawing.Size(58, 27)
        Me.btnPasteAnnoImageFileRef.TabIndex = 0
        Me.btnPasteAnnoImageFileRef.Text = "参照..."
        Me.btnPasteAnnoImageFileRef.UseVisualStyleBackColor = True
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label124.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label124.Location = New System.Drawing.Point(0, 5)
        Me.Label124.Name = "Label124"
        Me.Label124.Padding = New System.Windows.Forms.Padding(0, 4, 23, 5)
        Me.Label124.Size = New System.Drawing.Size(110, 29)
        Me.Label124.TabIndex = 6
        Me.Label124.Text = "画像ファイル"
        '
        'Panel61
        '
        Me.Panel61.Controls.Add(Me.txtPasteAnnoImagePage)
        Me.Panel61.Controls.Add(Me.Label118)
        Me.Panel61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel61.Location = New System.Drawing.Point(0, 62)
        Me.Panel61.Name = "Panel61"
        Me.Panel61.Padding = New System.Windows.Forms.Padding(0, 5, 10, 5)
        Me.Panel61.Size = New System.Drawing.Size(589, 37)
        Me.Panel61.TabIndex = 13
        '
        'txtPasteAnnoImagePage
        '
        Me.txtPasteAnnoImagePage.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPasteAnnoImagePage.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPasteAnnoImagePage.Location = New System.Drawing.Point(110, 5)
        Me.txtPasteAnnoImagePage.Name = "txtPasteAnnoImagePage"
        Me.txtPasteAnnoImagePage.Size = New System.Drawing.Size(469, 27)
        Me.txtPasteAnnoImagePage.TabIndex = 5
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label118.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label118.Location = New System.Drawing.Point(0, 5)
        Me.Label118.Name = "Label118"
        Me.Label118.Padding = New System.Windows.Forms.Padding(0, 4, 62, 5)
        Me.Label118.Size = New System.Drawing.Size(110, 29)
        Me.Label118.TabIndex = 6
        Me.Label118.Text = "ページ"
        '
        'Panel158
        '
        Me.Panel158.AutoSize = True
        Me.Panel158.Controls.Add(Me.Panel161)
        Me.Panel158.Controls.Add(Me.Label120)
        Me.Panel158.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel158.Location = New System.Drawing.Point(0, 18)
        Me.Panel158.Name = "Panel158"
        Me.Panel158.Padding = New System.Windows.Forms.Padding(0, 10, 10, 0)
        Me.Panel158.Size = New System.Drawing.Size(589, 44)
        Me.Panel158.TabIndex = 12
        '
        'Panel161
        '
        Me.Panel161.Controls.Add(Me.cboPasteAnnoImageOpenReference)
        ' Label120 takes the Left side of this row, so the Top dock starts at X 110 and spans the
        ' remaining 469 pixels.
        Me.Panel161.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel161.Location = New System.Drawing.Point(110, 10)
        Me.Panel161.Name = "Panel161"
        Me.Panel161.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel161.Size = New System.Drawing.Size(469, 34)
        Me.Panel161.TabIndex = 5
        '
        'cboPasteAnnoImageOpenReference
        '
        Me.cboPasteAnnoImageOpenReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboPasteAnnoImageOpenReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPasteAnnoImageOpenReference.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboPasteAnnoImageOpenReference.FormattingEnabled = True
        Me.cboPasteAnnoImageOpenReference.Location = New System.Drawing.Point(0, 0)
        Me.cboPasteAnnoImageOpenReference.Name = "cboPasteAnnoImageOpenReference"
        Me.cboPasteAnnoImageOpenReference.Size = New System.Drawing.Size(469, 28)
        Me.cboPasteAnnoImageOpenReference.TabIndex = 2
        '
        'Label120
        '
        Me.Label120.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label120.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label120.Location = New System.Drawing.Point(0, 10)
        Me.Label120.Name = "Label120"
        Me.Label120.Padding = New System.Windows.Forms.Padding(0, 4, 10, 5)
        Me.Label120.Size = New System.Drawing.Size(110, 34)
        Me.Label120.TabIndex = 4
        Me.Label120.Text = "オープン処理名"
        '
        'Label119
        '
        Me.Label119.BackColor = System.Drawing.Color.Gray
        Me.Label119.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label119.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label119.Location = New System.Drawing.Point(0, 0)
        Me.Label119.Name = "Label119"
        Me.Label119.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label119.Size = New System.Drawing.Size(589, 18)
        Me.Label119.TabIndex = 11
        Me.Label119.Text = "アノテーション貼り付け(画像)"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelPasteAnnoImage)
        ' Layout resumes from the outer panel inward. ResumeLayout(False) does not lay out at
        ' once; the PerformLayout calls that follow apply the pending layout for those containers.
        Me.PanelPasteAnnoImage.ResumeLayout(False)
        Me.PanelPasteAnnoImage.PerformLayout()
        Me.Panel164.ResumeLayout(False)
        Me.Panel164.PerformLayout()
        Me.Panel165.ResumeLayout(False)
        Me.Panel165.PerformLayout()
        Me.Panel166.ResumeLayout(False)
        Me.Panel171.ResumeLayout(False)
        Me.Panel171.PerformLayout()
        Me.Panel172.ResumeLayout(False)
        Me.Panel172.PerformLayout()
        Me.Panel162.ResumeLayout(False)
        Me.Panel162.PerformLayout()
        Me.Panel60.ResumeLayout(False)
        Me.Panel61.ResumeLayout(False)
        Me.Panel61.PerformLayout()
        Me.Panel158.ResumeLayout(False)
        Me.Panel161.ResumeLayout(False)
        ' The form's own layout resumes last, pairing with the Me.SuspendLayout call made before
        ' any child was attached.
        Me.ResumeLayout(False)

    End Sub
End Class

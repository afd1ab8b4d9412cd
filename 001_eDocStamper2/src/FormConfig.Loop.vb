' Builds and initializes the settings controls for two loop-type steps in the FormConfig dialog:
' one loops over a list of files and one loops over the pages of an Xdw document. CreatePanelLoop
' creates and lays out the file-loop controls in code and places them in the right-hand split
' panel. It has to run before InitializeControlOnLoopFileType, because that method uses the
' controls it creates. Both initializers ask mTreeCtrl for step names of a given tag type under
' the selected node's parent, fill the combo boxes, and reset the other inputs to defaults. Both
' read mAddProcRefName to preselect an existing reference.
Imports System.Text.RegularExpressions
Imports eDocStamper2Lib
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "「FormConfig_InitializeControlOnLoopFileType」で使用するコントロール"
    ''' <summary>
    ''' Tree helper that both initializers query for the names of steps of a given tag type,
    ''' starting from a node's parent.
    ''' </summary>
    Private WithEvents mTreeCtrl As TreeAndPanelContorlForTreeDBClass
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on chkLoopFileSort_CheckedChanged binds when
    ''' CreatePanelLoop assigns the new CheckBox.
    ''' </summary>
    Private WithEvents chkLoopFileSort As CheckBox
#End Region

#Region "「FormConfig_InitializeControlOnLoopFileType」で使用するサブルーチン"
    ''' <summary>
    ''' Fills cboLoopTarget with the fixed "MainFileList" entry first, then each "SearchFileType"
    ''' name found from vNode.Parent, so the main list is always an option even when no search step
    ''' exists. It then sets the sort, stop-condition and error options to their defaults.
    ''' </summary>
    Private Sub InitializeControlOnLoopFileType(ByRef vNode As TreeNode)
        Dim EnumerateTypes As New ArrayList

        mTreeCtrl.FindTagEnumerateNames("SearchFileType", vNode.Parent, EnumerateTypes)
        Dim FileList As New ComboBoxClass(cboLoopTarget)
        FileList.AddItem("MainFileList", "メイン画面のファイルリスト")
        For Each vType As String In EnumerateTypes
            FileList.AddItem(vType)
        Next
        ' Nothing is passed so no item is selected by value here; the selection is set just below.
        FileList.BindData(Nothing, ComboBoxClass.SelectType.Value)
        ' An empty reference means a new step, which defaults to the main file list. Otherwise the
        ' pattern captures the text between the first "(" and the last ")" because .+ is greedy,
        ' and that text is matched against the displayed items.
        If mAddProcRefName = "" Then
            cboLoopTarget.SelectedValue = "MainFileList"
        Else
            cboLoopTarget.Text = CommonLibClass.GetStringWithRegEx(mAddProcRefName, "\((.+)\)", RegexOptions.None)
        End If

        FileList = Nothing


        ' Each entry pairs a stored value with its displayed Japanese text; BindData("File",
        ' Value) selects the entry whose value is "File".
        Dim SortTarget As New ComboBoxClass(cboLoopFileSortTarget)
        SortTarget.AddItem("File", "ファイル")
        SortTarget.AddItem("FullPath", "フルパス")
        SortTarget.AddItem("UpdateDate", "更新日")
        SortTarget.AddItem("CreateDate", "作成日")
        SortTarget.BindData("File", ComboBoxClass.SelectType.Value)

        ' Defaults the order to the entry whose value is "Ascending".
        Dim SortOrder As New ComboBoxClass(cboLoopFileSortOrder)
        SortOrder.AddItem("Ascending", "昇順")
        SortOrder.AddItem("Descending", "降順")
        SortOrder.BindData("Ascending", ComboBoxClass.SelectType.Value)

        ' Setting Checked to False raises CheckedChanged only when the value actually changes, so
        ' the handler is called directly to make sure Panel40 ends up disabled even if the box was
        ' already unchecked.
        chkLoopFileSort.Checked = False
        chkLoopFileSort_CheckedChanged(Nothing, Nothing)

        ' Clears the stop condition and unchecks the abort-on-error option so values from a
        ' previously edited step do not carry over.
        txtLoopFileUntil.Text = ""

        chkLoopFileErrCatch.Checked = False
    End Sub

    ''' <summary>
    ''' Enables the sort target and order controls in Panel40 only while sorting is checked. sender
    ''' and e are not read, which lets the initializer call it with Nothing.
    ''' </summary>
    Private Sub chkLoopFileSort_CheckedChanged(sender As Object, e As EventArgs) Handles chkLoopFileSort.CheckedChanged

        Try
            If chkLoopFileSort.Checked Then
                Panel40.Enabled = True
            Else
                Panel40.Enabled = False
            End If

        Catch ex As Exception
            ' Any exception is reported through ErrorMessage and not rethrown, so a failure here
            ' does not stop the form.
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the file-loop controls in code. Layout is suspended on every container before
    ''' docking is set and resumed at the end, so docking is computed once per container. PanelLoop
    ''' is not instantiated here, so it must already hold a panel when this runs.
    ''' </summary>
    Private Sub CreatePanelLoop()
        PanelLoopFileList = New System.Windows.Forms.Panel()
        chkLoopFileErrCatch = New System.Windows.Forms.CheckBox()
        Panel155 = New System.Windows.Forms.Panel()
        txtLoopFileUntil = New System.Windows.Forms.TextBox()
        Label123 = New System.Windows.Forms.Label()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        Panel40 = New System.Windows.Forms.Panel()
        cboLoopFileSortOrder = New System.Windows.Forms.ComboBox()
        Label10 = New System.Windows.Forms.Label()
        cboLoopFileSortTarget = New System.Windows.Forms.ComboBox()
        Label9 = New System.Windows.Forms.Label()
        chkLoopFileSort = New System.Windows.Forms.CheckBox()
        Panel9 = New System.Windows.Forms.Panel()
        cboLoopTarget = New System.Windows.Forms.ComboBox()
        Label12 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        PanelLoop.SuspendLayout()
        PanelLoopFileList.SuspendLayout()
        Panel155.SuspendLayout()
        GroupBox2.SuspendLayout()
        Panel40.SuspendLayout()
        Panel9.SuspendLayout()
        SuspendLayout()
        '
        'PanelLoop
        '
        PanelLoop.Controls.Add(PanelLoopFileList)
        ' Docked controls are laid out from the last added to the first, so Label2 takes the top
        ' 18 pixels and PanelLoopFileList fills the rest: 326 - 18 = 308 high at y 18.
        PanelLoop.Controls.Add(Label2)
        PanelLoop.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        PanelLoop.Location = New System.Drawing.Point(12, 28)
        PanelLoop.Name = "PanelLoop"
        PanelLoop.Size = New System.Drawing.Size(493, 326)
        PanelLoop.TabIndex = 40
        '
        'PanelLoopFileList
        '
        PanelLoopFileList.Controls.Add(chkLoopFileErrCatch)
        ' Because the last added control docks first, the Top-docked children stack as Panel9 (y
        ' 0), GroupBox2 (y 42), Panel155 (y 103), then chkLoopFileErrCatch (y 142).
        PanelLoopFileList.Controls.Add(Panel155)
        PanelLoopFileList.Controls.Add(GroupBox2)
        PanelLoopFileList.Controls.Add(Panel9)
        PanelLoopFileList.Dock = DockStyle.Fill
        PanelLoopFileList.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        PanelLoopFileList.Location = New System.Drawing.Point(0, 18)
        PanelLoopFileList.Name = "PanelLoopFileList"
        ' The 5-pixel left and right padding makes each docked child 493 - 10 = 483 wide.
        PanelLoopFileList.Padding = New Padding(5, 0, 5, 0)
        PanelLoopFileList.Size = New System.Drawing.Size(493, 308)
        PanelLoopFileList.TabIndex = 12
        '
        'chkLoopFileErrCatch
        '
        chkLoopFileErrCatch.AutoSize = True
        chkLoopFileErrCatch.Dock = DockStyle.Top
        chkLoopFileErrCatch.Location = New System.Drawing.Point(5, 142)
        chkLoopFileErrCatch.Name = "chkLoopFileErrCatch"
        chkLoopFileErrCatch.Padding = New Padding(8, 0, 0, 0)
        chkLoopFileErrCatch.Size = New System.Drawing.Size(483, 24)
        chkLoopFileErrCatch.TabIndex = 8
        chkLoopFileErrCatch.Text = "エラー発生時にループを中止する"
        chkLoopFileErrCatch.UseVisualStyleBackColor = True
        '
        'Panel155
        '
        Panel155.Controls.Add(txtLoopFileUntil)
        Panel155.Controls.Add(Label123)
        Panel155.Dock = DockStyle.Top
        Panel155.Location = New System.Drawing.Point(5, 103)
        Panel155.Name = "Panel155"
        Panel155.Padding = New Padding(5)
        Panel155.Size = New System.Drawing.Size(483, 39)
        Panel155.TabIndex = 7
        '
        'txtLoopFileUntil
        '
        txtLoopFileUntil.Dock = DockStyle.Fill
        txtLoopFileUntil.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        txtLoopFileUntil.Location = New System.Drawing.Point(69, 5)
        txtLoopFileUntil.Name = "txtLoopFileUntil"
        txtLoopFileUntil.Size = New System.Drawing.Size(409, 27)
        txtLoopFileUntil.TabIndex = 3
        '
        'Label123
        '
        Label123.AutoSize = True
        Label123.Dock = DockStyle.Left
        Label123.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Label123.Location = New System.Drawing.Point(5, 5)
        Label123.Name = "Label123"
        Label123.Padding = New Padding(0, 4, 3, 0)
        Label123.Size = New System.Drawing.Size(64, 24)
        Label123.TabIndex = 5
        Label123.Text = "中断条件"
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(Panel40)
        ' chkLoopFileSort is not docked. It sits at (8, 0) on the group box edge, and GroupBox2
        ' has no Text of its own, while Panel40 docks below it at y 23.
        GroupBox2.Controls.Add(chkLoopFileSort)
        GroupBox2.Dock = DockStyle.Top
        GroupBox2.Location = New System.Drawing.Point(5, 42)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(483, 61)
        GroupBox2.TabIndex = 6
        GroupBox2.TabStop = False
        '
        'Panel40
        '
        Panel40.Controls.Add(cboLoopFileSortOrder)
        Panel40.Controls.Add(Label10)
        Panel40.Controls.Add(cboLoopFileSortTarget)
        Panel40.Controls.Add(Label9)
        Panel40.Dock = DockStyle.Top
        Panel40.Location = New System.Drawing.Point(3, 23)
        Panel40.Name = "Panel40"
        Panel40.Padding = New Padding(10, 5, 10, 5)
        Panel40.Size = New System.Drawing.Size(477, 36)
        Panel40.TabIndex = 14
        '
        'cboLoopFileSortOrder
        '
        cboLoopFileSortOrder.Dock = DockStyle.Left
        cboLoopFileSortOrder.DropDownStyle = ComboBoxStyle.DropDownList
        cboLoopFileSortOrder.FormattingEnabled = True
        cboLoopFileSortOrder.Location = New System.Drawing.Point(299, 5)
        cboLoopFileSortOrder.Name = "cboLoopFileSortOrder"
        cboLoopFileSortOrder.Size = New System.Drawing.Size(79, 28)
        cboLoopFileSortOrder.TabIndex = 9
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Dock = DockStyle.Left
        Label10.Location = New System.Drawing.Point(233, 5)
        Label10.Name = "Label10"
        Label10.Padding = New Padding(5, 4, 0, 0)
        Label10.Size = New System.Drawing.Size(66, 24)
        Label10.TabIndex = 8
        Label10.Text = "並び変え"
        '
        'cboLoopFileSortTarget
        '
        cboLoopFileSortTarget.Dock = DockStyle.Left
        cboLoopFileSortTarget.DropDownStyle = ComboBoxStyle.DropDownList
        cboLoopFileSortTarget.FormattingEnabled = True
        cboLoopFileSortTarget.Location = New System.Drawing.Point(45, 5)
        cboLoopFileSortTarget.Name = "cboLoopFileSortTarget"
        cboLoopFileSortTarget.Size = New System.Drawing.Size(188, 28)
        cboLoopFileSortTarget.TabIndex = 8
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Dock = DockStyle.Left
        Label9.Location = New System.Drawing.Point(10, 5)
        Label9.Name = "Label9"
        Label9.Padding = New Padding(0, 4, 0, 0)
        Label9.Size = New System.Drawing.Size(35, 24)
        Label9.TabIndex = 1
        Label9.Text = "対象"
        '
        'chkLoopFileSort
        '
        chkLoopFileSort.AutoSize = True
        chkLoopFileSort.Location = New System.Drawing.Point(8, 0)
        chkLoopFileSort.Name = "chkLoopFileSort"
        chkLoopFileSort.Size = New System.Drawing.Size(184, 24)
        chkLoopFileSort.TabIndex = 7
        chkLoopFileSort.Text = "ファイルの並び替えを行う"
        chkLoopFileSort.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Panel9.Controls.Add(cboLoopTarget)
        Panel9.Controls.Add(Label12)
        Panel9.Dock = DockStyle.Top
        Panel9.Location = New System.Drawing.Point(5, 0)
        Panel9.Name = "Panel9"
        Panel9.Padding = New Padding(10, 10, 10, 5)
        Panel9.Size = New System.Drawing.Size(483, 42)
        Panel9.TabIndex = 5
        '
        'cboLoopTarget
        '
        cboLoopTarget.Dock = DockStyle.Fill
        cboLoopTarget.DropDownStyle = ComboBoxStyle.DropDownList
        cboLoopTarget.FormattingEnabled = True
        cboLoopTarget.Location = New System.Drawing.Point(97, 10)
        cboLoopTarget.Name = "cboLoopTarget"
        cboLoopTarget.Size = New System.Drawing.Size(376, 28)
        cboLoopTarget.TabIndex = 1
        '
        'Label12
        '
        Label12.AutoSize = True
        Label12.Dock = DockStyle.Left
        Label12.Location = New System.Drawing.Point(10, 10)
        Label12.Name = "Label12"
        Label12.Padding = New Padding(0, 4, 0, 0)
        Label12.Size = New System.Drawing.Size(87, 24)
        Label12.TabIndex = 9
        Label12.Text = "繰り返し対象"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.Gray
        Label2.Dock = DockStyle.Top
        Label2.Location = New System.Drawing.Point(0, 0)
        Label2.Name = "Label2"
        Label2.Padding = New Padding(5, 0, 0, 0)
        Label2.Size = New System.Drawing.Size(493, 18)
        Label2.TabIndex = 13
        Label2.Text = "ファイルの繰り返し処理"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1.Panel2
        '
        SplitContainer1.Panel2.Controls.Add(PanelLoop)
        ' PanelLoop is attached to SplitContainer1.Panel2 before layouts resume. Each
        ' ResumeLayout(False) followed by PerformLayout then applies the docking that was deferred
        ' for that container.
        PanelLoop.ResumeLayout(False)
        PanelLoopFileList.ResumeLayout(False)
        PanelLoopFileList.PerformLayout()
        Panel155.ResumeLayout(False)
        Panel155.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        Panel40.ResumeLayout(False)
        Panel40.PerformLayout()
        Panel9.ResumeLayout(False)
        Panel9.PerformLayout()
        ResumeLayout(False)

    End Sub
#End Region

#Region "「FormConfig_InitializeControlOnLoopXdwPageType」で使用するコントロール"
    ''' <summary>
    ''' Declared WithEvents like chkLoopFileSort, so any Handles clause for it binds when the field
    ''' is assigned.
    ''' </summary>
    Private WithEvents chkLoopXdwPageErrCatch As CheckBox
#End Region

    ''' <summary>
    ''' Lists only the "OpenXdwType" names found from vNode.Parent. There is no fixed first entry as
    ''' in the file loop, so the combo is empty when no such step exists.
    ''' </summary>
    Private Sub InitializeControlOnLoopXdwPageType(ByRef vNode As TreeNode)
        Dim EnumerateTypes As New ArrayList
        mTreeCtrl.FindTagEnumerateNames("OpenXdwType", vNode.Parent, EnumerateTypes)
        Dim XdwList As New ComboBoxClass(cboLoopXdwPageOpenReference)
        For Each vType As String In EnumerateTypes
            XdwList.AddItem(vType)
        Next
        XdwList.BindData(Nothing, ComboBoxClass.SelectType.Value)

        ' Only an existing reference is preselected, again taking the text inside the outer
        ' parentheses. For a new step the combo keeps whatever state BindData(Nothing, ...) left
        ' it in.
        If mAddProcRefName <> "" Then
            cboLoopXdwPageOpenReference.Text = CommonLibClass.GetStringWithRegEx(mAddProcRefName, "\((.+)\)", RegexOptions.None)
        End If


        XdwList = Nothing

        ' Page direction defaults to the entry with value "Normal", shown as starting from the
        ' first page.
        Dim XdwDirection As New ComboBoxClass(cboLoopXdwPageDirection)
        XdwDirection.AddItem("Normal", "先頭から")
        XdwDirection.AddItem("Reverse", "末尾から")
        XdwDirection.BindData("Normal", ComboBoxClass.SelectType.Value)

        ' Clears the stop condition and the abort-on-error option so each new page-loop step
        ' starts from defaults.
        txtLoopXdwPageUntil.Text = ""

        chkLoopXdwPageErrCatch.Checked = False
    End Sub

End Class

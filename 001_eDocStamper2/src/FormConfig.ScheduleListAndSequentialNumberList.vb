' Builds two settings panels and handles their add buttons: one for schedules and one for
' sequential numbers. Each Create method wires the same control tree: a gray title label, a panel
' with the add button and a panel with a hint label, all docked to the top. It then hosts the
' outer panel in SplitContainer1.Panel2. Each button handler calls AddSchedule or
' AddSequentialNumber, and any exception goes to ErrorMessage. The outer panels and
' SplitContainer1 must already exist before either Create method runs, because both methods call
' members on them straight away.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Try/Catch stops an exception from AddSchedule from leaving the Click handler.
    ''' ErrorMessage reports it instead, and the form stays usable.
    ''' </summary>
    Private Sub btnScheduleListAddSchedule_Click(sender As Object, e As EventArgs) Handles btnScheduleListAddSchedule.Click
        Try
            AddSchedule()
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the children are created here. PanelScheduleList itself is used but never instantiated,
    ''' so calling this first throws a NullReferenceException on SuspendLayout.
    ''' </summary>
    Private Sub CreatePanelScheduleList()

        Me.Label58 = New System.Windows.Forms.Label()
        Me.btnScheduleListAddSchedule = New System.Windows.Forms.Button()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ScheduleListPanel2 = New System.Windows.Forms.Panel()
        Me.ScheduleListPanel1 = New System.Windows.Forms.Panel()
        ' Layout is suspended on every container that is being filled, so the many property
        ' changes below do not each trigger a layout pass. Each call here is paired with a
        ' ResumeLayout at the end of the method.
        Me.PanelScheduleList.SuspendLayout()
        Me.ScheduleListPanel2.SuspendLayout()
        Me.ScheduleListPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelScheduleList
        '
        Me.PanelScheduleList.Controls.Add(Me.ScheduleListPanel2)
        ' Top-docked siblings are laid out starting from the last one added. Label59 is added
        ' last, so it takes the top strip at y=0. ScheduleListPanel1 sits below it at y=18, and
        ' ScheduleListPanel2 starts at 18+55=73. Changing the Add order reorders the strips.
        Me.PanelScheduleList.Controls.Add(Me.ScheduleListPanel1)
        Me.PanelScheduleList.Controls.Add(Me.Label59)
        Me.PanelScheduleList.Location = New System.Drawing.Point(12, 27)
        Me.PanelScheduleList.Name = "PanelScheduleList"
        Me.PanelScheduleList.Size = New System.Drawing.Size(513, 229)
        Me.PanelScheduleList.TabIndex = 42
        '
        'Label58
        '
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label58.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' The location (10,10) and width 493 follow from the Padding of 10 on ScheduleListPanel2:
        ' 513 - 10 - 10 = 493.
        Me.Label58.Location = New System.Drawing.Point(10, 10)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(493, 45)
        Me.Label58.TabIndex = 13
        Me.Label58.Text = "ツリーのノードの右クリックメニューからもスケジュールを追加できます。"
        '
        'btnScheduleListAddSchedule
        '
        Me.btnScheduleListAddSchedule.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' The button is not docked, so it keeps this fixed offset inside the 55-pixel-high
        ' ScheduleListPanel1.
        Me.btnScheduleListAddSchedule.Location = New System.Drawing.Point(14, 15)
        Me.btnScheduleListAddSchedule.Name = "btnScheduleListAddSchedule"
        Me.btnScheduleListAddSchedule.Size = New System.Drawing.Size(150, 28)
        Me.btnScheduleListAddSchedule.TabIndex = 12
        Me.btnScheduleListAddSchedule.Text = "スケジュールの追加"
        Me.btnScheduleListAddSchedule.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Gray
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label59.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label59.Location = New System.Drawing.Point(0, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label59.Size = New System.Drawing.Size(513, 18)
        Me.Label59.TabIndex = 11
        Me.Label59.Text = "スケジュール設定"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScheduleListPanel2
        '
        Me.ScheduleListPanel2.Controls.Add(Me.Label58)
        Me.ScheduleListPanel2.Dock = System.Windows.Forms.DockStyle.Top
        ' This value matches the docked result of 18 + 55. Docking recomputes it anyway once
        ' layout resumes.
        Me.ScheduleListPanel2.Location = New System.Drawing.Point(0, 73)
        Me.ScheduleListPanel2.Name = "ScheduleListPanel2"
        Me.ScheduleListPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.ScheduleListPanel2.Size = New System.Drawing.Size(513, 69)
        Me.ScheduleListPanel2.TabIndex = 18
        '
        'ScheduleListPanel1
        '
        Me.ScheduleListPanel1.Controls.Add(Me.btnScheduleListAddSchedule)
        Me.ScheduleListPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ScheduleListPanel1.Location = New System.Drawing.Point(0, 18)
        Me.ScheduleListPanel1.Name = "ScheduleListPanel1"
        Me.ScheduleListPanel1.Size = New System.Drawing.Size(513, 55)
        Me.ScheduleListPanel1.TabIndex = 17
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelScheduleList)
        ' Passing False resumes layout without forcing an immediate pass. The pending layout runs
        ' on the next layout event, such as when the form is shown.
        Me.PanelScheduleList.ResumeLayout(False)
        Me.ScheduleListPanel2.ResumeLayout(False)
        Me.ScheduleListPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Mirrors the schedule handler. A failure in AddSequentialNumber is reported through
    ''' ErrorMessage instead of escaping the event.
    ''' </summary>
    Private Sub btnSequentialNumberListAddSequentialNumber_Click(sender As Object, e As EventArgs) Handles btnSequentialNumberListAddSequentialNumber.Click
        Try
            AddSequentialNumber()
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the sequential-number list panel in the same layout as CreatePanelScheduleList: a
    ''' title bar, the add button and a hint. PanelSequentialNumberList comes from CreatePanel.
    ''' </summary>
    Private Sub CreatePanelSequentialNumberList()

        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSequentialNumberListAddSequentialNumber = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.SequentialNumberListPanel2 = New System.Windows.Forms.Panel()
        Me.SequentialNumberListPanel1 = New System.Windows.Forms.Panel()
        ' This panel must already exist, as in the schedule version, or SuspendLayout throws.
        Me.PanelSequentialNumberList.SuspendLayout()
        Me.SequentialNumberListPanel2.SuspendLayout()
        Me.SequentialNumberListPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSequentialNumberList
        '
        Me.PanelSequentialNumberList.Controls.Add(Me.SequentialNumberListPanel2)
        ' The same docking order applies as in the schedule panel. Label24 is added last and lands
        ' at y=0, SequentialNumberListPanel1 at y=18 and SequentialNumberListPanel2 at y=73.
        Me.PanelSequentialNumberList.Controls.Add(Me.SequentialNumberListPanel1)
        Me.PanelSequentialNumberList.Controls.Add(Me.Label24)
        Me.PanelSequentialNumberList.Location = New System.Drawing.Point(12, 27)
        Me.PanelSequentialNumberList.Name = "PanelSequentialNumberList"
        Me.PanelSequentialNumberList.Size = New System.Drawing.Size(513, 229)
        ' The location and size are identical to PanelScheduleList, and both go into
        ' SplitContainer1.Panel2, so the two panels occupy the same area of that container.
        Me.PanelSequentialNumberList.TabIndex = 43
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ' The inset comes from the 10-pixel padding of SequentialNumberListPanel2, giving a width
        ' of 513 - 20 = 493.
        Me.Label3.Location = New System.Drawing.Point(10, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(493, 45)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "ツリーのノードの右クリックメニューからも連番を追加できます。"
        '
        'btnSequentialNumberListAddSequentialNumber
        '
        Me.btnSequentialNumberListAddSequentialNumber.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSequentialNumberListAddSequentialNumber.Location = New System.Drawing.Point(14, 15)
        Me.btnSequentialNumberListAddSequentialNumber.Name = "btnSequentialNumberListAddSequentialNumber"
        Me.btnSequentialNumberListAddSequentialNumber.Size = New System.Drawing.Size(150, 28)
        Me.btnSequentialNumberListAddSequentialNumber.TabIndex = 12
        Me.btnSequentialNumberListAddSequentialNumber.Text = "連番の追加"
        Me.btnSequentialNumberListAddSequentialNumber.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Gray
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label24.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label24.Size = New System.Drawing.Size(513, 18)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "連番設定"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SequentialNumberListPanel2
        '
        Me.SequentialNumberListPanel2.Controls.Add(Me.Label3)
        Me.SequentialNumberListPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.SequentialNumberListPanel2.Location = New System.Drawing.Point(0, 73)
        Me.SequentialNumberListPanel2.Name = "SequentialNumberListPanel2"
        Me.SequentialNumberListPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.SequentialNumberListPanel2.Size = New System.Drawing.Size(513, 69)
        Me.SequentialNumberListPanel2.TabIndex = 18
        '
        'SequentialNumberListPanel1
        '
        Me.SequentialNumberListPanel1.Controls.Add(Me.btnSequentialNumberListAddSequentialNumber)
        ' With 18 + 55 + 69 = 142 pixels of docked content, 87 of the outer panel's 229 pixels
        ' stay empty below the hint.
        Me.SequentialNumberListPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SequentialNumberListPanel1.Location = New System.Drawing.Point(0, 18)
        Me.SequentialNumberListPanel1.Name = "SequentialNumberListPanel1"
        Me.SequentialNumberListPanel1.Size = New System.Drawing.Size(513, 55)
        Me.SequentialNumberListPanel1.TabIndex = 17
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelSequentialNumberList)
        ' ResumeLayout(False) on each container defers the layout pass, as in the schedule method.
        Me.PanelSequentialNumberList.ResumeLayout(False)
        Me.SequentialNumberListPanel2.ResumeLayout(False)
        Me.SequentialNumberListPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

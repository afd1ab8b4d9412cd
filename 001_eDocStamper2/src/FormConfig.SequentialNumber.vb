' Drives the sequential-number page of the configuration form. It sets initial control values,
' shows the one option panel that matches the chosen reset mode, and edits a list of reset rules.
' Adding a rule reads the checked radio button and its timing input, validates them, and hands a
' row to a ListViewMessage registered on a MessageControlClass. Selecting a row runs the reverse
' path, checking the radio button again and refilling the timing input. The column keys "Unit" and
' "Timing" created by the initializer are what the add and select handlers look up, so the
' initializer must run before either.
Imports System.IO
Imports eDocStamper2Lib

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    Private Sub InitializeControlOnSequentialNumberType(ByRef vNode As TreeNode)
        ' Clear removes both the items and the columns, so the columns are rebuilt on each call;
        ' their Name values are the keys later used by SubItems("Timing") and by NameOfMessage
        ' "Unit".
        With livSeqNumberReset
            .Clear()
            With .Columns.Add("単位")
                .Name = "Unit"
                .Width = 160
                .TextAlign = HorizontalAlignment.Left
            End With
            With .Columns.Add("タイミング")
                .Name = "Timing"
                .Width = 80
                .TextAlign = HorizontalAlignment.Left
            End With
        End With

        ' Each month item stores its number as the value and a label as the text; BindData selects
        ' by value, so "1" preselects the first month.
        With New ComboBoxClass(Me.cboSeqNumberResetYearInMonth)
            .AddItem("1", "1月")
            .AddItem("2", "2月")
            .AddItem("3", "3月")
            .AddItem("4", "4月")
            .AddItem("5", "5月")
            .AddItem("6", "6月")
            .AddItem("7", "7月")
            .AddItem("8", "8月")
            .AddItem("9", "9月")
            .AddItem("10", "10月")
            .AddItem("11", "11月")
            .AddItem("12", "12月")
            .BindData("1", ComboBoxClass.SelectType.Value)
        End With

        Me.txtSeqNumber.Text = "1"
        Me.txtSeqNumberStep.Text = "1"
        Me.txtSeqNumberInit.Text = "1"
        Me.txtSeqNumberLimit.Text = ""
        Me.txtSeqNumberResetMonthInDay.Text = "1"
        Me.chkSeqNumberZeroPadding.Checked = False
        Me.txtSeqNumberLength.Text = ""
        Me.chkSeqNumberShare.Checked = False
        Me.txtSeqNumberShareFilePath.Text = ""
        Me.rdoSeqNumberResetYear.Checked = True
        ' Setting Checked raises CheckedChanged only when the state changes, so the handler is
        ' also called directly to sync the panels when the button was already checked. It casts
        ' sender to RadioButton, so the real control is passed here, while the two checkbox
        ' handlers ignore sender and accept Nothing.
        Call Me.rdoSeqNumberResetYear_CheckedChanged(Me.rdoSeqNumberResetYear, Nothing)
        Call Me.chkSeqNumberShare_CheckedChanged(Nothing, Nothing)
        Call Me.chkSeqNumberZeroPadding_CheckedChanged(Nothing, Nothing)
        Me.txtSeqNumberLastResetDay.Text = ""
        ' The splitter is sized while tab 1 is selected, and tab 0 is selected again afterwards.
        Me.tabSeqNumber.SelectedIndex = 1
        Me.tabSeqNumber.Refresh()
        ' SplitContainer throws when a SplitterDistance or minimum size does not fit its current
        ' size; the exception is swallowed so the form still opens with the splitter's existing
        ' sizes.
        Try
            With Me.splitSeqNumber
                .Panel1MinSize = 100
                .SplitterDistance = 120
                .Panel2MinSize = 180
            End With
        Catch ex As Exception
            '正常処理
        End Try
        Me.tabSeqNumber.SelectedIndex = 0
        Me.tabSeqNumber.Refresh()
    End Sub
    Private Sub rdoSeqNumberResetYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSeqNumberResetYear.CheckedChanged
        Try
            ' All panels are hidden first. CheckedChanged fires for the button losing its check as
            ' well as for the one gaining it, and the Checked test lets only the newly checked
            ' mode show its panel.
            Call ResetPanelVisible(False)
            If DirectCast(sender, RadioButton).Checked Then
                Me.PanelSeqNumberResetYear.Visible = True
            End If
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub rdoSeqNumberResetMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSeqNumberResetMonth.CheckedChanged
        Try
            Call ResetPanelVisible(False)
            If DirectCast(sender, RadioButton).Checked Then
                Me.PanelSeqNumberResetMonth.Visible = True
            End If
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub rdoSeqNumberResetDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSeqNumberResetDay.CheckedChanged
        Try
            ' The per-day mode has no panel, so choosing it leaves all three panels hidden.
            Call ResetPanelVisible(False)
            '日毎の場合、Visibleは何もしない。
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub rdoSeqNumberDesignation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSeqNumberDesignation.CheckedChanged
        Try
            Call ResetPanelVisible(False)
            If DirectCast(sender, RadioButton).Checked Then
                Me.PanelSeqNumberResetDesignation.Visible = True
            End If
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub ResetPanelVisible(ByVal aValue As Boolean)
        Try
            Me.PanelSeqNumberResetYear.Visible = aValue
            Me.PanelSeqNumberResetMonth.Visible = aValue
            Me.PanelSeqNumberResetDesignation.Visible = aValue
            '日毎の場合、Visibleは何もしない。
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub chkSeqNumberZeroPadding_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeqNumberZeroPadding.CheckedChanged
        Try
            If chkSeqNumberZeroPadding.Checked Then
                Me.Panel50.Enabled = True
            Else
                Me.Panel50.Enabled = False
            End If
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub chkSeqNumberShare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeqNumberShare.CheckedChanged
        Try
            If chkSeqNumberShare.Checked Then
                Me.Panel14.Enabled = True
            Else
                Me.Panel14.Enabled = False
            End If
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub btnSeqNumberAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqNumberAdd.Click
        Try
            With New MessageControlClass
                .Form = Me
                ' Registers a list-view target under the group "リセット" in add mode with index -1;
                ' the "Unit" column is filled from the first argument passed to MessageOut.
                .RegisterObject("リセット", Me.livSeqNumberReset.Name, New ListViewMessage(Me.livSeqNumberReset, "", ListViewMessage.eListSequence.eAdd, -1) With {.NameOfMessage = "Unit"})
                With CType(.GetObject("リセット", Me.livSeqNumberReset.Name), ListViewMessage)
                    If Me.rdoSeqNumberResetYear.Checked Then
                        Call .SetSubItemMessage("Timing", Me.cboSeqNumberResetYearInMonth.Text)
                        ' The key joins the mode text and the timing with an underscore; for
                        ' example, the month mode with day 15 gives the month button's text
                        ' followed by "_15".
                        Call .MessageOut(Me.rdoSeqNumberResetYear.Text, "リセット", Me.rdoSeqNumberResetYear.Text & "_" & Me.cboSeqNumberResetYearInMonth.Text)
                    ElseIf Me.rdoSeqNumberResetMonth.Checked Then
                        Dim vDay As Integer
                        ' A failed TryParse short-circuits the range test, and values such as 0 or
                        ' 32 are also rejected; Exit Try leaves without adding a row.
                        If Not Integer.TryParse(Me.txtSeqNumberResetMonthInDay.Text, vDay) OrElse vDay < 1 Or vDay > 31 Then
                            Call mMsg.MessageOut("日(1～31)を入力して下さい。", "Err", "")
                            Exit Try
                        End If
                        Call .SetSubItemMessage("Timing", Me.txtSeqNumberResetMonthInDay.Text)
                        Call .MessageOut(Me.rdoSeqNumberResetMonth.Text, "リセット", Me.rdoSeqNumberResetMonth.Text & "_" & Me.txtSeqNumberResetMonthInDay.Text)
                    ElseIf Me.rdoSeqNumberResetDay.Checked Then
                        ' The per-day mode has no timing value, so no Timing sub-item is set and
                        ' the key is the mode text alone.
                        Call .MessageOut(Me.rdoSeqNumberResetDay.Text, "リセット", Me.rdoSeqNumberResetDay.Text)
                    ElseIf Me.rdoSeqNumberDesignation.Checked Then
                        If Not IsDate(Me.txtSeqNumberResetDesignationInDay.Text) Then
                            Call mMsg.MessageOut("yyyy/mm/ddの形式で年月日を入力して下さい。(例 2017/01/01)", "Err", "")
                            Exit Try
                        End If
                        ' The Timing column receives the date passed through FormatEx with the
                        ' pattern yyyy/MM/dd, while the key keeps the text as it was typed.
                        Call .SetSubItemMessage("Timing", CommonLibClass.FormatEx(Me.txtSeqNumberResetDesignationInDay.Text, "yyyy/MM/dd"))
                        Call .MessageOut(Me.rdoSeqNumberDesignation.Text, "リセット", Me.rdoSeqNumberDesignation.Text & "_" & Me.txtSeqNumberResetDesignationInDay.Text)
                    End If
                End With
            End With
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub livSeqNumberReset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livSeqNumberReset.SelectedIndexChanged
        Try
            With Me.livSeqNumberReset
                ' Rows are mapped back by comparing their unit text with fixed literals, so those
                ' literals must equal the radio button texts written by the add handler. When
                ' several rows are selected, the last one decides the controls. Checking a radio
                ' button raises its handler, which shows the matching panel.
                For Each uItem As ListViewItem In .SelectedItems
                    With uItem
                        Select Case .Text
                            Case "年毎"
                                Me.rdoSeqNumberResetYear.Checked = True
                                Me.cboSeqNumberResetYearInMonth.Text = .SubItems("Timing").Text
                            Case "月毎"
                                Me.rdoSeqNumberResetMonth.Checked = True
                                Me.txtSeqNumberResetMonthInDay.Text = .SubItems("Timing").Text
                            Case "日毎"
                                Me.rdoSeqNumberResetDay.Checked = True
                                '何もしない。
                            Case "指定日"
                                Me.rdoSeqNumberDesignation.Checked = True
                                Me.txtSeqNumberResetDesignationInDay.Text = .SubItems("Timing").Text
                            ' A row with any other unit text leaves the controls unchanged.
                            Case Else
                        End Select
                    End With
                Next
            End With
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub btnSeqNumberDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqNumberDelete.Click
        Try
            With Me.livSeqNumberReset
                For Each uItem As ListViewItem In .SelectedItems
                    .Items.Remove(uItem)
                Next
            End With
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
    Private Sub btnSeqNumberRefFileTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqNumberRefFileTo.Click
        Try
            Dim vInitialDirectory As String
            Dim vShareFilePath As String = ""
            ' An invalid path throws here. The error is ignored and the empty string remains,
            ' which sends control to the fallback folder.
            Try
                vShareFilePath = Path.GetDirectoryName(Me.txtSeqNumberShareFilePath.Text)
            Catch ex As Exception

            End Try
            ' VB compares Nothing as equal to "", so an empty directory result also takes the
            ' fallback.
            If vShareFilePath <> "" AndAlso Directory.Exists(vShareFilePath) Then
                vInitialDirectory = vShareFilePath
            Else
                ' The fallback is a folder named 連番 in the directory of gIni.ProcIniFileName;
                ' CreateDirectory does nothing when the folder already exists.
                vInitialDirectory = IO.Path.Combine(IO.Path.GetDirectoryName(gIni.ProcIniFileName), "連番")
                IO.Directory.CreateDirectory(vInitialDirectory)
            End If
            ' SelectFile receives the share path box, the start folder, the default name 連番.db and
            ' a filter for .db files.
            Call SelectFile(Me.txtSeqNumberShareFilePath, vInitialDirectory, "連番.db", "DBファイル(*.db;)|*.db;")
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub
End Class

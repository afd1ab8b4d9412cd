' Edits the tree-based settings of this form and supports it with shared sequential-number saving,
' file, folder and colour dialogs, macro expansion, form layout persistence, numeric text
' alignment and panel creation. For shared sequential numbers, SaveSeqNumberShare walks the
' settings tree in mSetting, expands each shared file path through ParseMacro and opens that file
' as a TreeDBClass. UpdateSeqNumber then writes the form's number into that file inside a
' transaction. Before writing, it checks the file against the path and value kept in
' mSeqNumberSettingPath and mSeqNumberDataWhenOpened. The constructor must run InitializeComponent
' before CreatePanel.
Imports System.Text.RegularExpressions
Imports BelvoRo.DocuWorksAnnotationAttribute
Imports BelvoRo.DocuWorksApplicationFramework
Imports eDocStamper2Lib
Imports eDocStamper2Lib.TreeDBClass

'ツリー設定画面のコードビハインド
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    '設定
    Private mControlList As New DataClass

    '最後にオープンした連番設定のデータを保持
    Private mSeqNumberSettingPath As New Dictionary(Of String, String) '設定値の名前とパス
    ''' <summary>
    ''' Keyed by sequential-number setting name, like mSeqNumberSettingPath. UpdateSeqNumber
    ''' compares each value to the shared file's number &amp; "_" &amp; last reset value, so that is
    ''' the expected format.
    ''' </summary>
    Private mSeqNumberDataWhenOpened As New Dictionary(Of String, String) '設定値の値

    'パネルを生成するときのフラグ
    Private mPanelLoadFlag As New Dictionary(Of String, Boolean)

    'マクロ用

#Region "連番が共有された場合の処理"
    '連番が共有された場合の処理
    Private Sub SaveSeqNumberShare()
        ' A separate TreeDBClass is opened for each shared setting; UpdateSeqNumber disconnects it
        ' in its Finally block.
        Dim SeqNumberSetting As TreeDBClass

        ' Only direct children of Home/SequentialNumberList that are threads tagged
        ' "SequentialNumberType" are examined; entries without a Tag are skipped.
        With mSetting.GetThread("Home").GetThread("SequentialNumberList")
            For Each key In .Keys
                If .DataType(key) = eDataType.Thread Then
                    With .GetThread(key)
                        If .Exists("Tag") AndAlso .DataValue("Tag") = "SequentialNumberType" Then
                            With .GetThread("SequentialNumberType")
                                ' The setting's Text is its key in the shared file and in both
                                ' dictionaries, and it names the setting in error messages.
                                Dim name As String = .Parent.DataValue("Text")
                                ' Checkbox state is stored as text, so it is compared with
                                ' True.ToString rather than a Boolean.
                                If .GetThread("chkSeqNumberShare").DataValue("Checked") = True.ToString Then
                                    Dim FullPath As String = ""
                                    Dim DirectoryPath As String = ""
                                    Try
                                        ' If macro expansion raises an AppException or
                                        ' GetDirectoryName rejects the path, the catch reports a
                                        ' missing folder. DirectoryPath may still be empty when
                                        ' the message is built.
                                        FullPath = ParseMacro(.GetThread("txtSeqNumberShareFilePath").DataValue("Text"))
                                        DirectoryPath = System.IO.Path.GetDirectoryName(FullPath)
                                    Catch ex As Exception
                                        ' The failing setting's tree node is selected before
                                        ' throwing, so its panel is on screen when the caller
                                        ' shows the error.
                                        TreeView1.SelectedNode = mTreeCtrl.GetNode(.Parent.GetPathOfKey)
                                        Throw New Exception("連番設定(" & name & ")の連番共有で指定されたフォルダが見つかりません。Path=""" & DirectoryPath & """")
                                    End Try
                                    ' GetDirectoryName does not check the disk, so existence is
                                    ' tested separately. A root path yields Nothing, and
                                    ' Directory.Exists returns False for it, so that path also
                                    ' gives this error.
                                    If Not System.IO.Directory.Exists(DirectoryPath) Then
                                        TreeView1.SelectedNode = mTreeCtrl.GetNode(.Parent.GetPathOfKey)
                                        Throw New Exception("連番設定(" & name & ")の連番共有で指定されたフォルダが見つかりません。Path=""" & DirectoryPath & """")
                                    End If
                                    SeqNumberSetting = New TreeDBClass(FullPath, 256)
                                    UpdateSeqNumber(.Parent.GetThread("SequentialNumberType"), SeqNumberSetting, name, FullPath)
                                End If
                            End With
                        End If
                    End With
                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Runs inside a transaction on the shared file. If the file has no number yet for this setting
    ''' name, the checks are skipped and the form's values are written. If it has one, the write
    ''' happens only when this name was recorded with the same path and the stored value is
    ''' unchanged; otherwise a message is shown. Each Exit Sub still passes through Finally, so the
    ''' connection is always disconnected, but neither Commit nor Rollback is called on that path.
    ''' </summary>
    Private Sub UpdateSeqNumber(ByVal aCurrentThread As TreeDBClass, ByVal aSeqNumberSetting As TreeDBClass, ByVal aSettingName As String, ByVal aFullPath As String)
        With aCurrentThread
            Try
                aSeqNumberSetting.BeginTransaction()
                Dim seq_number As String
                Dim seq_last_reset As String
                '連番情報を取得
                With aSeqNumberSetting.CreateThread("連番").CreateThread(aSettingName)
                    ' CreateThread is used for reading too, so an absent entry reads back as an
                    ' empty number and counts as a first write.
                    seq_number = .DataValue("番号")
                    seq_last_reset = .DataValue("最終リセット日")
                    '共有ファイル上の連番情報が保証されており、かつ前回開いた時のデータと連続している場合には、更新を続ける
                    '共有ファイルへのパスが開いてから変わっていないこと

                    If seq_number <> "" Then
                        '連番設定の追加/削除を行った時に連番設定がひとつ前にあった設定と置き換わっている可能性があるため
                        If mSeqNumberSettingPath.ContainsKey(aSettingName) Then
                            If mSeqNumberSettingPath(aSettingName) = aFullPath Then
                                ' Example: if "15_R" was recorded and another process has since
                                ' written 16, the stored value becomes "16_R"; the values differ
                                ' and the write is abandoned.
                                If mSeqNumberDataWhenOpened(aSettingName) <> seq_number & "_" & seq_last_reset Then
                                    MsgBox("設定画面を開いてから、他のプロセスによって連番共有ファイルが更新されました。連番共有ファイルの更新は行いません。再度、設定画面を開いて確認してください。")
                                    Exit Sub
                                End If
                            Else
                                ' The setting name was recorded, but the expanded path now points
                                ' to a different file that already holds a number.
                                MsgBox("連番共有ファイルに既存のファイルが新しく指定されました。連番共有ファイルの更新は行いません。再度、設定画面を開いて確認してください。")
                                Exit Sub
                            End If
                        Else
                            ' The setting name was never recorded, for example after a setting was
                            ' added or renamed, yet the target file already holds a number for it.
                            MsgBox("連番共有ファイルに既存のファイルが新しく指定されました。連番共有ファイルの更新は行いません。再度、設定画面を開いて確認してください。")
                            Exit Sub
                        End If
                    End If
                End With
                '現状保持されている連番を取得
                seq_number = .GetThread("txtSeqNumber").DataValue("Text")
                seq_last_reset = .GetThread("txtSeqNumberLastResetDay").DataValue("Text")
                '共有ファイルで連続しているため、更新する
                '連番を新規上書き更新する
                With aSeqNumberSetting.CreateThread("連番").CreateThread(aSettingName)
                    ' AddData takes the value first and the key second; the keys match those read
                    ' with DataValue above.
                    .AddData(seq_number, "番号")
                    .AddData(seq_last_reset, "最終リセット日")
                End With
                aSeqNumberSetting.Commit()
            Catch ex As Exception
                ' Any failure during read or write rolls the shared file back before the exception
                ' is passed on to SaveSeqNumberShare's caller.
                aSeqNumberSetting.Rollback()
                Throw ex
            Finally
                aSeqNumberSetting.Disconnect()
            End Try
        End With
    End Sub
#End Region
#Region "閉じるボタンのイベント"
    ''' <summary>
    ''' Discards uncommitted changes in mSetting before closing with a Cancel result. If Rollback
    ''' throws, the form stays open and the error is shown.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            mSetting.Rollback()
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ErrorMessage(ex)
        End Try

    End Sub

#End Region
#Region "配置済XDWファイルの処理数が変わること"
    '処理数が変わること
    Private Sub SetProcList(ByVal aThread As TreeDBClass, ByVal aItem As System.ComponentModel.BindingList(Of KeyValuePair(Of String, String)))
        ' Recursively fills aItem with batch names. Threads tagged "BatchType" are added, with
        ' their Text as both key and label. Threads tagged "FolderType" are descended into. A
        ' batch is skipped when its immediate parent is a folder whose chkFolderHiddenSchedule is
        ' checked.
        With aThread
            For Each key In .Keys
                If .DataType(key) = eDataType.Thread Then
                    With .GetThread(key)
                        If .Exists("Tag") AndAlso .DataValue("Tag") = "BatchType" Then
                            Dim flg As Boolean = True
                            With .Parent
                                ' For a top-level batch the parent is aThread itself, so the
                                ' hidden check applies there only if aThread is a tagged folder.
                                If .Exists("Tag") AndAlso .DataValue("Tag") = "FolderType" Then
                                    If .Exists("FolderType") Then
                                        With .GetThread("FolderType")
                                            If .Exists("chkFolderHiddenSchedule") AndAlso .GetThread("chkFolderHiddenSchedule").DataValue("Checked") = True.ToString Then flg = False
                                        End With
                                    End If
                                End If
                            End With
                            If flg Then
                                aItem.Add(New KeyValuePair(Of String, String)(.DataValue("Text"), .DataValue("Text")))
                            End If
                        ElseIf .Exists("Tag") AndAlso .DataValue("Tag") = "FolderType" Then
                            ' aThread.GetThread(key) is the same thread as the current With block,
                            ' so the recursion goes one folder deeper.
                            SetProcList(aThread.GetThread(key), aItem)
                        End If
                    End With
                End If
            Next
        End With
    End Sub
#End Region

#Region "共通したファイルのダイアログ表示"

    ''' <summary>
    ''' Presets the save dialog from the text box. When the box is empty, the dialog starts in a Log
    ''' folder beside gIni.ProcIniFileName with vFileName preselected. Otherwise it preselects the
    ''' existing file, but only if its folder still exists. Cancelling leaves the text box
    ''' unchanged, because SaveFile returns "".
    ''' </summary>
    Private Sub LogFileDialog(ByVal vTextBox As System.Windows.Forms.TextBox, ByVal vFileName As String)

        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog
        With SaveFileDialog1
            If vTextBox.Text.Length = 0 Then
                .InitialDirectory = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(gIni.ProcIniFileName), "Log")
                ' CreateDirectory does nothing if the folder already exists, so the dialog always
                ' opens in a real folder.
                IO.Directory.CreateDirectory(.InitialDirectory)
                .FileName = System.IO.Path.Combine(.InitialDirectory, vFileName)
            Else

                If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(vTextBox.Text)) Then
                    .FileName = System.IO.Path.GetFileName(vTextBox.Text)
                    .InitialDirectory = System.IO.Path.GetDirectoryName(vTextBox.Text)
                End If
            End If
            ' Filter index 1 is one-based and selects the *.txt entry.
            .Filter = "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
            .FilterIndex = 1
        End With

        Dim str As String = SaveFile(SaveFileDialog1)
        If str.Length > 0 Then vTextBox.Text = str
    End Sub
    ''' <summary>
    ''' Shows the caller's dialog owned by this form and returns the chosen path, or "" on cancel.
    ''' RestoreDirectory puts the process's current directory back afterwards.
    ''' </summary>
    Private Function OpenFile(ByVal vDialog As System.Windows.Forms.OpenFileDialog) As String
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog
        With vDialog
            .Title = "開くファイルを選択してください"
            .RestoreDirectory = True
            If .ShowDialog(Me) = DialogResult.OK Then
                Return .FileName
            Else
                Return ""
            End If
        End With
    End Function

    ''' <summary>
    ''' Same contract as OpenFile for save dialogs: the chosen path on OK, otherwise "".
    ''' </summary>
    Private Function SaveFile(ByVal vDialog As System.Windows.Forms.SaveFileDialog) As String
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog
        With vDialog
            .Title = "出力するファイルを指定してください"
            .RestoreDirectory = True
            If .ShowDialog(Me) = DialogResult.OK Then
                Return .FileName
            Else
                Return ""
            End If
        End With
    End Function

#End Region
#Region "カスタムカラー"
    ''' <summary>
    ''' Builds an integer from the colour's bytes in blue, green, red order. Example: R=&amp;h12,
    ''' G=&amp;h34, B=&amp;h56 gives "&amp;h563412", which is 5649426; that number becomes the key,
    ''' and the label is "カスタム".
    ''' </summary>
    Private Function GetCustomColor(ByVal aColor As Color) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(CInt("&h" & aColor.B.ToString("X2") & aColor.G.ToString("X2") & aColor.R.ToString("X2")), "カスタム")
    End Function
    ''' <summary>
    ''' Seeds the dialog's 16 custom slots from gConfigInfo/CustomColors in key order, then rewrites
    ''' that list whether or not the user pressed OK. The panel's colour changes only on OK, but the
    ''' dialog's Color is returned either way.
    ''' </summary>
    Private Function DispColorDialog(ByVal aPanel As Panel) As Color
        Dim dlg As New ColorDialogEx
        With dlg
            .ParentForm = Me
            .Color = aPanel.BackColor
            .AllowFullOpen = True
            .SolidColorOnly = False
            .FullOpen = True
            Dim customColors(15) As Integer
            If gConfigInfo.Exists("CustomColors") Then
                With gConfigInfo.GetThread("CustomColors")
                    Dim i As Integer = 0
                    For Each key In .Keys
                        customColors(i) = .DataValue(key)
                        i = i + 1
                    Next
                End With
                .CustomColors = customColors
            End If
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                aPanel.BackColor = .Color
            End If
            ' Existing saved colours are cleared first, so the list written back is exactly the
            ' dialog's custom colours, stored under empty names and read back by key order.
            gConfigInfo.CreateThread("CustomColors").Clear()
            Dim j = 0
            For Each key In .CustomColors
                gConfigInfo.GetThread("CustomColors").AddData(key.ToString, "")
                j += 1
            Next

            Return .Color
        End With
    End Function

    ''' <summary>
    ''' A named colour selects its Japanese label in the combo box. Any other colour replaces the
    ''' last item of the bound list with its DocuWorks colour code. This relies on the custom entry
    ''' being last and on DataSource being a BindingList.
    ''' </summary>
    Private Sub ColorPanel_MouseClick(ByVal aPanel As Panel, ByVal aComboBox As ComboBox)

        Dim color As Color = DispColorDialog(aPanel)

        Dim attr As New PropertyAttributeColor(color)

        If attr.IsDefined = True Then
            aComboBox.Text = attr.Ja

        Else
            Dim item As System.ComponentModel.BindingList(Of KeyValuePair(Of String, String)) = aComboBox.DataSource
            item.RemoveAt(item.Count - 1)
            item.Add(New KeyValuePair(Of String, String)(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(attr.Value), "カスタム"))
            aComboBox.Text = "カスタム"
        End If

    End Sub
    ''' <summary>
    ''' Appends the "カスタム" entry. Its value is the saved SelectedValue only when that value is not a
    ''' defined colour; otherwise it is "-1", so a named colour is not listed twice.
    ''' </summary>
    Private Sub SetColorComboBoxCustom(ByVal aComboBox As ComboBoxClass, ByVal aCurrnetPath As TreeDBClass, ByVal aPath As String)
        Dim path As String = aPath
        With aComboBox
            If aCurrnetPath.ExistsOfPath(path) Then
                Dim value As Integer = aCurrnetPath.ThreadOfPath(path).DataValue("SelectedValue")
                Dim attr As New PropertyAttributeColor(value)
                If attr.IsDefined = True Then
                    .AddItem("-1", "カスタム")
                Else
                    .AddItem(value.ToString(), "カスタム")
                End If
            Else
                .AddItem("-1", "カスタム")
            End If
        End With
    End Sub
#End Region


    ''' <summary>
    ''' Restores the size and layout of the form and SplitContainer1 from gConfigInfo under the
    ''' "ConfigForm" group. Name is set first so the saved control name stays the same.
    ''' </summary>
    Private Sub LoadFormSetting()
        Dim ctrl_save As New CtrlSaveLoadForTreeDBClass(Me)
        '名称取得のため追加
        Me.Name = "FormConfig"

        '画面全体の設定ロード
        With ctrl_save.Group("ConfigForm")
            .AddControlName(Me.Name)
            .AddControlName(Me.SplitContainer1.Name)
        End With
        ctrl_save.Load(gConfigInfo, "ConfigForm", Me.Controls)
    End Sub
    ''' <summary>
    ''' Mirror of LoadFormSetting: writes the same group and control names back to gConfigInfo.
    ''' </summary>
    Private Sub SaveFormSetting()
        Dim ctrl_save As New CtrlSaveLoadForTreeDBClass(Me)
        '画面全体の設定セーブ
        With ctrl_save.Group("ConfigForm")
            .AddControlName(Me.Name)
            .AddControlName(Me.SplitContainer1.Name)

        End With
        ctrl_save.Save(gConfigInfo, "ConfigForm", Me.Controls)
    End Sub

#Region "マクロ"
    ''' <summary>
    ''' Reuses the shared mSt and mParse, so calls must not overlap. AppException is passed up to
    ''' callers such as SaveSeqNumberShare; any other error is shown here and "" is returned.
    ''' </summary>
    Public Function ParseMacro(vText As String) As String
        Try
            mSt.Clear()
            mSt.Text = vText

            Return mParse.Entry
        Catch ex As AppException
            Throw ex
        Catch ex As Exception
            ErrorMessage(ex)
            Return ""
        End Try

    End Function

#End Region

#Region "追加Enter"
    ''' <summary>
    ''' The lazy group stops at optional spaces before "(", so "CREATE TABLE items (id int)"
    ''' captures "items"; matching ignores case.
    ''' </summary>
    Private Function GetTableName(ByVal vSql As String)
        Return CommonLibClass.GetStringWithRegEx(vSql, "create\s+table\s+(.+?)\s*\(", RegexOptions.IgnoreCase)
    End Function
    ''' <summary>
    ''' The capture ends at the whitespace before "as", so "create view v1 as select" captures "v1".
    ''' </summary>
    Private Function GetViewName(ByVal vSql As String)
        Return CommonLibClass.GetStringWithRegEx(vSql, "create\s+view\s+(.+?)\s+as", RegexOptions.IgnoreCase)
    End Function
    ''' <summary>
    ''' The capture ends at the whitespace before "on", so "create index ix on t(a)" captures "ix".
    ''' </summary>
    Private Function GetIndexName(ByVal vSql As String)
        Return CommonLibClass.GetStringWithRegEx(vSql, "create\s+index\s+(.+?)\s+on", RegexOptions.IgnoreCase)
    End Function
#End Region
#Region "ファイルやフォルダの指定"

    ''' <summary>
    ''' The text box is changed only when the user confirms a folder.
    ''' </summary>
    Private Sub SelectFolder(ByVal aTextBox As TextBox)
        Dim fbd As New FolderBrowserDialog

        'ダイアログのタイトル
        fbd.Description = "フォルダを指定してください。"
        'ルートのフォルダを「デスクトップ」にする
        fbd.RootFolder = System.Environment.SpecialFolder.Desktop
        '「新しいフォルダ」ボタンを表示する
        fbd.ShowNewFolderButton = True

        If fbd.ShowDialog(Me) = DialogResult.OK Then
            aTextBox.Text = fbd.SelectedPath
        End If

    End Sub
    ''' <summary>
    ''' CheckFileExists is off and CheckPathExists is on, so a new file name may be typed, but only
    ''' inside an existing folder.
    ''' </summary>
    Private Sub SelectFile(ByVal aTextBox As TextBox, ByVal aInitialDirectory As String, ByVal aFileName As String, ByVal aFilter As String)

        Dim sfd As New OpenFileDialog
        sfd.FileName = aFileName
        sfd.InitialDirectory = aInitialDirectory
        sfd.Filter = aFilter

        sfd.FilterIndex = 1
        sfd.Title = "開くファイルを選択してください"
        sfd.RestoreDirectory = True
        sfd.CheckFileExists = False
        sfd.CheckPathExists = True

        If sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            aTextBox.Text = sfd.FileName
        End If

    End Sub

#End Region

#Region "コンボボックスに追加"
    ''' <summary>
    ''' Each pair is an attribute key and its Japanese display label for the combo box.
    ''' </summary>
    Private Sub AddBaseAttribute(ByVal aItem As ArrayList)
        Try

            With aItem
                '共通項目

                .Add(New KeyValuePair(Of String, String)("HorPos", "X座標"))
                .Add(New KeyValuePair(Of String, String)("VerPos", "Y座標"))
                .Add(New KeyValuePair(Of String, String)("Width", "幅"))
                .Add(New KeyValuePair(Of String, String)("Height", "高さ"))
            End With


        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
#End Region
#Region "DocuWorksの色へ変換"
    ''' <summary>
    ''' Swaps the first and third two-character pairs, so "112233" becomes "332211". The input needs
    ''' at least six characters, or Substring throws.
    ''' </summary>
    Private Function ConvertDocuWorksColorStringToWindowsColorString(ByVal aDwColorString As String) As String
        Return aDwColorString.Substring(4, 2) & aDwColorString.Substring(2, 2) & aDwColorString.Substring(0, 2)
    End Function
#End Region
#Region "TextBoxを右寄せ"
    ''' <summary>
    ''' Right-aligns text that parses as a Double in the current culture: "12.5" goes right, while
    ''' "" or "abc" goes left.
    ''' </summary>
    Private Sub AutoTextAlign(aTextBox As TextBox)
        With aTextBox
            Dim numValue As Double
            If Double.TryParse(.Text, numValue) Then
                .TextAlign = HorizontalAlignment.Right
            Else
                .TextAlign = HorizontalAlignment.Left
            End If
        End With
    End Sub
    ''' <summary>
    ''' Every listed numeric box shares this handler; sender is passed to AutoTextAlign as a
    ''' TextBox.
    ''' </summary>
    Private Sub txtNumberItem_TextChanged(sender As Object, e As EventArgs) _
        Handles txtImagingXdwDpiForImageXdw.TextChanged, txtImagingXdwDpiForAppXdw.TextChanged, txtPasteAnnoImageY.TextChanged, txtPasteAnnoImageX.TextChanged, txtPasteAnnoImagePage.TextChanged, txtPasteAnnoQrDpi.TextChanged, txtPasteAnnoQrMargin.TextChanged, txtPasteAnnoQrCellSize.TextChanged, txtPasteAnnoQrY.TextChanged, txtPasteAnnoQrX.TextChanged, txtPasteAnnoQrPage.TextChanged, txtPasteAnnoRectBorderWidth.TextChanged, txtPasteAnnoRectHeight.TextChanged, txtPasteAnnoRectWidth.TextChanged, txtPasteAnnoRectY.TextChanged, txtPasteAnnoRectX.TextChanged, txtPasteAnnoRectPage.TextChanged, txtPasteAnnoStraightLineBorderWidth.TextChanged, txtPasteAnnoStraightLineVerVec.TextChanged, txtPasteAnnoStraightLineHorVec.TextChanged, txtPasteAnnoStraightLineY.TextChanged, txtPasteAnnoStraightLineX.TextChanged, txtPasteAnnoStraightLinePage.TextChanged, txtPasteAnnoTextPage.TextChanged, txtPasteAnnoTextY.TextChanged, txtPasteAnnoTextX.TextChanged, txtPasteAnnoTextLeftMargin.TextChanged, txtPasteAnnoTextBottomMargin.TextChanged, txtPasteAnnoTextRightMargin.TextChanged, txtPasteAnnoTextTopMargin.TextChanged, txtPasteAnnoTextSpacing.TextChanged, txtPasteAnnoTextLineSpace.TextChanged, txtPasteAnnoTextOrientation.TextChanged, txtPasteAnnoTextWordWrapHeight.TextChanged, txtPasteAnnoTextWordWrapWidth.TextChanged, txtSeqNumberLength.TextChanged, txtSeqNumberLimit.TextChanged, txtSeqNumberInit.TextChanged, txtSeqNumberStep.TextChanged, txtSeqNumber.TextChanged
        Try
            AutoTextAlign(sender)
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
#End Region
#Region "カスタムのロード"
    ''' <summary>
    ''' After the PasteAnnoTextType group is loaded, the font checkbox handler runs again so the
    ''' controls that depend on it match the loaded value.
    ''' </summary>
    Private Sub mTreeCtrl_eCustomLoad(ByVal vCtrlSaveLoad As CtrlSaveLoadForTreeDBClass, ByVal vData As TreeDBClass, ByVal vGroupName As String, ByVal vContainer As Control.ControlCollection) Handles mTreeCtrl.eCustomLoad
        If vGroupName = "PasteAnnoTextType" Then
            chkPasteAnnoTextFontDisp_CheckedChanged(Nothing, Nothing)
        End If
    End Sub

#End Region

#Region "パネルの生成"
    ''' <summary>
    ''' Each panel is created to fill its container. They are not added to any Controls collection
    ''' here.
    ''' </summary>
    Private Sub CreatePanel()
        PanelHome = New System.Windows.Forms.Panel
        PanelBatchList = New System.Windows.Forms.Panel
        PanelBatch = New System.Windows.Forms.Panel
        PanelScheduleList = New System.Windows.Forms.Panel
        PanelSchedule = New System.Windows.Forms.Panel
        PanelSequentialNumberList = New System.Windows.Forms.Panel
        PanelSequentialNumber = New System.Windows.Forms.Panel
        PanelMoveCopy = New System.Windows.Forms.Panel
        PanelDeleteFile = New System.Windows.Forms.Panel
        PanelMacro = New System.Windows.Forms.Panel
        PanelIf = New System.Windows.Forms.Panel
        PanelIfThen = New System.Windows.Forms.Panel
        PanelIfElse = New System.Windows.Forms.Panel
        PanelLoop = New System.Windows.Forms.Panel
        PanelOpenXdw = New System.Windows.Forms.Panel
        PanelCloseXdw = New System.Windows.Forms.Panel
        PanelLoopXdwPage = New System.Windows.Forms.Panel
        PanelPasteAnnoRect = New System.Windows.Forms.Panel
        PanelPasteAnnoText = New System.Windows.Forms.Panel
        PanelPasteAnnoImage = New System.Windows.Forms.Panel
        PanelPasteAnnoQr = New System.Windows.Forms.Panel
        PanelPasteAnnoStraightLine = New System.Windows.Forms.Panel
        PanelPrintXdw = New System.Windows.Forms.Panel
        PanelImagingXdw = New System.Windows.Forms.Panel
        PanelHome.Dock = DockStyle.Fill
        PanelBatchList.Dock = DockStyle.Fill
        PanelBatch.Dock = DockStyle.Fill
        PanelScheduleList.Dock = DockStyle.Fill
        PanelSchedule.Dock = DockStyle.Fill
        PanelSequentialNumberList.Dock = DockStyle.Fill
        PanelSequentialNumber.Dock = DockStyle.Fill
        PanelMoveCopy.Dock = DockStyle.Fill
        PanelDeleteFile.Dock = DockStyle.Fill
        PanelMacro.Dock = DockStyle.Fill
        PanelIf.Dock = DockStyle.Fill
        PanelIfThen.Dock = DockStyle.Fill
        PanelIfElse.Dock = DockStyle.Fill
        PanelLoop.Dock = DockStyle.Fill
        PanelOpenXdw.Dock = DockStyle.Fill
        PanelCloseXdw.Dock = DockStyle.Fill
        PanelLoopXdwPage.Dock = DockStyle.Fill
        PanelPasteAnnoRect.Dock = DockStyle.Fill
        PanelPasteAnnoText.Dock = DockStyle.Fill
        PanelPasteAnnoImage.Dock = DockStyle.Fill
        PanelPasteAnnoQr.Dock = DockStyle.Fill
        PanelPasteAnnoStraightLine.Dock = DockStyle.Fill
        PanelPrintXdw.Dock = DockStyle.Fill
        PanelImagingXdw.Dock = DockStyle.Fill
    End Sub
#End Region

    ''' <summary>
    ''' The designer controls must exist before CreatePanel runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CreatePanel()
    End Sub
End Class

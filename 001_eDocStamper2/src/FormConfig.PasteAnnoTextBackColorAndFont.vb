' Manages the paste-annotation text settings on the configuration form: the background colour
' combo and its preview panel, the font choice, the word-wrap toggles and the preview of the
' format text box. The font is kept as rows in livPasteAnnoTextFont. Each row's Text names a
' property (フォント名, フォントサイズ, 太字, 斜体, 取り消し線, 下線, 文字セット) and its "Value" subitem holds the setting as
' text. The font dialog handler and SeteDocStamperFont rebuild those rows through
' MessageControlClass, while the dialog pre-load and chkPasteAnnoTextFontDisp_CheckedChanged read
' them back into a Font. The preview is refreshed on tab change, on toggling the display checkbox,
' and after a stamper character is inserted.
Option Explicit On
Imports eDocStamper2Lib

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    '-----<ボタン(テキスト貼り付け時の書式設定)>----------------------------
    '文字背景色設定コンボボックス
    Private Sub cboPasteAnnoTextBackColor_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPasteAnnoTextBackColor.SelectionChangeCommitted
        Try
            Dim cboPasteAnnoTextBackColorClass As New ComboBoxClass(cboPasteAnnoTextBackColor)

            ' Picking the "カスタム" entry runs the same colour-picking path as clicking the panel.
            ' Passing Nothing for sender and e works because the panel handler uses neither.
            If cboPasteAnnoTextBackColor.Text = "カスタム" Then
                panelPasteAnnoTextBackColor_MouseClick(Nothing, Nothing)
            End If
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub cboPasteAnnoTextBackColor_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboPasteAnnoTextBackColor.SelectedIndexChanged
        Try
            Dim cboPasteAnnoTextBackColorClass As New ComboBoxClass(cboPasteAnnoTextBackColor)

            ' The combo key is a string. Key "65793" is shown using the fixed value 16777215
            ' instead of its own number. Any other key is parsed with CInt, so a non-numeric key
            ' throws and is reported through ErrorMessage.
            If cboPasteAnnoTextBackColorClass.Key = CStr(65793) Then
                ' The converted value is formatted as six upper-case hex digits with a leading "#"
                ' so that ColorTranslator.FromHtml accepts it; for example, a converted value of
                ' 255 becomes "#0000FF".
                PanelPasteAnnoTextBackColor.BackColor = Drawing.ColorTranslator.FromHtml("#" + AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(16777215).ToString("X6"))
            Else
                PanelPasteAnnoTextBackColor.BackColor = Drawing.ColorTranslator.FromHtml("#" + AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(CInt(cboPasteAnnoTextBackColorClass.Key)).ToString("X6"))
            End If
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    'パネル色設定パネル
    Private Sub panelPasteAnnoTextBackColor_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelPasteAnnoTextBackColor.MouseClick
        Try
            ' Delegates to the shared ColorPanel_MouseClick with this tab's panel and combo pair,
            ' so that helper updates both controls together.
            ColorPanel_MouseClick(PanelPasteAnnoTextBackColor, cboPasteAnnoTextBackColor)
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub btnPasteAnnoTextFont_Click(sender As Object, e As System.EventArgs) Handles btnPasteAnnoTextFont.Click
        Try
            Dim FontSelect As New FontDialogEx()

            ' お気に入りのフォントをダイアログに設定
            FontSelect.ParentForm = Me
            ' Pre-loads the dialog with the stored font. The lookups go by item key, so whenever
            ' the list is not empty all seven rows are expected to be present.
            With livPasteAnnoTextFont
                If .Items.Count > 0 Then
                    ' Style flags are OR-ed together from rows whose value is exactly "True", the
                    ' text CStr gives for a Boolean. For example, 太字 and 下線 both "True" yields
                    ' Bold Or Underline.
                    Dim FontStyleEx As Integer = 0
                    If .Items("太字").SubItems("Value").Text = "True" Then FontStyleEx = FontStyleEx Or FontStyle.Bold
                    If .Items("斜体").SubItems("Value").Text = "True" Then FontStyleEx = FontStyleEx Or FontStyle.Italic
                    If .Items("取り消し線").SubItems("Value").Text = "True" Then FontStyleEx = FontStyleEx Or FontStyle.Strikeout
                    If .Items("下線").SubItems("Value").Text = "True" Then FontStyleEx = FontStyleEx Or FontStyle.Underline
                    ' The size and character set are parsed back from text with CSng and CByte,
                    ' mirroring the CStr calls that wrote them.
                    FontSelect.Font = New Font(.Items("フォント名").SubItems("Value").Text, CSng(.Items("フォントサイズ").SubItems("Value").Text), FontStyleEx, GraphicsUnit.Point, CByte(.Items("文字セット").SubItems("Value").Text))
                End If
            End With

            With FontSelect
                .FontMustExist = True                 'ユーザー指定のフォントが存在しない場合にエラーメッセージ表示
                .AllowVerticalFonts = False           '縦書きの不許可
                .ShowColor = False                    'フォントカラーの表示の不許可
                .ShowEffects = True                   '取り消し線、下線、フォント色の指定オプションの表示

                'オブジェクトをダイアログとして表示する
                If .ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    ' Only a confirmed dialog reaches this point. The rows are cleared first so
                    ' the seven properties are rebuilt in a fixed order and are not appended
                    ' beside the old ones.
                    livPasteAnnoTextFont.Items.Clear()
                    With New MessageControlClass
                        .Form = Me
                        ' Lays the list out vertically so each property becomes its own row, with
                        ' the message name taken from "Name".
                        Dim listViewMessage As New ListViewMessage(livPasteAnnoTextFont, "", ListViewMessage.eListSequence.Vertical, -1)
                        listViewMessage.NameOfMessage = "Name"       'メッセージ名
                        ' Registers the list view under the category "FontProperty", keyed by the
                        ' control's name. Each later pair of lines stores a value in the "Value"
                        ' subitem, then calls MessageOut with that row's label.
                        .RegisterObject("FontProperty", livPasteAnnoTextFont.Name, listViewMessage)
                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", FontSelect.Font.Name)
                        .MessageOut("フォント名", "FontProperty", "フォント名")

                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", CStr(FontSelect.Font.Size))
                        .MessageOut("フォントサイズ", "FontProperty", "フォントサイズ")

                        ' Booleans are written with CStr, giving "True" or "False", which is
                        ' exactly what the readers in this class compare against.
                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", CStr(FontSelect.Font.Bold))
                        .MessageOut("太字", "FontProperty", "太字")

                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", CStr(FontSelect.Font.Italic))
                        .MessageOut("斜体", "FontProperty", "斜体")

                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", CStr(FontSelect.Font.Strikeout))
                        .MessageOut("取り消し線", "FontProperty", "取り消し線")

                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", CStr(FontSelect.Font.Underline))
                        .MessageOut("下線", "FontProperty", "下線")

                        CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", CStr(FontSelect.Font.GdiCharSet))
                        .MessageOut("文字セット", "FontProperty", "文字セット")
                    End With
                End If
            End With

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Panel110 and the auto-height option apply only to wrapped text, so they are enabled only
    ''' while word wrap is checked.
    ''' </summary>
    Private Sub chkPasteAnnoTextWordWrap_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkPasteAnnoTextWordWrap.CheckedChanged
        Try
            If chkPasteAnnoTextWordWrap.Checked = True Then
                Panel110.Enabled = True
                chkPasteAnnoTextWordWrapAutoHeight.Enabled = True
            Else
                Panel110.Enabled = False
                chkPasteAnnoTextWordWrapAutoHeight.Enabled = False
            End If
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    Private Sub TabPasteAnnoText_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabPasteAnnoText.SelectedIndexChanged
        ' Re-applies the preview font on every tab switch, calling the checkbox handler directly
        ' with Nothing arguments.
        chkPasteAnnoTextFontDisp_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds the preview font by scanning the rows by their Text instead of by item key. Rows that
    ''' are absent leave the defaults: empty name, size 0, charset 0 and Regular. This handler has
    ''' no Try block, so a parse failure propagates to the caller.
    ''' </summary>
    Private Sub chkPasteAnnoTextFontDisp_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkPasteAnnoTextFontDisp.CheckedChanged
        Dim FontTarget As ListView
        Dim fontName As String
        Dim Fontsize As Single
        Dim charSet As Integer
        Dim textFontStyle As FontStyle

        If chkPasteAnnoTextFontDisp.Checked = True Then
            FontTarget = livPasteAnnoTextFont
            fontName = ""
            Fontsize = CSng(0.0)
            charSet = 0
            textFontStyle = FontStyle.Regular

            With FontTarget
                For Each item As ListViewItem In .Items
                    If item.Text = "フォント名" Then
                        fontName = item.SubItems("Value").Text
                    End If
                    If item.Text = "フォントサイズ" Then
                        Fontsize = CSng(item.SubItems("Value").Text)
                    End If
                    If item.Text = "文字セット" Then
                        charSet = CInt(item.SubItems("Value").Text)
                    End If
                    If item.Text = "太字" Then
                        If item.SubItems("Value").Text = "True" Then
                            textFontStyle = textFontStyle Or FontStyle.Bold
                        End If
                    End If
                    If item.Text = "斜体" Then
                        If item.SubItems("Value").Text = "True" Then
                            textFontStyle = textFontStyle Or FontStyle.Italic
                        End If
                    End If
                    If item.Text = "取り消し線" Then
                        If item.SubItems("Value").Text = "True" Then
                            textFontStyle = textFontStyle Or FontStyle.Strikeout
                        End If
                    End If
                    If item.Text = "下線" Then
                        If item.SubItems("Value").Text = "True" Then
                            textFontStyle = textFontStyle Or FontStyle.Underline
                        End If
                    End If
                Next

                ' The font is applied only when at least one row exists. With an empty list, the
                ' text box keeps whatever font it already had.
                If .Items.Count > 0 Then
                    txtPasteAnnoTextFormat.Font = New Font(fontName, Fontsize, textFontStyle, GraphicsUnit.Point, CByte(charSet))
                End If
            End With
        Else
            ' With the display turned off, the text box falls back to the checkbox's own font, so
            ' the format text shows in the form's normal look.
            txtPasteAnnoTextFormat.Font = chkPasteAnnoTextFontDisp.Font
        End If
    End Sub

    ''' <summary>
    ''' Appends the chosen stamper character to the format text. If the stored font is not already
    ''' "eDocStamperフォント", the rows are switched to it so the character renders.
    ''' </summary>
    Private Sub btnPasteAnnoTextStamperFont_Click(sender As Object, e As System.EventArgs) Handles btnPasteAnnoTextStamperFont.Click
        Dim FormSelectStamperFont As New FormSelectStamperFont()
        FormSelectStamperFont.ShowDialog()
        If FormSelectStamperFont.Ok = True Then
            With txtPasteAnnoTextFormat
                .Text &= FormSelectStamperFont.SelectChar
                If GetFontName() <> "eDocStamperフォント" Then
                    SeteDocStamperFont()
                End If
                ' Setting Checked to True raises no CheckedChanged when it is already True. The
                ' explicit call below makes sure the preview is refreshed either way.
                chkPasteAnnoTextFontDisp.Checked = True
                chkPasteAnnoTextFontDisp_CheckedChanged(Nothing, Nothing)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the font rows with the fixed stamper font: size "20.25", all four styles "False"
    ''' and character set "128". It uses the same registration and MessageOut pattern as the dialog
    ''' path, so the readers parse these rows the same way.
    ''' </summary>
    Private Sub SeteDocStamperFont()
        livPasteAnnoTextFont.Items.Clear()
        With New MessageControlClass
            .Form = Me
            Dim listViewMessage As New ListViewMessage(livPasteAnnoTextFont, "", ListViewMessage.eListSequence.Vertical, -1)
            listViewMessage.NameOfMessage = "Name"       'メッセージ名
            .RegisterObject("FontProperty", livPasteAnnoTextFont.Name, listViewMessage)
            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "eDocStamperフォント")
            .MessageOut("フォント名", "FontProperty", "フォント名")
            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "20.25")
            .MessageOut("フォントサイズ", "FontProperty", "フォントサイズ")

            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "False")
            .MessageOut("太字", "FontProperty", "太字")
            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "False")
            .MessageOut("斜体", "FontProperty", "斜体")
            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "False")
            .MessageOut("取り消し線", "FontProperty", "取り消し線")
            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "False")
            .MessageOut("下線", "FontProperty", "下線")
            CType(.GetObject("FontProperty", livPasteAnnoTextFont.Name), ListViewMessage).SetSubItemMessage("Value", "128")
            .MessageOut("文字セット", "FontProperty", "文字セット")
        End With
    End Sub

    ''' <summary>
    ''' Returns the "Value" text of the フォント名 row. It returns "" when the list is empty or has no
    ''' such row, which lets the stamper button skip rewriting rows that already name the stamper
    ''' font.
    ''' </summary>
    Private Function GetFontName() As String
        If livPasteAnnoTextFont.Items.Count = 0 Then
            Return ""
        Else
            With livPasteAnnoTextFont
                For Each item As ListViewItem In .Items
                    If item.Text = "フォント名" Then
                        Return item.SubItems("Value").Text
                    End If
                Next

                Return ""
            End With
        End If
    End Function
End Class

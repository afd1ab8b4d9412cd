' Sets up the settings panel for one paste-annotation-text entry in the configuration form and
' keeps the foreground colour preview in step with the chosen colour. The initializer fills every
' combo box, text field, checkbox and the font list with defaults. It takes reference names from
' the tree node's parent and seeds both colour lists with converted DocuWorks colour codes plus
' the custom colours stored under the current tree path. The foreground handlers cooperate:
' committing "カスタム" goes through the panel click handler, and each index change converts the
' selected key back into a web colour to repaint the preview panel.
Option Strict Off
Option Explicit On

Imports BelvoRo.DocuWorksAPI
Imports eDocStamper2Lib

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets every control on the panel to its default state for vNode. The node's parent supplies
    ''' the names offered as open references, and vCurrnetPath supplies the stored custom colours.
    ''' Each combo is filled completely before BindData is called, so the default key already exists
    ''' when it is selected.
    ''' </summary>
    Private Sub InitializeControlOnPanelPasteAnnoTextType(ByVal vNode As TreeNode, ByVal vCurrnetPath As TreeDBClass)


        'Open Reference
        Dim OpenXdwTypeEnumerateNames As ArrayList = New ArrayList
        ' Collects into OpenXdwTypeEnumerateNames every OpenXdwType enumerate name that
        ' FindTagAllEnumerateNames finds from the node's parent, so the reference combo offers
        ' only those names.
        Call mTreeCtrl.FindTagAllEnumerateNames("OpenXdwType", vNode.Parent, OpenXdwTypeEnumerateNames)
        Dim cboOpenReference As ComboBoxClass = New ComboBoxClass(cboPasteAnnoTextOpenReference)
        Dim eOpenXdwTypeEnumerateName As String
        For Each eOpenXdwTypeEnumerateName In OpenXdwTypeEnumerateNames
            cboOpenReference.AddItem(eOpenXdwTypeEnumerateName)
        Next
        ' Nothing is passed as the key instead of a default name; if no OpenXdwType names were
        ' found, the combo stays empty.
        cboOpenReference.BindData(Nothing, ComboBoxClass.SelectType.ByKey)
        cboOpenReference = Nothing

        ' Page defaults to the PageLoopCount expression text rather than to a fixed page number.
        txtPasteAnnoTextPage.Text = "{%XDW_GET(PageLoopCount)}"


        '書式
        txtPasteAnnoTextFormat.Text = ""

        '背景色領域
        Dim cboBackColor As ComboBoxClass = New ComboBoxClass(cboPasteAnnoTextBackColor)
        With cboBackColor
            ' Each item's key is the enum colour converted by
            ' ConvertColorCode_Web_to_DocuWorksAPI, and its display text is the member name. This
            ' background list has 17 entries because it starts with the NULL member, which the
            ' foreground list lacks.
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_NULL), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_NULL.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_BLACK), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_BLACK.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_DARK_RED), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_DARK_RED.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_GREEN), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_GREEN.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_ORANGE), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_ORANGE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_DARK_BLUE), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_DARK_BLUE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_VIOLET), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_VIOLET.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_BLUE_GREEN), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_BLUE_GREEN.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_DARK_GRAY), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_DARK_GRAY.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_LIGHT_GRAY), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_LIGHT_GRAY.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_RED), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_RED.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_LIME), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_LIME.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_YELLOW), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_YELLOW.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_BLUE), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_BLUE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_PURPLE), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_PURPLE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_AQUA), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_AQUA.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_WHITE), XDW_BACK_COLOR_JA.XDW_BACK_COLOR_WHITE.ToString())
            ' Custom colours saved under this tree path are appended after the fixed palette and
            ' before BindData, so they are already in the list when the default is bound.
            Call SetColorComboBoxCustom(cboBackColor, vCurrnetPath, "\PasteAnnoTextType\cboPasteAnnoTextBackColor")
            .BindData(XDW_BACK_COLOR_JA.XDW_BACK_COLOR_NULL, ComboBoxClass.SelectType.ByKey)
        End With

        '前景色領域
        Dim cboForeColor As ComboBoxClass = New ComboBoxClass(cboPasteAnnoTextForeColor)
        With cboForeColor
            ' Same key and text scheme as the background list: 16 fixed colours, without a NULL
            ' entry.
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_BLACK), XDW_COLOR_JA.XDW_COLOR_BLACK.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_DARK_RED), XDW_COLOR_JA.XDW_COLOR_DARK_RED.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_GREEN), XDW_COLOR_JA.XDW_COLOR_GREEN.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_ORANGE), XDW_COLOR_JA.XDW_COLOR_ORANGE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_DARK_BLUE), XDW_COLOR_JA.XDW_COLOR_DARK_BLUE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_VIOLET), XDW_COLOR_JA.XDW_COLOR_VIOLET.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_BLUE_GREEN), XDW_COLOR_JA.XDW_COLOR_BLUE_GREEN.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_DARK_GRAY), XDW_COLOR_JA.XDW_COLOR_DARK_GRAY.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_LIGHT_GRAY), XDW_COLOR_JA.XDW_COLOR_LIGHT_GRAY.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_RED), XDW_COLOR_JA.XDW_COLOR_RED.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_LIME), XDW_COLOR_JA.XDW_COLOR_LIME.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_YELLOW), XDW_COLOR_JA.XDW_COLOR_YELLOW.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_BLUE), XDW_COLOR_JA.XDW_COLOR_BLUE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_PURPLE), XDW_COLOR_JA.XDW_COLOR_PURPLE.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_AQUA), XDW_COLOR_JA.XDW_COLOR_AQUA.ToString())
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_JA.XDW_COLOR_WHITE), XDW_COLOR_JA.XDW_COLOR_WHITE.ToString())
            Call SetColorComboBoxCustom(cboForeColor, vCurrnetPath, "\PasteAnnoTextType\cboPasteAnnoTextForeColor")
            .BindData(XDW_COLOR_JA.XDW_COLOR_BLACK, ComboBoxClass.SelectType.ByKey)
        End With

        '表示位置領域
        txtPasteAnnoTextY.Text = "0"
        ' X and Y both start at 0. The base-point combo lists the four corners (upper-left,
        ' upper-right, lower-left, lower-right).
        txtPasteAnnoTextX.Text = "0"
        ' Single-argument AddItem makes each corner label its own key, which is why BindData below
        ' can select "左上" by key.
        Dim cboBasePoint As ComboBoxClass = New ComboBoxClass(cboPasteAnnoTextBasePoint)
        With cboBasePoint
            .AddItem("左上")
            .AddItem("右上")
            .AddItem("左下")
            .AddItem("右下")
        End With
        cboBasePoint.BindData("左上", ComboBoxClass.SelectType.ByKey)


        'OPTION領域
        chkPasteAnnoTextHold.Checked = False
        ' Inside starts checked and Hold starts unchecked.
        chkPasteAnnoTextInside.Checked = True


        'フォント領域
        With livPasteAnnoTextFont
            ' ListView.Clear removes both items and columns, so running this initializer again
            ' does not duplicate the two columns added below.
            .Clear()
            Dim col1 As ColumnHeader
            col1 = .Columns.Add("名前")
            ' Naming the columns "Name" and "Value" lets code look them up by key instead of by
            ' the Japanese header text.
            col1.Name = "Name"
            col1.Width = 160
            col1.TextAlign = HorizontalAlignment.Left
            Dim col2 As ColumnHeader
            col2 = .Columns.Add("値")
            col2.Name = "Value"
            col2.Width = 200
            col2.TextAlign = HorizontalAlignment.Left
        End With


        'テキスト間隔
        txtPasteAnnoTextLeftMargin.Text = ""
        ' All spacing, margin and orientation fields start empty rather than 0.
        txtPasteAnnoTextBottomMargin.Text = ""
        txtPasteAnnoTextRightMargin.Text = ""
        txtPasteAnnoTextTopMargin.Text = ""
        txtPasteAnnoTextSpacing.Text = ""
        txtPasteAnnoTextLineSpace.Text = ""
        txtPasteAnnoTextOrientation.Text = ""

        'テキスト方向
        Dim cboDirection As ComboBoxClass = New ComboBoxClass(cboPasteAnnoTextDirection)
        ' Direction keys are 0 for horizontal and 1 for vertical writing, and the default is 0.
        cboDirection.AddItem(0, "横書き")
        cboDirection.AddItem(1, "縦書き")
        cboDirection.BindData(0, ComboBoxClass.SelectType.ByKey)

        'ワードラップ
        chkPasteAnnoTextWordWrapAutoHeight.Checked = False
        txtPasteAnnoTextWordWrapHeight.Text = ""
        txtPasteAnnoTextWordWrapWidth.Text = ""
        chkPasteAnnoTextWordWrap.Checked = False

        ' Called directly with Nothing arguments because setting Checked to False does not raise
        ' CheckedChanged when the box was already unchecked. The word-wrap controls would
        ' otherwise keep their previous state.
        chkPasteAnnoTextWordWrap_CheckedChanged(Nothing, Nothing)

        'チェックを外す
        chkPasteAnnoTextFontDisp.Checked = False

    End Sub


    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, not for BindData, so initializing the
    ''' list never opens the custom colour path.
    ''' </summary>
    Private Sub cboPasteAnnoTextForeColor_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPasteAnnoTextForeColor.SelectionChangeCommitted
        Try
            Dim cboForeColor As ComboBoxClass = New ComboBoxClass(Me.cboPasteAnnoTextForeColor)

            If Me.cboPasteAnnoTextForeColor.Text = "カスタム" Then
                ' Reuses the panel click handler and passes Nothing for both sender and event
                ' args.
                panelPasteAnnoTextForeColor_MouseClick(Nothing, Nothing)
            End If

        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires for programmatic selection, so the BindData call in the
    ''' initializer paints the preview panel as well. The key is converted back to a web integer and
    ''' formatted as six hex digits; for example, 0xFF0000 becomes "#FF0000" before FromHtml. A key
    ''' that CInt cannot convert throws, and ErrorMessage reports it instead of letting it
    ''' propagate.
    ''' </summary>
    Private Sub cboPasteAnnoTextForeColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPasteAnnoTextForeColor.SelectedIndexChanged
        Try
            Dim cboForeColor As ComboBoxClass = New ComboBoxClass(Me.cboPasteAnnoTextForeColor)
            Me.panelPasteAnnoTextForeColor.BackColor = System.Drawing.ColorTranslator.FromHtml("#" & AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(CInt(cboForeColor.Key)).ToString("X6"))
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

    Private Sub panelPasteAnnoTextForeColor_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelPasteAnnoTextForeColor.MouseClick
        Try
            ' Both a click on the preview panel and a committed "カスタム" selection end here. The
            ' shared helper receives the panel together with the combo it reflects.
            Call ColorPanel_MouseClick(Me.panelPasteAnnoTextForeColor, Me.cboPasteAnnoTextForeColor)
        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

End Class

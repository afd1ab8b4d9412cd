' Sets up and keeps in step the part of the configuration form that edits a rectangle-annotation
' paste step: reference source, page, position, base corner, size, border and fill.
' InitializeControlOnPanelPasteAnnoRectType fills the combo boxes and default values, then calls
' the checkbox and color handlers itself, so enabled states and color swatches match the defaults
' before the user acts. The border and fill groups follow one pattern. A checkbox enables that
' group's controls, and a color combo has a numeric key that is mirrored into a swatch panel's
' BackColor. Clicking the swatch, or committing the "カスタム" entry, goes to the shared
' ColorPanel_MouseClick. Every handler catches exceptions and passes them to ErrorMessage.
Imports eDocStamper2Lib
Imports BelvoRo.DocuWorksAPI
Imports BelvoRo.DocuWorksAPI.SXDW_EDIT_TYPE_JA.DAT

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "設定リストング"
#Region "PasteAnnoRect"
    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="vNode">コントロールの親ノード</param>
    ''' <param name="vCurrnetPath">現在のパス</param>
    Private Sub InitializeControlOnPanelPasteAnnoRectType(vNode As TreeNode, vCurrnetPath As TreeDBClass)
        ' Receives the names that FindTagAllEnumerateNames finds for the "OpenXdwType" tag,
        ' searching from the parent of vNode rather than vNode itself; these become the only
        ' choices of the reference combo.
        Dim wReferenceList As New ArrayList

        mTreeCtrl.FindTagAllEnumerateNames("OpenXdwType", vNode.Parent, wReferenceList)

        Dim cbo As ComboBoxClass

        '参照種別
        cbo = New ComboBoxClass(Me.cboPasteAnnoRectOpenReference)

        For Each vItem As String In wReferenceList
            cbo.AddItem(vItem)
        Next vItem

        ' No preferred key is given here, so the selection is left to the FirstComboBox select
        ' type; if the list above was empty the combo has no items to select.
        cbo.BindData(Nothing, ComboBoxClass.SelectType.FirstComboBox)
        cbo = Nothing

        '貼り付け位置、サイズ
        txtPasteAnnoRectPage.Text = "{%XDW_GET(PageLoopCount)}"             'ページ
        txtPasteAnnoRectY.Text = "0"                                        'スタンプY
        txtPasteAnnoRectX.Text = "0"                                        'スタンプX

        '基点
        cbo = New ComboBoxClass(Me.cboPasteAnnoRectBasePoint)
        ' The four base corners; the list order is the order shown to the user, and "左上" is bound
        ' as the default just below.
        cbo.AddItem("左上")
        cbo.AddItem("右上")
        cbo.AddItem("左下")
        cbo.AddItem("右下")
        cbo.BindData("左上", ComboBoxClass.SelectType.FirstComboBox)

        '保留最前面
        Me.chkPasteAnnoRectHold.Checked = False
        ' The inside option starts checked, while width and height start blank instead of zero.
        Me.chkPasteAnnoRectInside.Checked = True
        Me.txtPasteAnnoRectWidth.Text = ""
        Me.txtPasteAnnoRectHeight.Text = ""

        '枠線
        Me.chkPasteAnnoRectBorder.Checked = False
        ' Called directly because setting Checked to False raises CheckedChanged only when the
        ' value actually changes; without this call the border controls could keep an enabled
        ' state left from earlier use.
        chkPasteAnnoRectBorder_CheckedChanged(Nothing, Nothing)
        cbo = New ComboBoxClass(Me.cboPasteAnnoRectBorderColor)
        With cbo
            ' The first argument is the item key, which the SelectedIndexChanged handler reads
            ' back with CInt, so it must stay a numeric string; the second is the enum member
            ' name.
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.black).ToString, XDW_COLOR_JA.xdw_black.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.maroon).ToString, XDW_COLOR_JA.xdw_maroon.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.green).ToString, XDW_COLOR_JA.xdw_green.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.olive).ToString, XDW_COLOR_JA.xdw_olive.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.navy).ToString, XDW_COLOR_JA.xdw_navy.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.purple).ToString, XDW_COLOR_JA.xdw_purple.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.teal).ToString, XDW_COLOR_JA.xdw_teal.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.gray).ToString, XDW_COLOR_JA.xdw_gray.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.silver).ToString, XDW_COLOR_JA.xdw_silver.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.red).ToString, XDW_COLOR_JA.xdw_red.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.lime).ToString, XDW_COLOR_JA.xdw_lime.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.yellow).ToString, XDW_COLOR_JA.xdw_yellow.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.blue).ToString, XDW_COLOR_JA.xdw_blue.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.fuchsia).ToString, XDW_COLOR_JA.xdw_fuchsia.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.aqua).ToString, XDW_COLOR_JA.xdw_aqua.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.white).ToString, XDW_COLOR_JA.xdw_white.ToString)
            ' Runs after the sixteen fixed entries and before BindData, so whatever it contributes
            ' for the saved setting path is already in the list when the default is chosen.
            SetColorComboBoxCustom(cbo, vCurrnetPath, "\PasteAnnoRectType\cboPasteAnnoRectBorderColor")
            ' The border color defaults to black.
            .BindData(CStr(XDW_COLOR_JA.xdw_black), ComboBoxClass.SelectType.FirstComboBox)
        End With

        ' Invoked by hand with the combo as sender so the swatch panel shows the bound color even
        ' if binding raised no selection event.
        cboPasteAnnoRectBorderColor_SelectedIndexChanged(Me.cboPasteAnnoRectBorderColor, Nothing)

        Me.txtPasteAnnoRectBorderWidth.Text = ""

        '塗りつぶし
        Me.chkPasteAnnoRectFill.Checked = False
        ' Same reason as the border call: force the fill controls' enabled state to match the
        ' unchecked default.
        chkPasteAnnoRectFill_CheckedChanged(Nothing, Nothing)
        cbo = New ComboBoxClass(Me.cboPasteAnnoRectFillColor)
        With cbo
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.black).ToString, XDW_COLOR_JA.xdw_black.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.maroon).ToString, XDW_COLOR_JA.xdw_maroon.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.green).ToString, XDW_COLOR_JA.xdw_green.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.olive).ToString, XDW_COLOR_JA.xdw_olive.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.navy).ToString, XDW_COLOR_JA.xdw_navy.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.purple).ToString, XDW_COLOR_JA.xdw_purple.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.teal).ToString, XDW_COLOR_JA.xdw_teal.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.gray).ToString, XDW_COLOR_JA.xdw_gray.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.silver).ToString, XDW_COLOR_JA.xdw_silver.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.red).ToString, XDW_COLOR_JA.xdw_red.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.lime).ToString, XDW_COLOR_JA.xdw_lime.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.yellow).ToString, XDW_COLOR_JA.xdw_yellow.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.blue).ToString, XDW_COLOR_JA.xdw_blue.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.fuchsia).ToString, XDW_COLOR_JA.xdw_fuchsia.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.aqua).ToString, XDW_COLOR_JA.xdw_aqua.ToString)
            .AddItem(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_CODE_WEB.white).ToString, XDW_COLOR_JA.xdw_white.ToString)
            SetColorComboBoxCustom(cbo, vCurrnetPath, "\PasteAnnoRectType\cboPasteAnnoRectFillColor")
            ' The fill color defaults to white, unlike the border's black.
            .BindData(CStr(XDW_COLOR_JA.xdw_white), ComboBoxClass.SelectType.FirstComboBox)
        End With

        cboPasteAnnoRectFillColor_SelectedIndexChanged(Me.cboPasteAnnoRectFillColor, Nothing)

        ' Set after the fill handler has run, so the transparency box stays unchecked and disabled
        ' until fill is switched on.
        Me.chkPasteAnnoRectFillTransparent.Checked = False
    End Sub

    ''' <summary>
    ''' Enables or disables the border swatch, border color combo and border width box together,
    ''' keeping the three in one state.
    ''' </summary>
    Private Sub chkPasteAnnoRectBorder_CheckedChanged(sender As Object, e As EventArgs) Handles chkPasteAnnoRectBorder.CheckedChanged
        Try
            If Me.chkPasteAnnoRectBorder.Checked Then
                Me.panelPasteAnnoRectBorderColor.Enabled = True
                Me.cboPasteAnnoRectBorderColor.Enabled = True
                Me.txtPasteAnnoRectBorderWidth.Enabled = True
            Else
                Me.panelPasteAnnoRectBorderColor.Enabled = False
                Me.cboPasteAnnoRectBorderColor.Enabled = False
                Me.txtPasteAnnoRectBorderWidth.Enabled = False
            End If

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fill counterpart of the border handler, but it governs the transparency checkbox instead of
    ''' a width box.
    ''' </summary>
    Private Sub chkPasteAnnoRectFill_CheckedChanged(sender As Object, e As EventArgs) Handles chkPasteAnnoRectFill.CheckedChanged
        Try
            If Me.chkPasteAnnoRectFill.Checked Then
                Me.panelPasteAnnoRectFillColor.Enabled = True
                Me.cboPasteAnnoRectFillColor.Enabled = True
                Me.chkPasteAnnoRectFillTransparent.Enabled = True
            Else
                Me.panelPasteAnnoRectFillColor.Enabled = False
                Me.cboPasteAnnoRectFillColor.Enabled = False
                Me.chkPasteAnnoRectFillTransparent.Enabled = False
            End If

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user choice, not for programmatic BindData, so the
    ''' color picker opens only when the user picks an entry.
    ''' </summary>
    Private Sub cboPasteAnnoRectBorderColor_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPasteAnnoRectBorderColor.SelectionChangeCommitted
        Try
            Dim wCombo As New ComboBoxClass(Me.cboPasteAnnoRectBorderColor)
            ' The check is on the visible text, so renaming the "カスタム" entry would silently stop
            ' the picker from opening.
            If Me.cboPasteAnnoRectBorderColor.Text = "カスタム" Then
                Me.panelPasteAnnoRectBorderColor_MouseClick(Nothing, Nothing)
            End If

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
    Private Sub cboPasteAnnoRectBorderColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPasteAnnoRectBorderColor.SelectedIndexChanged
        Try
            Dim wCombo As New ComboBoxClass(Me.cboPasteAnnoRectBorderColor)
            ' The key is parsed as an integer, converted from the API color code to a web value,
            ' and formatted with X6 to at least six hex digits; for example 255 becomes "#0000FF".
            ' A non-numeric key makes CInt throw, which is reported through ErrorMessage.
            Me.panelPasteAnnoRectBorderColor.BackColor = System.Drawing.ColorTranslator.FromHtml("#" & AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(CInt(wCombo.Key)).ToString("X6"))

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Passes the panel and its combo as a pair to the shared ColorPanel_MouseClick; the event
    ''' arguments are not used, which is why the committed handler can call this with Nothing.
    ''' </summary>
    Private Sub panelPasteAnnoRectBorderColor_MouseClick(sender As Object, e As MouseEventArgs) Handles panelPasteAnnoRectBorderColor.MouseClick
        Try
            ColorPanel_MouseClick(Me.panelPasteAnnoRectBorderColor, Me.cboPasteAnnoRectBorderColor)

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fill counterpart of the border commit handler: choosing "カスタム" opens the same picker path
    ''' through the fill swatch.
    ''' </summary>
    Private Sub cboPasteAnnoRectFillColor_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPasteAnnoRectFillColor.SelectionChangeCommitted
        Try
            Dim wCombo As New ComboBoxClass(Me.cboPasteAnnoRectFillColor)
            If Me.cboPasteAnnoRectFillColor.Text = "カスタム" Then
                Me.panelPasteAnnoRectFillColor_MouseClick(Nothing, Nothing)
            End If

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same conversion as the border swatch; the fill panel's BackColor follows the fill combo's
    ''' key.
    ''' </summary>
    Private Sub cboPasteAnnoRectFillColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPasteAnnoRectFillColor.SelectedIndexChanged
        Try
            Dim wCombo As New ComboBoxClass(Me.cboPasteAnnoRectFillColor)
            Me.panelPasteAnnoRectFillColor.BackColor = System.Drawing.ColorTranslator.FromHtml("#" & AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(CInt(wCombo.Key)).ToString("X6"))

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Routes fill swatch clicks to ColorPanel_MouseClick with the fill panel and fill combo.
    ''' </summary>
    Private Sub panelPasteAnnoRectFillColor_MouseClick(sender As Object, e As MouseEventArgs) Handles panelPasteAnnoRectFillColor.MouseClick
        Try
            ColorPanel_MouseClick(Me.panelPasteAnnoRectFillColor, Me.cboPasteAnnoRectFillColor)

        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub
#End Region
#End Region

End Class

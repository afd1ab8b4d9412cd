' Sets up and drives the straight-line annotation page of the configuration form. The init routine
' fills each combo box through the ComboBoxClass wrapper, whose AddItem takes a key and display
' text and whose BindData receives a starting key. It also puts default values in the text boxes
' and check boxes. The line-colour combo and the colour swatch panel are kept in step: a selection
' change repaints the swatch, and both picking the "カスタム" entry and clicking the swatch go through
' ColorPanel_MouseClick.
Imports System.Runtime.InteropServices
Imports BelvoRo.DocuWorksAPI
Imports BelvoRo.DocuWorksAPI.Constant
Imports eDocStamper2Lib

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form


#Region "Pane直線"

    '無印捺印(直線)追加パネル生成
    Private Sub InitializeControlOnPanelPasteAnnoStraightLineType(ByVal vNode As TreeNode, ByVal vCurrnetPath As TreeDBClass)
        Dim mCurrentTagList As ArrayList = New ArrayList()
        ' Collects the names tagged OpenXdwType, searching from the parent of the node being
        ' edited, so the reference combo offers only entries that exist in that part of the tree.
        mTreeCtrl.FindTagAllEnumerateNames("OpenXdwType", vNode.Parent, mCurrentTagList)

        Dim mCbOpenReference As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineOpenReference)
        For Each vName As String In mCurrentTagList
            mCbOpenReference.AddItem(vName)
        Next
        mCbOpenReference.BindData()
        ' The wrapper is only needed while the list is filled and bound, so the reference is
        ' released at once.
        mCbOpenReference = Nothing

        ' The page box starts with a placeholder expression rather than a fixed page number, and
        ' X/Y start at zero.
        txtPasteAnnoStraightLinePage.Text = "{%XDW_GET(PageLoopCount)}"
        txtPasteAnnoStraightLineY.Text = "0"
        txtPasteAnnoStraightLineX.Text = "0"

        '基本点の配置
        Dim mCbBasePoint As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineBasePoint)
        ' These four display strings are used directly as the keys, because AddItem gets one
        ' argument here, and "左上" is the one passed to BindData.
        mCbBasePoint.AddItem("左上")
        mCbBasePoint.AddItem("右上")
        mCbBasePoint.AddItem("左下")
        mCbBasePoint.AddItem("右下")
        mCbBasePoint.BindData("左上")

        chkPasteAnnoStraightLineHold.Checked = False
        chkPasteAnnoStraightLineInside.Checked = True

        ' The direction vectors, and the line width further down, start empty rather than with a
        ' number.
        txtPasteAnnoStraightLineHorVec.Text = ""
        txtPasteAnnoStraightLineVerVec.Text = ""

        Dim mCbBorderColor As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineBorderColor)
        With mCbBorderColor
            ' Each key is the web colour converted to a DocuWorks colour code and turned into a
            ' string. The display text is the Japanese colour name, so the sixteen fixed colours
            ' are stored by code and shown by name.
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_BLACK)), XDW_COLOR_JA.XDW_COLOR_BLACK.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_MAROON)), XDW_COLOR_JA.XDW_COLOR_MAROON.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_GREEN)), XDW_COLOR_JA.XDW_COLOR_GREEN.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_OLIVE)), XDW_COLOR_JA.XDW_COLOR_OLIVE.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_NAVY)), XDW_COLOR_JA.XDW_COLOR_NAVY.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_PURPLE)), XDW_COLOR_JA.XDW_COLOR_PURPLE.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_TEAL)), XDW_COLOR_JA.XDW_COLOR_TEAL.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_GRAY)), XDW_COLOR_JA.XDW_COLOR_GRAY.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_SILVER)), XDW_COLOR_JA.XDW_COLOR_SILVER.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_RED)), XDW_COLOR_JA.XDW_COLOR_RED.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_LIME)), XDW_COLOR_JA.XDW_COLOR_LIME.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_YELLOW)), XDW_COLOR_JA.XDW_COLOR_YELLOW.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_BLUE)), XDW_COLOR_JA.XDW_COLOR_BLUE.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_FUCHSIA)), XDW_COLOR_JA.XDW_COLOR_FUCHSIA.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_AQUA)), XDW_COLOR_JA.XDW_COLOR_AQUA.ToString)
            .AddItem(CStr(AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(XDW_COLOR_WEB.XDW_COLOR_WHITE)), XDW_COLOR_JA.XDW_COLOR_WHITE.ToString)
            ' Runs after the sixteen fixed colours and before BindData, so whatever it adds for
            ' this setting path is part of the bound list.
            SetColorComboBoxCustom(mCbBorderColor, vCurrnetPath, "\PasteAnnoStraightLineType\cboPasteAnnoStraightLineBorderColor")
            .BindData(CStr(CInt(XDW_COLOR_JA.XDW_COLOR_BLACK)))
        End With
        ' Called directly so the swatch panel shows the colour of the initial selection without
        ' waiting for a user change.
        cboPasteAnnoStraightLineBorderColor_SelectedIndexChanged(Nothing, Nothing)

        txtPasteAnnoStraightLineBorderWidth.Text = ""
        chkPasteAnnoStraightLineBorderTransparent.Checked = False

        Dim mCbBorderType As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineBorderType)
        With mCbBorderType
            ' Keys are the integer values of the enum written as strings, which lets BindData take
            ' the same string form for the default of solid.
            .AddItem(CInt(BORDER_TYPE.BORDERTYPE_SOLID).ToString, "実線")
            .AddItem(CInt(BORDER_TYPE.BORDERTYPE_DOT).ToString, "点線")
            .AddItem(CInt(BORDER_TYPE.BORDERTYPE_LINE).ToString, "破線")
            .AddItem(CInt(BORDER_TYPE.BORDERTYPE_DASHDOT).ToString, "一点鎖線")
            .AddItem(CInt(BORDER_TYPE.BORDERTYPE_DOUBLELINE).ToString, "二重線")
            .BindData(CInt(BORDER_TYPE.BORDERTYPE_SOLID).ToString)
        End With

        Dim mCbArrowheadType As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineArrowheadType)
        With mCbArrowheadType
            .AddItem(CInt(ARROWHEAD_TYPE.ARROWHEAD_NONE).ToString, "無し")
            .AddItem(CInt(ARROWHEAD_TYPE.ARROWHEAD_START).ToString, "始点のみ")
            .AddItem(CInt(ARROWHEAD_TYPE.ARROWHEAD_END).ToString, "終点のみ")
            .AddItem(CInt(ARROWHEAD_TYPE.ARROWHEAD_STARTEND).ToString, "両方")
            .BindData(CInt(ARROWHEAD_TYPE.ARROWHEAD_NONE).ToString)
        End With

        Dim mCbHeadStyle As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineArrowheadStyle)
        With mCbHeadStyle
            .AddItem(CInt(ARROWHEAD_STYLES_JA.ARROWHEAD_ARROW).ToString, "かさ")
            .AddItem(CInt(ARROWHEAD_STYLES_JA.ARROWHEAD_EMPTY).ToString, "広いかさ")
            .AddItem(CInt(ARROWHEAD_STYLES_JA.ARROWHEAD_FILLED).ToString, "塗りつぶし")
            .BindData(CInt(ARROWHEAD_STYLES_JA.ARROWHEAD_ARROW).ToString)
        End With
    End Sub

    '無印捺印(直線)線色　確定時
    Private Sub cboPasteAnnoStraightLineBorderColor_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPasteAnnoStraightLineBorderColor.SelectionChangeCommitted
        ' Exceptions are passed to ErrorMessage here instead of escaping from the event handler.
        Try
            Dim cbColor As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineBorderColor)
            ' Picking the entry whose visible text is "カスタム" reuses the swatch click path, so both
            ' ways of choosing a custom colour end up in the same dialog logic.
            If cboPasteAnnoStraightLineBorderColor.Text = "カスタム" Then
                panelPasteAnnoStraightLineBorderColor_MouseClick(Nothing, Nothing)
            End If
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    '無印捺印(直線)線色　選択時
    Private Sub cboPasteAnnoStraightLineBorderColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPasteAnnoStraightLineBorderColor.SelectedIndexChanged
        Try
            Dim cbColor As ComboBoxClass = New ComboBoxClass(cboPasteAnnoStraightLineBorderColor)
            ' The key is read back as a DocuWorks colour code and converted to a web RGB value,
            ' which is formatted as six hex digits. For example, a converted value of 255 becomes
            ' "0000FF", giving "#0000FF" for FromHtml. A non-numeric key makes CInt throw, which
            ' is caught below.
            panelPasteAnnoStraightLineBorderColor.BackColor = ColorTranslator.FromHtml("#" & AppXdwColor.ConvertColorCode_DocuWorksAPI_to_Web(CInt(cbColor.Key)).ToString("X6"))
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    '無印捺印(直線)線色パネルクリック
    Private Sub panelPasteAnnoStraightLineBorderColor_MouseClick(sender As Object, e As MouseEventArgs) Handles panelPasteAnnoStraightLineBorderColor.MouseClick
        Try
            ' The panel and its combo are passed together so the shared handler can update both
            ' for this line-colour setting.
            ColorPanel_MouseClick(panelPasteAnnoStraightLineBorderColor, cboPasteAnnoStraightLineBorderColor)
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

#End Region

End Class

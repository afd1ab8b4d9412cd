' Resets the QR-code paste-annotation settings panel to defaults for the given tree node.
' Reference types come from "OpenXdwType" names found under the node's parent, and every other
' field gets a fixed starting value.
Imports eDocStamper2Lib.eDocStamper2Comm
Imports eDocStamper2.CommModule
Imports eDocStamper2Lib
Imports BelvoRo.Control
Imports BelvoRo.Control.CapacityControl


Partial Public Class FormConfig
  Inherits System.Windows.Forms.Form

  Private Sub InitializeControlOnPanelPasteAnnoQrType(ByVal vNode As TreeNode)
    Dim lTempEnumerateNameList As New ArrayList
    ' The search starts at vNode.Parent, so the node must have a parent.
    mTreeCtrl.FindTagAllEnumerateNames("OpenXdwType", vNode.Parent, lTempEnumerateNameList)

    ' 參照檔類型
    With New ComboBoxClass(cboPasteAnnoQrOpenReference)
      For Each lTempEnumerateName As String In lTempEnumerateNameList
        .AddItem(lTempEnumerateName)
      Next
      .BindData(Nothing, ComboBoxClass.SelectType.Value)
    End With

    '頁碼
    txtPasteAnnoQrPage.Text = "{%XDW_GET(PageLoopCount)}"
    '內容
    txtPasteAnnoQrText.Text = ""
    'Y
    txtPasteAnnoQrY.Text = "0"
    'X
    txtPasteAnnoQrX.Text = "0"
    '基點
    With New ComboBoxClass(cboPasteAnnoQrBasePoint)
      .AddItem("左上")
      .AddItem("右上")
      .AddItem("左下")
      .AddItem("右下")
      ' The four options are top-left, top-right, bottom-left and bottom-right, with top-left
      ' selected by default.
      .BindData("左上", ComboBoxClass.SelectType.Value)
    End With
    '是否載入處理
    chkPasteAnnoQrHold.Checked = False
    '由內容裡面載入圖章
    chkPasteAnnoQrInside.Checked = True
    'QR Code 像素大小
    txtPasteAnnoQrCellSize.Text = 3
    '容錯等級
    With New ComboBoxClass(cboPasteAnnoQrLevel)
      ' Each item pairs a code with a label, and selection is by value, so "M" matches without its
      ' percentage suffix.
      .AddItem("L", "L(7%)")
      .AddItem("M", "M(15%)")
      .AddItem("Q", "Q(25%)")
      .AddItem("H", "H(30%)")
      .BindData("M", ComboBoxClass.SelectType.Value)
    End With
    '四邊空白大小
    txtPasteAnnoQrMargin.Text = "3"
    '濾鏡公式解析度
    txtPasteAnnoQrDpi.Text = "96"
  End Sub

End Class

' Fills the XDW imaging settings with default values and keeps each DPI text box enabled only
' while its DPI-type combo has the key "指定する". InitializeControlOnImagingXdwType sets up two
' parallel groups, AppXdw and ImageXdw, each with a colour combo, a DPI-type combo and a DPI text
' box set to 300. The two SelectedIndexChanged handlers then enable or disable the matching text
' box whenever its DPI type changes.
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    'xdwはじまり
    Private Sub InitializeControlOnImagingXdwType(ByRef vNode As TreeNode)

        Dim oComboBoxClass As eDocStamper2Lib.ComboBoxClass

        'input
        Me.txtImagingXdwInputFile.Text = "{%GET(FullPathFileName)}"

        'AppXdw
        oComboBoxClass = New eDocStamper2Lib.ComboBoxClass(Me.cboImagingXdwColorForAppXdw)
        ' The colour options store numeric keys 1, 0 and 2, while the Japanese text is the label.
        oComboBoxClass.AddItem(1, "カラー")
        oComboBoxClass.AddItem(0, "白黒")
        oComboBoxClass.AddItem(2, "白黒高画質")
        ' Preselects the entry with key 1.
        oComboBoxClass.BindData(1, eDocStamper2Lib.ComboBoxClass.SelectType.KeyToItem)

        'DpiType
        oComboBoxClass = New eDocStamper2Lib.ComboBoxClass(Me.cboImagingXdwDpiTypeForAppXdw)
        oComboBoxClass.AddItem("指定する", "指定する")
        oComboBoxClass.AddItem("元の解像度", "元の解像度")
        ' AppXdw defaults to "指定する" while ImageXdw below defaults to "元の解像度", so the two groups
        ' start in different DPI modes.
        oComboBoxClass.BindData("指定する", eDocStamper2Lib.ComboBoxClass.SelectType.KeyToItem)

        'Dpi
        Me.txtImagingXdwDpiForAppXdw.Text = "300"

        'ImageXdw
        oComboBoxClass = New eDocStamper2Lib.ComboBoxClass(Me.cboImagingXdwColorForImageXdw)
        oComboBoxClass.AddItem(1, "カラー")
        oComboBoxClass.AddItem(0, "白黒")
        oComboBoxClass.AddItem(2, "白黒高画質")
        oComboBoxClass.BindData(1, eDocStamper2Lib.ComboBoxClass.SelectType.KeyToItem)

        'DpiType
        oComboBoxClass = New eDocStamper2Lib.ComboBoxClass(Me.cboImagingXdwDpiTypeForImageXdw)
        oComboBoxClass.AddItem("指定する", "指定する")
        oComboBoxClass.AddItem("元の解像度", "元の解像度")
        oComboBoxClass.BindData("元の解像度", eDocStamper2Lib.ComboBoxClass.SelectType.KeyToItem)

        'Dpi
        Me.txtImagingXdwDpiForImageXdw.Text = "300"

    End Sub

    Private Sub cboImagingXdwDpiTypeForAppXdw_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboImagingXdwDpiTypeForAppXdw.SelectedIndexChanged

        Try
            ' Reads the current selection's key through a new wrapper around the same combo.
            Dim cbc As New eDocStamper2Lib.ComboBoxClass(cboImagingXdwDpiTypeForAppXdw)

            ' Any other key, such as "元の解像度", disables the box; its text is kept, not cleared.
            If cbc.Key = "指定する" Then
                txtImagingXdwDpiForAppXdw.Enabled = True
            Else
                txtImagingXdwDpiForAppXdw.Enabled = False
            End If

        Catch ex As Exception
            ' Errors are reported through ErrorMessage instead of leaving the event handler.
            Call ErrorMessage(ex)
        End Try
    End Sub

    Private Sub cboImagingXdwDpiTypeForImageXdw_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboImagingXdwDpiTypeForImageXdw.SelectedIndexChanged

        Try
            Dim cbc As New eDocStamper2Lib.ComboBoxClass(cboImagingXdwDpiTypeForImageXdw)

            If cbc.Key = "指定する" Then
                txtImagingXdwDpiForImageXdw.Enabled = True
            Else
                txtImagingXdwDpiForImageXdw.Enabled = False
            End If

        Catch ex As Exception
            Call ErrorMessage(ex)
        End Try
    End Sub

End Class

Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel190 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoRectBorderColor As System.Windows.Forms.ComboBox
    Friend WithEvents panelPasteAnnoRectBorderColor As System.Windows.Forms.Panel
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents chkPasteAnnoRectBorder As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel185 As System.Windows.Forms.Panel
    Friend WithEvents Panel186 As System.Windows.Forms.Panel
    Friend WithEvents chkPasteAnnoRectFillTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents Panel192 As System.Windows.Forms.Panel
    Friend WithEvents Panel193 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoRectFillColor As System.Windows.Forms.ComboBox
    Friend WithEvents panelPasteAnnoRectFillColor As System.Windows.Forms.Panel
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents chkPasteAnnoRectFill As System.Windows.Forms.CheckBox
    Friend WithEvents Panel179 As System.Windows.Forms.Panel
    Friend WithEvents Panel180 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoRectHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Panel184 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoRectWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Panel174 As System.Windows.Forms.Panel
    Friend WithEvents chkPasteAnnoRectInside As System.Windows.Forms.CheckBox
    Friend WithEvents chkPasteAnnoRectHold As System.Windows.Forms.CheckBox
    Friend WithEvents Panel175 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoRectBasePoint As System.Windows.Forms.ComboBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Panel176 As System.Windows.Forms.Panel
    Friend WithEvents Panel177 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoRectY As System.Windows.Forms.TextBox
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Panel178 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoRectX As System.Windows.Forms.TextBox
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Panel181 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoRectPage As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Panel182 As System.Windows.Forms.Panel
    Friend WithEvents Panel183 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoRectOpenReference As System.Windows.Forms.ComboBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
End Class

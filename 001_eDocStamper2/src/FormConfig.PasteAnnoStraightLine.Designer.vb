Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelPasteAnnoStraightLine As Panel
    Friend WithEvents Panel195 As Panel
    Friend WithEvents Panel197 As Panel
    Friend WithEvents cboPasteAnnoStraightLineArrowheadStyle As ComboBox
    Friend WithEvents Label141 As Label
    Friend WithEvents Panel196 As Panel
    Friend WithEvents cboPasteAnnoStraightLineArrowheadType As ComboBox
    Friend WithEvents Label137 As Label
    Friend WithEvents Panel200 As Panel
    Friend WithEvents Panel201 As Panel
    Friend WithEvents chkPasteAnnoStraightLineBorderTransparent As CheckBox
    Friend WithEvents Panel202 As Panel
    Friend WithEvents Panel203 As Panel
    Friend WithEvents cboPasteAnnoStraightLineBorderColor As ComboBox
    Friend WithEvents panelPasteAnnoStraightLineBorderColor As Panel
    Friend WithEvents Label142 As Label
    Friend WithEvents Panel191 As Panel
    Friend WithEvents Panel198 As Panel
    Friend WithEvents cboPasteAnnoStraightLineBorderType As ComboBox
    Friend WithEvents Label152 As Label
    Friend WithEvents Panel194 As Panel
    Friend WithEvents txtPasteAnnoStraightLineBorderWidth As TextBox
    Friend WithEvents Label151 As Label
    Friend WithEvents Panel205 As Panel
    Friend WithEvents Panel206 As Panel
    Friend WithEvents txtPasteAnnoStraightLineVerVec As TextBox
    Friend WithEvents Label143 As Label
    Friend WithEvents Panel207 As Panel
    Friend WithEvents txtPasteAnnoStraightLineHorVec As TextBox
    Friend WithEvents Label144 As Label
    Friend WithEvents Panel208 As Panel
    Friend WithEvents chkPasteAnnoStraightLineInside As CheckBox
    Friend WithEvents chkPasteAnnoStraightLineHold As CheckBox
    Friend WithEvents Panel209 As Panel
    Friend WithEvents cboPasteAnnoStraightLineBasePoint As ComboBox
    Friend WithEvents Label145 As Label
    Friend WithEvents Panel210 As Panel
    Friend WithEvents Panel211 As Panel
    Friend WithEvents txtPasteAnnoStraightLineY As TextBox
    Friend WithEvents Label146 As Label
    Friend WithEvents Panel212 As Panel
    Friend WithEvents txtPasteAnnoStraightLineX As TextBox
    Friend WithEvents Label147 As Label
    Friend WithEvents Panel213 As Panel
    Friend WithEvents txtPasteAnnoStraightLinePage As TextBox
    Friend WithEvents Label148 As Label
    Friend WithEvents Panel214 As Panel
    Friend WithEvents Panel215 As Panel
    Friend WithEvents cboPasteAnnoStraightLineOpenReference As ComboBox
    Friend WithEvents Label149 As Label
    Friend WithEvents Label150 As Label

End Class

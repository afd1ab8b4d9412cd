' Declares the Windows Forms controls that make up FormConfig's configuration pages, plus a few
' private helper objects whose types come from eDocStamper2Lib. The class is Partial and inherits
' Form, so every other partial declaration of FormConfig shares these fields as common state. Each
' control field is Friend WithEvents, so handlers attached with Handles clauses stay bound when a
' field is given a new control. The private helper fields are plain references and remain Nothing
' until they are assigned. Option Strict and Option Explicit apply to this file: every name must
' be declared, and narrowing conversions, such as from a TextBox string to a number, must be
' written out explicitly.
Option Strict On
Option Explicit On

Imports eDocStamper2Lib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents turns each field into a property. Assigning a new control moves every
    ''' Handles-clause handler from the old instance to the new one, and assigning Nothing leaves
    ''' those handlers attached to nothing. Friend access lets any code in the same assembly use
    ''' these controls directly, not only this form. The DesignerGenerated attribute marks the class
    ''' as maintained by the Windows Forms designer, so hand edits to declarations the designer
    ''' manages can be overwritten when the form is next edited there.
    ''' </summary>
    Friend WithEvents PanelBatch As System.Windows.Forms.Panel
    ''' <summary>
    ''' A TabControl shows only the TabPage objects in its TabPages collection. Because tabBatchMain
    ''' and tabBatchLog are held in fields, they stay reachable even while one of them is out of
    ''' that collection. Putting a page back in its earlier position needs TabPages.Insert with the
    ''' right index, because Add always appends the page at the end.
    ''' </summary>
    Friend WithEvents tabBatch As System.Windows.Forms.TabControl
    Friend WithEvents tabBatchMain As System.Windows.Forms.TabPage
    Friend WithEvents Panel116 As System.Windows.Forms.Panel
    Friend WithEvents txtBatchDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabBatchLog As System.Windows.Forms.TabPage
    Friend WithEvents PanelBatchLogMain As System.Windows.Forms.Panel
    Friend WithEvents lblBatchLogCyclicMax2 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents txtBatchErrLogFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents btnBatchRefErrLogFile As System.Windows.Forms.Button
    ''' <summary>
    ''' Text is a String, so under Option Strict it must be converted explicitly before use as a
    ''' number. Integer.Parse throws on blank or non-numeric input. Integer.TryParse returns False
    ''' instead; for example, "12a" gives False and leaves the output variable at 0.
    ''' </summary>
    Friend WithEvents txtBatchLogCyclicMax As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblBatchLogCyclicMax As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents txtBatchLogFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents btnBatchRefLogFile As System.Windows.Forms.Button
    ''' <summary>
    ''' When no entry is chosen, SelectedIndex is -1 and SelectedItem is Nothing. Code that reads
    ''' the choice must handle that case before using the index to look up an option.
    ''' </summary>
    Friend WithEvents cboBatchLogAppendType As System.Windows.Forms.ComboBox
    Friend WithEvents lblBatchLogAppendType As System.Windows.Forms.Label
    ''' <summary>
    ''' With AutoCheck left on, checking one RadioButton clears every other RadioButton that has the
    ''' same parent container. So if rdoBatchLogAppend and rdoBatchLogCyclic are siblings, at most
    ''' one of them reports Checked = True. Both can still be False before either has been checked.
    ''' </summary>
    Friend WithEvents rdoBatchLogAppend As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBatchLogCyclic As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelBatchLogTop As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboBatchLog As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelBatchList As System.Windows.Forms.Panel
    Friend WithEvents BatchLisLabel2 As System.Windows.Forms.Label
    Friend WithEvents btnBatchListAddBatch As System.Windows.Forms.Button
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents BatchListPanel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' This ComboBox uses the prefix cmb, while most combo boxes here use cbo; cmbTargetProc is the
    ''' same. Both prefixes are the same type, so finding every combo box by the cbo prefix alone
    ''' misses these two.
    ''' </summary>
    Friend WithEvents cmbBatchListTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents BatchLisLabel1 As System.Windows.Forms.Label
    Friend WithEvents BatchListPanel2 As System.Windows.Forms.Panel
    Friend WithEvents BatchListLabel3 As System.Windows.Forms.Label
    Friend WithEvents lblBatchListDescription As System.Windows.Forms.Label
    Friend WithEvents BatchListPanel3 As System.Windows.Forms.Panel
    Friend WithEvents BatchListPanel5 As System.Windows.Forms.Panel
    Friend WithEvents BatchListPanel4 As System.Windows.Forms.Panel
    Friend WithEvents PanelCloseXdw As System.Windows.Forms.Panel
    Friend WithEvents Panel130 As System.Windows.Forms.Panel
    Friend WithEvents cboCloseXdwSaveFile As System.Windows.Forms.ComboBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Panel133 As System.Windows.Forms.Panel
    Friend WithEvents Panel134 As System.Windows.Forms.Panel
    Friend WithEvents cboCloseXdwOpenReference As System.Windows.Forms.ComboBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents PanelDeleteFile As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PanelHome As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tabCommon As System.Windows.Forms.TabControl
    Friend WithEvents tabCommonMain As System.Windows.Forms.TabPage
    Friend WithEvents Panel45 As System.Windows.Forms.Panel
    ''' <summary>
    ''' CheckBox.Checked is True for both the Checked and the Indeterminate state. Code that must
    ''' tell those two apart reads CheckState instead. This matters only if ThreeState is turned on
    ''' for the box.
    ''' </summary>
    Friend WithEvents chkCommonEndQuestion As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommonStartMinimize As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommonTimerStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommonNotifyIcon As System.Windows.Forms.CheckBox
    Friend WithEvents Panel154 As System.Windows.Forms.Panel
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    ''' <summary>
    ''' If the DropDownStyle of this combo box allows typing, Text can hold a value that is not in
    ''' Items, and SelectedIndex is then -1. Reading the value through Text and parsing it covers
    ''' typed and picked entries alike.
    ''' </summary>
    Friend WithEvents cboCommonLogMaxLine As System.Windows.Forms.ComboBox
    Friend WithEvents chkCommonWriteLog As System.Windows.Forms.CheckBox
    Friend WithEvents tabGlobalData As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A SplitContainer has exactly two fixed panels, Panel1 and Panel2. Child controls go into one
    ''' of those panels, not into the container itself. SplitterDistance gives the size of Panel1 in
    ''' pixels, measured along the split direction.
    ''' </summary>
    Friend WithEvents splGlobalData As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' SelectedItems and SelectedIndices are empty when nothing is selected. In the default
    ''' MultiSelect mode they can also hold several entries, so code that acts on one selected row
    ''' must check Count first. The order of Items is the display order unless the Sorting property
    ''' is set.
    ''' </summary>
    Friend WithEvents livGlobalDataList As System.Windows.Forms.ListView
    Friend WithEvents Panel89 As System.Windows.Forms.Panel
    Friend WithEvents txtGlobalDataString As System.Windows.Forms.TextBox
    Friend WithEvents Panel87 As System.Windows.Forms.Panel
    Friend WithEvents txtGlobalDataName As System.Windows.Forms.TextBox
    Friend WithEvents Panel88 As System.Windows.Forms.Panel
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Panel111 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Reordering ListView rows is done by Items.Remove followed by Items.Insert. Insert accepts
    ''' indexes from 0 through Count; for example, with 5 items, index 5 appends and index 6 throws
    ''' ArgumentOutOfRangeException. An up move on the first row or a down move on the last row has
    ''' no valid target index.
    ''' </summary>
    Friend WithEvents btnGlobalDataListUp As System.Windows.Forms.Button
    Friend WithEvents btnGlobalDataListDown As System.Windows.Forms.Button
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Panel92 As System.Windows.Forms.Panel
    Friend WithEvents btnGlobalDataAdd As System.Windows.Forms.Button
    Friend WithEvents btnGlobalDataUpdate As System.Windows.Forms.Button
    Friend WithEvents btnGlobalDataDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' The common log page mirrors the batch log page in its control set: text boxes for log and
    ''' error log paths, a cyclic maximum, an append type and two radio buttons. Each set is
    ''' separate, though, so a change made to one page's controls is not reflected on the other.
    ''' </summary>
    Friend WithEvents tabCommonLog As System.Windows.Forms.TabPage
    Friend WithEvents lblCommonLogCyclicMax2 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents txtCommonErrLogFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents btnCommonRefErrLogFile As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents txtCommonLogFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents btnCommonRefLogFile As System.Windows.Forms.Button
    Friend WithEvents txtCommonLogCyclicMax As System.Windows.Forms.TextBox
    Friend WithEvents lblCommonLogCyclicMax As System.Windows.Forms.Label
    ''' <summary>
    ''' rdoCommonLogCyclic and rdoCommonLogAppend are declared apart from each other. They clear
    ''' each other only if they share a parent container.
    ''' </summary>
    Friend WithEvents rdoCommonLogCyclic As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents HomePanel2 As System.Windows.Forms.Panel
    Friend WithEvents rdoCommonLogAppend As System.Windows.Forms.RadioButton
    Friend WithEvents lblCommonLogAppendType As System.Windows.Forms.Label
    Friend WithEvents cboCommonLogAppendType As System.Windows.Forms.ComboBox
    Friend WithEvents PanelIf As System.Windows.Forms.Panel
    Friend WithEvents PanelIfErrorCount As System.Windows.Forms.Panel
    Friend WithEvents Panel64 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Assigning SelectedIndex a value outside -1 to Items.Count - 1 throws
    ''' ArgumentOutOfRangeException. For a stored value that may no longer match the list, check the
    ''' range before assigning.
    ''' </summary>
    Friend WithEvents cboIfErrorCount As System.Windows.Forms.ComboBox
    Friend WithEvents Panel62 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PanelIfCondition As System.Windows.Forms.Panel
    Friend WithEvents txtIfCondition As System.Windows.Forms.TextBox
    Friend WithEvents IfLabel2 As System.Windows.Forms.Label
    Friend WithEvents IfPanel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoIfCondition As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIfError As System.Windows.Forms.RadioButton
    Friend WithEvents PanelIfElse As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PanelIfThen As System.Windows.Forms.Panel
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents PanelImagingXdw As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwLabel9 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwLabel1 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwPanel2 As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwGroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ImagingXdwPanel5 As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwPanel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The two DPI boxes here and the matching box at txtImagingXdwDpiForAppXdw each hold
    ''' independent text. Parsing one gives no value for the other, and each needs its own
    ''' blank-input handling.
    ''' </summary>
    Friend WithEvents txtImagingXdwDpiForImageXdw As System.Windows.Forms.TextBox
    Friend WithEvents ImagingXdwLabel8 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwPanel9 As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwPanel7 As System.Windows.Forms.Panel
    Friend WithEvents cboImagingXdwColorForImageXdw As System.Windows.Forms.ComboBox
    Friend WithEvents ImagingXdwLabel7 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwLabel6 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ImagingXdwPanel4 As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwPanel11 As System.Windows.Forms.Panel
    Friend WithEvents txtImagingXdwDpiForAppXdw As System.Windows.Forms.TextBox
    Friend WithEvents ImagingXdwLabel5 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwPanel10 As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwPanel6 As System.Windows.Forms.Panel
    Friend WithEvents cboImagingXdwColorForAppXdw As System.Windows.Forms.ComboBox
    Friend WithEvents ImagingXdwLabel4 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwLabel3 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwPanel3 As System.Windows.Forms.Panel
    Friend WithEvents ImagingXdwPanel1 As System.Windows.Forms.Panel
    Friend WithEvents txtImagingXdwInputFile As System.Windows.Forms.TextBox
    Friend WithEvents ImagingXdwLabel2 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwPanel13 As System.Windows.Forms.Panel
    ''' <summary>
    ''' cboImagingXdwDpiTypeForImageXdw and cboImagingXdwDpiTypeForAppXdw are separate controls with
    ''' separate Items. An index valid for one is not guaranteed to be valid for the other.
    ''' </summary>
    Friend WithEvents cboImagingXdwDpiTypeForImageXdw As System.Windows.Forms.ComboBox
    Friend WithEvents ImagingXdwLabel13 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwLabel12 As System.Windows.Forms.Label
    Friend WithEvents ImagingXdwPanel12 As System.Windows.Forms.Panel
    Friend WithEvents cboImagingXdwDpiTypeForAppXdw As System.Windows.Forms.ComboBox
    Friend WithEvents PanelLoop As System.Windows.Forms.Panel
    Friend WithEvents PanelLoopFileList As System.Windows.Forms.Panel
    Friend WithEvents Panel155 As System.Windows.Forms.Panel
    Friend WithEvents txtLoopFileUntil As System.Windows.Forms.TextBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents cboLoopFileSortOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboLoopFileSortTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents cboLoopTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelLoopXdwPage As System.Windows.Forms.Panel
    Friend WithEvents Panel58 As System.Windows.Forms.Panel
    Friend WithEvents txtLoopXdwPageUntil As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Panel135 As System.Windows.Forms.Panel
    Friend WithEvents cboLoopXdwPageDirection As System.Windows.Forms.ComboBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Panel137 As System.Windows.Forms.Panel
    Friend WithEvents Panel138 As System.Windows.Forms.Panel
    Friend WithEvents cboLoopXdwPageOpenReference As System.Windows.Forms.ComboBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents PanelMacro As System.Windows.Forms.Panel
    Friend WithEvents MacroPanel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TextBox.MaxLength defaults to 32767 characters and limits only typing and pasting, not text
    ''' assigned through the Text property in code. For a multiline box, Lines returns the text
    ''' split at line breaks, so a source of n lines yields n array entries.
    ''' </summary>
    Friend WithEvents txtMacroSource As System.Windows.Forms.TextBox
    Friend WithEvents MacroLabel33 As System.Windows.Forms.Label
    Friend WithEvents MacroLabel34 As System.Windows.Forms.Label
    Friend WithEvents PanelMoveCopy As System.Windows.Forms.Panel
    Friend WithEvents Panel156 As System.Windows.Forms.Panel
    Friend WithEvents Panel157 As System.Windows.Forms.Panel
    Friend WithEvents cboMoveCopyOverlap As System.Windows.Forms.ComboBox
    Friend WithEvents lblMoveCopyOverlap As System.Windows.Forms.Label
    Friend WithEvents Panel167 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMoveCopyRename As System.Windows.Forms.TextBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckedChanged fires for programmatic changes as well as for clicks. Setting Checked while
    ''' loading saved values therefore runs the same handlers as a user click would, including any
    ''' that change txtMoveCopyRename.
    ''' </summary>
    Friend WithEvents chkMoveCopyRename As System.Windows.Forms.CheckBox
    Friend WithEvents Panel168 As System.Windows.Forms.Panel
    Friend WithEvents Panel169 As System.Windows.Forms.Panel
    Friend WithEvents txtMoveCopyFolderTo As System.Windows.Forms.TextBox
    Friend WithEvents Panel77 As System.Windows.Forms.Panel
    Friend WithEvents btnMoveCopyRefFolderTo As System.Windows.Forms.Button
    Friend WithEvents lblMoveCopyFolderTo As System.Windows.Forms.Label
    Friend WithEvents lblMoveCopyTitle As System.Windows.Forms.Label
    Friend WithEvents PanelOpenXdw As System.Windows.Forms.Panel
    Friend WithEvents Panel132 As System.Windows.Forms.Panel
    Friend WithEvents cboOpenXdwOpenMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Panel131 As System.Windows.Forms.Panel
    Friend WithEvents txtOpenXdwInputFile As System.Windows.Forms.TextBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents PanelPasteAnnoImage As System.Windows.Forms.Panel
    Friend WithEvents Panel164 As System.Windows.Forms.Panel
    Friend WithEvents chkPasteAnnoImageInside As System.Windows.Forms.CheckBox
    Friend WithEvents chkPasteAnnoImageHold As System.Windows.Forms.CheckBox
    Friend WithEvents Panel165 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoImageBasePoint As System.Windows.Forms.ComboBox
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Panel166 As System.Windows.Forms.Panel
    Friend WithEvents Panel171 As System.Windows.Forms.Panel
    ''' <summary>
    ''' If X and Y are parsed as Double, Double.Parse follows the current culture. "1.5" reads as
    ''' 1.5 where the period is the decimal separator but is rejected or misread where the comma is.
    ''' Passing CultureInfo.InvariantCulture makes the result the same on every machine.
    ''' </summary>
    Friend WithEvents txtPasteAnnoImageY As System.Windows.Forms.TextBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Panel172 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoImageX As System.Windows.Forms.TextBox
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Panel162 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoImageFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel60 As System.Windows.Forms.Panel
    Friend WithEvents btnPasteAnnoImageFileRef As System.Windows.Forms.Button
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Panel61 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoImagePage As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Panel158 As System.Windows.Forms.Panel
    Friend WithEvents Panel161 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoImageOpenReference As System.Windows.Forms.ComboBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents PanelPasteAnnoQr As System.Windows.Forms.Panel
    Friend WithEvents Panel153 As System.Windows.Forms.Panel
    Friend WithEvents Panel147 As System.Windows.Forms.Panel
    Friend WithEvents Panel160 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrDpi As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Panel149 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Panel163 As System.Windows.Forms.Panel
    Friend WithEvents Panel146 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The QR level, base point, hold and inside controls here have counterparts with the same
    ''' names under PasteAnnoImage. They are distinct instances, so a setting read from one panel
    ''' never comes from the other.
    ''' </summary>
    Friend WithEvents cboPasteAnnoQrLevel As System.Windows.Forms.ComboBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Panel145 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrCellSize As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Panel148 As System.Windows.Forms.Panel
    Friend WithEvents chkPasteAnnoQrInside As System.Windows.Forms.CheckBox
    Friend WithEvents chkPasteAnnoQrHold As System.Windows.Forms.CheckBox
    Friend WithEvents Panel159 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoQrBasePoint As System.Windows.Forms.ComboBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Panel101 As System.Windows.Forms.Panel
    Friend WithEvents Panel143 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrY As System.Windows.Forms.TextBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Panel144 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrX As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Panel105 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrText As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Panel152 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoQrPage As System.Windows.Forms.TextBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Panel150 As System.Windows.Forms.Panel
    Friend WithEvents Panel151 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoQrOpenReference As System.Windows.Forms.ComboBox
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Panel170 As System.Windows.Forms.Panel
    Friend WithEvents PanelPasteAnnoRect As System.Windows.Forms.Panel
    Friend WithEvents Panel173 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel187 As System.Windows.Forms.Panel
    Friend WithEvents Panel188 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoRectBorderWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Panel189 As System.Windows.Forms.Panel
    Friend WithEvents Panel118 As System.Windows.Forms.Panel
    Friend WithEvents Panel122 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Spacing, line space and orientation are plain text boxes with no numeric validation of their
    ''' own. Any check on range or format has to happen where the text is read.
    ''' </summary>
    Friend WithEvents txtPasteAnnoTextSpacing As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Panel124 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoTextLineSpace As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Panel120 As System.Windows.Forms.Panel
    Friend WithEvents Panel123 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoTextOrientation As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Panel121 As System.Windows.Forms.Panel
    Friend WithEvents cboPasteAnnoTextDirection As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPasteAnnoTextWordWrapAutoHeight As System.Windows.Forms.CheckBox
    Friend WithEvents Panel110 As System.Windows.Forms.Panel
    Friend WithEvents Panel114 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoTextWordWrapHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Panel115 As System.Windows.Forms.Panel
    Friend WithEvents txtPasteAnnoTextWordWrapWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents chkPasteAnnoTextWordWrap As System.Windows.Forms.CheckBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Button's Click event fires for keyboard activation, Space or Enter while it has focus, as
    ''' well as for mouse clicks. Logic that must run only on a mouse click cannot rely on Click
    ''' alone.
    ''' </summary>
    Friend WithEvents btnPasteAnnoTextStamperFont As System.Windows.Forms.Button
    Friend WithEvents chkPasteAnnoTextFontDisp As System.Windows.Forms.CheckBox
    Friend WithEvents PanelPrintXdw As System.Windows.Forms.Panel
    Friend WithEvents PrintXdwLabel3 As System.Windows.Forms.Label
    Friend WithEvents PrintXdwLabel1 As System.Windows.Forms.Label
    Friend WithEvents PrintXdwPanel1 As System.Windows.Forms.Panel
    Friend WithEvents txtPrintXdwInputFile As System.Windows.Forms.TextBox
    Friend WithEvents PrintXdwLabel2 As System.Windows.Forms.Label
    Friend WithEvents PanelSchedule As System.Windows.Forms.Panel
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents tabSchedule As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents cmbTargetProc As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelInterval As System.Windows.Forms.Panel
    Friend WithEvents btnOutDel As System.Windows.Forms.Button
    ''' <summary>
    ''' ListBox.SelectedIndex is -1 when nothing is selected, and Items.RemoveAt(-1) throws.
    ''' Removing the selected interval entry therefore needs that check first.
    ''' </summary>
    Friend WithEvents lstOutInterval As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnOutAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' If start and end times are parsed with DateTime.TryParseExact and the format "HH:mm",
    ''' "09:05" is accepted but "9:5" is rejected. A start later than the end, such as 22:00 to
    ''' 06:00, can also be entered, since the boxes themselves do not compare each other.
    ''' </summary>
    Friend WithEvents txtOutEndTime As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOutStartTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Hours, minutes and seconds sit in three separate boxes, so each must be parsed on its own.
    ''' For example, 1, 30 and 0 passed to New TimeSpan(1, 30, 0) give 5400 seconds. TimeSpan
    ''' normalizes overflow, so 0, 90 and 0 give the same span.
    ''' </summary>
    Friend WithEvents txtIntervalSecond As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtIntervalMinute As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtIntervalHour As System.Windows.Forms.TextBox
    Friend WithEvents PanelTime As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btnTimeDel As System.Windows.Forms.Button
    ''' <summary>
    ''' ListBox.Items accepts duplicate entries. Adding the same time twice lists it twice unless
    ''' Items.Contains is checked before adding.
    ''' </summary>
    Friend WithEvents lstTime As System.Windows.Forms.ListBox
    Friend WithEvents btnTimeAdd As System.Windows.Forms.Button
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents rdoScheduleTime As System.Windows.Forms.RadioButton
    Friend WithEvents rdoScheduleInterval As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The field is spelled splitWathcFolder, and every reference must use that exact spelling.
    ''' </summary>
    Friend WithEvents splitWathcFolder As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Refilling a ListView item by item causes a redraw per item; wrapping the refill in
    ''' BeginUpdate and EndUpdate limits it to one redraw.
    ''' </summary>
    Friend WithEvents livWatchFolder As System.Windows.Forms.ListView
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents btnWatchFolderDel As System.Windows.Forms.Button
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents txtWatchFolderSearchFile As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents txtWatchFolder As System.Windows.Forms.TextBox
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents btnWatchFolderAdd As System.Windows.Forms.Button
    Friend WithEvents btnWatchFolderRef As System.Windows.Forms.Button
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkWatchUnderFolder As System.Windows.Forms.CheckBox
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents PanelScheduleList As System.Windows.Forms.Panel
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents btnScheduleListAddSchedule As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents ScheduleListPanel2 As System.Windows.Forms.Panel
    Friend WithEvents ScheduleListPanel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelSequentialNumber As System.Windows.Forms.Panel
    Friend WithEvents Panel53 As System.Windows.Forms.Panel
    Friend WithEvents tabSeqNumber As System.Windows.Forms.TabControl
    Friend WithEvents TabSeqNumberBasic As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumberShareFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents btnSeqNumberRefFileTo As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents chkSeqNumberShare As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel48 As System.Windows.Forms.Panel
    Friend WithEvents Panel50 As System.Windows.Forms.Panel
    ''' <summary>
    ''' If zero padding pads to the length given here, 7 padded to length 4 gives "0007", for
    ''' example with PadLeft(4, "0"c). A value already longer than the length, such as 12345 at
    ''' length 4, is left unchanged rather than cut.
    ''' </summary>
    Friend WithEvents txtSeqNumberLength As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents chkSeqNumberZeroPadding As System.Windows.Forms.CheckBox
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The limit, initial value and step boxes are plain text. If a value may exceed
    ''' Integer.MaxValue (2147483647), parse it as Long, because Integer.Parse throws
    ''' OverflowException beyond that value.
    ''' </summary>
    Friend WithEvents txtSeqNumberLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Panel47 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumberInit As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel52 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumberStep As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TabSeqNumberReset As System.Windows.Forms.TabPage
    Friend WithEvents splitSeqNumber As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' In a ListViewItem, SubItems(0) is the item's own text. The first extra column is therefore
    ''' SubItems(1), and reading a column index beyond SubItems.Count - 1 throws.
    ''' </summary>
    Friend WithEvents livSeqNumberReset As System.Windows.Forms.ListView
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumberLastResetDay As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Panel51 As System.Windows.Forms.Panel
    Friend WithEvents btnSeqNumberAdd As System.Windows.Forms.Button
    Friend WithEvents btnSeqNumberDelete As System.Windows.Forms.Button
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel57 As System.Windows.Forms.Panel
    Friend WithEvents PanelSeqNumberResetYear As System.Windows.Forms.Panel
    Friend WithEvents Panel54 As System.Windows.Forms.Panel
    Friend WithEvents cboSeqNumberResetYearInMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents PanelSeqNumberResetMonth As System.Windows.Forms.Panel
    Friend WithEvents Panel55 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumberResetMonthInDay As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents PanelSeqNumberResetDesignation As System.Windows.Forms.Panel
    Friend WithEvents Panel56 As System.Windows.Forms.Panel
    Friend WithEvents txtSeqNumberResetDesignationInDay As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The four reset radio buttons start unchecked unless set otherwise, so code mapping them to a
    ''' value needs a case for none being checked. That guarantee of at most one checked holds only
    ''' if all four share one parent.
    ''' </summary>
    Friend WithEvents rdoSeqNumberDesignation As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSeqNumberResetDay As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSeqNumberResetMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSeqNumberResetYear As System.Windows.Forms.RadioButton
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents PanelSequentialNumberList As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSequentialNumberListAddSequentialNumber As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents SequentialNumberListPanel2 As System.Windows.Forms.Panel
    Friend WithEvents SequentialNumberListPanel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Components added to this container are disposed when the container is disposed. Unlike the
    ''' controls, the field is Private, so only FormConfig's own declarations can reach it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' If a button's DialogResult property is set and the form was opened with ShowDialog, a click
    ''' sets the form's DialogResult to that value and hides the form. Code after ShowDialog then
    ''' reads that result.
    ''' </summary>
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelBase As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' SelectedNode is Nothing when no node is selected. Each TreeNode can carry any object in Tag,
    ''' so a lookup by Tag must cast it, and under Option Strict that cast must be explicit.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' ImageIndex values are positions in the ImageList, counted from 0 in the order images were
    ''' added. Inserting an image in the middle shifts every later index, while ImageKey references
    ''' by name are unaffected.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ToolTip.SetToolTip stores text for each control separately, so this single ToolTip1 can
    ''' serve any number of controls on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' Windows Forms objects must be updated on the thread that created them. Setting this label's
    ''' Text from a worker thread needs Control.Invoke or BeginInvoke on the form.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

#Region "クラス変数"

    '-----------------------------------------------------------------------
    ' Treeデータベース処理用クラス
    '-----------------------------------------------------------------------

    '-----------------------------------------------------------------------
    ' メッセージ管理クラスの設定
    '-----------------------------------------------------------------------

    Private mContextMenu As AppConfigMenuClass
    ''' <summary>
    ''' These menu helpers are Private and not declared WithEvents, so Handles clauses cannot bind
    ''' to their events; AddHandler is needed. When such a field is replaced, RemoveHandler on the
    ''' old instance keeps it from still calling this form's handlers.
    ''' </summary>
    Private mMacroContextMenu As AppMacroMenuClass
    ''' <summary>
    ''' This field's type is named AppMacroInConfigMenu, without the Class suffix carried by the two
    ''' preceding menu types, so searches must use that exact name.
    ''' </summary>
    Private mMacroInConfigContextMenu As AppMacroInConfigMenu

    '-----------------------------------------------------------------------
    ' タブページマネージャー
    '-----------------------------------------------------------------------
    Private mTabPageManager As TabPageManagerClass


    '-----------------------------------------------------------------------
    ' Tree構成管理クラス
    '-----------------------------------------------------------------------
    Private mSetting As TreeDBClass


    '-----------------------------------------------------------------------
    ' リフレンス登録時の作業用データ
    ' TrueTypeフォントコントロール作成時に使用
    '-----------------------------------------------------------------------
    Private mAddProcRefName As String

    '-----------------------------------------------------------------------
    ' トークンのかたまり処理クラス
    '-----------------------------------------------------------------------
    Private mSt As StringTokenizerOfeDocArrangementClass

    '-----------------------------------------------------------------------
    ' 設定データのリストコントロールに引き渡す時に使用
    ' トークンかたまり処理クラス
    '-----------------------------------------------------------------------
    Private mParse As ParseOfeDocArrangementClass

    '-----------------------------------------------------------------------
    ' 操作前の通番設定を一時保存したディクショナリー
    '-----------------------------------------------------------------------


    '-----------------------------------------------------------------------
    ' 操作前の通番データを一時保存したディクショナリー
    ' 設定画面を開いた直後の通番データを保持
    '-----------------------------------------------------------------------

    '-----------------------------------------------------------------------
    ' パネル読み込みフラグを保存
    ' データを変更することの多画面は、初期化時にコールされるイベントハンドラ
    ' でデータが消去されてしまうため、初期化処理中であることを示すフラグ
    '-----------------------------------------------------------------------

    '-----------------------------------------------------------------------
    ' アプリケーションマクロクラス（設定画面専用）
    '-----------------------------------------------------------------------
    Private mAppMacroInConfig As AppMacroInConfigClass

    '-----------------------------------------------------------------------
    ' コントロール項目リスト（設定画面の全コントロールを保持）
    ' コントロールをID（Tag）から検索する時用
    '-----------------------------------------------------------------------

#End Region

End Class

' Reads the annotations on the first page of a DocuWorks document and records each text box,
' rectangle or straight line as a new paste-annotation node in a TreeDBClass settings tree. Import
' stores the base point, page and inside values in fields, opens the document and sends each
' annotation by type to AddText, AddRect or AddStraightLine, which read those fields, so they only
' make sense inside an Import call. Each Add method creates its node under the target thread
' through CreateNodeThread, which makes the key unique among siblings, and gives it a numbered
' display Text from GetUniqueTextOfNoInAllNode, which searches the whole batch subtree recursively
' through ExistsUniqueTextInAllNode. Geometry and style are copied as control-state entries, each
' holding a Type plus a Text, Checked or SelectedValue, under keys named after controls.
Imports BelvoRo

Public Class AppAnnotationImportClass

    ' プロパティ
    Private mSetting As TreeDBClass
    ''' <summary>
    ''' Root of the settings tree. Import resolves both the batch path and each target setting path
    ''' from it through ThreadOfPath, so replacing it changes where later imports write.
    ''' </summary>
    Public Property Setting As TreeDBClass
        Get
            Return mSetting
        End Get
        Set(value As TreeDBClass)
            mSetting = value
        End Set
    End Property

    ' 一括処理設定パス
    Private mBatchPath As String

    ' 基本点
    Private mBasePoint As String

    ' ページ
    Private mPage As String

    ' 内部
    Private mInside As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="aSetting"></param>
    ''' <param name="aBatchPath"></param>
    Public Sub New(aSetting As TreeDBClass, aBatchPath As String)
        ' The tree is kept by reference and changed in place: every node Import creates is added
        ' under threads resolved from this root.
        mSetting = aSetting
        ' Path of the subtree whose node display names must stay distinct; every Add method
        ' numbers its Text against this subtree, not only against the target.
        mBatchPath = aBatchPath
    End Sub

    ''' <summary>
    ''' 貼り付け注釈設定を登録する
    ''' </summary>
    ''' <param name="aFilePath"></param>
    ''' <param name="aSettingPath"></param>
    ''' <param name="aBasePoint"></param>
    ''' <param name="aPage"></param>
    ''' <param name="aInside"></param>
    Public Sub Import(aFilePath As String, aSettingPath As String, aBasePoint As String, aPage As String, aInside As String)
        ' These three strings are written unchanged into every node created during this call as
        ' the base-point selection, the page text and the inside checkbox. They sit in fields only
        ' so the private Add methods can read them, and they keep their values after Import
        ' returns.
        mBasePoint = aBasePoint
        mPage = aPage
        mInside = aInside

        ' DocuWorks の初期化
        ' ファイルのフルパス
        Using lDoc As DocuWorksDocument = New DocuWorks().OpenDocument(aFilePath, Nothing, Nothing, Nothing)

            ' 1ページ目のみチェック(基本的に複数ページからコピーしてもしかたがない)
            Dim lPage As DocuWorksPage = lDoc.Pages(1)

            ' 注釈のループ
            For Each lAnnotation As DocuWorksAnnotation In lPage.Annotations
                ' The origin is set from the base point string before any attribute is read, so
                ' the positions copied by the Add methods are read with this origin in effect.
                lAnnotation.ParentOrigin = New DocuWorksAnnotation.PropertyOrigin(aBasePoint).Value

                ' 注釈別に処理
                Select Case lAnnotation.Info.AnnotationType.Value
                    Case DocuWorksAPI.XDW_AID.Textbox           ' テキスト注釈
                        ' ThreadOfPath is called again for each annotation, giving the batch
                        ' subtree used for naming and the target thread that receives the node.
                        ' Two text boxes on the page give two sibling nodes, for example keys
                        ' PasteAnnoText and PasteAnnoText0.
                        AddText(lAnnotation, mSetting.ThreadOfPath(mBatchPath), mSetting.ThreadOfPath(aSettingPath))
                    Case DocuWorksAPI.XDW_AID.Rectangle      ' 矩形注釈
                        ' Same two resolved threads as the text case, here passed to the rectangle
                        ' builder.
                        AddRect(lAnnotation, mSetting.ThreadOfPath(mBatchPath), mSetting.ThreadOfPath(aSettingPath))
                    Case DocuWorksAPI.XDW_AID.StraightLine      ' 直線注釈
                        ' Same two resolved threads again, passed to the straight-line builder.
                        AddStraightLine(lAnnotation, mSetting.ThreadOfPath(mBatchPath), mSetting.ThreadOfPath(aSettingPath))
                End Select
            Next

        End Using

    End Sub

    ''' <summary>
    ''' 直線貼り付けの情報を設定する。
    ''' </summary>
    ''' <param name="aDwAnnotation">コピー元のテキスト注釈情報</param>
    ''' <param name="aBatchThread">一括処理設定ノード情報</param>
    ''' <param name="aTargetThread">配下に作成するノード情報</param>
    Private Sub AddStraightLine(aDwAnnotation As DocuWorksAnnotation, aBatchThread As TreeDBClass, aTargetThread As TreeDBClass)
        ' 直線注釈
        Dim lStraightLineThread As TreeDBClass = CreateNodeThread(aTargetThread, "PasteAnnoStraightLine")
        ' ThreadType Node is the marker ExistsUniqueTextInAllNode needs before it descends into a
        ' thread, so this entry makes the node's Text count in later name checks.
        lStraightLineThread.AddData("Node", "ThreadType")
        ' Worked example: if the batch subtree already holds 直線貼り付け1 and 直線貼り付け2, the lookup tries
        ' 1, then 2, then settles on 直線貼り付け3.
        lStraightLineThread.AddData(GetUniqueTextOfNoInAllNode(aBatchThread, "直線貼り付け"), "Text")
        ' The same icon key is used for normal and selected state, and the state icon is left
        ' empty.
        lStraightLineThread.AddData("PasteAnnoLine16", "ImageKey")
        lStraightLineThread.AddData("PasteAnnoLine16", "SelectedImageKey")
        lStraightLineThread.AddData("", "StateImageKey")
        lStraightLineThread.AddData("False", "IsExpanded")
        ' Tag carries the key of the child thread created next, which holds every control value
        ' for this node; the other Add methods follow the same pairing.
        lStraightLineThread.AddData("PasteAnnoStraightLineType", "Tag")

        ' All control-state entries below are children of this single thread, each a small thread
        ' with a Type and one value entry.
        Dim lPasteAnnoStraightLineTypeThread As TreeDBClass = lStraightLineThread.CreateThread("PasteAnnoStraightLineType")

        ' キー=cboPasteAnnoStraightLineOpenReference
        Dim lcboPasteAnnoStraightLineOpenReference As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("cboPasteAnnoStraightLineOpenReference")
        lcboPasteAnnoStraightLineOpenReference.AddData("ComboBox", "Type")
        ' When the target is a page-loop node, the reference copies the open-reference selection
        ' stored in that loop's own control thread. For any other target, the target's display
        ' Text is stored as the selected reference.
        If aTargetThread.DataValue("Tag") = "LoopXdwPageType" Then
            lcboPasteAnnoStraightLineOpenReference.AddData(aTargetThread.Thread("LoopXdwPageType").Thread("cboLoopXdwPageOpenReference").DataValue("SelectedValue"), "SelectedValue")
        Else
            lcboPasteAnnoStraightLineOpenReference.AddData(aTargetThread.DataValue("Text"), "SelectedValue")
        End If

        ' キー=chkPasteAnnoStraightLineInside
        Dim lchkPasteAnnoStraightLineInside As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("chkPasteAnnoStraightLineInside")
        lchkPasteAnnoStraightLineInside.AddData("CheckBox", "Type")
        ' The inside value is stored exactly as passed to Import and is not turned into True or
        ' False here.
        lchkPasteAnnoStraightLineInside.AddData(mInside, "Checked")

        ' キー=chkPasteAnnoStraightLineHold
        Dim lchkPasteAnnoStraightLineHold As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("chkPasteAnnoStraightLineHold")
        lchkPasteAnnoStraightLineHold.AddData("CheckBox", "Type")
        ' Hold is always written as False, whatever the source annotation holds.
        lchkPasteAnnoStraightLineHold.AddData("False", "Checked")

        ' キー=cboPasteAnnoStraightLineBasePoint
        Dim lcboPasteAnnoStraightLineBasePoint As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("cboPasteAnnoStraightLineBasePoint")
        lcboPasteAnnoStraightLineBasePoint.AddData("ComboBox", "Type")
        lcboPasteAnnoStraightLineBasePoint.AddData(mBasePoint, "SelectedValue")

        ' キー=txtPasteAnnoStraightLinePage
        Dim ltxtPasteAnnoStraightLinePage As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("txtPasteAnnoStraightLinePage")
        ltxtPasteAnnoStraightLinePage.AddData("TextBox", "Type")
        ltxtPasteAnnoStraightLinePage.AddData(mPage, "Text")

        ' キー=txtPasteAnnoStraightLineX
        Dim ltxtPasteAnnoStraightLineX As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("txtPasteAnnoStraightLineX")
        ltxtPasteAnnoStraightLineX.AddData("TextBox", "Type")
        ' Positions and vectors are stored through their Ja form, while enumerated values further
        ' down go through CStr of Value.
        ltxtPasteAnnoStraightLineX.AddData(aDwAnnotation.Attributes.HorPosOrigin.Ja, "Text")

        ' キー=txtPasteAnnoStraightLineY
        Dim ltxtPasteAnnoStraightLineY As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("txtPasteAnnoStraightLineY")
        ltxtPasteAnnoStraightLineY.AddData("TextBox", "Type")
        ' Vertical position, read under the origin set in Import just like the horizontal one.
        ltxtPasteAnnoStraightLineY.AddData(aDwAnnotation.Attributes.VerPosOrigin.Ja, "Text")

        ' キー=txtPasteAnnoStraightLineHorVec
        Dim ltxtPasteAnnoStraightLineHorVec As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("txtPasteAnnoStraightLineHorVec")
        ltxtPasteAnnoStraightLineHorVec.AddData("TextBox", "Type")
        ' Horizontal and vertical vectors give the line's extent from its start point rather than
        ' an end coordinate.
        ltxtPasteAnnoStraightLineHorVec.AddData(aDwAnnotation.Attributes.HorVec.Ja, "Text")

        ' キー=txtPasteAnnoStraightLineVerVec
        Dim ltxtPasteAnnoStraightLineVerVec As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("txtPasteAnnoStraightLineVerVec")
        ltxtPasteAnnoStraightLineVerVec.AddData("TextBox", "Type")
        ltxtPasteAnnoStraightLineVerVec.AddData(aDwAnnotation.Attributes.VerVec.Ja, "Text")

        ' キー=cboPasteAnnoStraightLineBorderColor
        Dim lcboPasteAnnoStraightLineBorderColor As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("cboPasteAnnoStraightLineBorderColor")
        lcboPasteAnnoStraightLineBorderColor.AddData("ComboBox", "Type")
        ' The annotation's color value goes through AppXdwColor before storing, and the resulting
        ' integer is saved as its decimal string. Every color in this class passes through the
        ' same conversion.
        Dim lRet As Integer = AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(aDwAnnotation.Attributes.BorderColor.Value)
        lcboPasteAnnoStraightLineBorderColor.AddData(lRet.ToString, "SelectedValue")

        ' キー=cboPasteAnnoStraightLineBorderType
        Dim lcboPasteAnnoStraightLineBorderType As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("cboPasteAnnoStraightLineBorderType")
        lcboPasteAnnoStraightLineBorderType.AddData("ComboBox", "Type")
        ' Border type is stored as the string of its numeric value, not as a name.
        lcboPasteAnnoStraightLineBorderType.AddData(CStr(aDwAnnotation.Attributes.BorderType.Value), "SelectedValue")

        ' キー=chkPasteAnnoStraightLineBorderTransparent
        Dim lchkPasteAnnoStraightLineBorderTransparent As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("chkPasteAnnoStraightLineBorderTransparent")
        lchkPasteAnnoStraightLineBorderTransparent.AddData("CheckBox", "Type")
        ' Only XDW_OTHER maps to True; any other toggle value gives False. The same rule is used
        ' for every toggle in this class.
        If aDwAnnotation.Attributes.BorderTransparent.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lchkPasteAnnoStraightLineBorderTransparent.AddData("True", "Checked")
        Else
            lchkPasteAnnoStraightLineBorderTransparent.AddData("False", "Checked")
        End If

        ' キー=txtPasteAnnoStraightLineBorderWidth
        Dim ltxtPasteAnnoStraightLineBorderWidth As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("txtPasteAnnoStraightLineBorderWidth")
        ltxtPasteAnnoStraightLineBorderWidth.AddData("TextBox", "Type")
        ' Border width is stored from Value via CStr, unlike the positions, which use the Ja form.
        ltxtPasteAnnoStraightLineBorderWidth.AddData(CStr(aDwAnnotation.Attributes.BorderWidth.Value), "Text")

        ' キー=cboPasteAnnoStraightLineArrowheadStyle
        Dim lcboPasteAnnoStraightLineArrowheadStyle As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("cboPasteAnnoStraightLineArrowheadStyle")
        lcboPasteAnnoStraightLineArrowheadStyle.AddData("ComboBox", "Type")
        ' Arrowhead style and type are stored as numeric strings for the combo boxes to select by
        ' value.
        lcboPasteAnnoStraightLineArrowheadStyle.AddData(CStr(aDwAnnotation.Attributes.ArrowheadStyle.Value), "SelectedValue")

        ' キー=cboPasteAnnoStraightLineArrowheadType
        Dim lcboPasteAnnoStraightLineArrowheadType As TreeDBClass = lPasteAnnoStraightLineTypeThread.CreateThread("cboPasteAnnoStraightLineArrowheadType")
        lcboPasteAnnoStraightLineArrowheadType.AddData("ComboBox", "Type")
        lcboPasteAnnoStraightLineArrowheadType.AddData(CStr(aDwAnnotation.Attributes.ArrowheadType.Value), "SelectedValue")

    End Sub

    ''' <summary>
    ''' 矩形貼り付けの情報を設定する。
    ''' </summary>
    ''' <param name="aDwAnnotation">コピー元のテキスト注釈情報</param>
    ''' <param name="aBatchThread">一括処理設定ノード情報</param>
    ''' <param name="aTargetThread">配下に作成するノード情報</param>
    Private Sub AddRect(aDwAnnotation As DocuWorksAnnotation, aBatchThread As TreeDBClass, aTargetThread As TreeDBClass)
        ' 矩形注釈
        Dim lRectThread As TreeDBClass = CreateNodeThread(aTargetThread, "PasteAnnoRect")
        lRectThread.AddData("Node", "ThreadType")
        ' Display name is numbered over the whole batch subtree, for example 矩形貼り付け1 when no node
        ' there already has that Text.
        lRectThread.AddData(GetUniqueTextOfNoInAllNode(aBatchThread, "矩形貼り付け"), "Text")
        lRectThread.AddData("PasteAnnoRect16", "ImageKey")
        lRectThread.AddData("PasteAnnoRect16", "SelectedImageKey")
        lRectThread.AddData("", "StateImageKey")
        lRectThread.AddData("False", "IsExpanded")
        ' Tag matches the key of the control-state thread created next.
        lRectThread.AddData("PasteAnnoRectType", "Tag")

        ' The rectangle's control values all live under this one child thread.
        Dim lPasteAnnoRectTypeThread As TreeDBClass = lRectThread.CreateThread("PasteAnnoRectType")
        ' キー=cboPasteAnnoRectOpenReference
        Dim lcboPasteAnnoRectOpenReference As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("cboPasteAnnoRectOpenReference")
        lcboPasteAnnoRectOpenReference.AddData("ComboBox", "Type")
        ' Same open-reference rule as the straight line: the page-loop node's own selection,
        ' otherwise the target's Text.
        If aTargetThread.DataValue("Tag") = "LoopXdwPageType" Then
            lcboPasteAnnoRectOpenReference.AddData(aTargetThread.Thread("LoopXdwPageType").Thread("cboLoopXdwPageOpenReference").DataValue("SelectedValue"), "SelectedValue")
        Else
            lcboPasteAnnoRectOpenReference.AddData(aTargetThread.DataValue("Text"), "SelectedValue")
        End If
        ' キー=chkPasteAnnoRectInside
        Dim lchkPasteAnnoRectInside As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("chkPasteAnnoRectInside")
        lchkPasteAnnoRectInside.AddData("CheckBox", "Type")
        ' Inside comes from the Import argument and Hold is fixed at False, the same as for lines
        ' and text.
        lchkPasteAnnoRectInside.AddData(mInside, "Checked")

        ' キー=chkPasteAnnoRectHold
        Dim lchkPasteAnnoRectHold As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("chkPasteAnnoRectHold")
        lchkPasteAnnoRectHold.AddData("CheckBox", "Type")
        lchkPasteAnnoRectHold.AddData("False", "Checked")

        ' キー=cboPasteAnnoRectBasePoint
        Dim lcboPasteAnnoRectBasePoint As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("cboPasteAnnoRectBasePoint")
        lcboPasteAnnoRectBasePoint.AddData("ComboBox", "Type")
        lcboPasteAnnoRectBasePoint.AddData(mBasePoint, "SelectedValue")

        ' キー=txtPasteAnnoRectPage
        Dim ltxtPasteAnnoRectPage As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("txtPasteAnnoRectPage")
        ltxtPasteAnnoRectPage.AddData("TextBox", "Type")
        ltxtPasteAnnoRectPage.AddData(mPage, "Text")

        ' キー=txtPasteAnnoRectX
        Dim ltxtPasteAnnoRectX As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("txtPasteAnnoRectX")
        ltxtPasteAnnoRectX.AddData("TextBox", "Type")
        ' X and Y are stored in their Ja form, read under the origin set in Import.
        ltxtPasteAnnoRectX.AddData(aDwAnnotation.Attributes.HorPosOrigin.Ja, "Text")

        ' キー=txtPasteAnnoRectY
        Dim ltxtPasteAnnoRectY As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("txtPasteAnnoRectY")
        ltxtPasteAnnoRectY.AddData("TextBox", "Type")
        ltxtPasteAnnoRectY.AddData(aDwAnnotation.Attributes.VerPosOrigin.Ja, "Text")

        ' キー=txtPasteAnnoRectWidth
        Dim ltxtPasteAnnoRectWidth As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("txtPasteAnnoRectWidth")
        ltxtPasteAnnoRectWidth.AddData("TextBox", "Type")
        ' Width and height are copied from the annotation's Ja form into plain text boxes.
        ltxtPasteAnnoRectWidth.AddData(aDwAnnotation.Attributes.Width.Ja, "Text")

        ' キー=txtPasteAnnoRectHeight
        Dim ltxtPasteAnnoRectHeight As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("txtPasteAnnoRectHeight")
        ltxtPasteAnnoRectHeight.AddData("TextBox", "Type")
        ltxtPasteAnnoRectHeight.AddData(aDwAnnotation.Attributes.Height.Ja, "Text")

        ' キー=txtPasteAnnoRectBorderWidth
        Dim ltxtPasteAnnoRectBorderWidth As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("txtPasteAnnoRectBorderWidth")
        ltxtPasteAnnoRectBorderWidth.AddData("TextBox", "Type")
        ' Border width is stored as CStr of its value.
        ltxtPasteAnnoRectBorderWidth.AddData(CStr(aDwAnnotation.Attributes.BorderWidth.Value), "Text")

        ' キー=cboPasteAnnoRectBorderColor
        Dim lcboPasteAnnoRectBorderColor As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("cboPasteAnnoRectBorderColor")
        lcboPasteAnnoRectBorderColor.AddData("ComboBox", "Type")
        ' lRet receives the converted border color here and is reused for the fill color below.
        Dim lRet As Integer = AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(aDwAnnotation.Attributes.BorderColor.Value)
        lcboPasteAnnoRectBorderColor.AddData(lRet.ToString, "SelectedValue")

        ' キー=chkPasteAnnoRectBorder
        Dim lchkPasteAnnoRectBorder As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("chkPasteAnnoRectBorder")
        lchkPasteAnnoRectBorder.AddData("CheckBox", "Type")
        ' Border style is compared with the toggle value XDW_OTHER, so the checkbox is True only
        ' for that value.
        If aDwAnnotation.Attributes.BorderStyle.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lchkPasteAnnoRectBorder.AddData("True", "Checked")
        Else
            lchkPasteAnnoRectBorder.AddData("False", "Checked")
        End If

        ' キー=chkPasteAnnoRectFill
        Dim lchkPasteAnnoRectFill As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("chkPasteAnnoRectFill")
        lchkPasteAnnoRectFill.AddData("CheckBox", "Type")
        ' Fill style follows the same toggle rule: True only for XDW_OTHER.
        If aDwAnnotation.Attributes.FillStyle.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lchkPasteAnnoRectFill.AddData("True", "Checked")
        Else
            lchkPasteAnnoRectFill.AddData("False", "Checked")
        End If

        ' キー=cboPasteAnnoRectFillColor
        Dim lcboPasteAnnoRectFillColor As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("cboPasteAnnoRectFillColor")
        lcboPasteAnnoRectFillColor.AddData("ComboBox", "Type")
        ' The fill color overwrites lRet, which the border color entry above no longer needs.
        lRet = AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(aDwAnnotation.Attributes.FillColor.Value)
        lcboPasteAnnoRectFillColor.AddData(lRet.ToString, "SelectedValue")

        ' キー=chkPasteAnnoRectFillTransparent
        Dim lchkPasteAnnoRectFillTransparent As TreeDBClass = lPasteAnnoRectTypeThread.CreateThread("chkPasteAnnoRectFillTransparent")
        lchkPasteAnnoRectFillTransparent.AddData("CheckBox", "Type")

        ' Fill transparency is True only when the toggle value is XDW_OTHER.
        If aDwAnnotation.Attributes.FillTransparent.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lchkPasteAnnoRectFillTransparent.AddData("True", "Checked")
        Else
            lchkPasteAnnoRectFillTransparent.AddData("False", "Checked")
        End If

    End Sub

    ''' <summary>
    ''' テキスト貼り付けの情報を設定する。
    ''' </summary>
    ''' <param name="aDwAnnotation">コピー元のテキスト注釈情報</param>
    ''' <param name="aBatchThread">一括処理設定ノード情報</param>
    ''' <param name="aTargetThread">配下に作成するノード情報</param>
    Private Sub AddText(aDwAnnotation As DocuWorksAnnotation, aBatchThread As TreeDBClass, aTargetThread As TreeDBClass)
        ' 【追加】テキスト貼り付けを追加
        Dim lTextThread As TreeDBClass = CreateNodeThread(aTargetThread, "PasteAnnoText")
        lTextThread.AddData("Node", "ThreadType")
        ' The display name is numbered against the batch subtree, so a second imported text box
        ' there gets テキスト貼り付け2.
        lTextThread.AddData(GetUniqueTextOfNoInAllNode(aBatchThread, "テキスト貼り付け"), "Text")
        lTextThread.AddData("PasteAnnoText16", "ImageKey")
        lTextThread.AddData("PasteAnnoText16", "SelectedImageKey")
        lTextThread.AddData("", "StateImageKey")
        lTextThread.AddData("False", "IsExpanded")
        lTextThread.AddData("PasteAnnoTextType", "Tag")

        ' Every text control value, including the font list and margins, is stored under this
        ' child thread.
        Dim lPasteAnnoTextTypeThread As TreeDBClass = lTextThread.CreateThread("PasteAnnoTextType")
        ' キー=txtPasteAnnoTextFormat
        Dim ltxtPasteAnnoTextFormat As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextFormat")
        ltxtPasteAnnoTextFormat.AddData("TextBox", "Type")
        ' The annotation's text is copied unchanged into the format field.
        ltxtPasteAnnoTextFormat.AddData(aDwAnnotation.Attributes.Text.Value, "Text")

        ' キー=txtPasteAnnoTextPage
        Dim ltxtPasteAnnoTextPage As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextPage")
        ltxtPasteAnnoTextPage.AddData("TextBox", "Type")
        ' Page text comes from the Import argument and is the same for every node created in that
        ' call.
        ltxtPasteAnnoTextPage.AddData(mPage, "Text")

        ' キー=cboPasteAnnoTextOpenReference
        Dim lcboPasteAnnoTextOpenReference As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("cboPasteAnnoTextOpenReference")
        lcboPasteAnnoTextOpenReference.AddData("ComboBox", "Type")
        ' Same open-reference rule as the other shapes: the page-loop node's own selection,
        ' otherwise the target's Text.
        If aTargetThread.DataValue("Tag") = "LoopXdwPageType" Then
            lcboPasteAnnoTextOpenReference.AddData(aTargetThread.Thread("LoopXdwPageType").Thread("cboLoopXdwPageOpenReference").DataValue("SelectedValue"), "SelectedValue")
        Else
            lcboPasteAnnoTextOpenReference.AddData(aTargetThread.DataValue("Text"), "SelectedValue")
        End If
        ' キー=cboPasteAnnoTextBackColor
        Dim lcboPasteAnnoTextBackColor As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("cboPasteAnnoTextBackColor")
        lcboPasteAnnoTextBackColor.AddData("ComboBox", "Type")
        ' Background and foreground colors both go through the AppXdwColor conversion and are
        ' stored as integer strings.
        Dim lRet As Integer = AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(aDwAnnotation.Attributes.BackColor.Value)
        lcboPasteAnnoTextBackColor.AddData(lRet.ToString, "SelectedValue")

        ' キー=cboPasteAnnoTextForeColor
        Dim lcboPasteAnnoTextForeColor As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("cboPasteAnnoTextForeColor")
        lcboPasteAnnoTextForeColor.AddData("ComboBox", "Type")
        lRet = AppXdwColor.ConvertColorCode_Web_to_DocuWorksAPI(aDwAnnotation.Attributes.ForeColor.Value)
        lcboPasteAnnoTextForeColor.AddData(lRet.ToString, "SelectedValue")

        ' キー=chkPasteAnnoTextInside
        Dim lchkPasteAnnoTextInside As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("chkPasteAnnoTextInside")
        lchkPasteAnnoTextInside.AddData("CheckBox", "Type")
        ' Inside is the Import argument and Hold is fixed at False.
        lchkPasteAnnoTextInside.AddData(mInside, "Checked")

        ' キー=chkPasteAnnoTextHold
        Dim lchkPasteAnnoTextHold As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("chkPasteAnnoTextHold")
        lchkPasteAnnoTextHold.AddData("CheckBox", "Type")
        lchkPasteAnnoTextHold.AddData("False", "Checked")

        ' キー=cboPasteAnnoTextBasePoint
        Dim lcboPasteAnnoTextBasePoint As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("cboPasteAnnoTextBasePoint")
        lcboPasteAnnoTextBasePoint.AddData("ComboBox", "Type")
        ' Base point is the same string that set ParentOrigin in Import, so the stored X and Y
        ' agree with the selected base point.
        lcboPasteAnnoTextBasePoint.AddData(mBasePoint, "SelectedValue")

        ' キー=txtPasteAnnoTextX
        Dim ltxtPasteAnnoTextX As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextX")
        ltxtPasteAnnoTextX.AddData("TextBox", "Type")
        ' Position is copied in its Ja form.
        ltxtPasteAnnoTextX.AddData(aDwAnnotation.Attributes.HorPosOrigin.Ja, "Text")

        ' キー=txtPasteAnnoTextY
        Dim ltxtPasteAnnoTextY As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextY")
        ltxtPasteAnnoTextY.AddData("TextBox", "Type")
        ltxtPasteAnnoTextY.AddData(aDwAnnotation.Attributes.VerPosOrigin.Ja, "Text")

        ' キー=livPasteAnnoTextFont
        Dim llivPasteAnnoTextFont As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("livPasteAnnoTextFont")
        ' Font settings are stored as a two-column list view: fixed column definitions, then one
        ' item per property.
        llivPasteAnnoTextFont.AddData("ListView", "Type")
        ' キー=ColumnHeader
        Dim lColumnHeaderThread As TreeDBClass = llivPasteAnnoTextFont.CreateThread("ColumnHeader")
        ' キー=0
        Dim lColumnHeader0Thread As TreeDBClass = lColumnHeaderThread.CreateThread("0")
        ' Column 0 shows the property name and column 1 its value; widths 160 and 200, alignment 0
        ' and image index -1 are fixed.
        lColumnHeader0Thread.AddData("Name", "Name")
        lColumnHeader0Thread.AddData("名前", "Text")
        lColumnHeader0Thread.AddData("160", "Width")
        lColumnHeader0Thread.AddData("0", "TextAlign")
        lColumnHeader0Thread.AddData("-1", "ImageIndex")
        ' キー=1
        Dim lColumnHeader1Thread As TreeDBClass = lColumnHeaderThread.CreateThread("1")
        lColumnHeader1Thread.AddData("Value", "Name")
        lColumnHeader1Thread.AddData("値", "Text")
        lColumnHeader1Thread.AddData("200", "Width")
        lColumnHeader1Thread.AddData("0", "TextAlign")
        lColumnHeader1Thread.AddData("-1", "ImageIndex")

        ' キー=ListViewItem
        Dim lListViewItemThread As TreeDBClass = llivPasteAnnoTextFont.CreateThread("ListViewItem")
        ' キー=フォント名
        Dim lListViewItem1Thread As TreeDBClass = lListViewItemThread.CreateThread("フォント名")
        ' Each font row is stored unchecked, and its SubItem holds an entry keyed by the row's own
        ' label plus a Value entry.
        lListViewItem1Thread.AddData("フォント名", "Text")
        lListViewItem1Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItemThread As TreeDBClass = lListViewItem1Thread.CreateThread("SubItem")
        lSubItemThread.AddData("フォント名", "フォント名")
        ' Font name is copied as given by the annotation.
        lSubItemThread.AddData(aDwAnnotation.Attributes.FontName.Value, "Value")

        ' キー=フォントサイズ
        Dim lListViewItem2Thread As TreeDBClass = lListViewItemThread.CreateThread("フォントサイズ")

        lListViewItem2Thread.AddData("フォントサイズ", "Text")
        lListViewItem2Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItem2Thread As TreeDBClass = lListViewItem2Thread.CreateThread("SubItem")
        lSubItem2Thread.AddData("フォントサイズ", "フォントサイズ")
        ' Font size uses the Ja form, like the other measurements.
        lSubItem2Thread.AddData(aDwAnnotation.Attributes.FontSize.Ja, "Value")

        ' キー=太字
        Dim lListViewItem3Thread As TreeDBClass = lListViewItemThread.CreateThread("太字")
        lListViewItem3Thread.AddData("太字", "Text")
        lListViewItem3Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItemThread3 As TreeDBClass = lListViewItem3Thread.CreateThread("SubItem")
        lSubItemThread3.AddData("太字", "太字")
        ' Bold, and the italic, strike-out and underline rows after it, store True only when the
        ' toggle value is XDW_OTHER.
        If aDwAnnotation.Attributes.FontStyleBold.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lSubItemThread3.AddData("True", "Value")
        Else
            lSubItemThread3.AddData("False", "Value")
        End If

        ' キー=斜体
        Dim lListViewItem4Thread As TreeDBClass = lListViewItemThread.CreateThread("斜体")
        lListViewItem4Thread.AddData("斜体", "Text")
        lListViewItem4Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItemThread4 As TreeDBClass = lListViewItem4Thread.CreateThread("SubItem")
        lSubItemThread4.AddData("斜体", "斜体")
        ' Italic uses the same toggle rule as bold.
        If aDwAnnotation.Attributes.FontStyleItalic.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lSubItemThread4.AddData("True", "Value")
        Else
            lSubItemThread4.AddData("False", "Value")
        End If

        ' キー=取り消し線
        Dim lListViewItem5Thread As TreeDBClass = lListViewItemThread.CreateThread("取り消し線")
        lListViewItem5Thread.AddData("取り消し線", "Text")
        lListViewItem5Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItemThread5 As TreeDBClass = lListViewItem5Thread.CreateThread("SubItem")
        lSubItemThread5.AddData("取り消し線", "取り消し線")
        ' Strike-out uses the same toggle rule as bold.
        If aDwAnnotation.Attributes.FontStyleStrikeOut.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lSubItemThread5.AddData("True", "Value")
        Else
            lSubItemThread5.AddData("False", "Value")
        End If

        ' キー=下線
        Dim lListViewItem6Thread As TreeDBClass = lListViewItemThread.CreateThread("下線")
        lListViewItem6Thread.AddData("下線", "Text")
        lListViewItem6Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItemThread6 As TreeDBClass = lListViewItem6Thread.CreateThread("SubItem")
        lSubItemThread6.AddData("下線", "下線")
        ' Underline uses the same toggle rule as bold.
        If aDwAnnotation.Attributes.FontStyleUnderline.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lSubItemThread6.AddData("True", "Value")
        Else
            lSubItemThread6.AddData("False", "Value")
        End If

        ' キー=文字セット
        Dim lListViewItem7Thread As TreeDBClass = lListViewItemThread.CreateThread("文字セット")
        lListViewItem7Thread.AddData("文字セット", "Text")
        lListViewItem7Thread.AddData("False", "Checked")
        ' キー=SubItem
        Dim lSubItemThread7 As TreeDBClass = lListViewItem7Thread.CreateThread("SubItem")
        lSubItemThread7.AddData("文字セット", "文字セット")
        ' Character set is stored as the string of its numeric value.
        lSubItemThread7.AddData(CStr(aDwAnnotation.Attributes.FontCharSet.Value), "Value")

        ' キー=txtPasteAnnoTextLeftMargin
        Dim ltxtPasteAnnoTextLeftMargin As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextLeftMargin")

        ltxtPasteAnnoTextLeftMargin.AddData("TextBox", "Type")
        ' The four margins are copied in their Ja form, in the order left, bottom, right, top.
        ltxtPasteAnnoTextLeftMargin.AddData(aDwAnnotation.Attributes.TextLeftMargin.Ja, "Text")

        ' キー=txtPasteAnnoTextBottomMargin
        Dim ltxtPasteAnnoTextBottomMargin As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextBottomMargin")
        ltxtPasteAnnoTextBottomMargin.AddData("TextBox", "Type")
        ltxtPasteAnnoTextBottomMargin.AddData(aDwAnnotation.Attributes.TextBottomMargin.Ja, "Text")

        ' キー=txtPasteAnnoTextRightMargin
        Dim ltxtPasteAnnoTextRightMargin As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextRightMargin")
        ltxtPasteAnnoTextRightMargin.AddData("TextBox", "Type")
        ltxtPasteAnnoTextRightMargin.AddData(aDwAnnotation.Attributes.TextRightMargin.Ja, "Text")

        ' キー=txtPasteAnnoTextTopMargin
        Dim ltxtPasteAnnoTextTopMargin As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextTopMargin")
        ltxtPasteAnnoTextTopMargin.AddData("TextBox", "Type")
        ltxtPasteAnnoTextTopMargin.AddData(aDwAnnotation.Attributes.TextTopMargin.Ja, "Text")

        ' キー=txtPasteAnnoTextSpacing
        Dim ltxtPasteAnnoTextSpacing As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextSpacing")
        ltxtPasteAnnoTextSpacing.AddData("TextBox", "Type")
        ' Character spacing and line spacing are copied in their Ja form.
        ltxtPasteAnnoTextSpacing.AddData(aDwAnnotation.Attributes.TextSpacing.Ja, "Text")

        ' キー=txtPasteAnnoTextLineSpace
        Dim ltxtPasteAnnoTextLineSpace As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextLineSpace")
        ltxtPasteAnnoTextLineSpace.AddData("TextBox", "Type")
        ltxtPasteAnnoTextLineSpace.AddData(aDwAnnotation.Attributes.LineSpace.Ja, "Text")

        ' キー=txtPasteAnnoTextOrientation
        Dim ltxtPasteAnnoTextOrientation As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextOrientation")
        ltxtPasteAnnoTextOrientation.AddData("TextBox", "Type")
        ' Orientation is stored as the string of its numeric value in a text box, while direction
        ' below goes to a combo box.
        ltxtPasteAnnoTextOrientation.AddData(CStr(aDwAnnotation.Attributes.TextOrientation.Value), "Text")

        ' キー=cboPasteAnnoTextDirection
        Dim lcboPasteAnnoTextDirection As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("cboPasteAnnoTextDirection")
        lcboPasteAnnoTextDirection.AddData("ComboBox", "Type")
        lcboPasteAnnoTextDirection.AddData(CStr(aDwAnnotation.Attributes.TextDirection.Value), "SelectedValue")

        ' キー=chkPasteAnnoTextWordWrapAutoHeight
        Dim lchkPasteAnnoTextWordWrapAutoHeight As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("chkPasteAnnoTextWordWrapAutoHeight")
        lchkPasteAnnoTextWordWrapAutoHeight.AddData("CheckBox", "Type")
        ' Auto-resize of height is True only when the toggle value is XDW_OTHER.
        If aDwAnnotation.Attributes.TextAutoResizeHeight.Value = DocuWorksAPI.XDW_TOGGLE.XDW_OTHER Then
            lchkPasteAnnoTextWordWrapAutoHeight.AddData("True", "Checked")
        Else
            lchkPasteAnnoTextWordWrapAutoHeight.AddData("False", "Checked")
        End If

        ' キー=txtPasteAnnoTextWordWrapHeight
        Dim ltxtPasteAnnoTextWordWrapHeight As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextWordWrapHeight")
        ltxtPasteAnnoTextWordWrapHeight.AddData("TextBox", "Type")
        ' The wrap height and width boxes are filled only when word wrap is XDW_WW_ON; otherwise
        ' both are stored as empty strings.
        If aDwAnnotation.Attributes.WordWrap.Value = DocuWorksAPI.XDW_WW.XDW_WW_ON Then
            ltxtPasteAnnoTextWordWrapHeight.AddData(aDwAnnotation.Attributes.Height.Ja, "Text")
        Else
            ltxtPasteAnnoTextWordWrapHeight.AddData("", "Text")
        End If

        ' キー=txtPasteAnnoTextWordWrapWidth
        Dim ltxtPasteAnnoTextWordWrapWidth As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("txtPasteAnnoTextWordWrapWidth")
        ltxtPasteAnnoTextWordWrapWidth.AddData("TextBox", "Type")
        ' Same word-wrap test as for height; the width is copied only when wrapping is on.
        If aDwAnnotation.Attributes.WordWrap.Value = DocuWorksAPI.XDW_WW.XDW_WW_ON Then
            ltxtPasteAnnoTextWordWrapWidth.AddData(aDwAnnotation.Attributes.Width.Ja, "Text")
        Else
            ltxtPasteAnnoTextWordWrapWidth.AddData("", "Text")
        End If

        ' キー=chkPasteAnnoTextWordWrap
        Dim lchkPasteAnnoTextWordWrap As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("chkPasteAnnoTextWordWrap")
        lchkPasteAnnoTextWordWrap.AddData("CheckBox", "Type")
        ' The wrap checkbox uses the same XDW_WW_ON test, so it is True exactly when the height
        ' and width above are filled.
        If aDwAnnotation.Attributes.WordWrap.Value = DocuWorksAPI.XDW_WW.XDW_WW_ON Then
            lchkPasteAnnoTextWordWrap.AddData("True", "Checked")
        Else
            lchkPasteAnnoTextWordWrap.AddData("False", "Checked")
        End If

        ' キー=TabPasteAnnoText
        Dim lTabPasteAnnoTextThread As TreeDBClass = lPasteAnnoTextTypeThread.CreateThread("TabPasteAnnoText")
        ' The tab control is stored with its first tab selected.
        lTabPasteAnnoTextThread.AddData("Tab", "Type")
        lTabPasteAnnoTextThread.AddData("0", "SelectedIndex")

    End Sub

    ''' <summary>
    ''' ノードを新規作成する
    ''' </summary>
    ''' <param name="aThread">スレッド</param>
    ''' <param name="aBaseName">ノード名</param>
    ''' <returns></returns>
    Private Function CreateNodeThread(aThread As TreeDBClass, aBaseName As String) As TreeDBClass
        ' The counter starts at 0, so the first clash gives suffix 0, while display names start at
        ' 1. Example: if PasteAnnoRect and PasteAnnoRect0 exist, 0 is taken, 1 is free, and the
        ' key becomes PasteAnnoRect1.
        Dim liCount As Integer = 0
        Dim lText As String
        ' 初期値(aBaseName)が存在しているとき
        If aThread.Exists(aBaseName) = True Then
            ' 存在していなくなるまでカウンタを上げる
            Do
                ' Only keys directly under aThread are checked, so uniqueness holds among siblings
                ' only.
                If aThread.Exists(aBaseName & CStr(liCount)) = False Then
                    Exit Do
                End If
                liCount += 1
            Loop

            lText = aBaseName & CStr(liCount)

            ' The new child is created under the free suffixed key and returned.
            CreateNodeThread = aThread.CreateThread(lText)

        Else
            ' When the base name is free it is used with no suffix.
            CreateNodeThread = aThread.CreateThread(aBaseName)
        End If

    End Function

    ''' <summary>
    ''' すべてのノード（フォルダー、区分ともに）の重複しない名称を取得する。
    ''' </summary>
    ''' <param name="aThread">対象のスレッド</param>
    ''' <param name="aName">名称</param>
    ''' <returns></returns>
    Private Function GetUniqueTextOfNoInAllNode(aThread As TreeDBClass, aName As String) As String
        ' The count starts at 1 and a number is always appended, so an unused name still comes
        ' back as aName1, never as bare aName.
        Dim liCount As Integer = 1
        ' Each try scans the whole subtree again, so with n names already used the subtree is
        ' walked n+1 times.
        Do While ExistsUniqueTextInAllNode(aThread, aName & CStr(liCount)) = True
            liCount += 1
        Loop
        ' Returns the first numbered name found in no node's Text.
        GetUniqueTextOfNoInAllNode = aName & CStr(liCount)
    End Function

    ' すべてのノード（フォルダー、区分ともに）にnameに一致する名称のノードが存在するか調べる
    ' aThread(i)/Text = name または aThread(i)/Key/Text = name のノードが存在するか調べる
    Private Function ExistsUniqueTextInAllNode(aThread As TreeDBClass, aName As String) As Boolean
        ' Checks the Text entry of aThread itself and then recurses into child threads, so the
        ' root's own Text also counts as taken.
        With aThread
            ' Keys mixes plain data entries and child threads; DataType tells the two apart.
            For Each lName As String In .Keys
                ' Child threads whose ThreadType is not Node, such as the control-state threads,
                ' are never searched, so control Text entries like the copied annotation text
                ' cannot block a name.
                If .DataType(lName) = TreeDBClass.eDataType.Thread Then
                    ' Only threads marked Node, as the Add methods mark their new nodes, are
                    ' descended into.
                    If .Thread(lName).DataValue("ThreadType") = "Node" Then
                        ' A match anywhere deeper ends the search at once with True.
                        If ExistsUniqueTextInAllNode(.Thread(lName), aName) = True Then
                            ExistsUniqueTextInAllNode = True
                            Exit Function
                        End If
                    End If
                Else
                    ' Among plain entries only the one named Text is compared, with an exact
                    ' string equality.
                    If lName = "Text" Then
                        ' A match on this thread's own Text ends the search with True.
                        If .DataValue("Text") = aName Then
                            ExistsUniqueTextInAllNode = True
                            Exit Function
                        End If
                    End If
                End If
            Next
            ' False is returned only after every key at this level, and each Node subtree under
            ' it, has been checked.
            ExistsUniqueTextInAllNode = False
        End With
    End Function

End Class

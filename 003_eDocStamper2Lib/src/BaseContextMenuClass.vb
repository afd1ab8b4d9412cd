''' <summary>
''' Base of the context menus: builds the items of one ContextMenuStrip, each with a Tag that its click
''' handler dispatches on, and gives the text-box editing items.
''' </summary>
Public Class BaseContextMenuClass
    Public Delegate Sub dClick(ByVal sender As Object, ByVal e As EventArgs)

    Protected mForm As Form
    Protected WithEvents mContextMenuStrip As New ContextMenuStrip
    Private mIsShowing As Boolean = False

    Public Sub New(ByVal vForm As Form)
        mForm = vForm
    End Sub

    Public ReadOnly Property ContextMenuStrip() As ContextMenuStrip
        Get
            Return mContextMenuStrip
        End Get
    End Property

    ''' <summary>
    ''' True only while the menu is open. A clicked item's handler already sees False, so the handler
    ''' may rebuild the menu.
    ''' </summary>
    Public ReadOnly Property IsShowing() As Boolean
        Get
            Return mIsShowing
        End Get
    End Property

    Private Sub mContextMenuStrip_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles mContextMenuStrip.Opened
        mIsShowing = True
    End Sub

    Private Sub mContextMenuStrip_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs) Handles mContextMenuStrip.Closed
        mIsShowing = False
    End Sub

    Public Sub MenuItemClear()
        mContextMenuStrip.Items.Clear()
    End Sub

    Public Function AddMenu(ByVal vClick As dClick, ByVal vItems As ToolStripItemCollection, ByVal vName As String, ByVal vText As String, ByVal vTag As String,
                            Optional ByVal vToolTipText As String = "", Optional ByVal vShortcutKeys As Keys = Keys.None, Optional ByVal vEnabled As Boolean = True) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(vText) With {.Name = vName, .Tag = vTag, .ToolTipText = vToolTipText, .ShortcutKeys = vShortcutKeys, .Enabled = vEnabled}
        AddHandler item.Click, Sub(sender, e) mIsShowing = False
        AddHandler item.Click, AddressOf vClick.Invoke
        vItems.Add(item)
        Return item
    End Function

    Public Function AddSubMenu(ByVal vItems As ToolStripItemCollection, ByVal vName As String, ByVal vText As String) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(vText) With {.Name = vName}
        vItems.Add(item)
        Return item
    End Function

    ''' <summary>With no item collection the separator goes on the menu itself.</summary>
    Public Sub AddSeparator(ByVal vItems As ToolStripItemCollection, ByVal vName As String)
        If vItems Is Nothing Then vItems = mContextMenuStrip.Items
        vItems.Add(New ToolStripSeparator With {.Name = vName})
    End Sub

    ''' <summary>Undo, cut, copy, paste, delete and select all for the text box the menu is used on.</summary>
    Public Sub AddDefaultMenuOfTextBox()
        AddMenu(AddressOf Default_Click, mContextMenuStrip.Items, "Undo", "元に戻す(&U)", "Undo")
        AddSeparator(Nothing, "DefaultSeparator")
        AddMenu(AddressOf Default_Click, mContextMenuStrip.Items, "Cut", "切り取り(&T)", "Cut")
        AddMenu(AddressOf Default_Click, mContextMenuStrip.Items, "Copy", "コピー(&C)", "Copy")
        AddMenu(AddressOf Default_Click, mContextMenuStrip.Items, "Paste", "貼り付け(&P)", "Paste")
        AddMenu(AddressOf Default_Click, mContextMenuStrip.Items, "Delete", "削除(&D)", "Delete")
        AddMenu(AddressOf Default_Click, mContextMenuStrip.Items, "SelectAll", "すべて選択(&A)", "SelectAll")
    End Sub

    Private Sub Default_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim box As TextBoxBase = TryCast(GetActiveControl(mForm.ActiveControl), TextBoxBase)
        If box Is Nothing Then Return
        Select Case CStr(CType(sender, ToolStripItem).Tag)
            Case "Undo" : box.Undo()
            Case "Cut" : box.Cut()
            Case "Copy" : box.Copy()
            Case "Paste" : box.Paste()
            Case "Delete" : box.SelectedText = ""
            Case "SelectAll" : box.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' The control the menu was opened on; otherwise the innermost active control below vControl.
    ''' </summary>
    Public Function GetActiveControl(ByVal vControl As Control) As Control
        If mContextMenuStrip.SourceControl IsNot Nothing Then Return mContextMenuStrip.SourceControl
        Do While TypeOf vControl Is ContainerControl AndAlso CType(vControl, ContainerControl).ActiveControl IsNot Nothing
            vControl = CType(vControl, ContainerControl).ActiveControl
        Loop
        Return vControl
    End Function

    ''' <summary>Puts vText in place of the selection, or at the caret.</summary>
    Public Sub PasteText(ByVal vTextBox As TextBox, ByVal vText As String)
        vTextBox.SelectedText = vText
    End Sub
End Class

' Builds a context menu for one log list entry and keeps the selected ListViewItem, so a click
' handler can reach it through the ListViewItem property.
Imports System.Windows.Forms
Public Class AppLogListMenuClass
    Inherits BaseContextMenuClass
    Private mListViewItem As ListViewItem
    Public Property ListViewItem() As ListViewItem
        Get
            Return mListViewItem
        End Get
        Set(ByVal value As ListViewItem)
            mListViewItem = value
        End Set
    End Property
    Public Sub New(ByVal vForm As System.Windows.Forms.Form _
                   , ByVal vListViewItem As ListViewItem)
        MyBase.new(vForm)
        mListViewItem = vListViewItem
    End Sub
    ''' <summary>
    ''' Adds a single "CopyMessage" entry, with C as its mnemonic and no shortcut key, and wires it
    ''' to the given click delegate.
    ''' </summary>
    Public Sub AddCustomMenuOfLogList(ByVal pClick As BaseContextMenuClass.dClick)
        With mContextMenuStrip
            AddMenu(pClick, .Items, "CopyMessage", "内容をコピー(&C)" _
                    , "CopyMessage", "", Keys.None, True)
        End With
    End Sub
End Class

Imports System.ComponentModel

''' <summary>
''' Wraps a ComboBox: the items are key/text pairs bound as its DataSource, so SelectedValue is the
''' key of the chosen item and the text is what the list shows.
''' </summary>
Public Class ComboBoxClass
    ''' <summary>
    ''' How BindData picks the item. Every kind selects the item whose key is the value given, and the
    ''' first item when no key matches or no value is given.
    ''' </summary>
    Public Enum SelectType
        Value
        Key
        ByKey
        KeyName
        KeyToItem
        FirstIndex
        FirstComboBox
        psBindData
    End Enum

    Private mComboBox As ComboBox
    Private mDataList As New BindingList(Of KeyValuePair(Of String, String))

    Public Sub New(ByVal vComboBox As ComboBox)
        mComboBox = vComboBox
    End Sub

    Public ReadOnly Property DataList() As BindingList(Of KeyValuePair(Of String, String))
        Get
            Return mDataList
        End Get
    End Property

    ''' <summary>Key of the item the combo box shows now.</summary>
    Public ReadOnly Property Key() As String
        Get
            Return CStr(mComboBox.SelectedValue)
        End Get
    End Property

    ''' <summary>With one argument the key is also the text shown.</summary>
    Public Sub AddItem(ByVal vKey As Object, Optional ByVal vText As String = Nothing)
        mDataList.Add(New KeyValuePair(Of String, String)(CStr(vKey), If(vText, CStr(vKey))))
    End Sub

    Public Sub BindData(Optional ByVal vValue As Object = Nothing, Optional ByVal vType As SelectType = SelectType.Value)
        BindList(mComboBox, mDataList, vValue)
    End Sub

    Friend Shared Sub BindList(ByVal vControl As ListControl, ByVal vList As BindingList(Of KeyValuePair(Of String, String)), ByVal vValue As Object)
        vControl.DataSource = Nothing
        vControl.DisplayMember = "Value"
        vControl.ValueMember = "Key"
        vControl.DataSource = vList
        Dim index As Integer = 0
        For i As Integer = 0 To vList.Count - 1
            If vValue IsNot Nothing AndAlso vList(i).Key = CStr(vValue) Then index = i
        Next
        vControl.SelectedIndex = If(vList.Count = 0, -1, index)
    End Sub
End Class

''' <summary>
''' The same wrapper for a ListBox or CheckedListBox.
''' </summary>
Public Class ListBoxClass
    Private mListBox As ListBox
    Private mDataList As New BindingList(Of KeyValuePair(Of String, String))

    Public Sub New(ByVal vListBox As ListBox)
        mListBox = vListBox
    End Sub

    Public Sub AddItem(ByVal vKey As Object, ByVal vText As String)
        mDataList.Add(New KeyValuePair(Of String, String)(CStr(vKey), vText))
    End Sub

    Public Sub BindData(ByVal vValue As Object)
        ComboBoxClass.BindList(mListBox, mDataList, vValue)
    End Sub
End Class

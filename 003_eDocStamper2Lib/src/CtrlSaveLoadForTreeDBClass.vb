''' <summary>
''' Saves and loads the controls of a form by their names. Under the data thread given, a thread named
''' after the group holds one thread per control with its Type and its value (Text, SelectedValue,
''' Checked …): the layout AppAnnotationImportClass writes and the engine reads. A name that no control
''' in the container has is passed over; the form itself goes by its own Name.
''' </summary>
Public Class CtrlSaveLoadForTreeDBClass
    Private mForm As Form
    ''' <summary>
    ''' Holds one thread per group name; the control names registered through Group are what Save
    ''' and Load walk.
    ''' </summary>
    Private mGroups As New DataClass
    ''' <summary>
    ''' Options are keyed by control Name, so they apply to any control with that name in any group.
    ''' </summary>
    Private mListBoxOptions As New Dictionary(Of String, ListBoxOptionClass)
    Private mListViewOptions As New Dictionary(Of String, ListViewOptionClass)

    Public Sub New(ByVal vForm As Form)
        mForm = vForm
    End Sub

    Public Function Group(ByVal vName As String) As CtrlSaveLoadGroupClass
        ' The returned object writes into this group's thread in mGroups, which is where Save and
        ' Load read the member names from.
        Return New CtrlSaveLoadGroupClass(mGroups.CreateThread(vName))
    End Function

    ''' <summary>SaveListItems keeps a ListBox's items as well as its text.</summary>
    Public Function AddListBoxOption(ByVal vName As String) As ListBoxOptionClass
        ' A second call for the same name returns the existing option instead of replacing it.
        If Not mListBoxOptions.ContainsKey(vName) Then mListBoxOptions.Add(vName, New ListBoxOptionClass)
        Return mListBoxOptions(vName)
    End Function

    ''' <summary>HeaderOnly keeps a ListView's columns but not its rows.</summary>
    Public Function AddListViewOption(ByVal vName As String) As ListViewOptionClass
        If Not mListViewOptions.ContainsKey(vName) Then mListViewOptions.Add(vName, New ListViewOptionClass)
        Return mListViewOptions(vName)
    End Function

    Public Sub Save(ByVal vData As TreeDBClass, ByVal vGroupName As String, ByVal vContainer As Control.ControlCollection)
        ' An unregistered group name saves nothing and raises no error.
        If Not mGroups.Exists(vGroupName) Then Return
        Dim groupData As TreeDBClass = vData.CreateThread(vGroupName)
        ' A registered name with no matching control in vContainer is skipped, so its earlier data
        ' in vData stays as it was.
        For Each name As String In mGroups.Thread(vGroupName).Key
            Dim ctrl As Control = FindControl(name, vContainer)
            If ctrl IsNot Nothing Then SaveControl(groupData.CreateThread(name), ctrl)
        Next
    End Sub

    Public Sub Load(ByVal vData As TreeDBClass, ByVal vGroupName As String, ByVal vContainer As Control.ControlCollection)
        ' Load needs the group both registered here and present in vData; a control with no saved
        ' thread keeps its current value.
        If Not mGroups.Exists(vGroupName) OrElse Not vData.Exists(vGroupName) Then Return
        Dim groupData As TreeDBClass = vData.Thread(vGroupName)
        For Each name As String In mGroups.Thread(vGroupName).Key
            Dim ctrl As Control = FindControl(name, vContainer)
            If ctrl IsNot Nothing AndAlso groupData.Exists(name) Then LoadControl(groupData.Thread(name), ctrl)
        Next
    End Sub

    Private Function FindControl(ByVal vName As String, ByVal vContainer As Control.ControlCollection) As Control
        ' The form is tested by name first, because Find searches only the child collection and
        ' would never return the form itself.
        If vName = mForm.Name Then Return mForm
        ' Find with True searches nested containers as well; when two controls share the name, the
        ' first one found is used.
        Dim found() As Control = vContainer.Find(vName, True)
        Return If(found.Length = 0, Nothing, found(0))
    End Function

    Private Sub SaveControl(ByVal vData As TreeDBClass, ByVal vCtrl As Control)
        ' Cases are tried in order. Every value is written as text, and CStr of a Boolean gives
        ' "True" or "False", which LoadControl compares against "True". A control of any other
        ' type gets an empty thread.
        Select Case True
            Case TypeOf vCtrl Is Form
                vData.AddData("Form", "Type")
                vData.AddData(CStr(vCtrl.Width), "Width")
                vData.AddData(CStr(vCtrl.Height), "Height")
            Case TypeOf vCtrl Is TextBoxBase
                vData.AddData("TextBox", "Type")
                vData.AddData(vCtrl.Text, "Text")
            Case TypeOf vCtrl Is ComboBox
                Dim combo As ComboBox = CType(vCtrl, ComboBox)
                vData.AddData("ComboBox", "Type")
                ' An unbound ComboBox has no SelectedValue, so its text is stored in that slot.
                ' LoadControl restores it the same way.
                vData.AddData(If(combo.SelectedValue Is Nothing, combo.Text, CStr(combo.SelectedValue)), "SelectedValue")
                vData.AddData(combo.Text, "Text")
            Case TypeOf vCtrl Is CheckBox
                vData.AddData("CheckBox", "Type")
                vData.AddData(CStr(CType(vCtrl, CheckBox).Checked), "Checked")
            Case TypeOf vCtrl Is RadioButton
                vData.AddData("RadioButton", "Type")
                vData.AddData(CStr(CType(vCtrl, RadioButton).Checked), "Checked")
            Case TypeOf vCtrl Is ListView
                vData.AddData("ListView", "Type")
                SaveListView(vData, CType(vCtrl, ListView))
            ' A CheckedListBox derives from ListBox, so both are handled here and told apart with
            ' TryCast.
            Case TypeOf vCtrl Is ListBox
                Dim list As ListBox = CType(vCtrl, ListBox)
                Dim checkedList As CheckedListBox = TryCast(vCtrl, CheckedListBox)
                vData.AddData(If(checkedList Is Nothing, "ListBox", "CheckedListBox"), "Type")
                vData.AddData(list.Text, "Text")
                ' A CheckedListBox keeps each item's check under the item's key; a ListBox with
                ' SaveListItems keeps its items' texts in order.
                If checkedList IsNot Nothing OrElse (mListBoxOptions.ContainsKey(vCtrl.Name) AndAlso mListBoxOptions(vCtrl.Name).SaveListItems) Then
                    Dim items As TreeDBClass = vData.CreateThread("Items")
                    ' The old items are cleared first, so items removed since the last save do not
                    ' linger.
                    items.Clear()
                    For i As Integer = 0 To list.Items.Count - 1
                        If checkedList Is Nothing Then
                            ' A plain list's items are keyed by position: "0", "1", and so on.
                            items.AddData(list.GetItemText(list.Items(i)), CStr(i))
                        Else
                            ' A check is stored under the item's key rather than its position, so
                            ' it is matched to the right item on load even if the list order has
                            ' changed.
                            items.AddData(CStr(checkedList.GetItemChecked(i)), ItemKey(list, i))
                        End If
                    Next
                End If
            Case TypeOf vCtrl Is TabControl
                vData.AddData("Tab", "Type")
                vData.AddData(CStr(CType(vCtrl, TabControl).SelectedIndex), "SelectedIndex")
            Case TypeOf vCtrl Is SplitContainer
                vData.AddData("SplitContainer", "Type")
                vData.AddData(CStr(CType(vCtrl, SplitContainer).SplitterDistance), "SplitterDistance")
        End Select
    End Sub

    Private Sub LoadControl(ByVal vData As TreeDBClass, ByVal vCtrl As Control)
        Select Case True
            Case TypeOf vCtrl Is Form
                vCtrl.Width = CInt(vData.DataValue("Width"))
                vCtrl.Height = CInt(vData.DataValue("Height"))
            Case TypeOf vCtrl Is TextBoxBase
                vCtrl.Text = vData.DataValue("Text")
            Case TypeOf vCtrl Is ComboBox
                Dim combo As ComboBox = CType(vCtrl, ComboBox)
                ' This mirrors SaveControl: an unbound box takes the stored value as its text,
                ' while a bound one selects by key.
                If combo.DataSource Is Nothing Then
                    combo.Text = vData.DataValue("SelectedValue")
                Else
                    combo.SelectedValue = vData.DataValue("SelectedValue")
                End If
            Case TypeOf vCtrl Is CheckBox
                CType(vCtrl, CheckBox).Checked = (vData.DataValue("Checked") = "True")
            Case TypeOf vCtrl Is RadioButton
                CType(vCtrl, RadioButton).Checked = (vData.DataValue("Checked") = "True")
            Case TypeOf vCtrl Is ListView
                LoadListView(vData, CType(vCtrl, ListView))
            Case TypeOf vCtrl Is ListBox
                Dim list As ListBox = CType(vCtrl, ListBox)
                Dim checkedList As CheckedListBox = TryCast(vCtrl, CheckedListBox)
                If vData.Exists("Items") Then
                    Dim items As TreeDBClass = vData.Thread("Items")
                    If checkedList Is Nothing Then
                        ' The plain list's items are replaced, in the order items.Keys returns
                        ' them.
                        list.Items.Clear()
                        For Each key As String In items.Keys
                            list.Items.Add(items.DataValue(key))
                        Next
                    Else
                        For i As Integer = 0 To list.Items.Count - 1
                            ' Only items present now are matched, by key. Saved keys with no item
                            ' are ignored, and items with no saved key keep their check.
                            If items.Exists(ItemKey(list, i)) Then checkedList.SetItemChecked(i, items.DataValue(ItemKey(list, i)) = "True")
                        Next
                    End If
                End If
                ' The text is set after the items are refilled, so it can pick out one of the
                ' restored items. A CheckedListBox does not get its text back.
                If checkedList Is Nothing Then list.Text = vData.DataValue("Text")
            Case TypeOf vCtrl Is TabControl
                Dim index As Integer = CInt(vData.DataValue("SelectedIndex"))
                ' A saved index beyond the current tab count is ignored, leaving the tab as it is.
                If index < CType(vCtrl, TabControl).TabCount Then CType(vCtrl, TabControl).SelectedIndex = index
            Case TypeOf vCtrl Is SplitContainer
                Try
                    CType(vCtrl, SplitContainer).SplitterDistance = CInt(vData.DataValue("SplitterDistance"))
                Catch ex As InvalidOperationException
                    ' A distance the current size cannot take is left as it is.
                End Try
        End Select
    End Sub

    ''' <summary>An item's key: its Key when bound through ListBoxClass, else its text.</summary>
    Private Function ItemKey(ByVal vList As ListBox, ByVal vIndex As Integer) As String
        Dim item As Object = vList.Items(vIndex)
        ' For an item ("A01", "Apple") bound through ListBoxClass the key is "A01"; for a plain
        ' string item "Apple" it is "Apple".
        If TypeOf item Is KeyValuePair(Of String, String) Then Return CType(item, KeyValuePair(Of String, String)).Key
        Return vList.GetItemText(item)
    End Function

    ''' <summary>
    ''' ColumnHeader\&lt;index&gt;\ holds each column; ListViewItem\&lt;row name&gt;\ holds each row's Text and
    ''' Checked and, in SubItem, its sub-items' texts by name (the first under the row name).
    ''' </summary>
    Private Sub SaveListView(ByVal vData As TreeDBClass, ByVal vListView As ListView)
        Dim headers As TreeDBClass = vData.CreateThread("ColumnHeader")
        ' Columns are rewritten from scratch under their index, so columns removed since the last
        ' save are dropped.
        headers.Clear()
        For Each column As ColumnHeader In vListView.Columns
            With headers.CreateThread(CStr(column.Index))
                .AddData(column.Name, "Name")
                .AddData(column.Text, "Text")
                .AddData(CStr(column.Width), "Width")
                ' The alignment is stored as its integer value, and LoadListView casts it back.
                .AddData(CStr(CInt(column.TextAlign)), "TextAlign")
                .AddData(CStr(column.ImageIndex), "ImageIndex")
            End With
        Next
        ' With HeaderOnly, the rows saved earlier under ListViewItem are neither cleared nor
        ' rewritten.
        If mListViewOptions.ContainsKey(vListView.Name) AndAlso mListViewOptions(vListView.Name).HeaderOnly Then Return

        Dim rows As TreeDBClass = vData.CreateThread("ListViewItem")
        rows.Clear()
        For Each item As ListViewItem In vListView.Items
            ' An unnamed row is keyed by its index. On load that index becomes the row's Name.
            Dim rowName As String = If(item.Name = "", CStr(item.Index), item.Name)
            With rows.CreateThread(rowName)
                .AddData(item.Text, "Text")
                .AddData(CStr(item.Checked), "Checked")
                With .CreateThread("SubItem")
                    For i As Integer = 0 To item.SubItems.Count - 1
                        Dim subName As String = item.SubItems(i).Name
                        If i = 0 Then
                            ' Sub-item 0 is the row's own text, so it is stored under the row
                            ' name, matching the Text value above.
                            subName = rowName
                        ElseIf subName = "" Then
                            ' For example, an unnamed second sub-item under a column named colDate
                            ' is stored as colDate, and as "1" if that column has no name.
                            subName = If(i < vListView.Columns.Count AndAlso vListView.Columns(i).Name <> "", vListView.Columns(i).Name, CStr(i))
                        End If
                        .AddData(item.SubItems(i).Text, subName)
                    Next
                End With
            End With
        Next
    End Sub

    Private Sub LoadListView(ByVal vData As TreeDBClass, ByVal vListView As ListView)
        If vData.Exists("ColumnHeader") Then
            Dim headers As TreeDBClass = vData.Thread("ColumnHeader")
            Dim index As Integer = 0
            For Each key As String In headers.Keys
                ' Saved columns are applied by position, not by name; existing columns are
                ' overwritten in order, and more are added when the saved set is longer.
                Dim column As ColumnHeader = If(index < vListView.Columns.Count, vListView.Columns(index), vListView.Columns.Add(""))
                With headers.Thread(key)
                    column.Name = .DataValue("Name")
                    column.Text = .DataValue("Text")
                    column.Width = CInt(.DataValue("Width"))
                    column.TextAlign = CType(CInt(.DataValue("TextAlign")), HorizontalAlignment)
                    column.ImageIndex = CInt(.DataValue("ImageIndex"))
                End With
                index += 1
            Next
        End If
        ' With HeaderOnly the rows are left exactly as they are, even when saved rows exist.
        If mListViewOptions.ContainsKey(vListView.Name) AndAlso mListViewOptions(vListView.Name).HeaderOnly Then Return
        If Not vData.Exists("ListViewItem") Then Return

        Dim rows As TreeDBClass = vData.Thread("ListViewItem")
        ' Rows are rebuilt, not merged: every current row is removed first.
        vListView.Items.Clear()
        For Each rowName As String In rows.Keys
            With rows.Thread(rowName)
                ' The row name becomes the new item's Name, so a later save writes it back under
                ' the same key.
                Dim item As ListViewItem = vListView.Items.Add(rowName, .DataValue("Text"), -1)
                item.Checked = (.DataValue("Checked") = "True")
                If .Exists("SubItem") Then
                    Dim subItems As TreeDBClass = .Thread("SubItem")
                    Dim i As Integer = 0
                    For Each subName As String In subItems.Keys
                        If i = 0 Then
                            ' The first saved sub-item holds the row text again and overwrites
                            ' Text; each later one is added with its stored name, in the order of
                            ' subItems.Keys.
                            item.Text = subItems.DataValue(subName)
                        Else
                            item.SubItems.Add(subItems.DataValue(subName)).Name = subName
                        End If
                        i += 1
                    Next
                End If
            End With
        Next
    End Sub
End Class

''' <summary>
''' Message output that adds one row per message to a details list view. Each column is filled by
''' its Name: the column named NameOfMessage takes the message, a column given to SetSubItemMessage
''' takes that fixed text, and a column given to SetSubItemDateFormat takes the current time in
''' that format. The key names the row (ListViewItem.Name), and a row whose key is already in the
''' list is replaced in place.
''' </summary>
Public Class ListViewMessage
    Implements MessageBehavior

    ''' <summary>
    ''' Every sequence adds new rows at the bottom.
    ''' </summary>
    Public Enum eListSequence
        Ascending
        Vertical
        Sequence
        eAdd
        Bottom
    End Enum

    Private mOwner As Form
    Private mListView As ListView
    Private mImageKey As String
    Private mMaxRows As Integer
    Private mSubItemMessage As New Dictionary(Of String, String)
    Private mSubItemDateFormat As New Dictionary(Of String, String)
    Private mDispControl As Boolean = False

    ''' <summary>
    ''' The name of the column that shows the message.
    ''' </summary>
    Public Property NameOfMessage As String = "Message"

    ''' <summary>
    ''' After StartDispControl, the newest row is scrolled into view while this returns True (or
    ''' always, when it is not set).
    ''' </summary>
    Public Property RefDispControlFlag As Func(Of Boolean)

    ''' <param name="vMaxRows">The number of rows kept, dropping the oldest; -1 keeps every row.</param>
    Public Sub New(ByVal vOwner As Form, ByVal vListView As ListView, ByVal vImageKey As String, ByVal vSequence As eListSequence, ByVal vMaxRows As Integer)
        Me.New(vListView, vImageKey, vSequence, vMaxRows)
        mOwner = vOwner
    End Sub

    Public Sub New(ByVal vListView As ListView, ByVal vImageKey As String, ByVal vSequence As eListSequence, ByVal vMaxRows As Integer)
        mListView = vListView
        mImageKey = vImageKey
        mMaxRows = vMaxRows
    End Sub

    Public Sub SetSubItemMessage(ByVal vColumnName As String, ByVal vMessage As String)
        mSubItemMessage(vColumnName) = vMessage
    End Sub

    Public Sub SetSubItemDateFormat(ByVal vColumnName As String, ByVal vFormat As String)
        mSubItemDateFormat(vColumnName) = vFormat
    End Sub

    Public Sub StartDispControl()
        mDispControl = True
    End Sub

    Public Sub MessageOut(ByVal vMessage As String, ByVal vName As String, ByVal vKey As String)
        Output(vMessage, vKey)
    End Sub

    Public Sub Output(ByVal vMessage As String, Optional ByVal vKey As String = "") Implements MessageBehavior.Output
        If mOwner IsNot Nothing AndAlso mOwner.InvokeRequired Then
            mOwner.Invoke(New Action(Of String, String)(AddressOf Output), vMessage, vKey)
            Return
        End If
        Dim xItem As New ListViewItem With {.Name = vKey, .ImageKey = mImageKey}
        For Each xColumn As ColumnHeader In mListView.Columns
            Dim xText As String = ""
            If xColumn.Name = NameOfMessage Then
                xText = vMessage
            ElseIf mSubItemMessage.ContainsKey(xColumn.Name) Then
                xText = mSubItemMessage(xColumn.Name)
            ElseIf mSubItemDateFormat.ContainsKey(xColumn.Name) Then
                xText = DateTime.Now.ToString(mSubItemDateFormat(xColumn.Name))
            End If
            If xColumn.Index = 0 Then
                xItem.Text = xText
                xItem.SubItems(0).Name = xColumn.Name
            Else
                xItem.SubItems.Add(xText).Name = xColumn.Name
            End If
        Next
        With mListView.Items
            If vKey <> "" AndAlso .ContainsKey(vKey) Then
                .Item(.IndexOfKey(vKey)) = xItem
            Else
                .Add(xItem)
            End If
            Do While mMaxRows > -1 AndAlso .Count > mMaxRows
                .RemoveAt(0)
            Loop
        End With
        If mDispControl AndAlso (RefDispControlFlag Is Nothing OrElse RefDispControlFlag.Invoke()) Then
            xItem.EnsureVisible()
        End If
    End Sub
End Class

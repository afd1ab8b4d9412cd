''' <summary>
''' In-memory tree of values, object references and sub-threads, kept in the order they were
''' added. Values and references share one list of keys.
''' </summary>
Public Class DataClass

    Private ReadOnly mKeys As New List(Of String)
    Private ReadOnly mItems As New Dictionary(Of String, Object)

    Public Sub New()
    End Sub

    ' A free numbered key for an entry added with the key "".
    Private Function NewNumberKey() As String
        Dim no As Integer = mKeys.Count + 1
        Do While mItems.ContainsKey(no.ToString)
            no += 1
        Loop
        Return no.ToString
    End Function

    Private Sub SetItem(aKey As String, aObject As Object)
        If aKey = "" Then aKey = NewNumberKey()
        If Not mItems.ContainsKey(aKey) Then mKeys.Add(aKey)
        mItems(aKey) = aObject
    End Sub

    ''' <summary>Stores aValue under aKey, replacing what is there; the key "" adds it under a new number.</summary>
    Public Sub AddData(aValue As Object, aKey As String)
        SetItem(aKey, aValue)
    End Sub

    Public Sub AddReference(aObject As Object, aKey As String)
        SetItem(aKey, aObject)
    End Sub

    ''' <summary>The object stored under aKey; Nothing if none.</summary>
    Public Function DataReference(aKey As String) As Object
        Dim ret As Object = Nothing
        mItems.TryGetValue(aKey, ret)
        Return ret
    End Function

    ''' <summary>The value stored under aKey as text; "" if none.</summary>
    Public Function DataValue(aKey As String) As String
        Return Convert.ToString(DataReference(aKey))
    End Function

    ''' <summary>The sub-thread aKey; Nothing if there is none.</summary>
    Public Function Thread(aKey As String) As DataClass
        Return TryCast(DataReference(aKey), DataClass)
    End Function

    ''' <summary>Gets or creates the sub-thread aKey; "" creates one under a new number.</summary>
    Public Function CreateThread(aKey As String) As DataClass
        Dim ret As DataClass = If(aKey = "", Nothing, Thread(aKey))
        If ret Is Nothing Then
            ret = New DataClass
            SetItem(aKey, ret)
        End If
        Return ret
    End Function

    Public Function Exists(aKey As String) As Boolean
        Return mItems.ContainsKey(aKey)
    End Function

    Public ReadOnly Property Key As List(Of String)
        Get
            Return New List(Of String)(mKeys)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return mKeys.Count
        End Get
    End Property

    ''' <summary>The sub-thread at position aNo (1-based).</summary>
    Public Function ThreadOfNumber(aNo As Integer) As DataClass
        Return Thread(mKeys(aNo - 1))
    End Function

    ''' <summary>Removes the entry at position aNo (1-based).</summary>
    Public Sub RemoveDataOfNumber(aNo As Integer)
        mItems.Remove(mKeys(aNo - 1))
        mKeys.RemoveAt(aNo - 1)
    End Sub

    ''' <summary>All values that are not sub-threads, in order, joined by aSeparator.</summary>
    Public Function GetAllDataValue(aSeparator As String) As String
        Dim values As New List(Of String)
        For Each aKey In mKeys
            If Not TypeOf mItems(aKey) Is DataClass Then values.Add(DataValue(aKey))
        Next
        Return String.Join(aSeparator, values)
    End Function

End Class

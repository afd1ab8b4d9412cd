Imports System.Data.SQLite

''' <summary>
''' Persistent settings tree stored in an SQLite file. A thread (named node) holds string data
''' values and child threads, kept in the order they were added. Every entry is one row of the
''' table TreeData. A thread that is read before it exists stays unsaved until something is
''' written into it. The root object and all threads taken from it share one connection and one
''' transaction.
''' </summary>
Public Class TreeDBClass

    Public Enum eDataType
        TString = 0
        Thread = 1
        ThreadsList = 1
    End Enum

    ' Connection and transaction shared by the root and its threads.
    Private Class StoreClass
        Public FilePath As String
        Public Connection As SQLiteConnection
        Public Transaction As SQLiteTransaction
        ' Raised whenever rows may have been removed, so cached row ids are looked up again.
        Public Generation As Integer
    End Class

    Private ReadOnly mStore As StoreClass
    Private ReadOnly mParent As TreeDBClass
    Private ReadOnly mName As String
    Private mId As Long = -1
    Private mGeneration As Integer

    Public Sub New(aFilePath As String, aBufferSize As Integer)
        mStore = New StoreClass With {.FilePath = aFilePath}
        mName = ""
        mId = 0
        Using cmd = CreateCommand("CREATE TABLE IF NOT EXISTS TreeData (Id INTEGER PRIMARY KEY AUTOINCREMENT, ParentId INTEGER NOT NULL, Name TEXT NOT NULL, Ord INTEGER NOT NULL, Type INTEGER NOT NULL, Value TEXT);" &
                                  "CREATE UNIQUE INDEX IF NOT EXISTS TreeDataName ON TreeData (ParentId, Name)")
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub New(aParent As TreeDBClass, aName As String)
        mStore = aParent.mStore
        mParent = aParent
        mName = aName
    End Sub

#Region "Database access"
    Private Function CreateCommand(aSql As String, ParamArray aValues() As Object) As SQLiteCommand
        With mStore
            If .Connection Is Nothing Then
                .Connection = New SQLiteConnection("Data Source=" & .FilePath)
                .Connection.Open()
            End If
            Dim cmd As New SQLiteCommand(aSql, .Connection, .Transaction)
            For i As Integer = 0 To aValues.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, aValues(i))
            Next
            Return cmd
        End With
    End Function

    Private Function Execute(aSql As String, ParamArray aValues() As Object) As Integer
        Using cmd = CreateCommand(aSql, aValues)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Scalar(aSql As String, ParamArray aValues() As Object) As Object
        Using cmd = CreateCommand(aSql, aValues)
            Dim ret = cmd.ExecuteScalar()
            Return If(ret Is DBNull.Value, Nothing, ret)
        End Using
    End Function

    ' Row id of this thread; -1 while it is not saved (unless aCreate, which saves the whole path).
    Private Function GetId(aCreate As Boolean) As Long
        If mParent Is Nothing Then Return 0
        If mId >= 0 AndAlso mGeneration = mStore.Generation Then Return mId
        mId = -1
        Dim parentId = mParent.GetId(aCreate)
        If parentId < 0 Then Return -1
        Dim id = Scalar("SELECT Id FROM TreeData WHERE ParentId=@p0 AND Name=@p1", parentId, mName)
        If id IsNot Nothing Then
            mId = CLng(id)
        ElseIf aCreate Then
            mId = mParent.InsertEntry(parentId, mName, eDataType.Thread, Nothing)
        End If
        mGeneration = mStore.Generation
        Return mId
    End Function

    Private Function InsertEntry(aParentId As Long, aName As String, aType As eDataType, aValue As String) As Long
        Execute("INSERT INTO TreeData (ParentId, Name, Ord, Type, Value) VALUES (@p0, @p1, (SELECT IFNULL(MAX(Ord), 0) + 1 FROM TreeData WHERE ParentId=@p0), @p2, @p3)",
                aParentId, aName, CInt(aType), aValue)
        Return CLng(Scalar("SELECT last_insert_rowid()"))
    End Function

    ' A free numbered name for an entry added with the key "".
    Private Function NewNumberKey(aId As Long) As String
        Dim no As Integer = Count + 1
        Do While CLng(Scalar("SELECT COUNT(*) FROM TreeData WHERE ParentId=@p0 AND Name=@p1", aId, no.ToString)) > 0
            no += 1
        Loop
        Return no.ToString
    End Function

    Private Sub DeleteChildren(aId As Long)
        Execute("WITH RECURSIVE Sub(Id) AS (SELECT Id FROM TreeData WHERE ParentId=@p0 UNION ALL SELECT t.Id FROM TreeData t JOIN Sub ON t.ParentId=Sub.Id) DELETE FROM TreeData WHERE Id IN (SELECT Id FROM Sub)", aId)
        mStore.Generation += 1
    End Sub
#End Region

#Region "Threads"
    Public ReadOnly Property Thread(aKey As String) As TreeDBClass
        Get
            Return New TreeDBClass(Me, aKey)
        End Get
    End Property

    Public Function GetThread(aKey As String) As TreeDBClass
        Return Thread(aKey)
    End Function

    Public Function CreateThread(aKey As String) As TreeDBClass
        Dim id = GetId(True)
        If aKey = "" Then aKey = NewNumberKey(id)
        Dim ret As New TreeDBClass(Me, aKey)
        If Not Exists(aKey) Then
            InsertEntry(id, aKey, eDataType.Thread, Nothing)
        Else
            Execute("UPDATE TreeData SET Type=@p2 WHERE ParentId=@p0 AND Name=@p1", id, aKey, CInt(eDataType.Thread))
        End If
        Return ret
    End Function

    ''' <summary>The thread at a path such as "\a\b\", relative to this thread.</summary>
    Public ReadOnly Property ThreadOfPath(aPath As String) As TreeDBClass
        Get
            Dim ret As TreeDBClass = Me
            For Each aPart In aPath.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                ret = ret.Thread(aPart)
            Next
            Return ret
        End Get
    End Property

    ''' <summary>The entry at position aNo (1-based) as a thread.</summary>
    Public Function ThreadOfNumber(aNo As Integer) As TreeDBClass
        Return Thread(Keys()(aNo - 1))
    End Function

    Public ReadOnly Property Parent As TreeDBClass
        Get
            Return mParent
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return mName
        End Get
    End Property

    ''' <summary>The path from the root, e.g. "\Home\BatchList\Batch1\".</summary>
    Public Function GetPathOfKey() As String
        If mParent Is Nothing Then Return "\"
        Return mParent.GetPathOfKey() & mName & "\"
    End Function

    ''' <summary>The first thread below this one, depth first in key order, whose data aKey equals aValue; Nothing if none.</summary>
    Public Function SearchEx(aValue As String, aKey As String) As TreeDBClass
        For Each key In Keys()
            If DataType(key) = eDataType.Thread Then
                Dim child = Thread(key)
                If child.Exists(aKey) AndAlso child.DataValue(aKey) = aValue Then Return child
                Dim found = child.SearchEx(aValue, aKey)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Copies the thread at aFromPath with all it holds to aToPath (both from this thread).</summary>
    Public Sub CopyThread(aFromPath As String, aToPath As String)
        CopyEntries(ThreadOfPath(aFromPath), ThreadOfPath(aToPath).GetPathOfKey, Me)
    End Sub

    Private Shared Sub CopyEntries(aFrom As TreeDBClass, aToPath As String, aRoot As TreeDBClass)
        Dim target = aRoot.ThreadOfPath(aToPath)
        target.GetId(True)
        For Each key In aFrom.Keys()
            If aFrom.DataType(key) = eDataType.Thread Then
                target.CreateThread(key)
                CopyEntries(aFrom.Thread(key), aToPath & key & "\", aRoot)
            Else
                target.AddData(aFrom.DataValue(key), key)
            End If
        Next
    End Sub
#End Region

#Region "Data"
    Public Function Exists(aKey As String) As Boolean
        Dim id = GetId(False)
        Return id >= 0 AndAlso CLng(Scalar("SELECT COUNT(*) FROM TreeData WHERE ParentId=@p0 AND Name=@p1", id, aKey)) > 0
    End Function

    Public Function ExistsOfPath(aPath As String) As Boolean
        Dim names = aPath.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim current As TreeDBClass = Me
        For Each aPart In names
            If Not current.Exists(aPart) Then Return False
            current = current.Thread(aPart)
        Next
        Return True
    End Function

    ''' <summary>The value stored under aKey; "" when there is none.</summary>
    Public ReadOnly Property DataValue(aKey As String) As String
        Get
            Dim id = GetId(False)
            If id < 0 Then Return ""
            Dim ret = Scalar("SELECT Value FROM TreeData WHERE ParentId=@p0 AND Name=@p1", id, aKey)
            Return If(ret Is Nothing, "", CStr(ret))
        End Get
    End Property

    Public ReadOnly Property DataType(aKey As String) As eDataType
        Get
            Dim id = GetId(False)
            If id < 0 Then Return eDataType.TString
            Dim ret = Scalar("SELECT Type FROM TreeData WHERE ParentId=@p0 AND Name=@p1", id, aKey)
            Return If(ret Is Nothing, eDataType.TString, CType(CInt(ret), eDataType))
        End Get
    End Property

    ''' <summary>Position (1-based) of the entry aName; 0 if none.</summary>
    Public Function DataNo(aName As String) As Integer
        Return Keys().IndexOf(aName) + 1
    End Function

    ''' <summary>The names of the entries, in the order they were added.</summary>
    Public Function Keys() As List(Of String)
        Dim ret As New List(Of String)
        Dim id = GetId(False)
        If id < 0 Then Return ret
        Using cmd = CreateCommand("SELECT Name FROM TreeData WHERE ParentId=@p0 ORDER BY Ord", id)
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    ret.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return ret
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Dim id = GetId(False)
            If id < 0 Then Return 0
            Return CInt(CLng(Scalar("SELECT COUNT(*) FROM TreeData WHERE ParentId=@p0", id)))
        End Get
    End Property

    ''' <summary>Stores aValue under aKey, replacing a value already there. The key "" adds the value under a new number.</summary>
    Public Sub AddData(aValue As Object, aKey As String)
        Dim id = GetId(True)
        Dim value As String = Convert.ToString(aValue)
        If aKey = "" Then aKey = NewNumberKey(id)
        If Execute("UPDATE TreeData SET Value=@p2 WHERE ParentId=@p0 AND Name=@p1", id, aKey, value) = 0 Then
            InsertEntry(id, aKey, eDataType.TString, value)
        End If
    End Sub

    ''' <summary>Removes every entry of this thread.</summary>
    Public Sub Clear()
        Dim id = GetId(False)
        If id >= 0 Then DeleteChildren(id)
    End Sub

    ''' <summary>Swaps the places of the entries aKey1 and aKey2.</summary>
    Public Sub SwapData(aKey1 As String, aKey2 As String)
        Dim id = GetId(False)
        Dim ord1 = Scalar("SELECT Ord FROM TreeData WHERE ParentId=@p0 AND Name=@p1", id, aKey1)
        Dim ord2 = Scalar("SELECT Ord FROM TreeData WHERE ParentId=@p0 AND Name=@p1", id, aKey2)
        Execute("UPDATE TreeData SET Ord=@p2 WHERE ParentId=@p0 AND Name=@p1", id, aKey1, ord2)
        Execute("UPDATE TreeData SET Ord=@p2 WHERE ParentId=@p0 AND Name=@p1", id, aKey2, ord1)
    End Sub
#End Region

#Region "Transaction"
    Public Sub BeginTransaction()
        If mStore.Transaction Is Nothing Then
            CreateCommand("").Dispose()
            mStore.Transaction = mStore.Connection.BeginTransaction()
        End If
    End Sub

    Public Sub Commit()
        If mStore.Transaction IsNot Nothing Then
            mStore.Transaction.Commit()
            mStore.Transaction = Nothing
        End If
    End Sub

    Public Sub Rollback()
        If mStore.Transaction IsNot Nothing Then
            mStore.Transaction.Rollback()
            mStore.Transaction = Nothing
            mStore.Generation += 1
        End If
    End Sub

    ''' <summary>Closes the file; what was not committed is undone. The next use opens it again.</summary>
    Public Sub Disconnect()
        Rollback()
        If mStore.Connection IsNot Nothing Then
            mStore.Connection.Close()
            mStore.Connection = Nothing
        End If
    End Sub
#End Region

End Class

' Keeps the file lists for processes in a local SQLite database. ProcNo maps each process name to
' a generated integer, and FileList holds a path, a file name and a number for each process.
' FileListAfterEdit and FileListGroup hold the same kind of rows, keyed also by Level. The
' constructor opens the database and creates any missing tables, so every other method can assume
' the schema exists. GetProcNo resolves process names to numbers and registers unknown names on
' first use, while the remove methods look names up without registering them.
Option Explicit On

Imports System.IO
Imports BelvoRo.QrUtility
Imports eIMSCls
Public Class AppFileListClass
    Private Const TABLE_FILE_LIST As String = "FileList"
    Private Const TABLE_FILE_LIST_AFTER_EDIT As String = "FileListAfterEdit"
    Private Const TABLE_FILE_LIST_GROUP As String = "FileListGroup"
    Private Const TABLE_PROC_NO As String = "ProcNo"

    Private mDbFilePath As String
    ''' <summary>
    ''' The database is opened and its schema ensured here, so the SQL property and every query
    ''' method can be used right after construction.
    ''' </summary>
    Public Sub New(ByVal vDbFilePath As String)
        mDbFilePath = vDbFilePath
        CreateDatabase()
    End Sub
    ''' <summary>
    ''' WithEvents lets this class handle the connection's events. Replacing the connection through
    ''' the SQL property sends all later queries to the new connection.
    ''' </summary>
    Private WithEvents mSQL As SQLiteClass
    Public Property SQL() As SQLiteClass
        Get
            Return mSQL
        End Get
        Set(ByVal Value As SQLiteClass)
            mSQL = Value
        End Set
    End Property

    ''' <summary>
    ''' Each table is created only when it is absent, so reopening an existing file keeps its rows.
    ''' Synchronous mode OFF makes SQLite skip waiting for disk flushes, which gives up durability
    ''' on a crash in exchange for write speed.
    ''' </summary>
    Private Sub CreateDatabase()
        mSQL = New SQLiteClass(mDbFilePath, eIMSCls.SQLiteClass.SynchronousMode.OFF)
        Dim SqlText As String
        If mSQL.ExistsTable(TABLE_PROC_NO) = False Then
            ' ProcName is UNIQUE, which is why GetProcNoSub can expect at most one matching row.
            ' AUTOINCREMENT makes new numbers keep growing instead of reusing numbers from deleted
            ' rows.
            SqlText = "create table ProcNo (ProcNo integer primary key AUTOINCREMENT, " _
              & "ProcName TEXT NOT NULL UNIQUE)"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index ProcNoIdx on ProcNo(ProcNo)"
            mSQL.ExecuteNonQuery(SqlText)
        End If
        If mSQL.ExistsTable(TABLE_FILE_LIST) = False Then
            ' Path and FileName are declared without a type, which SQLite accepts. The composite
            ' key makes a second insert of the same ProcNo, Path and FileName violate the
            ' constraint.
            SqlText = "create table FileList (ProcNo integer,Path , FileName, " _
                    & "No integer, primary key (ProcNo, Path, FileName))"
            mSQL.ExecuteNonQuery(SqlText)
        End If
        'テーブルFileListAfterEditの作成
        If mSQL.ExistsTable(TABLE_FILE_LIST_AFTER_EDIT) = False Then
            ' This has the same layout as FileListGroup below. Level is part of the key, so the
            ' same file can appear once per level.
            SqlText = "create table FileListAfterEdit (Level, ProcNo integer, Path , " & _
                "FileName, No integer, Group1, Group2, primary key (Level, ProcNo, Path , FileName))"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index FileListAfterEditNo on FileListAfterEdit(No)"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index FileListAfterEditGroup1Index on FileListAfterEdit(Group1)"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index FileListAfterEditGroup2Index on FileListAfterEdit(Group2)"
            mSQL.ExecuteNonQuery(SqlText)
        End If
        If mSQL.ExistsTable(TABLE_FILE_LIST_GROUP) = False Then
            ' ReadCurrentLoopFileList and GetFileListGroupRecordCount filter this table by Level,
            ' and the reader sorts by No, which is indexed here.
            SqlText = "create table FileListGroup (Level, ProcNo integer, Path , " & _
                "FileName, No integer, Group1, Group2, primary key (Level, ProcNo, Path , FileName))"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index FileListGroupNo on FileListGroup(No)"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index FileListGroupGroup1Index on FileListGroup(Group1)"
            mSQL.ExecuteNonQuery(SqlText)
            SqlText = "create index FileListGroupGroup2Index on FileListGroup(Group2)"
            mSQL.ExecuteNonQuery(SqlText)
        End If
    End Sub
    ''' <summary>
    ''' These are pass-through wrappers. No method in this class opens or commits a transaction on
    ''' its own, so grouping several inserts into one transaction is left to the caller.
    ''' </summary>
    Public Sub DisConnect()
        mSQL.Disconnect()
    End Sub
    Public Sub BeginTransaction()
        mSQL.BeginTransaction()
    End Sub
    Public Sub Commit()
        mSQL.Commit()
    End Sub
    ''' <summary>
    ''' Always empties the edited and grouped tables, and also empties FileList and ProcNo when
    ''' aNotClearFileList is False. FileList and ProcNo are kept or cleared together because
    ''' FileList rows refer to ProcNo numbers. No condition is added, so each delete covers the
    ''' whole table.
    ''' </summary>
    Public Sub ClearAll(ByVal aNotClearFileList As Boolean)
        Dim mSqlCreate As SqlCreateClass
        If aNotClearFileList = False Then
            mSqlCreate = New SqlCreateClass(New eIMSCls.SqlModuleSQLite, mSQL)
            mSqlCreate.AddTable(TABLE_FILE_LIST)
            mSQL.ExecuteNonQuery(mSqlCreate.CreateDelete)
            mSqlCreate = Nothing
        End If
        ' A fresh SqlCreateClass is built for each table, so each DELETE names only one table.
        mSqlCreate = New SqlCreateClass(New eIMSCls.SqlModuleSQLite, mSQL)
        mSqlCreate.AddTable(TABLE_FILE_LIST_AFTER_EDIT)
        mSQL.ExecuteNonQuery(mSqlCreate.CreateDelete)
        mSqlCreate = Nothing
        mSqlCreate = New SqlCreateClass(New eIMSCls.SqlModuleSQLite, mSQL)
        mSqlCreate.AddTable(TABLE_FILE_LIST_GROUP)
        mSQL.ExecuteNonQuery(mSqlCreate.CreateDelete)
        mSqlCreate = Nothing
        If aNotClearFileList = False Then
            mSqlCreate = New SqlCreateClass(New eIMSCls.SqlModuleSQLite, mSQL)
            mSqlCreate.AddTable(TABLE_PROC_NO)
            mSQL.ExecuteNonQuery(mSqlCreate.CreateDelete)
            mSqlCreate = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Looks the name up without registering it. For an unknown name the number is -1, which
    ''' AUTOINCREMENT never assigns, so no row is deleted.
    ''' </summary>
    Public Sub RemoveFile(ByVal vProcName As String, ByVal vPath As String, ByVal vFile As String)
        Dim mSqlCreate As SqlCreateClass
        Dim mSqlBlock As SqlBlockClass
        Dim mProcNo As Integer = GetProcNoSub(vProcName)
        mSqlCreate = New SqlCreateClass(New SqlModuleSQLite(), mSQL)
        With mSqlCreate
            .AddTable(TABLE_FILE_LIST)
            ' The three equality conditions go into the AND block named 条件, and that block is then
            ' fetched by name to render the WHERE clause.
            mSqlBlock = .Block("and", "条件", "")
            mSqlBlock.AddOperator(TABLE_PROC_NO, "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            mSqlBlock.AddOperator("Path", "=", vPath, SqlCreateClass.enumDataType.T_STRING, "")
            mSqlBlock.AddOperator("FileName", "=", vFile, SqlCreateClass.enumDataType.T_STRING, "")
            .Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            mSQL.ExecuteNonQuery(.CreateDelete)
        End With
        mSqlCreate = Nothing
    End Sub
    ''' <summary>
    ''' Deletes every FileList row of the process and leaves its ProcNo entry in place.
    ''' </summary>
    Public Sub RemoveFileAll(ByVal vProcName As String)
        Dim mSqlCreate As SqlCreateClass
        Dim mSqlBlock As SqlBlockClass
        Dim mProcNo As Integer = GetProcNoSub(vProcName)
        mSqlCreate = New SqlCreateClass(New SqlModuleSQLite(), mSQL)
        With mSqlCreate
            .AddTable(TABLE_FILE_LIST)
            mSqlBlock = .Block("and", "条件", "")
            mSqlBlock.AddOperator(TABLE_PROC_NO, "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            .Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            mSQL.ExecuteNonQuery(.CreateDelete)
        End With
        mSqlCreate = Nothing
    End Sub
    ''' <summary>
    ''' Works like RemoveFileAll but on FileListAfterEdit; FileListGroup rows are not touched.
    ''' </summary>
    Public Sub RemoveFileAfterEditAll(ByVal vProcName As String)
        Dim mSqlCreate As SqlCreateClass
        Dim mSqlBlock As SqlBlockClass
        Dim mProcNo As Integer = GetProcNoSub(vProcName)
        mSqlCreate = New SqlCreateClass(New SqlModuleSQLite(), mSQL)
        With mSqlCreate
            .AddTable(TABLE_FILE_LIST_AFTER_EDIT)
            mSqlBlock = .Block("and", "条件", "")
            mSqlBlock.AddOperator(TABLE_PROC_NO, "=", mProcNo, SqlCreateClass.enumDataType.T_NUMERIC, "")
            .Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere
            mSQL.ExecuteNonQuery(.CreateDelete)
        End With
        mSqlCreate = Nothing
    End Sub
    ''' <summary>
    ''' Looks the name up and registers it if needed. An unknown name is inserted and then read
    ''' back, because AUTOINCREMENT generates the number and it is only known after the insert. For
    ''' example, the first call for a new name sees -1, inserts the name, and returns the new key,
    ''' such as 3 when keys up to 2 were used before.
    ''' </summary>
    Public Function GetProcNo(ByVal vProcName As String) As Integer
        Dim mReturn As Integer = GetProcNoSub(vProcName)
        If mReturn = -1 Then
            AddProcName(vProcName)
            mReturn = GetProcNoSub(vProcName)
        End If
        Return mReturn
    End Function
    ''' <summary>
    ''' Returns -1 when no row matches; otherwise the ReadOnce callback overwrites it with the
    ''' ProcNo column. The UNIQUE constraint on ProcName means at most one row can match.
    ''' </summary>
    Private Function GetProcNoSub(ByVal vProcName As String) As Integer
        Dim mSqlCreate As SqlCreateClass
        Dim mSqlBlock As SqlBlockClass
        Dim mReturn As Integer = -1
        mSqlCreate = New SqlCreateClass(New SqlModuleSQLite(), mSQL)
        With mSqlCreate
            .AddTable(TABLE_PROC_NO)
            .PushItem(TABLE_PROC_NO)
            mSqlBlock = .Block("and", "条件", "")
            mSqlBlock.AddOperator("ProcName", "=", vProcName, SqlCreateClass.enumDataType.T_STRING, "")

            .Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere

            mSQL.ReadOnce(.CreateSelect, Sub(args As eIMSCls.BaseDatabase.EventArgsRead)
                                             mReturn = args.Field.GetInt32(TABLE_PROC_NO)
                                         End Sub, Nothing)
        End With
        mSqlCreate = Nothing
        Return mReturn
    End Function
    ''' <summary>
    ''' Inserts only ProcName and lets AUTOINCREMENT fill in ProcNo. A duplicate name would break
    ''' the UNIQUE constraint, which is why GetProcNo checks for the name first.
    ''' </summary>
    Private Sub AddProcName(ByVal vProcName As String)
        Dim mSqlCreate As SqlCreateClass
        mSqlCreate = New SqlCreateClass(New SqlModuleSQLite(), mSQL)
        With mSqlCreate
            .AddTable(TABLE_PROC_NO)
            .PushItemAndValue("ProcName", vProcName, SqlCreateClass.enumDataType.T_STRING)
            mSQL.ExecuteNonQuery(.CreateInsert)
        End With
        mSqlCreate = Nothing
    End Sub


    ''' <summary>
    ''' Registers the process name if needed, then inserts one FileList row. vNo is stored exactly
    ''' as passed.
    ''' </summary>
    Public Sub AddFileList(ByVal vProcName As String, ByVal vPath As String, ByVal vFileName As String _
                           , ByVal vNo As String)
        Dim ProcNo As Integer = GetProcNo(vProcName)
        With mSQL
            Dim mSqlCreate As New SqlCreateClass(New SqlModuleSQLite(), mSQL)
            With mSqlCreate
                .AddTable(TABLE_FILE_LIST)
                .PushItemAndValue(TABLE_PROC_NO, ProcNo, SqlCreateClass.enumDataType.T_STRING)
                .PushItemAndValue("Path", vPath, SqlCreateClass.enumDataType.T_STRING)
                .PushItemAndValue("FileName", vFileName, SqlCreateClass.enumDataType.T_STRING)
                .PushItemAndValue("No", vNo, SqlCreateClass.enumDataType.T_STRING)
                mSQL.ExecuteNonQuery(.CreateInsert)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Passes the FileListGroup rows of one level to readLoopBlock through SQLiteClass.Read, sorted
    ''' by No in ascending order.
    ''' </summary>
    Public Sub ReadCurrentLoopFileList(ByVal vLevel As Integer _
                                       , ByVal readLoopBlock As eIMSCls.BaseDatabase.DelegateReadFetchBlock)
        With mSQL
            Dim mSqlCreate As New SqlCreateClass(New SqlModuleSQLite(), mSQL)
            With mSqlCreate
                .AddTable(TABLE_FILE_LIST_GROUP)
                .PushItem("*")
                Dim mSqlBlock As SqlBlockClass = .Block("and", "条件", "")
                mSqlBlock.AddOperator("Level", "=", vLevel, SqlCreateClass.enumDataType.T_STRING, "")
                .Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere

                .OtherOption = "order by No asc"
                mSQL.Read(.CreateSelect, readLoopBlock, Nothing)
            End With
        End With
    End Sub
    ''' <summary>
    ''' Uses the same Level filter as ReadCurrentLoopFileList, so the count equals the number of
    ''' rows that method delivers for the level.
    ''' </summary>
    Public Function GetFileListGroupRecordCount(ByVal vLevel As Integer) As Integer
        With mSQL
            Dim mSqlCreate As New SqlCreateClass(New SqlModuleSQLite(), mSQL)
            With mSqlCreate
                .AddTable(TABLE_FILE_LIST_GROUP)
                .PushItem("count(*)")
                Dim mSqlBlock As SqlBlockClass = .Block("and", "条件", "")
                mSqlBlock.AddOperator("Level", "=", vLevel, SqlCreateClass.enumDataType.T_STRING, "")
                .Where = .Block("条件", "SqlBlockClassNullString", "").CreateWhere

                Return mSQL.GetRecordCount(mSqlCreate.CreateSelect)
            End With
        End With
    End Function
End Class

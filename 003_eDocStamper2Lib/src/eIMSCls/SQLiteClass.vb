Imports System.Data.SQLite
Imports System.IO

Namespace Global.eIMSCls
    ''' <summary>
    ''' SQLite のデータベース ファイルへの接続 (System.Data.SQLite)。
    ''' SqlCreateClass が作った文の値は、その文を実行するときにパラメーターとして結び付ける。
    ''' </summary>
    Public Class SQLiteClass
        Inherits BaseDatabase

        Public Enum SynchronousMode
            OFF
        End Enum

        Private mConnection As SQLiteConnection
        Private mTransaction As SQLiteTransaction
        ' SqlCreateClass が最後に作った文の値。次に実行する文が使い、実行後に空にする。
        Private mParameters As New List(Of SQLiteParameter)
        ''' <summary>
        ''' Set only by CreateCommand, so commands made directly, as in ExistsTable, leave it
        ''' unchanged.
        ''' </summary>
        Private mSQL As String = ""

        Public Sub New(ByVal vPath As String, ByVal vMode As SynchronousMode)
            ' ネイティブの SQLite は \ 区切りを解さないので、Windows 以外では / に直す。
            If Path.DirectorySeparatorChar <> "\"c Then vPath = vPath.Replace("\"c, Path.DirectorySeparatorChar)
            Dim sBuilder As New SQLiteConnectionStringBuilder()
            sBuilder.DataSource = vPath
            mConnection = New SQLiteConnection(sBuilder.ConnectionString)
            mConnection.Open()
            ExecuteNonQuery("PRAGMA synchronous = " & vMode.ToString)
        End Sub

        ''' <summary>
        ''' 最後に実行した SQL 文。
        ''' </summary>
        Public ReadOnly Property SQL As String
            Get
                Return mSQL
            End Get
        End Property

        ''' <summary>
        ''' Replaces the list rather than appending, so only the parameters of the statement
        ''' SqlCreateClass finished last are kept.
        ''' </summary>
        Friend Sub SetParameters(ByVal vParameters As List(Of KeyValuePair(Of String, String)))
            mParameters.Clear()
            For Each sParameter As KeyValuePair(Of String, String) In vParameters
                mParameters.Add(New SQLiteParameter(sParameter.Key, sParameter.Value))
            Next
        End Sub

        Private Function CreateCommand(ByVal vSql As String) As SQLiteCommand
            mSQL = vSql
            Dim sCommand As New SQLiteCommand(vSql, mConnection)
            sCommand.Parameters.AddRange(mParameters.ToArray)
            ' Clearing after attaching means a statement run later without a new SqlCreateClass
            ' call gets no parameters.
            mParameters.Clear()
            Return sCommand
        End Function

        Public Function ExistsTable(ByVal vName As String) As Boolean
            ' This builds its own command instead of calling CreateCommand, so pending parameters
            ' wait for the next statement and SQL keeps its value.
            Using sCommand As New SQLiteCommand("select count(*) from sqlite_master where type = 'table' and name = @name", mConnection)
                sCommand.Parameters.AddWithValue("@name", vName)
                ' count(*) comes back as a 64-bit integer, and CInt narrows it.
                Return CInt(sCommand.ExecuteScalar()) > 0
            End Using
        End Function

        Public Function ExecuteNonQuery(ByVal vSql As String) As Integer
            Using sCommand As SQLiteCommand = CreateCommand(vSql)
                Return sCommand.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' 1 列目の値を件数として返す (select count(*) ...)。
        ''' </summary>
        Public Function GetRecordCount(ByVal vSql As String) As Integer
            Using sCommand As SQLiteCommand = CreateCommand(vSql)
                ' If the query returns no row, ExecuteScalar gives Nothing and Convert.ToInt32
                ' turns that into 0.
                Return Convert.ToInt32(sCommand.ExecuteScalar())
            End Using
        End Function

        ''' <summary>
        ''' 結果の行ごとに vBlock を呼ぶ。vBlock が Cancel を立てるとそこで止める。
        ''' 第 3 引数は呼び出し元がすべて Nothing を渡すもので、使わない。
        ''' </summary>
        Public Sub Read(ByVal vSql As String, ByVal vBlock As DelegateReadFetchBlock, ByVal vReserved As Object)
            ReadRows(vSql, vBlock, False)
        End Sub

        ''' <summary>
        ''' 先頭の 1 行だけ vBlock に渡す。
        ''' </summary>
        Public Sub ReadOnce(ByVal vSql As String, ByVal vBlock As DelegateReadFetchBlock, ByVal vReserved As Object)
            ReadRows(vSql, vBlock, True)
        End Sub

        Private Sub ReadRows(ByVal vSql As String, ByVal vBlock As DelegateReadFetchBlock, ByVal vOnce As Boolean)
            ' The command and reader are disposed when the loop ends or the block throws, so no
            ' row wrapper is usable afterwards.
            Using sCommand As SQLiteCommand = CreateCommand(vSql), sReader As SQLiteDataReader = sCommand.ExecuteReader()
                While sReader.Read()
                    Dim sArgs As New EventArgsRead(New MySQLiteDataReader(sReader))
                    vBlock(sArgs)
                    ' With vOnce the loop stops after the first row even if Cancel is still False.
                    ' With no rows, vBlock is never called.
                    If sArgs.Cancel OrElse vOnce Then Exit While
                End While
            End Using
        End Sub

        Public Sub BeginTransaction()
            ' Only one transaction is tracked; a second call replaces the reference held here.
            mTransaction = mConnection.BeginTransaction()
        End Sub

        Public Sub Commit()
            ' Calling Commit without BeginTransaction does nothing, and after a commit the field
            ' is cleared so a second Commit is also a no-op.
            If mTransaction Is Nothing Then Exit Sub
            mTransaction.Commit()
            mTransaction = Nothing
        End Sub

        Public Sub Disconnect()
            mConnection.Close()
        End Sub
    End Class

    ''' <summary>
    ''' SQLite の読み取り中の 1 行。
    ''' </summary>
    Public Class MySQLiteDataReader
        Inherits BaseDataField

        Public Sub New(ByVal vReader As SQLiteDataReader)
            MyBase.New(vReader)
        End Sub
    End Class
End Namespace

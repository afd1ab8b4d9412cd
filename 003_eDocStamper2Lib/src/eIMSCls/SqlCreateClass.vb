Imports eDocStamper2Lib

Namespace Global.eIMSCls
    ''' <summary>
    ''' テーブル・項目・値・条件から select / insert / delete 文を作る。
    ''' 値は文に書き込まず @p0, @p1 … のパラメーターにし、文を実行する SQLiteClass に渡す。
    ''' </summary>
    Public Class SqlCreateClass
        Public Enum enumDataType
            ''' <summary>
            ''' T_STRING values go through EscapeString and T_NUMERIC values through EscapeNumeric,
            ''' which for SQLite rejects text that isn't numeric.
            ''' </summary>
            T_STRING
            T_NUMERIC
        End Enum

        ''' <summary>
        ''' Block の第 2 引数にこの文字列を渡すと、第 1 引数の名前のブロックを返す。
        ''' </summary>
        Public Const NULL_STRING As String = "SqlBlockClassNullString"

        Private mModule As SqlModuleInterface
        ''' <summary>
        ''' The statement-building methods hand their parameters to this database through Finish;
        ''' the database binds them to the next command it runs.
        ''' </summary>
        Private mDatabase As SQLiteClass
        ''' <summary>
        ''' Nothing in this class ever empties these lists, so each Create call uses everything
        ''' pushed since construction.
        ''' </summary>
        Private mTables As New List(Of String)
        Private mItems As New List(Of String)
        Private mValues As New List(Of String)
        ''' <summary>
        ''' Keyed by block name. The first Block call with a name fixes its operator and its parent.
        ''' </summary>
        Private mBlocks As New Dictionary(Of String, SqlBlockClass)
        Private mParameters As New List(Of KeyValuePair(Of String, String))

        Public Sub New(ByVal vModule As SqlModuleInterface, ByVal vDatabase As SQLiteClass)
            mModule = vModule
            mDatabase = vDatabase
        End Sub

        ''' <summary>
        ''' where に続く条件 (Block(...).CreateWhere)。
        ''' </summary>
        Public Property Where As String = ""

        ''' <summary>
        ''' 文の末尾に付ける句 (order by など)。
        ''' </summary>
        Public Property OtherOption As String = ""

        Friend ReadOnly Property SqlModule As SqlModuleInterface
            Get
                Return mModule
            End Get
        End Property

        Public Sub AddTable(ByVal vTable As String)
            mTables.Add(vTable)
        End Sub

        Public Sub PushItem(ByVal vItem As String)
            mItems.Add(vItem)
        End Sub

        Public Sub PushItemAndValue(ByVal vItem As String, ByVal vValue As Object, ByVal vType As enumDataType)
            mItems.Add(vItem)
            ' mValues receives the parameter name, not the value. For example, ("name", "A",
            ' T_STRING) then ("age", 3, T_NUMERIC) produces "values (@p0, @p1)".
            mValues.Add(AddParameter(CStr(vValue), vType))
        End Sub

        ''' <summary>
        ''' 値を型に合わせて整え、パラメーター名を返す。
        ''' </summary>
        Friend Function AddParameter(ByVal vValue As String, ByVal vType As enumDataType) As String
            ' The name comes from the count before the add, so insert values and where conditions
            ' share one numbering in call order: @p0, @p1, @p2 and so on.
            Dim sName As String = "@p" & mParameters.Count
            If vType = enumDataType.T_NUMERIC Then
                vValue = mModule.EscapeNumeric(vValue)
            Else
                vValue = mModule.EscapeString(vValue)
            End If
            mParameters.Add(New KeyValuePair(Of String, String)(sName, vValue))
            Return sName
        End Function

        ''' <summary>
        ''' 条件ブロックを作る (vOperator で条件をつなぐ、名前 vName、上位ブロック vParentName、"" は最上位)。
        ''' vName が NULL_STRING のときは、名前 vOperator の既存のブロックを返す。
        ''' </summary>
        Public Function Block(ByVal vOperator As String, ByVal vName As String, ByVal vParentName As String) As SqlBlockClass
            ' An unknown name here throws KeyNotFoundException.
            If vName = NULL_STRING Then Return mBlocks(vOperator)
            ' A repeat call with an existing name returns that block unchanged; the new operator
            ' and parent are ignored.
            If Not mBlocks.ContainsKey(vName) Then
                mBlocks.Add(vName, New SqlBlockClass(Me, vOperator))
                ' The parent must already exist. The child joins the parent's conditions in call
                ' order and is rendered there in parentheses.
                If vParentName <> "" Then mBlocks(vParentName).AddBlock(mBlocks(vName))
            End If
            Return mBlocks(vName)
        End Function

        Public Function CreateSelect() As String
            ' With no items pushed, the statement selects every column.
            Dim sItems As String = If(mItems.Count = 0, "*", String.Join(", ", mItems))
            Return Finish("select " & sItems & " from " & String.Join(", ", mTables) & WhereClause())
        End Function

        Public Function CreateInsert() As String
            ' Only the first table is used. Columns and values line up by position, so each insert
            ' item needs its value through PushItemAndValue.
            Return Finish("insert into " & mTables(0) & " (" & String.Join(", ", mItems) & ") values (" & String.Join(", ", mValues) & ")")
        End Function

        Public Function CreateDelete() As String
            ' With Where empty there is no where clause, so every row of the table is deleted.
            Return Finish("delete from " & mTables(0) & WhereClause())
        End Function

        Private Function WhereClause() As String
            Return If(Where = "", "", " where " & Where)
        End Function

        ' 値を実行する側に渡し、末尾の句を付ける。
        Private Function Finish(ByVal vSql As String) As String
            ' This is the hand-off to SQLiteClass, so build a statement just before running it;
            ' the next command executed consumes these parameters.
            mDatabase.SetParameters(mParameters)
            ' For example, OtherOption "order by id" is appended after one space.
            Return If(OtherOption = "", vSql, vSql & " " & OtherOption)
        End Function
    End Class

    ''' <summary>
    ''' 条件を 1 つの演算子 (and / or) でつないだブロック。
    ''' </summary>
    Public Class SqlBlockClass
        Private mCreate As SqlCreateClass
        Private mOperator As String
        ' 条件の文字列か、入れ子の SqlBlockClass
        Private mConditions As New List(Of Object)

        Friend Sub New(ByVal vCreate As SqlCreateClass, ByVal vOperator As String)
            mCreate = vCreate
            mOperator = vOperator
        End Sub

        ''' <summary>
        ''' 条件 "項目 演算子 値" を加える。演算子が like のとき、値は vLikeFormat (例 "%{0}%") に当てはめる。
        ''' </summary>
        Public Sub AddOperator(ByVal vItem As String, ByVal vOperator As String, ByVal vValue As Object, ByVal vType As SqlCreateClass.enumDataType, ByVal vLikeFormat As String)
            If String.Compare(vOperator, "like", True) = 0 Then
                ' Always bound as a string. For example, value "50%" with format "%{0}%" becomes
                ' "%50\%%", and escape '\' makes the escaped % literal.
                mConditions.Add(vItem & " like " & mCreate.AddParameter(mCreate.SqlModule.EscapeLike(CStr(vValue), vLikeFormat), SqlCreateClass.enumDataType.T_STRING) & " escape '\'")
            Else
                ' The operator is inserted as given, producing text such as "id = @p2".
                mConditions.Add(vItem & " " & vOperator & " " & mCreate.AddParameter(CStr(vValue), vType))
            End If
        End Sub

        Friend Sub AddBlock(ByVal vBlock As SqlBlockClass)
            mConditions.Add(vBlock)
        End Sub

        Public Function CreateWhere() As String
            Dim sParts As New List(Of String)
            For Each sCondition As Object In mConditions
                If TypeOf sCondition Is SqlBlockClass Then
                    ' A nested block is wrapped in parentheses to keep its grouping, e.g. "a = @p0
                    ' and (b = @p1 or c = @p2)".
                    sParts.Add("(" & CType(sCondition, SqlBlockClass).CreateWhere() & ")")
                Else
                    sParts.Add(CStr(sCondition))
                End If
            Next
            ' With no conditions this returns "", and a nested empty block renders as "()".
            Return String.Join(" " & mOperator & " ", sParts)
        End Function
    End Class
End Namespace

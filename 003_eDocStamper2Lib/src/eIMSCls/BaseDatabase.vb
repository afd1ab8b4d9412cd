Imports System.Data

Namespace Global.eIMSCls
    ''' <summary>
    ''' データベース クラスの基底。行を 1 行ずつ受け取る処理ブロックの型を持つ。
    ''' </summary>
    Public MustInherit Class BaseDatabase
        ''' <summary>
        ''' Read / ReadOnce が 1 行ごとに呼ぶ処理ブロック。
        ''' </summary>
        Public Delegate Sub DelegateReadFetchBlock(ByVal args As EventArgsRead)

        ''' <summary>
        ''' Carries one row to the callback. ReadRows builds a fresh instance for each row, so
        ''' Cancel starts as False every time.
        ''' </summary>
        Public Class EventArgsRead
            Inherits EventArgs
            Private mField As BaseDataField

            ''' <summary>
            ''' The field wraps a reader that moves on after the callback returns, so it is only
            ''' meaningful while that call runs.
            ''' </summary>
            Public Sub New(ByVal vField As BaseDataField)
                mField = vField
            End Sub

            ''' <summary>
            ''' 現在の行。
            ''' </summary>
            Public ReadOnly Property Field As BaseDataField
                Get
                    Return mField
                End Get
            End Property

            ''' <summary>
            ''' True にすると残りの行は読まない。
            ''' </summary>
            Public Property Cancel As Boolean
        End Class
    End Class

    ''' <summary>
    ''' 1 行の列を名前で読む。NULL は "" として読む。
    ''' </summary>
    Public Class BaseDataField
        ''' <summary>
        ''' Reads go straight to the live record, so each value comes from whatever row the reader
        ''' is on when it is called.
        ''' </summary>
        Private mRecord As IDataRecord

        Public Sub New(ByVal vRecord As IDataRecord)
            mRecord = vRecord
        End Sub

        Public Function GetString(ByVal vName As String) As String
            Dim sValue As Object = mRecord(vName)
            ' DBNull becomes "", so a caller can't tell a NULL column from empty text.
            If IsDBNull(sValue) Then Return ""
            Return Convert.ToString(sValue)
        End Function

        Public Function GetInt32(ByVal vName As String) As Integer
            ' Unlike GetString, there is no NULL handling here: Convert.ToInt32 throws on DBNull,
            ' and text such as "12" is parsed to 12.
            Return Convert.ToInt32(mRecord(vName))
        End Function
    End Class
End Namespace

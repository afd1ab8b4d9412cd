''' <summary>
''' 設定画面で使用するマクロ
''' </summary>
''' <remarks>
''' The configuration program's macros: the base functions and GET_GLOBAL_DATA over the global
''' data of the common settings. It also expands a shared sequence-number file's path during a run.
''' </remarks>
Public Class AppMacroInConfigClass
    Inherits AppBaseMacroClass

    Private Shared mReservedWord As New Dictionary(Of String, Boolean) From {
                {"GET_GLOBAL_DATA", True}
                }

    Private mConfig As TreeDBClass

    Public Sub New(ByVal vStringTokens As StringTokenizerOfeDocArrangementClass, vMsg As MessageControlClass, vConfig As TreeDBClass, ByVal vServiceMode As Boolean)
        MyBase.New(vStringTokens, vMsg, vServiceMode)
        mConfig = vConfig
        mStringTokenizer.ReservedWordList.Add(mReservedWord)
    End Sub

    ''' <summary>The macro handed to ParseOfeDocArrangementClass.</summary>
    Public ReadOnly Property pMacro As ParseOfeDocArrangementClass.Macro
        Get
            Return AddressOf ExecMacro
        End Get
    End Property

    Private Function ExecMacro(ByVal vMacroName As String, ByVal vArray As ArrayList) As String
        If vMacroName = "GET_GLOBAL_DATA" Then
            Return GetGlobalData(mConfig, vArray)
        End If
        Return Macro(vMacroName, vArray)
    End Function

    ''' <summary>
    ''' GET_GLOBAL_DATA(名前): the text of a row of Home\HomeType\livGlobalDataList.
    ''' </summary>
    Friend Shared Function GetGlobalData(vConfig As TreeDBClass, ByVal vArray As ArrayList) As String
        If vArray.Count <> 1 Then
            Throw New AppException("GET_GLOBAL_DATAマクロの引数は1つ指定してください。")
        End If
        Dim wPath As String = "\Home\HomeType\livGlobalDataList\ListViewItem\" & vArray.Item(0).ToString & "\SubItem\"
        If Not vConfig.ExistsOfPath(wPath & "String\") Then
            Throw New AppException("GET_GLOBAL_DATAマクロで指定されたグローバルデータが見つかりません。名前=""" & vArray.Item(0).ToString & """")
        End If
        Return vConfig.ThreadOfPath(wPath).DataValue("String")
    End Function

End Class

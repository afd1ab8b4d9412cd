''' <summary>
''' 設定画面の共通データ
''' </summary>
Module CommModule

    ''' <summary>
    ''' 設定ツリー(設定ファイルデータベース)
    ''' </summary>
    Public ReadOnly Property objSetting As eDocStamper2Lib.TreeDBClass
        Get
            Return gConfig
        End Get
    End Property

End Module

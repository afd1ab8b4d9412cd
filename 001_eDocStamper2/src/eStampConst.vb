''' <summary>
''' 設定ツリーのキー名
''' </summary>
Module eStampConst

    ''' <summary>
    ''' 共通設定ノードのキー
    ''' </summary>
    Public Class xmlHome
        Public Const Common As String = "Home"
    End Class

    ''' <summary>
    ''' 共通設定パネルのグループ名
    ''' </summary>
    Public Class xmlGroup
        Public Const HomeType As String = "HomeType"
    End Class

End Module

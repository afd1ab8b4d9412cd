Imports System.IO

''' <summary>
''' 設定ファイルのパス: アプリケーション データ フォルダー\CompanyName\ApplicationName\IniFileName。
''' </summary>
Public Class IniFilePathClass
    Public Property CompanyName As String = ""
    Public Property ApplicationName As String = ""
    Public Property IniFileName As String = ""

    ''' <summary>
    ''' ユーザーごとのアプリケーション データ フォルダーの下のパス。vCreateFolder が True ならフォルダーを作る。
    ''' </summary>
    Public Function GetIniFilePath(ByVal vCreateFolder As Boolean) As String
        ' The per-user folder is created only on request, ready for a write to the returned path.
        Return GetPath(Environment.SpecialFolder.ApplicationData, vCreateFolder)
    End Function

    ''' <summary>
    ''' 全ユーザー共通のアプリケーション データ フォルダーの下のパス。
    ''' </summary>
    Public Function GetAllUsersAppDataIniFilePath() As String
        ' Never creates the folder, so the returned path may point into a folder that does not
        ' exist.
        Return GetPath(Environment.SpecialFolder.CommonApplicationData, False)
    End Function

    Private Function GetPath(ByVal vFolder As Environment.SpecialFolder, ByVal vCreateFolder As Boolean) As String
        Dim sPath As String = Path.Combine(Environment.GetFolderPath(vFolder), CompanyName, ApplicationName, IniFileName)
        ' CreateDirectory builds every missing level and does nothing when the folder exists, so
        ' repeated calls are harmless.
        If vCreateFolder Then Directory.CreateDirectory(Path.GetDirectoryName(sPath))
        Return sPath
    End Function
End Class

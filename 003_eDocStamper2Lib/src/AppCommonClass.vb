Imports System.IO

''' <summary>
''' 各プログラムに共通の処理。
''' </summary>
Public Class AppCommonClass
    ' 製品 ID の検査に使う値。メーカーの秘密で、このコードには含まれない。
    Private Const APPLICATION_ID As String = "<APPLICATION_ID>"
    ''' <summary>
    ''' The application ID and the two passwords are handed together to ProductIdClassForTreeDB to
    ''' check the product ID.
    ''' </summary>
    Private Const PRODUCT_ID_PASSWORD_A As String = "<PRODUCT_ID_PASSWORD_A>"
    Private Const PRODUCT_ID_PASSWORD_B As String = "<PRODUCT_ID_PASSWORD_B>"
    ' 情報ファイルの ProductInfo の下で、製品 ID を持つキーと試用開始日を持つキー
    Private Const PRODUCT_ID_KEY As String = "ProductID"
    Private Const TRIAL_DAY_KEY As String = "TrialDay"

    ''' <summary>
    ''' 設定ファイルのパスを aIni に入れ、設定 (aConfig) と情報 (aConfigInfo) の TreeDB を開く。
    ''' ファイルはユーザーごとのアプリケーション データ フォルダー\BelvoRo\eDocStamper2 に置く。
    ''' </summary>
    Public Shared Sub SetIniFile(ByVal aIni As AppIniFileClass, ByRef aConfig As TreeDBClass, ByRef aConfigInfo As TreeDBClass)
        Dim aPath As New IniFilePathClass
        With aPath
            .CompanyName = "BelvoRo"
            .ApplicationName = "eDocStamper2"
            .IniFileName = "eDocStamper2.db"
            ' GetIniFilePath is called with True only for the settings file; the info and schedule
            ' files are looked up with False.
            aIni.ProcIniFileName = .GetIniFilePath(True)
            ' Each all-users path is read from the same object after IniFileName changes, so each
            ' pair of assignments must follow its own IniFileName line.
            aIni.ProcIniFileNameInAllUsers = .GetAllUsersAppDataIniFilePath
            .IniFileName = "eDocStamper2Info.db"
            aIni.InfoIniFileName = .GetIniFilePath(False)
            aIni.InfoIniFileNameInAllUsers = .GetAllUsersAppDataIniFilePath
            .IniFileName = "eDocStamper2Schedule.db"
            aIni.ScheduleIniFileName = .GetIniFilePath(False)
            aIni.ScheduleIniFileNameInAllUsers = .GetAllUsersAppDataIniFilePath
        End With
        ' Only the settings and information databases are opened here; the schedule file gets its
        ' paths but no TreeDB.
        aConfig = New TreeDBClass(aIni.ProcIniFileName, 256)
        aConfigInfo = New TreeDBClass(aIni.InfoIniFileName, 256)
    End Sub

    ''' <summary>
    ''' 製品登録の確認。登録済みなら ""。未登録なら初回に試用を始め、試用期間を過ぎていればその旨を、
    ''' 期間中なら "試用期間中です。" で始まり最終日を示すメッセージを返す。
    ''' </summary>
    Public Shared Function CheckProductID(ByVal aInfoIniFileName As String, ByVal aConfigInfo As TreeDBClass) As String
        Dim aProduct As New ProductIdClassForTreeDB(aInfoIniFileName, aConfigInfo, APPLICATION_ID, PRODUCT_ID_PASSWORD_A, PRODUCT_ID_PASSWORD_B)
        ' A registered product returns at once, before any trial data is written.
        If aProduct.CheckProductID(PRODUCT_ID_KEY) Then Return ""
        aProduct.SetTraialDay(TRIAL_DAY_KEY)
        Dim aMessage As String = aProduct.CheckTraial(TRIAL_DAY_KEY)
        If aMessage <> "" Then Return aMessage
        Dim aLastDay As String = aProduct.GetTraialDay(TRIAL_DAY_KEY)
        ' 試用開始日が読めなければ試用期間中とはしない。
        If aLastDay = "" Then Return "試用期間の開始日を確認できません。"
        ' The stored day is read with CDate, so it must be in a form the current culture accepts.
        ' The message starts with the trial prefix that StartUp lets through.
        Return "試用期間中です。試用期間は " & Format(CDate(aLastDay), "yyyy年M月d日") & " までです。"
    End Function

    ''' <summary>
    ''' フォルダー内の vPattern (例 *.xdw) に合うファイルを削除する。
    ''' </summary>
    Public Shared Sub DeleteFileInFolder(ByVal vFolder As String, ByVal vPattern As String)
        For Each sFile As String In Directory.GetFiles(vFolder, vPattern)
            ' Directory.GetFiles searches only the top folder, and each match is deleted through
            ' FileSystemClass with 5 as its second argument.
            FileSystemClass.DeleteFile(sFile, 5)
        Next
    End Sub
End Class

Imports eDocStamper2Lib
Imports eDocStamper2Lib.CommonLibClass
Imports eDocStamper2Lib.AppCommonClass

''' <summary>
''' 設定プログラムの起動と、各画面で共有する設定ファイル
''' </summary>
Module ModuleMain

    ''' <summary>
    ''' 動作設定 INI ファイル
    ''' </summary>
    Public gIni As AppIniFileClass = New AppIniFileClass()

    ''' <summary>
    ''' 設定ファイルデータベース
    ''' </summary>
    Public gConfig As TreeDBClass

    ''' <summary>
    ''' 情報設定ファイルデータベース
    ''' </summary>
    Public gConfigInfo As TreeDBClass

    <STAThread()>
    Public Sub Main()
        Try
            SetGregorianCalendar()

            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)

            SetIniFile(gIni, gConfig, gConfigInfo)

            '製品登録のチェック
            Dim aRes As String = CheckProductID(gIni.InfoIniFileName, gConfigInfo)
            ' As in the plug-in and the command line, a trial message lets the program go on.
            If aRes <> "" And aRes.IndexOf("試用期間中です。") <> 0 Then
                MsgBox(aRes)
                Exit Sub
            End If

            Call (New FormConfig).ShowDialog()
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    ''' <param name="ex">例外</param>
    Public Sub ErrorMessage(ByVal ex As Exception)
        Dim aMessage As String = If(TypeOf ex Is AppException, DirectCast(ex, AppException).CreateMessage(), ex.Message)
        MsgBox(aMessage & Environment.NewLine & Environment.NewLine & ex.StackTrace, MsgBoxStyle.Exclamation)
    End Sub

End Module

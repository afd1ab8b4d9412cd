Imports eDocStamper2Lib
Imports eDocStamper2Lib.CommonLibClass
Imports eDocStamper2Lib.AppCommonClass

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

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
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)

            Dim aForm As FormConfig = StartUp()
            If aForm IsNot Nothing Then aForm.ShowDialog()
        Catch ex As Exception
            ErrorMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the settings files and checks the product registration, as the plug-in and the
    ''' command line do. Returns the settings window, or Nothing when the check refuses.
    ''' </summary>
    Public Function StartUp() As FormConfig
        SetGregorianCalendar()

        SetIniFile(gIni, gConfig, gConfigInfo)

        '製品登録のチェック
        Dim aRes As String = CheckProductID(gIni.InfoIniFileName, gConfigInfo)
        ' A trial message lets the program go on; any other message ends it.
        If aRes <> "" And aRes.IndexOf("試用期間中です。") <> 0 Then
            MsgBox(aRes)
            Return Nothing
        End If

        Return New FormConfig
    End Function

    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    ''' <param name="ex">例外</param>
    Public Sub ErrorMessage(ByVal ex As Exception)
        Dim aMessage As String = If(TypeOf ex Is AppException, DirectCast(ex, AppException).CreateMessage(), ex.Message)
        MsgBox(aMessage & Environment.NewLine & Environment.NewLine & ex.StackTrace, MsgBoxStyle.Exclamation)
    End Sub

End Module

' Entry point of a plugin process whose parameters come from a plugin INI file; it either shows a
' settings dialog or, in exec mode, gathers the input file paths into a temporary list database
' and shows processing dialogs. Main keeps a fixed order: a single-instance mutex, loading three
' configuration stores, the product check, reading the mode, the owner process and the plugin ID,
' then the dialogs, and finally EndProc to delete the list database. The owner window of another
' process is located from its process ID by walking Win32 windows in Z order, and its handle and
' rectangle are kept in module fields so ShowDialog and SetFormLocationCenterParent can parent and
' center forms. Main returns -1 if another instance holds the mutex, -3 on a failed product check,
' -2 without a plugin ID, 0 when the user confirmed, and 1 otherwise or after an exception.
Option Strict Off
Option Explicit On
Imports eDocStamper2Lib
Imports eDocStamper2Lib.CommonLibClass
Imports eDocStamper2Lib.IniFileClass
Imports eDocStamper2Lib.AppIniFileClass
Imports eDocStamper2Lib.TreeDBClass
Imports eDocStamper2Lib.CommandLineClass
Imports eDocStamper2Lib.FileSystemClass
Imports eDocStamper2Lib.AppExceptionClass
Imports eDocStamper2Lib.AppCommonClass
Imports eDocStamper2Lib.PrintClass
Imports Library
Imports System.Runtime.InteropServices
Imports BelvoRo

Namespace eDocStamper2DwPlugin
Module ModuleMain

    ''' <summary>
    ''' Win32 GetWindow command for the window below the given one in Z order, so the loops walk
    ''' from the topmost window downward.
    ''' </summary>
    Public Const GW_HWNDNEXT As Integer = 2

    ''' <summary>
    ''' プロセスID から ハンドルを取得する
    ''' </summary>
    ''' <param name="pid">プロセスID</param>
    ''' <returns>取得したハンドル</returns>
    ''' <remarks></remarks>
    Public Function GetHwndFromPid(ByVal pid As Integer) As Integer
        ' ウィンドウを探す
        Dim hwnd As Integer
        Dim c As String = Nothing
        Dim t As String = Nothing
        ' With both arguments Nothing, FindWindow matches any top-level window and returns the
        ' first in Z order, which starts the walk.
        hwnd = FindWindow(c, t)

        ' ループ
        While hwnd <> 0
            ' 親ウィンドウを持たないウィンドウを取得
            If GetParent(hwnd) = 0 Then
                ' 見えているウィンドウなら
                If IsWindowVisible(hwnd) Then
                    ' プロセス ID が一致する
                    If pid = GetPidFromHwnd(hwnd) Then
                        ' ハンドルを返す
                        Return hwnd
                    End If
                End If
            End If

            ' ひとつ前のウィンドウへ
            hwnd = GetWindow(hwnd, GW_HWNDNEXT)
        End While

        ' Reached only after the walk ran out, so the value is 0, meaning no visible parentless
        ' window of that process.
        Return hwnd
    End Function

    ''' <summary>
    ''' プロセス ID から ハンドルを取得する
    ''' </summary>
    ''' <param name="pid">プロセス ID</param>
    ''' <returns>取得したハンドル</returns>
    ''' <remarks></remarks>
    Public Function GetEndHwndFromPid(ByVal pid As Integer) As Integer
        ' ウィンドウを探す
        Dim hwnd As Integer
        Dim c As String = Nothing
        Dim t As String = Nothing
        hwnd = FindWindow(c, t)
        ' Matching windows and their parents (or owners, as GetParent reports for owned top-level
        ' windows) are kept in parallel lists in Z order.
        Dim listHwnd As List(Of Integer) = New List(Of Integer)()
        Dim listParentHwnd As List(Of Integer) = New List(Of Integer)()
        Dim firstParentHwnd As Integer = 0

        ' ループ
        While hwnd <> 0
            ' 見えているウィンドウなら
            If IsWindowVisible(hwnd) Then
                ' プロセス ID が一致する
                If pid = GetPidFromHwnd(hwnd) Then
                    Dim parentHwnd As Integer = GetParent(hwnd)
                    listHwnd.Add(hwnd)
                    listParentHwnd.Add(parentHwnd)
                    If (parentHwnd = 0 And firstParentHwnd = 0) Then firstParentHwnd = hwnd
                End If
            End If
            ' ひとつ前のウィンドウへ
            hwnd = GetWindow(hwnd, GW_HWNDNEXT)
        End While

        If listHwnd.Count = 0 Then
            ' No visible window of the process was found, so hwnd is 0 here.
            Return hwnd
        End If

        For I As Integer = 0 To listHwnd.Count - 1
            ' Picks the first match that has a parent but is no other match's parent: for A (no
            ' parent), B (parent A) and C (parent B) the parent list is 0, A, B, and C is
            ' returned.
            If Not listParentHwnd.Item(I) = 0 AndAlso Not listParentHwnd.Contains(listHwnd.Item(I)) Then
                Return listHwnd.Item(I)
            End If
        Next I

        ' Falls back to the first parentless match when every parented match is also someone's
        ' parent.
        Return firstParentHwnd
    End Function

    ''' <summary>
    ''' ウィンドウのプロセス ID を取得する
    ''' </summary>
    ''' <param name="hwnd">ウィンドウハンドル</param>
    ''' <returns>取得したプロセス ID</returns>
    ''' <remarks></remarks>
    Public Function GetPidFromHwnd(ByVal hwnd As Integer) As Integer
        Dim pid As Integer
        ' The API fills pid through the ByRef argument; its own return value is discarded.
        GetWindowThreadProcessId(hwnd, pid)
        Return pid
    End Function

    ''' <summary>
    ''' Wraps a raw window handle of another process as an IWin32Window so it can be passed as a
    ''' dialog owner.
    ''' </summary>
    Public Class FormDummy
        Implements IWin32Window

        Public Property Handle() As IntPtr = New IntPtr() Implements IWin32Window.Handle
    End Class

    Public parentProcessId As Integer = 0
    ''' <summary>
    ''' Zero means no owner window is known; ShowDialog then runs the form as the application's main
    ''' form instead of a modal child.
    ''' </summary>
    Public parentWindowHandle As Integer = 0
    ''' <summary>
    ''' Filled by GetWindowRect in Main; it stays all zero when no owner process is configured,
    ''' which SetFormLocationCenterParent treats as nothing to center on.
    ''' </summary>
    Public parentRect As RECT = New RECT()
    Public startupForm As Form = Nothing
    Public execOk As Boolean = False

    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Public Declare Function GetWindowRect Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    Public Declare Function GetParent Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    Public Declare Function GetWindow Lib "user32.dll" (ByVal hwnd As Integer, ByVal wCmd As Integer) As Integer
    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hwnd As Integer, ByRef lpdwprocessid As Integer) As Integer
    Public Declare Function IsWindowVisible Lib "user32.dll" (ByVal hwnd As Integer) As Integer

    Public Sub SetFormLocationCenterParent(ByVal form As Form)
        If parentRect.Left = 0 And parentRect.Top = 0 And parentRect.Right = 0 And parentRect.Bottom = 0 Then Return
        ' With owner Left 100 and Right 900 and a form 400 wide, Left becomes 100 + (800 - 400) /
        ' 2 = 300; CInt rounds half values to even.
        form.Left = parentRect.Left + CInt((parentRect.Right - parentRect.Left - form.Width) / 2)
        form.Top = parentRect.Top + CInt((parentRect.Bottom - parentRect.Top - form.Height) / 2)
    End Sub

    Private Sub ShowDialog(ByVal form As Form)
        If parentWindowHandle = 0 Then
            ' Application.Run returns once the form closes, so callers can still read its
            ' DialogResult afterwards.
            Application.Run(form)
            Return
        End If

        Dim dummy As FormDummy = New FormDummy() With {
            .Handle = New IntPtr(parentWindowHandle)
            }
        form.ShowDialog(dummy)
    End Sub

#Region "変数"

    ''' <summary>
    ''' メイン画面
    ''' </summary>
    Public gFormMain As FormMain

    ''' <summary>
    ''' 設定画面
    ''' </summary>
    Public gFormConfig As FormConfig

    ''' <summary>
    ''' メッセージ画面
    ''' </summary>
    Public gFormMessage As FormMessage

    ''' <summary>
    ''' 動作設定 INI ファイル
    ''' </summary>
    Public gIni As AppIniFileClass = New AppIniFileClass()
    ''' <summary>
    ''' Kept separate so the parameter-file path stored on it does not replace gIni.ProcIniFileName,
    ''' which CreateTempFolder and the list database name depend on.
    ''' </summary>
    Public gIniDll As AppIniFileClass = New AppIniFileClass()

    ''' <summary>
    ''' Setting names to run; Main adds one only when the stored configuration selects the second
    ''' execution type.
    ''' </summary>
    Public gExecuteSettings As List(Of String) = New List(Of String)()

    ''' <summary>
    ''' 設定ファイルデータベース
    ''' </summary>
    Public gConfig As TreeDBClass

    ''' <summary>
    ''' 情報設定ファイルデータベース
    ''' </summary>
    Public gConfigInfo As TreeDBClass

    Public gConfigPlugin As TreeDBClass

    Public gConfigPluginDll As IniFile

    ''' <summary>
    ''' SMTP サーバーのパスワード
    ''' </summary>
    Public Const SMTP_PASS As String = "<SMTP_PASSWORD>"

    Public gPluginID As String

    Public gDbFilePath As String

    ''' <summary>
    ''' コマンドライン
    ''' </summary>
    Private mCommand As CommandLineClass

    <STAThread>
    Public Function Main(ByVal cmdArgs As String()) As Integer
        Try
            SetGregorianCalendar()

            '二重起動のチェック
            Using mutex As New System.Threading.Mutex(False, "eDocStamper2Plugin")
                ' A zero timeout makes this a non-blocking test; False means another process owns
                ' the named mutex, so this one exits with -1.
                If mutex.WaitOne(0, False) = False Then
                    Return -1
                End If

                Application.EnableVisualStyles()
                Application.SetCompatibleTextRenderingDefault(False)

                SetIniFile(gIni, gConfig, gConfigInfo)
                ' Must run before CreateTempFolder, which places temporary folders beside the file
                ' name set here.
                SetIniFileOfPlugin(gIni, gConfigPlugin)
                SetIniFileOfPluginDll(gIniDll, gConfigPluginDll)

                '製品登録のチェック
                Dim aRes As String
                aRes = CheckProductID(gIni.InfoIniFileName, gConfigInfo)
                ' Any non-empty result stops the run, except one that begins with the trial-period
                ' notice, which lets execution continue without a message.
                If aRes <> "" And aRes.IndexOf("試用期間中です。") <> 0 Then
                    MsgBox(aRes)
                    Return -3
                End If

                Dim mode As String = "setting" 'setting or exec
                ' Exec mode needs [option] mode=exec in the parameter file; anything else,
                ' including a missing file, means the settings dialog.
                If gConfigPluginDll.ContainsKey("option") AndAlso gConfigPluginDll.Item("option").ContainsKey("mode") AndAlso gConfigPluginDll.Item("option").Item("mode") = "exec" Then
                    mode = "exec"
                End If

                ' 親ウィンドウのハンドル
                If gConfigPluginDll.ContainsKey("option") AndAlso gConfigPluginDll.Item("option").ContainsKey("processId") AndAlso Integer.TryParse(gConfigPluginDll.Item("option").Item("processId"), parentProcessId) Then
                    ' The owner is the innermost visible window of the given process, and its
                    ' screen rectangle is captured once for centering forms.
                    If parentWindowHandle = 0 Then parentWindowHandle = GetEndHwndFromPid(parentProcessId)
                    GetWindowRect(New IntPtr(parentWindowHandle), parentRect)
                End If

                If mode = "setting" Then
                    If gConfigPluginDll.ContainsKey("option") AndAlso gConfigPluginDll.Item("option").ContainsKey("commandName") Then
                        gPluginID = gConfigPluginDll.Item("option").Item("commandName")
                    End If
                Else
                    If gConfigPluginDll.ContainsKey("pluggedin") AndAlso gConfigPluginDll.Item("pluggedin").ContainsKey("ps_pszFunction") Then
                        gPluginID = gConfigPluginDll.Item("pluggedin").Item("ps_pszFunction")
                    End If
                End If

                ' In VB an unset Nothing string also equals "", so a missing key returns -2 as
                ' well.
                If gPluginID = "" Then
                    Return -2
                End If

                Dim ret As Integer = 1

                If mode = "setting" Then

                    '設定画面の表示
                    gFormConfig = New FormConfig()
                    ShowDialog(gFormConfig)
                    If gFormConfig.DialogResult = vbOK Then
                        ret = 0
                    End If

                Else

                    Dim prcTempFolder As String = CreateTempFolder("filelist")

                    Dim aPrc As Process = Process.GetCurrentProcess

                    ' With a plugin file named eDocStamper2Plugin.db and process ID 1234, this
                    ' gives eDocStamper2Plugin_FileList_1234.db inside the filelist temp folder.
                    gDbFilePath = System.IO.Path.Combine(prcTempFolder, System.IO.Path.GetFileNameWithoutExtension(gIni.ProcIniFileName) & "_FileList_" & aPrc.Id & ".db")

                    Try
                        BelvoRo.DocuWorks.WorkFolder = CreateTempFolder("docuworks_class")
                        ' The Finally below finalizes this resident STA thread even when a dialog
                        ' throws.
                        BelvoRo.DocuWorks.InitializeResidentStaThread()

                        With gConfigPlugin
                            If .Exists("PluginConfigForm_" & gPluginID) Then
                                With .Thread("PluginConfigForm_" & gPluginID)
                                    ' First execution type: the main form is shown, and the
                                    ' message form follows only when the user confirms with OK.
                                    If .Thread("rdoExecType1").DataValue("Checked") = "True" Then
                                        gFormMain = New FormMain()
                                        ShowDialog(gFormMain)
                                        If gFormMain.DialogResult = vbOK Then
                                            ShowFormMessage()
                                            ret = 0
                                        End If
                                    ' Second execution type skips the main form and runs with the
                                    ' setting name saved in the configuration; if neither option
                                    ' is checked, ret stays 1.
                                    ElseIf .Thread("rdoExecType2").DataValue("Checked") = "True" Then
                                        gExecuteSettings.Add(.Thread("cboSettingList").DataValue("SelectedValue"))
                                        ShowFormMessage()
                                        ret = 0
                                    End If
                                End With
                            Else
                                ' Without stored configuration for this plugin ID, the first
                                ' execution type is used.
                                gFormMain = New FormMain()
                                ShowDialog(gFormMain)
                                If gFormMain.DialogResult = vbOK Then
                                    ShowFormMessage()
                                    ret = 0
                                End If
                            End If
                        End With
                    Finally
                        BelvoRo.DocuWorks.FinalizeResidentStaThread()
                    End Try
                End If

                ' Not reached on an exception; the Catch deletes the list file and returns 1.
                EndProc()

                Return ret

            End Using
        Catch ex As Exception
            ErrorMessage(ex)
            ' The list database is still removed after an error before Main returns 1.
            EndProc()
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Running index for each input file; it is never reset, so it continues across calls.
    ''' </summary>
    Public gFileCount As Integer = 0

    Public Sub ShowFormMessage()

        gFormMessage = New FormMessage()
        Try

            ' Creates the list database at gDbFilePath, which Main must have set first.
            gFormMessage.CreateFileList(gDbFilePath)

            'ダイアログの表示内容設定
            For Each aRow In gConfigPluginDll.Item("pluggedin.ps_pszFiles")
                Dim aFilePath As String = aRow.Value
                gFileCount += 1

                gFormMessage.FileList.AddFileList("InputFileList", System.IO.Path.GetDirectoryName(aFilePath), System.IO.Path.GetFileName(aFilePath), gFileCount)

            Next

        Catch ex As Exception
            Throw ex
        Finally

            ' The list is committed and disconnected even when adding failed; the exception then
            ' propagates and the message form is not shown.
            If gFormMessage.FileList IsNot Nothing Then
                With gFormMessage.FileList
                    .Commit()
                    .DisConnect()
                End With
            End If

        End Try

        ' 親ウィンドウ指定で ShowDialog
        ShowDialog(gFormMessage)


    End Sub

    ''' <summary>
    ''' INI ファイル設定
    ''' </summary>
    Private Sub SetIniFileOfPlugin(ByVal aIni As AppIniFileClass, ByRef aConfigPlugin As TreeDBClass)
        Dim aPath As New IniFilePathClass

        With aPath
            .CompanyName = "BelvoRo"
            .ApplicationName = "eDocStamper2"
            .IniFileName = "eDocStamper2Plugin.db"
            aIni.ProcIniFileName = .GetIniFilePath(False)
        End With

        aIni.ProcIniFileName = aPath.GetIniFilePath(False)
        aIni.ProcIniFileNameInAllUsers = aPath.GetAllUsersAppDataIniFilePath

        aConfigPlugin = New TreeDBClass(aIni.ProcIniFileName, 256)


    End Sub

    ''' <summary>
    ''' INI ファイル設定
    ''' </summary>
    Private Sub SetIniFileOfPluginDll(ByVal aIni As AppIniFileClass, ByRef aConfigPluginDll As IniFile)
        Dim aPath As New IniFilePathClass

        With aPath
            .CompanyName = "BelvoRo"
            .ApplicationName = "eDocStamper2"
            .IniFileName = "plugin\pluginParameter.ini"
        End With

        aIni.ProcIniFileName = aPath.GetIniFilePath(False)

        ' The constructor loads at once; if the file is missing the object stays empty, every
        ' option lookup in Main fails, and Main returns -2.
        aConfigPluginDll = New IniFile(aIni.ProcIniFileName)

    End Sub

    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    ''' <param name="ex">例外</param>
    Public Sub ErrorMessage(ByVal ex As Exception)
        MsgBox(GetErrorMessage(ex) & Environment.NewLine & Environment.NewLine & ex.StackTrace.ToString(), MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' エラーメッセージの取得
    ''' </summary>
    ''' <param name="ex">例外</param>
    ''' <returns>エラーメッセージ</returns>
    Public Function GetErrorMessage(ByVal ex As Exception) As String
        ' DocuWorks errors are turned into an AppException so both kinds produce the same message
        ' layout, with the API message and Class.Method as detail.
        If TypeOf ex Is DocuWorksException Then
            Dim aDwEx As DocuWorksException = DirectCast(ex, DocuWorksException)
            Dim aEx As New AppException(aDwEx.ErrorMessageSituation)

            With aEx
                .DwApi = aDwEx.ErrorMessage
                .DetailMessage = aDwEx.ClassName & "." & aDwEx.MethodName
            End With

            Return aEx.CreateMessage() & Environment.NewLine & Environment.NewLine
        ElseIf TypeOf ex Is AppException Then
            Return DirectCast(ex, AppException).CreateMessage() & Environment.NewLine & Environment.NewLine
        Else
            Return ex.Message
        End If
    End Function

    Public Function CreateTempFolder(ByVal aFolderName As String) As String
        Dim aTmpFolderPath As String

        ' Folders sit in a temp subfolder beside gIni.ProcIniFileName, so SetIniFileOfPlugin must
        ' already have run; CreateDirectory also creates missing parent folders.
        aTmpFolderPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(gIni.ProcIniFileName) & "\temp\", aFolderName)
        If System.IO.Directory.Exists(aTmpFolderPath) = False Then
            System.IO.Directory.CreateDirectory(aTmpFolderPath)
        End If

        Return aTmpFolderPath
    End Function

    Public Sub EndProc()

        Try

            'DBファイルの削除
            If IO.File.Exists(gDbFilePath) = True Then
                DeleteFile(gDbFilePath, 5)
            End If


        Catch ex As Exception
            ' Deletion errors are only reported, so Main still returns its own code.
            ErrorMessage(ex)
        End Try

    End Sub

#End Region
End Module
End Namespace

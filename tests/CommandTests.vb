Imports System.IO
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' The command-line program run as a user runs it: mono eDocStamper2Command.exe, with its own
''' settings folder (ApplicationData is $XDG_CONFIG_HOME under Mono).
''' </summary>
Public Class CommandTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own folder and Dispose
    ''' removes only that one.
    ''' </summary>
    Private ReadOnly mHome As String = Path.Combine(Path.GetTempPath(), "CommandTests_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' The settings folder the program finds under mHome, because Run sets XDG_CONFIG_HOME to
    ''' mHome.
    ''' </summary>
    Private ReadOnly mSettings As String = Path.Combine(mHome, "BelvoRo", "eDocStamper2")
    ''' <summary>
    ''' Run stores the program's standard output here so tests can assert on it after the process
    ''' ends.
    ''' </summary>
    Private mOutput As String

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mHome, True)
    End Sub

    Private Function Run(ParamArray aArgs() As String) As Integer
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eDocStamper2Command.exe")
        ' Each argument is quoted, so names and paths reach the program as single arguments.
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & String.Join(" ", aArgs.Select(Function(a) """" & a & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        info.EnvironmentVariables("XDG_CONFIG_HOME") = mHome
        ' Lets Mono treat backslashes and letter case in paths loosely, as Windows does.
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        ' A UTF-8 locale makes the program's Japanese output match StandardOutputEncoding.
        info.EnvironmentVariables("LANG") = "C.UTF-8"
        Using p As Process = Process.Start(info)
            ' Output is read to the end before waiting, so a full pipe cannot stall the child
            ' process.
            mOutput = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(90000), "the program did not end")
            ' The exit code is a byte: -1 reads 255.
            Return If(p.ExitCode > 127, p.ExitCode - 256, p.ExitCode)
        End Using
    End Function

    ''' <summary>
    ''' Batches as the configuration program saves them: each pastes its name as a text annotation
    ''' on page 1 of every file and saves the file.
    ''' </summary>
    Friend Shared Sub AddStampBatches(aSettings As String, ParamArray aNames() As String)
        Directory.CreateDirectory(aSettings)
        Dim config As New TreeDBClass(Path.Combine(aSettings, "eDocStamper2.db"), 256)
        For Each name In aNames
            ' Each batch is a node under Home\BatchList, with its node chain nested below: a file
            ' loop containing open, and open containing the text paste.
            Dim batch = EngineTests.Node(config.CreateThread("Home").CreateThread("BatchList"), name, "BatchType", name, "cboBatchLog=None")
            Dim fileLoop = EngineTests.Node(batch, "LoopFile", "LoopFileType", "ファイルの繰り返し", "chkLoopFileErrCatch=False", "chkLoopFileSort=False")
            Dim open = EngineTests.Node(fileLoop, "OpenXdw", "OpenXdwType", "文書", "txtOpenXdwInputFile={%GET(FullPathFileName)}", "cboOpenXdwOpenMode=ReadWrite")
            EngineTests.Node(open, "PasteAnnoText", "PasteAnnoTextType", "テキスト貼り付け",
                 "cboPasteAnnoTextOpenReference=文書", "txtPasteAnnoTextPage=1", "txtPasteAnnoTextX=20", "txtPasteAnnoTextY=10",
                 "cboPasteAnnoTextBasePoint=右上", "cboPasteAnnoTextForeColor=255", "cboPasteAnnoTextBackColor=65793", "chkPasteAnnoTextWordWrap=False",
                 "cboPasteAnnoTextDirection=0", "txtPasteAnnoTextOrientation=", "chkPasteAnnoTextHold=False", "chkPasteAnnoTextInside=True",
                 "txtPasteAnnoTextFormat=" & name)
            ' CloseXdw is placed in the loop after OpenXdw, so each file is saved once it has been
            ' stamped.
            EngineTests.Node(fileLoop, "CloseXdw", "CloseXdwType", "閉じる", "cboCloseXdwOpenReference=文書", "cboCloseXdwSaveFile=Save")
        Next
        ' Disconnecting lets the program open the database the test just wrote.
        config.Disconnect()
    End Sub

    ''' <summary>Two one-page stand-in documents.</summary>
    Friend Shared Function NewDocuments(aFolder As String) As String()
        Directory.CreateDirectory(aFolder)
        Dim files = {Path.Combine(aFolder, "a.xdw"), Path.Combine(aFolder, "b.xdw")}
        For Each f In files
            ' A minimal document with one page of 210 by 297.
            File.WriteAllText(f, "<xdw><page width=""210"" height=""297"" /></xdw>")
        Next
        Return files
    End Function

    ''' <summary>The texts of the annotations on page 1.</summary>
    Friend Shared Function Stamps(aFile As String) As String()
        ' Returns the Text attribute of each annotation on page 1, in stored order.
        Return EngineTests.Annotations(aFile, 1).Select(Function(a) EngineTests.Attr(a, "Text")).ToArray
    End Function

    <Fact>
    Public Sub TwoBatchesStampTwoFiles()
        AddStampBatches(mSettings, "社印", "担当印")
        Dim files = NewDocuments(mHome)
        ' Both batches run on both files, in the order of the -p switches.
        Assert.Equal(0, Run("-p", "社印", "-p", "担当印", files(0), files(1)))
        ' The stamp order on each file matches the -p order.
        Assert.Equal({"社印", "担当印"}, Stamps(files(0)))
        Assert.Equal({"社印", "担当印"}, Stamps(files(1)))
        Assert.Matches("(?m)^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d \d\d 正常 eDocStamper2Commandからの実行\r?$", mOutput)
        Assert.DoesNotContain("エラー", mOutput)
        ' The file list is deleted at the end.
        Assert.Empty(Directory.GetFiles(Path.Combine(mSettings, "temp", "filelist")))
    End Sub

    <Fact>
    Public Sub ALogThatCannotBeSetUpIsReportedOnTheConsole()
        Directory.CreateDirectory(mSettings)
        Dim config As New TreeDBClass(Path.Combine(mSettings, "eDocStamper2.db"), 256)
        ' "abc" is not a number, so the log set-up fails while the batch still runs.
        EngineTests.Node(config.CreateThread("Home").CreateThread("BatchList"), "Batch1", "BatchType", "ログ",
             "cboBatchLog=OutLog", "txtBatchErrLogFile=" & Path.Combine(mHome, "err.txt"), "txtBatchLogCyclicMax=abc")
        config.Disconnect()
        ' The run still ends with 0 even though the log could not be set up.
        Assert.Equal(0, Run("-p", "ログ", NewDocuments(mHome)(0)))
        ' The log's error is meant for the screen only: the command's screen is the console.
        Assert.Matches("(?m)^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d \d\d エラー画面のみ ", mOutput)
    End Sub

    <Fact>
    Public Sub ErrorCodes()
        Assert.Equal(0, Run("-?"))
        Assert.StartsWith("◆使用方法", mOutput)
        AddStampBatches(mSettings, "社印")
        ' No -p gives -1.
        Assert.Equal(-1, Run("a.xdw"))
        ' -p without a value gives -3.
        Assert.Equal(-3, Run("a.xdw", "-p"))
        ' No files gives -4.
        Assert.Equal(-4, Run("-p", "社印"))
        ' A setting name that doesn't exist gives -2, and the output names the missing setting.
        Assert.Equal(-2, Run("-p", "社印", "-p", "無い設定", "a.xdw"))
        Assert.Contains("設定名:無い設定", mOutput)
        ' The failed run leaves no file-list folder behind.
        Assert.False(Directory.Exists(Path.Combine(mSettings, "temp", "filelist")))
        ' A trial that started 31 days ago has ended; that is checked before the arguments.
        Dim info As New TreeDBClass(Path.Combine(mSettings, "eDocStamper2Info.db"), 256)
        ' TrialDay holds the start date, encrypted and written as hex, set 31 days in the past.
        info.CreateThread("ProductInfo").AddData(CryptRc4Class.Byte2Hex(CryptRc4Class.Crypt(Format(Today.AddDays(-31), "yyyy/MM/dd"), "<PRODUCT_ID_PASSWORD_A>")), "TrialDay")
        ' These arguments alone would give -1, so -91 shows that the trial check comes first.
        Assert.Equal(-91, Run("a.xdw"))
        Assert.Contains("試用期間を過ぎました。", mOutput)
        ' Emptying TrialDay keeps the next run from being stopped by the trial check.
        info.Thread("ProductInfo").AddData("", "TrialDay")
        info.Disconnect()
        ' Overwriting the database with plain text makes the settings unreadable, which the
        ' program reports as -90.
        File.WriteAllText(Path.Combine(mSettings, "eDocStamper2.db"), "not a settings file, just text that fills the header")
        Assert.Equal(-90, Run("-p", "社印", "a.xdw"))
    End Sub
End Class

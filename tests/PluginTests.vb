Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports eDocStamper2Lib
Imports Xunit

''' <summary>
''' The plug-in program started as the DocuWorks plug-in starts it: pluginParameter.ini in the
''' user's settings folder, then ModuleMain.Main, each start in its own application domain (as a
''' process of its own). A driver hooked into that domain clicks through the forms it shows.
''' </summary>
Public Class PluginTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance has its own home folder, and Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly mHome As String = Path.Combine(Path.GetTempPath(), "PluginTests_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Start points XDG_CONFIG_HOME at mHome, and the program's settings, including
    ''' pluginParameter.ini, are kept in this folder.
    ''' </summary>
    Private ReadOnly mSettings As String = Path.Combine(mHome, "BelvoRo", "eDocStamper2")

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mHome, True)
    End Sub

    Private Sub WriteParameters(ParamArray aLines() As String)
        Directory.CreateDirectory(Path.Combine(mSettings, "plugin"))
        File.WriteAllLines(Path.Combine(mSettings, "plugin", "pluginParameter.ini"), aLines)
    End Sub

    ''' <summary>Starts the program with aDriver hooked in; aValue is handed to the driver.</summary>
    Private Function Start(Optional aDriver As CrossAppDomainDelegate = Nothing, Optional aValue As String = "") As Integer
        ' Stays at MinValue if ExecuteAssembly never returns, for example when Join times out.
        Dim ret As Integer = Integer.MinValue
        ' The old value is restored in Finally, so later tests see the original environment.
        Dim oldHome = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", mHome)
        ' The program runs on its own STA thread because its forms need a single-threaded
        ' apartment; as a background thread, a hung program does not keep the test process alive.
        Dim t As New Thread(
            Sub()
                Dim base As String = AppDomain.CurrentDomain.BaseDirectory
                ' Using the same base directory lets the new domain load the program and this test
                ' assembly from the build folder.
                Dim domain = AppDomain.CreateDomain("plugin", Nothing, New AppDomainSetup With {.ApplicationBase = base})
                Try
                    ' The value is set before DoCallBack so the driver, running in the new domain,
                    ' can read it with GetData. The driver only adds an Idle handler and returns;
                    ' ExecuteAssembly then runs the program.
                    domain.SetData("value", aValue)
                    If aDriver IsNot Nothing Then domain.DoCallBack(aDriver)
                    ret = domain.ExecuteAssembly(Path.Combine(base, "eDocStamper2DwPlugin.exe"))
                Finally
                    ' The domain is unloaded even when the program throws, so its forms and shared
                    ' state do not carry into the next start.
                    AppDomain.Unload(domain)
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Try
            ' Waits up to 90 seconds, and ret is read only after the thread has ended.
            Assert.True(t.Join(90000), "the program did not end")
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldHome)
        End Try
        Return ret
    End Function

    ''' <summary>In the program's domain: runs aAction on the form named aFormName once it is shown.</summary>
    Private Shared Sub OnShown(aFormName As String, aAction As Action(Of Form))
        ' The handler is declared first so the lambda can remove itself. Idle fires repeatedly,
        ' and the handler detaches before acting, so the action runs once, on the first Idle after
        ' the named form is visible.
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      For Each f As Form In Application.OpenForms
                          If f.Name = aFormName AndAlso f.Visible Then
                              RemoveHandler Application.Idle, handler
                              aAction(f)
                              Return
                          End If
                      Next
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    ''' <summary>
    ''' Find searches nested controls too, and the first match is taken.
    ''' </summary>
    Private Shared Function Ctrl(Of T As Control)(aForm As Form, aName As String) As T
        Return CType(aForm.Controls.Find(aName, True)(0), T)
    End Function

    ''' <summary>FormConfig: run the batch named by the value at once, close the messages after 0 s.</summary>
    Private Shared Sub ChooseDirectRun()
        OnShown("FormConfig", Sub(f)
                                  Ctrl(Of RadioButton)(f, "rdoExecType2").Checked = True
                                  ' The value is the batch name to run, chosen by SelectedValue.
                                  Ctrl(Of ComboBox)(f, "cboSettingList").SelectedValue = CStr(AppDomain.CurrentDomain.GetData("value"))
                                  Ctrl(Of CheckBox)(f, "chkAutoCloseForm").Checked = True
                                  Ctrl(Of TextBox)(f, "txtAutoCloseFormTime").Text = "0"
                                  Ctrl(Of Button)(f, "btnOK").PerformClick()
                              End Sub)
    End Sub

    ''' <summary>FormConfig: show the selection screen with the batches named by the value (comma
    ''' separated) only, close the messages after 0 s.</summary>
    Private Shared Sub ChooseSelectionScreen()
        OnShown("FormConfig", Sub(f)
                                  Ctrl(Of RadioButton)(f, "rdoExecType1").Checked = True
                                  Dim list = Ctrl(Of CheckedListBox)(f, "lstSettingList")
                                  For Each name In CStr(AppDomain.CurrentDomain.GetData("value")).Split(","c)
                                      ' Each comma-separated name is checked at the index
                                      ' FindStringExact gives for it.
                                      list.SetItemChecked(list.FindStringExact(name), True)
                                  Next
                                  Ctrl(Of CheckBox)(f, "chkAutoCloseForm").Checked = True
                                  Ctrl(Of TextBox)(f, "txtAutoCloseFormTime").Text = "0"
                                  Ctrl(Of Button)(f, "btnOK").PerformClick()
                              End Sub)
    End Sub

    ''' <summary>FormMain: pick the second batch listed and run it.</summary>
    Private Shared Sub PickSecond()
        OnShown("FormMain", Sub(f)
                                ' Index 1 is the second batch listed.
                                Ctrl(Of ListBox)(f, "lstSettingList").SelectedIndex = 1
                                Ctrl(Of Button)(f, "btnOK").PerformClick()
                            End Sub)
    End Sub

    Private Function Configure(aCommand As String, aDriver As CrossAppDomainDelegate, Optional aValue As String = "") As Integer
        ' In setting mode the driver clicks through FormConfig, and the choice made there is what
        ' a later exec-mode start with the same command runs.
        WriteParameters("[option]", "mode=setting", "commandName=" & aCommand)
        Return Start(aDriver, aValue)
    End Function

    Private Sub WriteExecParameters(aCommand As String, ParamArray aFiles() As String)
        ' The command goes under [pluggedin], and the files are numbered from 1 under
        ' [pluggedin.ps_pszFiles].
        Dim lines As New List(Of String) From {"[option]", "mode=exec", "[pluggedin]", "ps_pszFunction=" & aCommand, "[pluggedin.ps_pszFiles]"}
        For i As Integer = 0 To aFiles.Length - 1
            lines.Add(i + 1 & "=" & aFiles(i))
        Next
        WriteParameters(lines.ToArray)
    End Sub

    <Fact>
    Public Sub ExecModeRunsTheChosenBatchOnBothDocumentsAndClosesItself()
        CommandTests.AddStampBatches(mSettings, "社印", "担当印")
        Assert.Equal(0, Configure("cmd1", AddressOf ChooseDirectRun, "担当印"))
        Dim files = CommandTests.NewDocuments(mHome)
        WriteExecParameters("cmd1", files)
        ' No driver is needed: the direct run closes its messages after 0 s, and the program ends
        ' with 0.
        Assert.Equal(0, Start())
        Assert.Equal({"担当印"}, CommandTests.Stamps(files(0)))
        Assert.Equal({"担当印"}, CommandTests.Stamps(files(1)))
    End Sub

    <Fact>
    Public Sub ExecModeRunsTheBatchPickedOnTheSelectionScreen()
        CommandTests.AddStampBatches(mSettings, "社印", "担当印", "日付印")
        Assert.Equal(0, Configure("cmd2", AddressOf ChooseSelectionScreen, "担当印,日付印"))
        Dim files = CommandTests.NewDocuments(mHome)
        WriteExecParameters("cmd2", files)
        ' Listed are only the two batches checked in FormConfig, so the second is 日付印.
        Assert.Equal(0, Start(AddressOf PickSecond))
        Assert.Equal({"日付印"}, CommandTests.Stamps(files(0)))
        Assert.Equal({"日付印"}, CommandTests.Stamps(files(1)))
    End Sub

    <Fact>
    Public Sub ExitCodesOfAStartThatDoesNothing()
        WriteParameters("[option]", "mode=setting")
        ' Without a commandName, the setting mode ends with -2.
        Assert.Equal(-2, Start())
        WriteParameters("[option]", "mode=setting", "commandName=cmd1")
        ' While the named mutex is held here, a start returns -1.
        Using other As New Mutex(True, "eDocStamper2Plugin")
            Assert.Equal(-1, Start())
            other.ReleaseMutex()
        End Using
    End Sub
End Class

Imports System.IO
Imports System.Windows.Forms
Imports eDocStamper2Lib
Imports Xunit

Public Class MessageTests

    Private Shared Function NewFolder() As String
        Dim xFolder As String = Path.Combine(Path.GetTempPath(), "MessageTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(xFolder)
        Return xFolder
    End Function

    <Fact>
    Public Sub CyclicLogKeepsOnlyTheLastMaxLineLines()
        Dim xPath As String = Path.Combine(NewFolder(), "Log.txt")
        Dim xLog As New LogClass(xPath, LogClass.eLogType.Cyclic, LogClass.eFileCycle.Day)
        ' With MaxLine 3 and five outputs, line1 and line2 drop out; each line ends with a space
        ' and the message, after whatever comes before it.
        xLog.MaxLine = 3
        Dim xOutput As New LogClassMessage(xLog)
        For i As Integer = 1 To 5
            xOutput.Output("line" & i)
        Next
        xLog.Close()
        Dim xLines As String() = File.ReadAllLines(xPath)
        Assert.Equal(3, xLines.Length)
        Assert.EndsWith(" line3", xLines(0))
        Assert.EndsWith(" line5", xLines(2))
    End Sub

    <Fact>
    Public Sub MessageFromAWorkerThreadReachesEveryOutputOfItsNameOnTheFormThread()
        Dim xLogPath As String = Path.Combine(NewFolder(), "Log.txt")
        ' The list view's name is the control name it is registered under, and its Message column
        ' receives the text.
        Using xForm As New Form, xListView As New ListView With {.Name = "livLogList", .View = View.Details}
            xListView.Columns.Add("内容").Name = "Message"
            xForm.Controls.Add(xListView)
            xForm.Show()
            Dim xMsg As New MessageControlClass With {.Form = xForm}
            ' Outputs are registered per message kind; MessageOut("done") reaches only the two 正常
            ' outputs, so the エラー log file is never created.
            xMsg.RegisterObject("正常", xListView.Name, New ListViewMessage(xListView, "", ListViewMessage.eListSequence.Ascending, 100))
            xMsg.RegisterObject("正常", "Log1", New LogClassMessage(New LogClass(xLogPath, LogClass.eLogType.Cyclic, LogClass.eFileCycle.Day)))
            xMsg.RegisterObject("エラー", "Log2", New LogClassMessage(New LogClass(xLogPath & "2", LogClass.eLogType.Cyclic, LogClass.eFileCycle.Day)))
            Dim xEvents As New List(Of String)
            AddHandler xMsg.eMessageOut, Sub(vName As String, vControlName As String, vMessage As String)
                                             xEvents.Add(vName & "/" & vControlName & "/" & vMessage & "/" & xForm.InvokeRequired)
                                         End Sub
            ' The message is sent from a pool thread, and the loop pumps the form thread until the
            ' task ends so that work handed to the form thread can run; a False for InvokeRequired
            ' in each event shows the handlers ran on the form thread.
            Dim xTask As Task = Task.Run(Sub() xMsg.MessageOut("done"))
            Do Until xTask.IsCompleted
                Application.DoEvents()
            Loop
            xTask.Wait()
            Assert.Equal({"正常/livLogList/done/False", "正常/Log1/done/False"}, xEvents)
            Assert.Equal("done", xListView.Items(0).SubItems("Message").Text)
            Assert.EndsWith(" done", File.ReadAllText(xLogPath).TrimEnd())
            Assert.False(File.Exists(xLogPath & "2"))
        End Using
    End Sub

    <Fact>
    Public Sub ListViewRowsAreFilledByColumnNameAndReplacedByKey()
        Using xListView As New ListView
            xListView.Columns.Add("名前").Name = "Name"
            xListView.Columns.Add("値").Name = "Value"
            ' Rows are keyed by the Name column, kept at most 2 at a time, and added at the
            ' bottom.
            Dim xOutput As New ListViewMessage(xListView, "", ListViewMessage.eListSequence.Bottom, 2) With {.NameOfMessage = "Name"}
            ' Sets the text for the Value column of the rows written next.
            xOutput.SetSubItemMessage("Value", "1")
            xOutput.MessageOut("a", "GlobalData", "a")
            xOutput.MessageOut("b", "GlobalData", "b")
            xOutput.SetSubItemMessage("Value", "2")
            ' The same key, a, replaces the existing row instead of adding one, so there are still
            ' two rows and the value is now 2.
            xOutput.MessageOut("a", "GlobalData", "a")
            Assert.Equal(2, xListView.Items.Count)
            Assert.Equal("2", xListView.Items("a").SubItems("Value").Text)
            ' A third key goes over the limit of 2 and the oldest row, a, is removed, leaving b
            ' and then c.
            xOutput.MessageOut("c", "GlobalData", "c")
            Assert.Equal({"b", "c"}, xListView.Items.Cast(Of ListViewItem).Select(Function(vItem) vItem.Name))
        End Using
    End Sub

End Class

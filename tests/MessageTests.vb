Imports System.IO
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
    Public Sub AppendLogWritesToTheFileOfTheCurrentPeriod()
        Dim xFolder As String = NewFolder()
        Dim xLog As New LogClass(Path.Combine(xFolder, "Log.txt"), LogClass.eLogType.Append, LogClass.eFileCycle.Month)
        Dim xOutput As New LogClassMessage(xLog)
        xOutput.Output("first")
        xOutput.Output("second")
        xLog.Close()
        Dim xFile As String = Path.Combine(xFolder, "Log_" & DateTime.Now.ToString("yyyyMM") & ".txt")
        Assert.Equal({xFile}, Directory.GetFiles(xFolder))
        Dim xLines As String() = File.ReadAllLines(xFile)
        Assert.Equal(2, xLines.Length)
        Assert.EndsWith(" second", xLines(1))
    End Sub

End Class

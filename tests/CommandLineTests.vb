Imports eDocStamper2Lib
Imports Xunit

Public Class CommandLineTests

    Private Shared ReadOnly Spec As New Dictionary(Of String, Integer) From {{"?", 0}, {"p", 1}}

    <Fact>
    Public Sub UnknownSwitchIsAFileAndEscapeEndsSwitches()
        ' "-x" is not in Spec, so it counts as a file. After "--", "-p" is a file too, so no "p"
        ' key exists.
        Dim r = CommandLineClass.ParseArgs({"-x", "--", "-p", "c.xdw"}, Spec)
        Assert.Equal({"-x", "-p", "c.xdw"}, r(""))
        Assert.False(r.ContainsKey("p"))
    End Sub

End Class

''' <summary>
''' Counter output on a status bar progress bar; the constructor's number is the bar's maximum until
''' SetMax changes it.
''' </summary>
Public Class ProgressBarMessage
    Implements CounterBehavior
    Private mBar As ToolStripProgressBar

    Public Sub New(ByVal vBar As ToolStripProgressBar, ByVal vMax As Integer)
        mBar = vBar
        mBar.Maximum = vMax
    End Sub

    Public Sub SetMax(ByVal vMax As Integer)
        mBar.Maximum = vMax
    End Sub

    Public Sub CountUp(ByVal vMany As Integer) Implements CounterBehavior.CountUp
        mBar.Value = Math.Min(mBar.Value + vMany, mBar.Maximum)
    End Sub

    Public Sub Clear() Implements CounterBehavior.Clear
        mBar.Value = mBar.Minimum
    End Sub
End Class

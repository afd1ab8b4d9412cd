''' <summary>
''' Message output that shows the latest message in a status bar label.
''' </summary>
Public Class StatusLabelMessage
    Implements MessageBehavior
    Private mLabel As ToolStripStatusLabel

    Public Sub New(ByVal vLabel As ToolStripStatusLabel)
        mLabel = vLabel
    End Sub

    Public Sub Output(ByVal vMessage As String, Optional ByVal vKey As String = "") Implements MessageBehavior.Output
        mLabel.Text = vMessage
    End Sub
End Class

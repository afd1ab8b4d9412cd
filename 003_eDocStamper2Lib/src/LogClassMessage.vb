''' <summary>
''' Message output that writes each message to a log file.
''' </summary>
Public Class LogClassMessage
    Implements MessageBehavior
    Private mLog As LogClass

    Public Sub New(ByVal vLog As LogClass)
        mLog = vLog
    End Sub

    Public Sub Output(ByVal vMessage As String, Optional ByVal vKey As String = "") Implements MessageBehavior.Output
        mLog.Write(vMessage)
    End Sub
End Class

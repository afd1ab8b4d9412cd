''' <summary>送信するメール: 差出人、宛先 (To / CC / BCC)、件名、本文。</summary>
Public Class SmtpMailMessageClass
    Public Property From As String = ""
    ''' <summary>
    ''' The lists cannot be replaced, only filled; Send parses each entry as one address.
    ''' </summary>
    Public ReadOnly Property [To] As New List(Of String)
    Public ReadOnly Property CC As New List(Of String)
    Public ReadOnly Property BCC As New List(Of String)
    Public Property Subject As String = ""
    Public Property Body As String = ""
End Class

Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit

''' <summary>
''' SMTP でメールを送る。接続の暗号化 (なし / STARTTLS / TLS/SSL) と認証 (なし / LOGIN / CRAM-MD5) を選べる。
''' プロトコルは MailKit が扱う。
''' </summary>
Public Class SmtpClass

    ''' <summary>
    ''' SecureType selects the SecureSocketOptions that Send passes to Connect: Explicit upgrades
    ''' with STARTTLS, Implicit encrypts from the start, and anything else connects without
    ''' encryption.
    ''' </summary>
    Public Enum SmtpSecureType
        None
        Explicit    'STARTTLS
        Implicit    'TLS/SSL
    End Enum

    Public Enum SmtpAuthMethod
        None
        Login
        CramMd5
    End Enum

    Public Property SmtpServer As String = ""
    ''' <summary>
    ''' Port is passed to Connect unchanged, whatever SecureType is.
    ''' </summary>
    Public Property Port As Integer = 25
    Public Property SecureType As SmtpSecureType = SmtpSecureType.None
    Public Property AuthMethod As SmtpAuthMethod = SmtpAuthMethod.None
    Public Property UserName As String = ""
    Public Property Password As String = ""

    Public Sub Send(ByVal vMessage As SmtpMailMessageClass)
        Dim wMessage As New MimeMessage()
        ' MailboxAddress.Parse throws on an address it cannot read, so one bad From, To, CC or BCC
        ' entry stops Send before any connection is made.
        wMessage.From.Add(MailboxAddress.Parse(vMessage.From))
        For Each wAddress As String In vMessage.To
            wMessage.To.Add(MailboxAddress.Parse(wAddress))
        Next
        For Each wAddress As String In vMessage.CC
            wMessage.Cc.Add(MailboxAddress.Parse(wAddress))
        Next
        For Each wAddress As String In vMessage.BCC
            wMessage.Bcc.Add(MailboxAddress.Parse(wAddress))
        Next
        wMessage.Subject = vMessage.Subject
        ' The body always goes out as a single text/plain part.
        wMessage.Body = New TextPart("plain") With {.Text = vMessage.Body}

        Dim wOptions As SecureSocketOptions = SecureSocketOptions.None
        If SecureType = SmtpSecureType.Explicit Then
            wOptions = SecureSocketOptions.StartTls
        ElseIf SecureType = SmtpSecureType.Implicit Then
            wOptions = SecureSocketOptions.SslOnConnect
        End If

        ' Using disposes the client even when Connect, Authenticate or Send throws;
        ' Disconnect(True) runs only when sending succeeds.
        Using wClient As New SmtpClient()
            wClient.Connect(SmtpServer, Port, wOptions)
            Dim wCredential As New System.Net.NetworkCredential(UserName, Password)
            ' With AuthMethod None, Authenticate is not called, so UserName and Password go
            ' unused.
            If AuthMethod = SmtpAuthMethod.Login Then
                wClient.Authenticate(New SaslMechanismLogin(wCredential))
            ElseIf AuthMethod = SmtpAuthMethod.CramMd5 Then
                wClient.Authenticate(New SaslMechanismCramMd5(wCredential))
            End If
            wClient.Send(wMessage)
            wClient.Disconnect(True)
        End Using
    End Sub

End Class

''' <summary>
''' Message output that shows each message in a message box owned by the given form.
''' </summary>
Public Class MsgboxMessage
    Implements MessageBoxBehavior
    Private mTitle As String
    Private mButtons As MessageBoxButtons
    Private mIcon As MessageBoxIcon
    Private mOwner As Form

    Public Sub New(ByVal vTitle As String, ByVal vButtons As MessageBoxButtons, ByVal vIcon As MessageBoxIcon, ByVal vOwner As Form)
        mTitle = vTitle
        mButtons = vButtons
        mIcon = vIcon
        mOwner = vOwner
    End Sub

    Public Function Output(ByVal vMessage As String, Optional ByVal vKey As String = "") As DialogResult Implements MessageBoxBehavior.Output
        Return MessageBox.Show(mOwner, vMessage, mTitle, mButtons, mIcon)
    End Function
End Class

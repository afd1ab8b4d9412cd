''' <summary>
''' eDocStamperフォントの文字を一つ選ぶ。Each button shows one character in the stamp font;
''' clicking it sets SelectChar and Ok and closes the window.
''' </summary>
Public Class FormSelectStamperFont
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays False when the window is closed with the cancel button or the close box, so callers
    ''' should read it together with SelectChar.
    ''' </summary>
    Public Property Ok As Boolean = False

    Public Property SelectChar As String = ""

    Public Sub New()
        Me.Text = "eDocStamperフォントの文字の選択"
        Me.ClientSize = New Size(520, 330)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Dim stampFont As New Font("eDocStamperフォント", 15.75!)
        ' Makes one button for each printable ASCII character from ! to ~, and all the buttons
        ' share one Font in the stamp font.
        For code As Integer = AscW("!") To AscW("~")
            Dim button As New Button With {.Size = New Size(36, 36), .Text = ChrW(code), .Font = stampFont}
            AddHandler button.Click, AddressOf Char_Click
            panel.Controls.Add(button)
        Next
        Dim btnCancel As New Button With {.Dock = DockStyle.Bottom, .Text = "キャンセル", .DialogResult = DialogResult.Cancel}
        Me.CancelButton = btnCancel
        Me.Controls.Add(panel)
        Me.Controls.Add(btnCancel)
    End Sub

    Private Sub Char_Click(sender As Object, e As EventArgs)
        ' The button's Text is the single character it shows, so the chosen character is read back
        ' from the sender.
        SelectChar = DirectCast(sender, Button).Text
        Ok = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

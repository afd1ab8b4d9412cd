''' <summary>
''' 注釈のインポート: 取り込む XDW ファイル、貼り付けるページ、基点、ページ内に収めるかを指定する。
''' The values go to AppAnnotationImportClass.Import as strings.
''' </summary>
Public Class FormAnnoImport
    Inherits System.Windows.Forms.Form

    Friend txtFileName As New TextBox With {.Location = New Point(100, 12), .Width = 250}
    Friend WithEvents btnFileName As New Button With {.Location = New Point(356, 10), .Size = New Size(60, 24), .Text = "参照..."}
    Friend txtPage As New TextBox With {.Location = New Point(100, 42), .Width = 250}
    Friend cboBasePoint As New ComboBox With {.Location = New Point(100, 72), .Width = 120, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend chkInside As New CheckBox With {.Location = New Point(100, 102), .AutoSize = True, .Text = "ページ内に収める", .Checked = True}
    ''' <summary>
    ''' Because DialogResult is set on this button and on Cancel, clicking either one closes the
    ''' dialog with that result, and no click handler is needed.
    ''' </summary>
    Friend btnOK As New Button With {.Location = New Point(250, 140), .Size = New Size(80, 26), .Text = "OK", .DialogResult = DialogResult.OK}
    Friend btnCancel As New Button With {.Location = New Point(336, 140), .Size = New Size(80, 26), .Text = "キャンセル", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "注釈のインポート"
        Me.ClientSize = New Size(430, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Enter acts as OK and Esc acts as Cancel.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        cboBasePoint.Items.AddRange(New Object() {"左上", "右上", "左下", "右下"})
        ' Selecting the first item up front means BasePoint is never empty. With the DropDownList
        ' style, its text is always one of these four labels.
        cboBasePoint.SelectedIndex = 0
        Me.Controls.Add(New Label With {.Location = New Point(12, 15), .AutoSize = True, .Text = "XDWファイル"})
        Me.Controls.Add(New Label With {.Location = New Point(12, 45), .AutoSize = True, .Text = "ページ"})
        Me.Controls.Add(New Label With {.Location = New Point(12, 75), .AutoSize = True, .Text = "基点"})
        Me.Controls.AddRange(New Control() {txtFileName, btnFileName, txtPage, cboBasePoint, chkInside, btnOK, btnCancel})
    End Sub

    Public ReadOnly Property FileName As String
        Get
            ' Returns the typed or browsed path exactly as it stands. This form does not check
            ' that the file exists.
            Return txtFileName.Text
        End Get
    End Property

    ''' <summary>
    ''' Settable so the caller can fill in a default page before the dialog is shown.
    ''' </summary>
    Public Property Page As String
        Get
            Return txtPage.Text
        End Get
        Set(value As String)
            txtPage.Text = value
        End Set
    End Property

    Public ReadOnly Property BasePoint As String
        Get
            Return cboBasePoint.Text
        End Get
    End Property

    Public ReadOnly Property Inside As String
        Get
            ' Gives "True" or "False", matching the string form the other properties use.
            Return chkInside.Checked.ToString
        End Get
    End Property

    Private Sub btnFileName_Click(sender As Object, e As EventArgs) Handles btnFileName.Click
        ' Starts the browser from the current path. If the browser is cancelled, the text box
        ' keeps its old value.
        Using dlg As New OpenFileDialog With {.Filter = "DocuWorks文書(*.xdw)|*.xdw|すべてのファイル(*.*)|*.*", .FileName = txtFileName.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFileName.Text = dlg.FileName
        End Using
    End Sub

End Class
